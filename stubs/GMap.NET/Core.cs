// Stand-in for GMap.NET.Core (namespaces GMap.NET and GMap.NET.MapProviders), which no registry
// here serves. Written from SolriNo's calls: geographic points and rectangles, pixel points, the
// route base class, the shared GMaps settings and the map providers. Map tiles come from servers
// that cannot be reached, so the providers only name a source and give the plain background
// colour that GMapControl paints under its overlays.
using System;
using System.Collections.Generic;
using System.Drawing;

namespace GMap.NET
{
    /// <summary>A latitude/longitude pair in degrees (WGS84).</summary>
    public struct PointLatLng
    {
        public PointLatLng(double lat, double lng)
        {
            Lat = lat;
            Lng = lng;
        }

        public double Lat { get; set; }
        public double Lng { get; set; }

        public bool IsEmpty { get { return Lat == 0 && Lng == 0; } }

        public override string ToString()
        {
            return string.Format(System.Globalization.CultureInfo.InvariantCulture, "{{Lat={0}, Lng={1}}}", Lat, Lng);
        }
    }

    /// <summary>A size in degrees: height in latitude, width in longitude.</summary>
    public struct SizeLatLng
    {
        public SizeLatLng(double heightLat, double widthLng)
        {
            HeightLat = heightLat;
            WidthLng = widthLng;
        }

        public double HeightLat { get; set; }
        public double WidthLng { get; set; }
    }

    /// <summary>A rectangle in degrees, given by its top-left (north-west) corner and its size.</summary>
    public struct RectLatLng
    {
        public RectLatLng(double lat, double lng, double widthLng, double heightLat)
        {
            Lat = lat;
            Lng = lng;
            WidthLng = widthLng;
            HeightLat = heightLat;
        }

        public RectLatLng(PointLatLng location, SizeLatLng size)
            : this(location.Lat, location.Lng, size.WidthLng, size.HeightLat)
        {
        }

        public double Lat { get; set; }
        public double Lng { get; set; }
        public double WidthLng { get; set; }
        public double HeightLat { get; set; }

        public PointLatLng LocationMiddle { get { return new PointLatLng(Lat - HeightLat / 2, Lng + WidthLng / 2); } }
    }

    /// <summary>A point in pixels on the map control.</summary>
    public struct GPoint
    {
        public GPoint(long x, long y)
        {
            X = x;
            Y = y;
        }

        public long X { get; set; }
        public long Y { get; set; }
    }

    /// <summary>A named line of points; the base of routes and polygons.</summary>
    public class MapRoute
    {
        public MapRoute(string name)
        {
            Name = name;
            Points = new List<PointLatLng>();
        }

        public MapRoute(IEnumerable<PointLatLng> points, string name)
        {
            Name = name;
            Points = new List<PointLatLng>(points ?? new PointLatLng[0]);
        }

        public List<PointLatLng> Points { get; private set; }
        public string Name { get; set; }
        public object Tag { get; set; }
    }

    /// <summary>One shared instance per type T.</summary>
    public class Singleton<T> where T : new()
    {
        private static readonly T instance = new T();

        public static T Instance { get { return instance; } }
    }

    public enum AccessMode
    {
        ServerOnly,
        ServerAndCache,
    }

    /// <summary>Tiles held in memory, by tile key. No tile can be fetched here, so it stays empty.</summary>
    public class MemoryCache
    {
        private readonly Dictionary<string, byte[]> tiles = new Dictionary<string, byte[]>();

        public void Clear()
        {
            lock (tiles) tiles.Clear();
        }
    }

    /// <summary>Settings shared by every map control of the process.</summary>
    public class GMaps : Singleton<GMaps>
    {
        public GMaps()
        {
            Mode = AccessMode.ServerAndCache;
            MemoryCache = new MemoryCache();
        }

        public AccessMode Mode { get; set; }
        public MemoryCache MemoryCache { get; private set; }
    }
}

namespace GMap.NET.MapProviders
{
    /// <summary>A source of map imagery. Tiles cannot be fetched here, so the control paints BackgroundColor.</summary>
    public abstract class GMapProvider
    {
        protected GMapProvider(string name, Color backgroundColor)
        {
            Name = name;
            BackgroundColor = backgroundColor;
        }

        public string Name { get; private set; }
        public Color BackgroundColor { get; private set; }

        public override string ToString()
        {
            return Name;
        }
    }

    public class EmptyProvider : GMapProvider
    {
        public static readonly EmptyProvider Instance = new EmptyProvider();

        private EmptyProvider() : base("None", Color.White) { }
    }

    public class BingMapProvider : GMapProvider
    {
        public static readonly BingMapProvider Instance = new BingMapProvider();

        private BingMapProvider() : base("BingMap", Color.FromArgb(233, 229, 220)) { }
    }

    public class BingHybridMapProvider : GMapProvider
    {
        public static readonly BingHybridMapProvider Instance = new BingHybridMapProvider();

        private BingHybridMapProvider() : base("BingHybridMap", Color.FromArgb(205, 211, 196)) { }
    }

    public class GoogleChinaSatelliteMapProvider : GMapProvider
    {
        public static readonly GoogleChinaSatelliteMapProvider Instance = new GoogleChinaSatelliteMapProvider();

        private GoogleChinaSatelliteMapProvider() : base("GoogleChinaSatelliteMap", Color.FromArgb(205, 211, 196)) { }
    }

    public static class GMapProviders
    {
        public static readonly EmptyProvider EmptyProvider = EmptyProvider.Instance;
    }
}
