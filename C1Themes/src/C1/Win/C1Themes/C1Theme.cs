/*
 * Holds a theme as a tree of theme items and reads typed values out of it by path, with the parts
 * of a path joined by backslashes. Load and Save pass the theme through ThemeSerializer; for the
 * compressed format they wrap the stream in a zip archive that holds a single entry. GetThemeName
 * reads only the root element to get the Name attribute, without loading the theme. Getters
 * without a default go through GetThemeValue and throw when the path is missing or unset. Getters
 * with a default go through TryGetValue and fall back quietly. GetMergedFont and GetCorners build
 * a value from child properties when the parent holds none.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Windows.Forms;
using System.Xml;
using C1.Framework;
using C1.Win.C1Themes.Serialization;
using C1.Win.C1Themes.Utils;
using C1.Zip;

namespace C1.Win.C1Themes
{
	/// <summary>
	/// The root item of the tree: its children are fixed (see Attrs), and it adds an icon, an
	/// original version and a changed-after-loading flag to what ThemeItem keeps.
	/// </summary>
	public class C1Theme : ThemeItem
	{
		#region Constants
		private const string _rootElemName = "C1Theme";
        [EditorBrowsable(EditorBrowsableState.Never)]
        public const string DefaultExt = "c1theme";
		[EditorBrowsable(EditorBrowsableState.Never)]
		public const string CompressedExt = "c1themez";
		[EditorBrowsable(EditorBrowsableState.Never)]
		public const string c_AssemblyVersion = "4.8.20242.693";
		#endregion

		// backward compatible version
		internal static readonly C1ThemeVersion Version1_0 = C1ThemeVersion.Parse(ComponentVersions.Format10Framework45Build20133, true, null);
		/// <summary>
		/// Each string is a format number and a build separated by a space, joined in
		/// ComponentVersions and split here by C1ThemeVersion.Parse.
		/// </summary>
		internal static readonly C1ThemeVersion Version1_1 = C1ThemeVersion.Parse(ComponentVersions.Format11Framework45Build20141, true, null);
		internal static readonly C1ThemeVersion Version1_1_1 = C1ThemeVersion.Parse(ComponentVersions.Format111Framework45Build20141Rev30, true, null);
		internal static readonly C1ThemeVersion Version1_1_2 = C1ThemeVersion.Parse(ComponentVersions.Format112Framework45Build20202, true, null);
		internal static readonly C1ThemeVersion Version1_1_3 = C1ThemeVersion.Parse(ComponentVersions.Format113Framework45Build20202Alt, true, null);

		// current version
		internal static readonly C1ThemeVersion CurrentVersion = new C1ThemeVersion(ComponentVersions.FormatVersion111, new Version(c_AssemblyVersion));
		/// <summary>
		/// Equals the oldest format, 1.0.
		/// </summary>
		internal static readonly C1ThemeVersion DefaultVersion = Version1_0;

		/// <summary>
		/// Built once when the type is first used, and shared by every caller of Template.
		/// </summary>
		private static C1Theme _template = ThemeSerializer.CreateTemplate();
		#region Fields
		private Icon _icon;
		/// <summary>
		/// Set by the constructor to the current version; internal code can replace it through
		/// OriginalThemeVersion.
		/// </summary>
		private C1ThemeVersion _originalThemeVersion;
		private bool _changedAfterLoading;
		#endregion

		#region Serialization prop names
		private const string _versionStr = "Version";
		private const string _assemblyVersionStr = "AssemblyVersion";
		private const string _iconStr = "Icon";
		#endregion

		#region Constructors
		public C1Theme()
		{
			// ThemeVersion is static, so every new theme starts out marked with the current
			// version.
			_originalThemeVersion = ThemeVersion;
		}
		#endregion

		#region Serialization
		protected override void SerializeReset()
		{
			base.SerializeReset();

			// Clears the icon so that reading a file with no Icon element leaves no icon behind.
			_icon = null;
		}

		protected override void SerializeReadProp(Serializer serializer, string propName, Type type, string objectName)
		{
			switch (propName)
			{
				// Version and AssemblyVersion elements are consumed but ignored, so reading a file
				// never changes the version this object reports.
				case _versionStr:
					serializer.SkipCurrentElement();
					break;
				case _assemblyVersionStr:
					serializer.SkipCurrentElement();
					break;
				case _iconStr:
					_icon = serializer.ReadIcon();
					break;
				default:
					base.SerializeReadProp(serializer, propName, type, objectName);
					break;
			}
		}

		protected override void SerializeWrite(Serializer serializer)
		{
			// The icon is written only when set, and ahead of the base properties.
			if (_icon != null)
			{
				serializer.WriteIconProp(_iconStr, _icon);
			}

			base.SerializeWrite(serializer);
		}
		#endregion

		#region TryGet???
		/// <summary>
		/// Returns false when the path is missing or the item there is not a ThemeProp&lt;T&gt; for
		/// exactly this T; otherwise the prop itself decides whether it has a value.
		/// </summary>
		private bool TryGetValue<T>(string path, out T value)
		{
			ThemeProp<T> prop = Children.GetItemByPath(path) as ThemeProp<T>;
			if (prop == null)
			{
				value = default(T);
				return false;
			}
			return prop.TryGetValue(out value);
		}
		#endregion

		/// <summary>
		/// Gives the same message whether the path is missing, is not a property, or holds no
		/// value; callers cast the result, so a stored value of another type fails at their cast.
		/// </summary>
		private object GetThemeValue(string path)
		{
			ThemePropBase prop = Children.GetItemByPath(path) as ThemePropBase;
			if (prop == null)
			{
				throw new Exception(string.Format(Strings.ValueNotExists, path));
			}
			if (!prop.HasValue)
			{
				throw new Exception(string.Format(Strings.ValueNotExists, path));
			}
			return prop.Value;
		}

		#region Used fonts
		/// <summary>
		/// Walks the tree depth-first and collects font names in the order they are first met; a
		/// name is added only when IndexOfString does not already find it. FontProp and
		/// FontNameProp items end the walk on their branch, and every other item that has children
		/// is recursed into.
		/// </summary>
		private void PopulateFonts(ThemeItemCollection children, List<string> usedFonts)
		{
			foreach (ThemeItem child in children)
			{
				FontProp f = child as FontProp;
				if (f != null)
				{
					string fontName;
					if (f.FontName.TryGetValue(out fontName) && Utils.Utils.IndexOfString(usedFonts, fontName, true) == -1)
						usedFonts.Add(fontName);
				}
				else
				{
                    FontNameProp fname = child as FontNameProp;
                    if (fname != null)
                    {
                        string fontName;
                        if (fname.TryGetValue(out fontName) && Utils.Utils.IndexOfString(usedFonts, fontName, true) == -1)
                            usedFonts.Add(fontName);
                    }
                    else if (child.HasChildren)
						PopulateFonts(child.Children, usedFonts);
				}
			}
		}
		#endregion

		#region Load-save
		public void Save(Stream stream)
		{
			Save(stream, C1ThemeFormat.Xml);
		}

		public void Save(Stream stream, C1ThemeFormat format)
		{
			C1ZipFile zip = null;
			Stream zipStream = null;
			try
			{
				// The compressed format writes one zip entry named after the theme (Name Office
				// gives Office.c1theme), and the serializer writes into that entry instead of the
				// caller's stream.
				if (format == C1ThemeFormat.Compressed)
				{
					zip = new C1ZipFile(stream, true);
					zipStream = zip.Entries.OpenWriter(Name + "." + DefaultExt, true);
					stream = zipStream;
				}

				ThemeSerializer serializer = new ThemeSerializer();
				// Always stamps CurrentVersion, whatever version the theme was loaded from.
				serializer.Write(_rootElemName, this, stream, CurrentVersion);
			}
			finally
			{
				// The entry stream is disposed before the archive is closed.
				if (zipStream != null)
					zipStream.Dispose();
				if (zip != null)
					zip.Close();
			}
		}

		public void Load(Stream stream)
		{
			Load(stream, C1ThemeFormat.Xml);
		}

		public void Load(Stream stream, C1ThemeFormat format)
		{
			C1ZipFile zip = null;
			Stream zipStream = null;
			try
			{
				if (format == C1ThemeFormat.Compressed)
				{
					// Only the first entry is read, so other entries are ignored and an archive
					// with no entries fails here.
					zip = new C1ZipFile(stream, false);
					C1ZipEntry entry = zip.Entries[0];
					zipStream = entry.OpenReader();
					stream = zipStream;
				}

				ThemeSerializer serializer = new ThemeSerializer();
				serializer.Read(this, stream);
			}
			finally
			{
				if (zipStream != null)
					zipStream.Dispose();
				if (zip != null)
					zip.Close();
			}
		}

		public void Save(string fileName, C1ThemeFormat format)
		{
			// FileMode.Create replaces an existing file of the same name.
			using (FileStream stream = new FileStream(fileName, FileMode.Create, FileAccess.Write))
				Save(stream, format);
		}

		public void Save(string fileName)
		{
			// Utils.GetThemeFormat picks the format from the file name.
			Save(fileName, C1.Win.C1Themes.Utils.Utils.GetThemeFormat(fileName));
		}

		public void Load(string fileName)
		{
			Load(fileName, C1.Win.C1Themes.Utils.Utils.GetThemeFormat(fileName));
		}

		public void Load(string fileName, C1ThemeFormat format)
		{
			using (FileStream stream = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read))
				Load(stream, format);
		}
		#endregion
		public static C1Theme Template
		{
			get { return _template; }
		}

		public static C1ThemeVersion ThemeVersion
		{
			get { return CurrentVersion; }
		}

		public static Version FormatVersion
		{
			get { return CurrentVersion.FormatVersion; }
		}

		#region Overriden
		#region Assignment
		public override void AssignFrom(ThemeItem source)
		{
			base.AssignFrom(source);
			// Once the base has copied the tree, RedirectReferences runs on this theme; Name is
			// copied only when the source is itself a C1Theme.
			RedirectReferences(this);

			C1Theme sourceTheme = source as C1Theme;
			if (sourceTheme != null)
			{
				this.Name = sourceTheme.Name;
			}
		}

		public override void AssignAttrsFrom(ThemeItem source)
		{
			base.AssignAttrsFrom(source);

			C1Theme s = source as C1Theme;
			if (s != null)
			{
				// The icon reference is shared with the source, not duplicated.
				_icon = s._icon;
			}
		}
		#endregion
		#endregion

		#region Properties
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool ChangedAfterLoading
		{
			get { return _changedAfterLoading; }
			internal set { _changedAfterLoading = value; }
		}

		public override ThemeItemAttrs Attrs
		{
			// Always FixedChildren for the root theme, whatever the base would report.
			get { return ThemeItemAttrs.FixedChildren; }
		}
		#endregion

		#region Public
		#region Used fonts
		public string[] GetUsedFonts()
		{
			List<string> fonts = new List<string>();
			PopulateFonts(this.Children, fonts);
			return fonts.ToArray();
		}
		#endregion

		#region Prop info
		public bool IsEmpty(string path)
		{
			// A missing path counts as empty instead of throwing.
			ThemeItem item = Children.GetItemByPath(path);
			if (item == null)
				return true;
			return item.IsEmpty;
		}

		public bool IsTreeEmpty(string path)
		{
			ThemeItem item = Children.GetItemByPath(path);
			if (item == null)
				return true;
			return item.IsTreeEmpty();
		}

		public bool HasValue(string path)
		{
			// False both for a missing path and for an item that is not a property.
			ThemePropBase prop = Children.GetItemByPath(path) as ThemePropBase;
			if (prop == null)
				return false;
			return prop.HasValue;
		}
		#endregion

		#region Common prop value getters
		public Color GetColor(string path)
		{
			// Throws through GetThemeValue when the path is unset; the overload with a default
			// does not.
			return (Color)GetThemeValue(path);
		}

        public Color GetColor(string path, Color defaultValue)
        {
            Color c;
            if (TryGetValue<Color>(path, out c))
                return c;
            return defaultValue;
        }

		public bool GetBool(string path)
		{
			return (bool)GetThemeValue(path);
		}

        public bool GetBool(string path, bool defaultValue)
        {
            bool value;
            if (TryGetValue<bool> (path, out value))
                return value;
            return defaultValue;
        }

		public int GetInt(string path)
		{
			return (int)GetThemeValue(path);
		}

        public int GetInt(string path, int defaultValue)
        {
            int value;
            if (TryGetValue<int>(path, out value))
                return value;
            return defaultValue;
        }

		public double GetDouble(string path)
		{
			return (double)GetThemeValue(path);
		}

		public Image GetImage(string path)
		{
			// A stored null image gives null rather than an exception.
			ThemeImage image = (ThemeImage)GetThemeValue(path);
			if (image != null)
				return image.Image;
			return null;
		}

        public Image GetImage(string path, Image defaultValue)
        {
            ThemeImage image;
            // The (Image) cast uses ThemeImage's conversion to a drawable image.
            if (TryGetValue<ThemeImage>(path, out image))
                return (Image)image;
            return defaultValue;
        }

        public C1Icon GetC1Icon(string path)
		{
			return (C1Icon)GetThemeValue(path);
		}

        public C1Icon GetC1Icon(string path, C1Icon defaultValue)
        {
            C1Icon c;
            if (TryGetValue<C1Icon>(path, out c))
                return c;
            return defaultValue;
        }

		public object GetEnum(string path)
		{
			// Returns the boxed value as stored; GetEnumStr turns it into text with ToString.
			return GetThemeValue(path);
		}

		public T GetEnum<T>(string path, T defaultValue)
		{
            T value;
            // T must match the stored prop's type exactly, or defaultValue is returned.
            if (TryGetValue<T>(path, out value))
                return value;
            return defaultValue;
		}

		public string GetEnumStr(string path)
		{
			return GetEnum(path).ToString();
		}
		#endregion

		#region Non-common prop value getters
		public Font GetFont(string path)
		{
			// The stored ThemeFont is turned into a Font through its explicit conversion.
			return (Font)(ThemeFont)GetThemeValue(path);
		}

		public Font GetFont(string path, Font defaultValue)
		{
			// Only a FontProp counts here; any other item at the path gives defaultValue.
			FontProp prop = Children.GetItemByPath(path) as FontProp;
			if (prop == null || !prop.HasValue)
				return defaultValue;
			return (Font)prop.Value;
		}

        /// <summary>
        /// When the path holds a full value, or there is no default to merge with, this is just
        /// GetFont(path, defaultValue) and can return null. Otherwise each missing child (Size,
        /// Name, Bold, Italic, Underline, Strikeout) is taken from defaultValue: with a default of
        /// Arial 9pt Bold and only Size 12 set under the path, the result is Arial 12pt Bold.
        /// </summary>
        public Font GetMergedFont(string path, Font defaultValue)
        {
            Font f;

            if (HasValue(path) || defaultValue == null)
            {
                f = GetFont(path, defaultValue);
            }
            else
            {
                string sizePath = path + "\\" + "Size";
                double size = (HasValue(sizePath)) ? GetDouble(sizePath) : defaultValue.Size;
                string namePath = path + "\\" + "Name";
                string fname = (HasValue(namePath)) ? GetString(namePath) : defaultValue.Name;
                
                FontStyle style = FontStyle.Regular;
                if (GetBool(path + "\\" + "Bold", defaultValue.Bold)) style |= FontStyle.Bold;
                if (GetBool(path + "\\" + "Italic", defaultValue.Italic)) style |= FontStyle.Italic;
                if (GetBool(path + "\\" + "Underline", defaultValue.Underline)) style |= FontStyle.Underline;
                if (GetBool(path + "\\" + "Strikeout", defaultValue.Strikeout)) style |= FontStyle.Strikeout;

                // This branch creates a new Font on every call.
                f = new Font(new FontFamily(fname), (float)size, style);
            }

            return f;
        }
        public string GetString(string path)
		{
			return (string)GetThemeValue(path);
		}

		public Blend GetBlend(string path)
		{
			return (Blend)(ThemeBlend)GetThemeValue(path);
		}

		public ColorBlend GetColorBlend(string path)
		{
			return (ColorBlend)(ThemeColorBlend)GetThemeValue(path);
		}

		public Point GetPoint(string path)
		{
			return (Point)GetThemeValue(path);
		}

		public Padding GetThickness(string path)
		{
			object prop = GetThemeValue(path);
			// A plain int means the same thickness on all sides: 3 gives Padding(3).
			if (prop is int)
			{
				int t = (int)prop;
				return new Padding(t);
			}
			else {
				return (Padding)prop;
			}
		}

		/// <summary>
		/// Tries three sources in order. First a property value: an int gives the same radius on
		/// every corner, and a Padding passes Left, Top, Right and Bottom as the four arguments.
		/// Next, the LeftTop, RightTop, RightBottom and LeftBottom children of a
		/// C1FrameworkCornersPropBag. Last, Corners.Empty.
		/// </summary>
		public Corners GetCorners(string path)
		{
			ThemeItem prop = Children.GetItemByPath(path);
			ThemePropBase pbOther = prop as ThemePropBase;
			if (pbOther != null && pbOther.HasValue)
			{
				object v = pbOther.Value;
				if (v is int)
				{
					int t = (int)v;
					return new Corners(t);
				}
				else if (v is Padding)
				{
					Padding p = (Padding)v;
					return new Corners(p.Left, p.Top, p.Right, p.Bottom);
				}
			}
			// Reached also when the value is neither an int nor a Padding; unset children count as
			// 0.
			if (prop is C1FrameworkCornersPropBag)
			{
				int lt = 0, rt = 0, rb = 0, lb = 0;
				if (HasValue(path + "\\" + "LeftTop"))
					lt = GetInt(path + "\\" + "LeftTop");
				if (HasValue(path + "\\" + "RightTop"))
					rt = GetInt(path + "\\" + "RightTop");
				if (HasValue(path + "\\" + "RightBottom"))
					rb = GetInt(path + "\\" + "RightBottom");
				if (HasValue(path + "\\" + "LeftBottom"))
					lb = GetInt(path + "\\" + "LeftBottom");
				// All four at zero gives Corners.Empty; LeftTop 4 with the others unset gives new
				// Corners(4, 0, 0, 0).
				if (lt != 0 || rt != 0 || rb != 0 || lb != 0)
				{
					return new Corners(lt, rt, lb, rb);
				}
			}
			return Corners.Empty;
		}

		/// <summary>
		/// Gets background brush encoded string by specified path.
		/// </summary> 		
		[EditorBrowsable(EditorBrowsableState.Never)]
		public string GetBackgroundBrushStr(string path)
		{
            ThemeBackground background;
            // A missing path, an invalid background, or one with no brush all give null rather
            // than an exception.
            if (!TryGetValue<ThemeBackground>(path, out background))
                return null;

			if (!background.Valid)
				return null;
			ThemeBrushBase brush = background.GetBrush();
			if (brush == null)
				return null;
			return brush.EncodeToString();
		}

		public ThemeBackground GetBackground(string path)
		{
			return (ThemeBackground)GetThemeValue(path);
		}

        public ThemeBackground GetBackground(string path, ThemeBackground defaultValue)
        {
            ThemeBackground bg;
            if (TryGetValue<ThemeBackground>(path, out bg))
                return bg;
            return defaultValue;
        }
        #endregion

        [EditorBrowsable(EditorBrowsableState.Never)]
		public bool IsHidden(string path)
		{
			ThemePropBase prop = Children.GetItemByPath(path) as ThemePropBase;
			// A missing path, or an item that is not a property, counts as hidden.
			return prop == null || prop.Hidden;
		}

		public bool ApplyThemeToObject(object obj)
		{
			// Hands this theme to C1ThemeController, which does the work and gives the result.
			return C1ThemeController.ApplyThemeToObject(obj, this);
		}

		public void ApplyThemeToControlTree(System.Windows.Forms.Control root, System.Predicate<System.Windows.Forms.Control> applyThemeToSubTree = null)
		{
			C1ThemeController.ApplyThemeToControlTree(root, this, applyThemeToSubTree, false);
		}

		public static string GetThemeName(Stream stream)
		{
			return GetThemeName(stream, C1ThemeFormat.Xml);
		}

		/// <summary>
		/// Reads only the root element and its attributes, so the rest of the theme is never
		/// parsed. Returns null when the root is not a C1Theme element or has no Name attribute.
		/// </summary>
		public static string GetThemeName(Stream stream, C1ThemeFormat format)
		{
			C1ZipFile zip = null;
			Stream zipStream = null;
			try
			{
				if (format == C1ThemeFormat.Compressed)
				{
					zip = new C1ZipFile(stream, false);
					C1ZipEntry entry = zip.Entries[0];
					zipStream = entry.OpenReader();
					stream = zipStream;
				}

				XmlTextReader reader = new XmlTextReader(stream);
				// A null resolver keeps the reader from fetching external resources such as a DTD.
				reader.XmlResolver = null;
				// Skips the declaration, comments and whitespace to reach the first content node.
				reader.MoveToContent();

				if (reader.NodeType != XmlNodeType.Element)
					return null;
				if (reader.Name != _rootElemName)
					return null;

				if (!reader.MoveToFirstAttribute())
					return null;
				do
				{
					if (reader.Name == "Name")
						return reader.Value;
				}
				while (reader.MoveToNextAttribute());

				return null;
			}
			finally
			{
				if (zipStream != null)
					zipStream.Dispose();
				if (zip != null)
					zip.Close();
			}
		}

		public static string GetThemeName(string fileName)
		{
			using (FileStream stream = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read))
				return GetThemeName(stream, C1.Win.C1Themes.Utils.Utils.GetThemeFormat(fileName));
		}

		public static string GetThemeName(string fileName, C1ThemeFormat format)
		{
			using (FileStream stream = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read))
				return GetThemeName(stream, format);
		}
		#endregion

		#region Icon
		public Icon Icon
		{
			get { return _icon; }
			set { _icon = value; }
		}

		public C1ThemeVersion OriginalThemeVersion
		{
			get { return _originalThemeVersion; }
			internal set { _originalThemeVersion = value; }
		}
		#endregion
	}
}
