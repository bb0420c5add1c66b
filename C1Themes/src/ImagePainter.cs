/*
 * Draws an image into a rectangle by scaling mode. None and Hide draw nothing, Stretch fills the
 * rectangle, and Tile repeats a texture brush anchored at the rectangle's corner. The tile-stretch
 * modes do a nine-slice draw through TileStretch. Scale and Clip size the image, place it with
 * AlignImage and clip when it overflows.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using C1.Win.C1Themes;

static class ImagePainter
{
	#region * Helper methods

	/// <summary>
	/// Offsets are taken from the top-left placement, so LeftTop and unlisted values leave imgrect
	/// unmoved; for a rect width of 100 and an image width of 40, dw is 60 and CenterTop shifts it
	/// by 30. When the image is larger, dw is negative and the image shifts left or up.
	/// </summary>
	private static Rectangle AlignImage(Rectangle rect, Rectangle imgrect, ImageAlignment alignment)
	{
		int dw = rect.Width - imgrect.Width;
		int dh = rect.Height - imgrect.Height;

		switch (alignment) {
			case ImageAlignment.RightTop:
				imgrect.Offset(dw, 0);
				break;
			case ImageAlignment.CenterTop:
				imgrect.Offset(dw/2, 0);
				break;
			case ImageAlignment.LeftCenter:
				imgrect.Offset(0, dh/2);
				break;
			case ImageAlignment.RightCenter:
				imgrect.Offset(dw, dh/2);
				break;
			case ImageAlignment.CenterCenter:
				imgrect.Offset(dw/2, dh/2);
				break;
			case ImageAlignment.LeftBottom:
				imgrect.Offset(0, dh);
				break;
			case ImageAlignment.RightBottom:
				imgrect.Offset(dw, dh);
				break;
			case ImageAlignment.CenterBottom:
				imgrect.Offset(dw/2, dh);
				break;
		}

		return imgrect;
	}

	/// <summary>
	/// Border slices are a third of the smaller of the image and target sizes, at least 1. For a
	/// 30x30 image in a 90x60 rect the border is 10x10. The corners keep their size, the edges
	/// stretch along one axis and the middle stretches both ways.
	/// </summary>
	private static void TileStretch(Graphics g, Image image, Rectangle rect, ImageScaling scaling)
	{
		// flags
		Size sz = new Size(Math.Max(1, Math.Min(image.Width / 3, rect.Width / 3)), Math.Max(1, Math.Min(image.Height / 3, rect.Height / 3)));
		switch (scaling) {
			case ImageScaling.TileStretchHorizontal:
				// With a zero height, corners and top/bottom edges are skipped, so left and right
				// edges span the full height and only the middle stretches horizontally.
				sz.Height = 0;
				break;
			case ImageScaling.TileStretchVertical:
				sz.Width = 0;
				break;
		}

		// corners
		Rectangle r1, r2;
		if (sz.Height > 0 && sz.Width > 0) {
			r1 = new Rectangle(rect.Location, sz);
			r2 = new Rectangle(Point.Empty, sz);
			g.DrawImage(image, r1, r2, GraphicsUnit.Pixel);

			r1.X = rect.Right - sz.Width;
			r2.X = image.Width - sz.Width;
			g.DrawImage(image, r1, r2, GraphicsUnit.Pixel);

			r1 = new Rectangle(new Point(rect.X, rect.Bottom - sz.Height), sz);
			r2 = new Rectangle(new Point(0, image.Height - sz.Height), sz);
			g.DrawImage(image, r1, r2, GraphicsUnit.Pixel);

			r1.X = rect.Right - sz.Width;
			r2.X = image.Width - sz.Width;
			g.DrawImage(image, r1, r2, GraphicsUnit.Pixel);
		}

		// horz
		if (sz.Height > 0) {
			r1 = new Rectangle(rect.X + sz.Width, rect.Y, rect.Width - 2 * sz.Width, sz.Height);
			r2 = new Rectangle(sz.Width, 0, image.Width - 2 * sz.Width, sz.Height);
			g.DrawImage(image, r1, r2, GraphicsUnit.Pixel);

			r1.Y = rect.Bottom - sz.Height;
			r2.Y = image.Height - sz.Height;
			g.DrawImage(image, r1, r2, GraphicsUnit.Pixel);
		}

		// vert
		if (sz.Width > 0) {
			r1 = new Rectangle(rect.X, rect.Y + sz.Height, sz.Width, rect.Height - 2 * sz.Height);
			r2 = new Rectangle(0, sz.Height, sz.Width, image.Height - 2 * sz.Height);
			g.DrawImage(image, r1, r2, GraphicsUnit.Pixel);

			r1.X = rect.Right - sz.Width;
			r2.X = image.Width - sz.Width;
			g.DrawImage(image, r1, r2, GraphicsUnit.Pixel);
		}

		// client
		r1 = new Rectangle(rect.X + sz.Width, rect.Y + sz.Height, rect.Width - 2 * sz.Width, rect.Height - 2 * sz.Height);
		r2 = new Rectangle(sz.Width, sz.Height, image.Width - 2 * sz.Width, image.Height - 2 * sz.Height);
		g.DrawImage(image, r1, r2, GraphicsUnit.Pixel);
	}

	internal static void DrawScaledImage(Graphics g, Image image, Rectangle rect, ImageScaling scaling, ImageAlignment align)
	{
		// calc the ratio (for the Scale)
		float rx = 1f, ry = 1f;

		// calc the image size
		switch (scaling) {
			case ImageScaling.None:
			case ImageScaling.Hide:
			default:
				return;
			case ImageScaling.Stretch:
				g.DrawImage(image, rect);
				return;
			case ImageScaling.TileStretch:
			case ImageScaling.TileStretchHorizontal:
			case ImageScaling.TileStretchVertical:
				TileStretch(g, image, rect, scaling);
				return;
			case ImageScaling.Tile:
				using (TextureBrush b = new TextureBrush(image, System.Drawing.Drawing2D.WrapMode.Tile)) {
					// Translating the brush aligns tiles to the rect's corner rather than the
					// surface origin.
					b.TranslateTransform(rect.X, rect.Y);
					g.FillRectangle(b, rect);
				}
				return;

			case ImageScaling.Scale:
				Size sz = image.Size;
				if (sz.Width > 0 && sz.Height > 0) {
					// The smaller ratio keeps the aspect: rect 200x100 with image 50x50 gives
					// min(4,2)=2, so 100x100.
					rx = ry = Math.Min((float)rect.Width / sz.Width, (float)rect.Height / sz.Height);
				}
				break;
			case ImageScaling.Clip:
				// Clip keeps ratio 1, so the image keeps its natural size.
				break;
		}
		Rectangle irect = rect;
		// Adding .5 before truncating rounds to the nearest pixel.
		irect.Width = (int)(image.Width * rx + .5f);
		irect.Height = (int)(image.Height * ry + .5f);

		// calc the position
		irect = AlignImage(rect, irect, align);

		// draw
		if (rect.Contains(irect)) {
			g.DrawImage(image, irect);
			return;
		}

		// disconnected witht the clip
		Bitmap bmp = null;
		// A metafile is drawn through a Bitmap copy, which the using below disposes; when bmp is
		// null the using does nothing.
		if (image is System.Drawing.Imaging.Metafile) {
			image = bmp = new Bitmap(image);
		}

		using (bmp)
		using (Region region = g.Clip) {
			g.IntersectClip(rect);
			g.DrawImage(image, irect);
			g.Clip = region;
		}
	}

	#endregion
}
