// Stand-in for GMap.NET (core types, projections, map providers), which no package registry
// serves. Own code, written from the project's callers (009 ccGMAP, Editors, WMS_*,
// LargeTileMercatorProjection; 025 PictureMarker, PictureEdit). Coordinates use the Web-Mercator
// arithmetic; the tile servers cannot be reached, so providers are plain stand-ins that load no
// tiles and never open a network connection.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;

namespace GMap.NET
{
    public struct PointLatLng
    {
        public PointLatLng(double lat, double lng) { Lat = lat; Lng = lng; }
        public double Lat { get; set; }
        public double Lng { get; set; }
        public bool IsEmpty => Lat == 0 && Lng == 0;
        public static bool operator ==(PointLatLng a, PointLatLng b) => a.Lat == b.Lat && a.Lng == b.Lng;
        public static bool operator !=(PointLatLng a, PointLatLng b) => !(a == b);
        public override bool Equals(object obj) => obj is PointLatLng p && p == this;
        public override int GetHashCode() => Lat.GetHashCode() ^ (Lng.GetHashCode() * 397);
        public override string ToString() => string.Format(CultureInfo.CurrentCulture, "{{Lat={0}, Lng={1}}}", Lat, Lng);
    }

    public struct SizeLatLng
    {
        public SizeLatLng(double heightLat, double widthLng) { HeightLat = heightLat; WidthLng = widthLng; }
        public double HeightLat { get; set; }
        public double WidthLng { get; set; }
    }

    /// <summary>An area from its top-left corner (Lat = Top, Lng = Left) and its size.</summary>
    public struct RectLatLng
    {
        public RectLatLng(PointLatLng location, SizeLatLng size) { Lat = location.Lat; Lng = location.Lng; HeightLat = size.HeightLat; WidthLng = size.WidthLng; }
        public double Lat { get; set; }
        public double Lng { get; set; }
        public double HeightLat { get; set; }
        public double WidthLng { get; set; }
        public double Top => Lat;
        public double Left => Lng;
        public double Bottom => Lat - HeightLat;
        public double Right => Lng + WidthLng;
        public bool IsEmpty => Lat == 0 && Lng == 0 && HeightLat == 0 && WidthLng == 0;
    }

    public struct GPoint
    {
        public GPoint(long x, long y) { X = x; Y = y; }
        public long X { get; set; }
        public long Y { get; set; }
        public void Offset(long dx, long dy) { X += dx; Y += dy; }
        public override string ToString() => "{X=" + X + ", Y=" + Y + "}";
    }

    public struct GSize
    {
        public GSize(long width, long height) { Width = width; Height = height; }
        public long Width { get; set; }
        public long Height { get; set; }
    }

    public enum MouseWheelZoomType { MousePositionAndCenter, MousePositionWithoutCenter, ViewCenter }

    public enum RouteStatusCode { Unknown = 0, OK = 1 }

    /// <summary>A tile picture.</summary>
    public class PureImage : IDisposable
    {
        public PureImage(Image image) { Img = image; }
        public Image Img { get; }
        public void Dispose() => Img?.Dispose();
    }

    /// <summary>Turns latitude/longitude into world pixels at a zoom level and back.</summary>
    public abstract class PureProjection
    {
        public abstract GSize TileSize { get; }

        /// <summary>World pixel size of the whole map at the given zoom.</summary>
        internal double MapSize(double zoom) => TileSize.Width * Math.Pow(2, zoom);
        internal abstract void ToPixel(double lat, double lng, double zoom, out double x, out double y);
        internal abstract PointLatLng ToLatLng(double x, double y, double zoom);

        public PointLatLng FromPixelToLatLng(GPoint p, int zoom) => ToLatLng(p.X, p.Y, zoom);
        public GPoint FromTileXYToPixel(GPoint tile) => new GPoint(tile.X * TileSize.Width, tile.Y * TileSize.Height);
    }
}

namespace GMap.NET.Projections
{
    /// <summary>The spherical (Web) Mercator projection of the usual tiled maps.</summary>
    public class MercatorProjection : PureProjection
    {
        public static readonly MercatorProjection Instance = new MercatorProjection();
        const double MaxLat = 85.05112878;

        public override GSize TileSize => new GSize(256, 256);

        internal override void ToPixel(double lat, double lng, double zoom, out double x, out double y)
        {
            double size = MapSize(zoom);
            double sin = Math.Sin(Math.Max(-MaxLat, Math.Min(MaxLat, lat)) * Math.PI / 180);
            x = (lng + 180) / 360 * size;
            y = (0.5 - Math.Log((1 + sin) / (1 - sin)) / (4 * Math.PI)) * size;
        }

        internal override PointLatLng ToLatLng(double x, double y, double zoom)
        {
            double size = MapSize(zoom);
            double lng = x / size * 360 - 180;
            double lat = 90 - 360 * Math.Atan(Math.Exp(-(0.5 - y / size) * 2 * Math.PI)) / Math.PI;
            return new PointLatLng(lat, lng);
        }
    }
}

namespace GMap.NET.MapProviders
{
    using GMap.NET.Projections;

    public abstract class GMapProvider
    {
        int? dbId;
        public abstract Guid Id { get; }
        public abstract string Name { get; }
        public abstract PureProjection Projection { get; }
        public abstract GMapProvider[] Overlays { get; }
        public abstract PureImage GetTileImage(GPoint pos, int zoom);

        /// <summary>A number for the provider, the same in every run (from its name).</summary>
        public int DbId
        {
            get
            {
                if (dbId == null)
                {
                    unchecked
                    {
                        int h = (int)2166136261;
                        foreach (char c in Name ?? "") h = (h ^ c) * 16777619;
                        dbId = h & int.MaxValue;
                    }
                }
                return dbId.Value;
            }
        }

        public int MinZoom;
        public int? MaxZoom = 17;
        public static string LanguageStr { get; set; } = "en";
        public static int TimeoutMs = 5000;

        /// <summary>No tile server can be reached here: gives a blank tile and opens no connection.</summary>
        protected PureImage GetTileImageUsingHttp(string url)
        {
            var size = Projection.TileSize;
            return new PureImage(new Bitmap((int)size.Width, (int)size.Height));
        }

        public override string ToString() => Name;
    }

    /// <summary>The providers by DbId.</summary>
    public class GMapProviders
    {
        static readonly Dictionary<int, GMapProvider> DbHash = new Dictionary<int, GMapProvider>();
        internal static void Register(GMapProvider p) { if (!DbHash.ContainsKey(p.DbId)) DbHash.Add(p.DbId, p); }
    }

    /// <summary>A provider that loads no tiles: the control draws an empty tile grid.</summary>
    public class BlankMapProvider : GMapProvider
    {
        readonly Guid id;
        readonly string name;
        GMapProvider[] overlays;
        internal BlankMapProvider(Guid id, string name) { this.id = id; this.name = name; MinZoom = 0; MaxZoom = 19; GMapProviders.Register(this); }
        public override Guid Id => id;
        public override string Name => name;
        public override PureProjection Projection => MercatorProjection.Instance;
        public override GMapProvider[] Overlays => overlays ?? (overlays = new GMapProvider[] { this });
        public override PureImage GetTileImage(GPoint pos, int zoom) => null;
    }

    public class EmptyProvider : BlankMapProvider
    {
        public static readonly EmptyProvider Instance = new EmptyProvider();
        EmptyProvider() : base(Guid.Empty, "None") { }
    }

    public class GoogleMapProvider : BlankMapProvider
    {
        public static readonly GoogleMapProvider Instance = new GoogleMapProvider();
        GoogleMapProvider() : base(new Guid("6c1e4a32-93e5-4f0a-9d1b-2f0d5c8e7a11"), "GoogleMap") { }
    }

    public class BingMapProvider : BlankMapProvider
    {
        public static readonly BingMapProvider Instance = new BingMapProvider();
        BingMapProvider() : base(new Guid("0b8f3d27-5a61-4c9e-8e42-7d3a1f6b9c22"), "BingMap") { }
    }

    public class BingSatelliteMapProvider : BlankMapProvider
    {
        public static readonly BingSatelliteMapProvider Instance = new BingSatelliteMapProvider();
        BingSatelliteMapProvider() : base(new Guid("e4a9c1d0-2b7f-4e63-a5c8-9f1b3d7e6a33"), "BingSatelliteMap") { }
    }

    public class OpenStreetMapProvider : BlankMapProvider
    {
        public static readonly OpenStreetMapProvider Instance = new OpenStreetMapProvider();
        OpenStreetMapProvider() : base(new Guid("3f7b2e58-c4d1-4a96-b0e7-5c2a8d9f1b44"), "OpenStreetMap") { }
    }
}
