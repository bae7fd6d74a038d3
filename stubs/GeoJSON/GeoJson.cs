// Stands in for the BAMCIS.GeoJSON library (FeatureCollection, Feature, Geometry, Point, Polygon,
// LinearRing, Position, GeoJsonType), which is not served: GeoJSON (RFC 7946) read and written with
// Newtonsoft.Json.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace BAMCIS.GeoJSON
{
    public enum GeoJsonType
    {
        Feature, FeatureCollection, Point, MultiPoint, LineString, MultiLineString, Polygon, MultiPolygon, GeometryCollection
    }

    /// <summary>A longitude/latitude pair in decimal degrees, written as [longitude, latitude].</summary>
    public class Position
    {
        public Position(double longitude, double latitude)
        {
            Longitude = longitude;
            Latitude = latitude;
        }

        public double Longitude { get; }
        public double Latitude { get; }

        internal JArray ToJToken()
        {
            return new JArray(Longitude, Latitude);
        }

        internal static Position FromJToken(JToken token)
        {
            // Only longitude and latitude are read here: a third element, the altitude that RFC
            // 7946 allows in a position, is dropped, so it is not written back by ToJToken either.
            return new Position(token[0].Value<double>(), token[1].Value<double>());
        }
    }

    /// <summary>A closed ring of positions (the first repeated at the end), one edge of a polygon.</summary>
    public class LinearRing
    {
        /// <summary>
        /// The positions are kept as given: nothing here checks that a ring has at least four
        /// positions or that its last position equals its first, both of which RFC 7946 asks of a
        /// linear ring.
        /// </summary>
        public LinearRing(IEnumerable<Position> coordinates)
        {
            Coordinates = coordinates.ToList();
        }

        public IEnumerable<Position> Coordinates { get; }
    }

    public abstract class Geometry
    {
        public abstract GeoJsonType Type { get; }

        internal abstract JToken CoordinatesToJToken();

        internal JObject ToJObject()
        {
            return new JObject { ["type"] = Type.ToString(), ["coordinates"] = CoordinatesToJToken() };
        }

        // Points and polygons are read into their types; other geometries keep their coordinates as read.
        internal static Geometry FromJToken(JToken token)
        {
            if (token == null || token.Type == JTokenType.Null) return null;
            GeoJsonType type = (GeoJsonType)Enum.Parse(typeof(GeoJsonType), (string)token["type"]);
            JToken coordinates = token["coordinates"];
            switch (type)
            {
                case GeoJsonType.Point:
                    return new Point(Position.FromJToken(coordinates));
                case GeoJsonType.Polygon:
                    return new Polygon(coordinates.Select(ring => new LinearRing(ring.Select(Position.FromJToken))));
                default:
                    // A GeometryCollection keeps its members under "geometries", not
                    // "coordinates", and this stub does not read that member, so such a geometry
                    // comes back with null coordinates and is written out that way.
                    return new OtherGeometry(type, coordinates);
            }
        }
    }

    public class Point : Geometry
    {
        public Point(Position coordinates)
        {
            Coordinates = coordinates;
        }

        public Position Coordinates { get; }

        public override GeoJsonType Type
        {
            get { return GeoJsonType.Point; }
        }

        internal override JToken CoordinatesToJToken()
        {
            return Coordinates.ToJToken();
        }
    }

    /// <summary>A polygon: the outer ring first, then any holes.</summary>
    public class Polygon : Geometry
    {
        public Polygon(IEnumerable<LinearRing> coordinates)
        {
            Coordinates = coordinates.ToList();
        }

        public IEnumerable<LinearRing> Coordinates { get; }

        public override GeoJsonType Type
        {
            get { return GeoJsonType.Polygon; }
        }

        internal override JToken CoordinatesToJToken()
        {
            return new JArray(Coordinates.Select(ring => new JArray(ring.Coordinates.Select(p => p.ToJToken()))));
        }
    }

    internal class OtherGeometry : Geometry
    {
        private readonly GeoJsonType _type;
        private readonly JToken _coordinates;

        internal OtherGeometry(GeoJsonType type, JToken coordinates)
        {
            _type = type;
            _coordinates = coordinates;
        }

        public override GeoJsonType Type
        {
            get { return _type; }
        }

        internal override JToken CoordinatesToJToken()
        {
            return _coordinates;
        }
    }

    /// <summary>A geometry with named properties.</summary>
    public class Feature
    {
        public Feature(Geometry geometry) : this(geometry, null)
        {
        }

        public Feature(Geometry geometry, IDictionary<string, object> properties)
        {
            Geometry = geometry;
            Properties = properties ?? new Dictionary<string, object>();
        }

        public GeoJsonType Type
        {
            get { return GeoJsonType.Feature; }
        }

        public Geometry Geometry { get; }
        public IDictionary<string, object> Properties { get; }

        internal JObject ToJObject()
        {
            return new JObject
            {
                ["type"] = Type.ToString(),
                ["geometry"] = Geometry == null ? JValue.CreateNull() : (JToken)Geometry.ToJObject(),
                ["properties"] = JObject.FromObject(Properties),
            };
        }

        // Property values come back as plain .NET values: string, long, double, bool or null; nested
        // objects and arrays stay as JSON tokens.
        internal static Feature FromJToken(JToken token)
        {
            var properties = new Dictionary<string, object>();
            if (token["properties"] is JObject obj)
            {
                foreach (JProperty p in obj.Properties())
                    properties[p.Name] = p.Value is JValue v ? v.Value : p.Value;
            }
            return new Feature(Geometry.FromJToken(token["geometry"]), properties);
        }
    }

    public class FeatureCollection
    {
        public FeatureCollection(IEnumerable<Feature> features)
        {
            Features = features.ToList();
        }

        public IEnumerable<Feature> Features { get; }

        public string ToJson()
        {
            var json = new JObject
            {
                ["type"] = GeoJsonType.FeatureCollection.ToString(),
                ["features"] = new JArray(Features.Select(f => f.ToJObject())),
            };
            return json.ToString(Formatting.None);
        }

        /// <summary>Reads a GeoJSON FeatureCollection; it fails on any other kind of object.</summary>
        public static FeatureCollection FromJson(string json)
        {
            JObject obj;
            using (var reader = new JsonTextReader(new System.IO.StringReader(json)) { FloatParseHandling = FloatParseHandling.Double, Culture = CultureInfo.InvariantCulture })
            {
                obj = JObject.Load(reader);
            }
            if ((string)obj["type"] != GeoJsonType.FeatureCollection.ToString())
                throw new JsonSerializationException("Not a GeoJSON FeatureCollection: " + (string)obj["type"]);
            return new FeatureCollection(((JArray)obj["features"] ?? new JArray()).Select(Feature.FromJToken));
        }
    }
}
