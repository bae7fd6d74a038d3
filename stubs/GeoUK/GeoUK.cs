// Stands in for the GeoUK library (coordinates, ellipsoids, British National Grid, conversions and
// the ETRS89/OSGB36 Helmert transformation), which is not served. The maths follow the Ordnance
// Survey's published formulae for Transverse Mercator and the seven-parameter Helmert shift.
using System;

namespace GeoUK.Coordinates
{
    /// <summary>Geodetic position in decimal degrees, with height in metres above the ellipsoid.</summary>
    public class LatitudeLongitude
    {
        public LatitudeLongitude(double latitude, double longitude) : this(latitude, longitude, 0)
        {
        }

        public LatitudeLongitude(double latitude, double longitude, double ellipsoidalHeight)
        {
            Latitude = latitude;
            Longitude = longitude;
            EllipsoidalHeight = ellipsoidalHeight;
        }

        public double Latitude { get; }
        public double Longitude { get; }
        public double EllipsoidalHeight { get; }
    }

    /// <summary>Grid position in metres.</summary>
    public class EastingNorthing
    {
        public EastingNorthing(double easting, double northing) : this(easting, northing, 0)
        {
        }

        public EastingNorthing(double easting, double northing, double height)
        {
            Easting = easting;
            Northing = northing;
            Height = height;
        }

        public double Easting { get; }
        public double Northing { get; }
        public double Height { get; }
    }

    /// <summary>Earth-centred Cartesian position in metres.</summary>
    public class Cartesian
    {
        public Cartesian(double x, double y, double z)
        {
            X = x;
            Y = y;
            Z = z;
        }

        public double X { get; }
        public double Y { get; }
        public double Z { get; }
    }

    /// <summary>A British National Grid position with its Ordnance Survey map reference.</summary>
    public class Osgb36
    {
        private const string Letters = "ABCDEFGHJKLMNOPQRSTUVWXYZ"; // the grid alphabet leaves out I

        public Osgb36(EastingNorthing coordinates)
        {
            Easting = coordinates.Easting;
            Northing = coordinates.Northing;
        }

        public double Easting { get; }
        public double Northing { get; }

        /// <summary>
        /// The two 100 km square letters followed by the 5-digit easting and northing within the square,
        /// e.g. "NT 25123 73456".
        /// </summary>
        public string MapReference
        {
            get
            {
                // The grid's false origin is square SV; the first letter picks a 500 km square, the second a 100 km one.
                int e100 = (int)Math.Floor(Easting / 100000), n100 = (int)Math.Floor(Northing / 100000);
                if (e100 < 0 || e100 > 6 || n100 < 0 || n100 > 12) throw new ArgumentOutOfRangeException(nameof(Easting), "Outside the British National Grid.");
                int l1 = (19 - n100) - (19 - n100) % 5 + (e100 + 10) / 5;
                int l2 = (19 - n100) * 5 % 25 + e100 % 5;
                int e = (int)Math.Floor(Easting % 100000), n = (int)Math.Floor(Northing % 100000);
                return string.Format("{0}{1} {2:D5} {3:D5}", Letters[l1], Letters[l2], e, n);
            }
        }
    }
}

namespace GeoUK.Ellipsoids
{
    public abstract class Ellipsoid
    {
        protected Ellipsoid(double semiMajorAxis, double semiMinorAxis)
        {
            SemiMajorAxis = semiMajorAxis;
            SemiMinorAxis = semiMinorAxis;
        }

        public double SemiMajorAxis { get; }
        public double SemiMinorAxis { get; }

        public double EccentricitySquared
        {
            get { return (SemiMajorAxis * SemiMajorAxis - SemiMinorAxis * SemiMinorAxis) / (SemiMajorAxis * SemiMajorAxis); }
        }
    }

    /// <summary>WGS84, used here for ETRS89 positions (the two agree to well under a metre for mapping).</summary>
    public class Wgs84 : Ellipsoid
    {
        public Wgs84() : base(6378137.000, 6356752.314245)
        {
        }
    }

    /// <summary>Airy 1830, the ellipsoid of OSGB36.</summary>
    public class Airy1830 : Ellipsoid
    {
        public Airy1830() : base(6377563.396, 6356256.909)
        {
        }
    }
}

namespace GeoUK.Projections
{
    /// <summary>A Transverse Mercator projection's defining constants.</summary>
    public abstract class Projection
    {
        protected Projection(double scaleFactor, double trueOriginEasting, double trueOriginNorthing, double trueOriginLatitude, double trueOriginLongitude)
        {
            ScaleFactor = scaleFactor;
            TrueOriginEasting = trueOriginEasting;
            TrueOriginNorthing = trueOriginNorthing;
            TrueOriginLatitude = trueOriginLatitude;
            TrueOriginLongitude = trueOriginLongitude;
        }

        public double ScaleFactor { get; }
        public double TrueOriginEasting { get; }
        public double TrueOriginNorthing { get; }
        public double TrueOriginLatitude { get; }
        public double TrueOriginLongitude { get; }
    }

    /// <summary>The British National Grid: 49°N 2°W true origin, moved to 400 km E, -100 km N.</summary>
    public class BritishNationalGrid : Projection
    {
        public BritishNationalGrid() : base(0.9996012717, 400000, -100000, 49, -2)
        {
        }
    }
}

namespace GeoUK
{
    using GeoUK.Coordinates;
    using GeoUK.Ellipsoids;
    using GeoUK.Projections;

    /// <summary>Conversions between geodetic, Cartesian and projected coordinates on one ellipsoid.</summary>
    public static class Convert
    {
        private const double Deg = Math.PI / 180;

        public static Cartesian ToCartesian(Ellipsoid ellipsoid, LatitudeLongitude coordinates)
        {
            double phi = coordinates.Latitude * Deg, lambda = coordinates.Longitude * Deg, h = coordinates.EllipsoidalHeight;
            double a = ellipsoid.SemiMajorAxis, e2 = ellipsoid.EccentricitySquared;
            double nu = a / Math.Sqrt(1 - e2 * Math.Sin(phi) * Math.Sin(phi));
            return new Cartesian(
                (nu + h) * Math.Cos(phi) * Math.Cos(lambda),
                (nu + h) * Math.Cos(phi) * Math.Sin(lambda),
                ((1 - e2) * nu + h) * Math.Sin(phi));
        }

        public static Cartesian ToCartesian(Ellipsoid ellipsoid, Projection projection, EastingNorthing coordinates)
        {
            return ToCartesian(ellipsoid, ToLatitudeLongitude(ellipsoid, projection, coordinates));
        }

        /// <summary>Geodetic position of a Cartesian point, by iteration on the latitude.</summary>
        public static LatitudeLongitude ToLatitudeLongitude(Ellipsoid ellipsoid, Cartesian coordinates)
        {
            double a = ellipsoid.SemiMajorAxis, e2 = ellipsoid.EccentricitySquared;
            double p = Math.Sqrt(coordinates.X * coordinates.X + coordinates.Y * coordinates.Y);
            double lambda = Math.Atan2(coordinates.Y, coordinates.X);
            double phi = Math.Atan2(coordinates.Z, p * (1 - e2));
            double nu = a;
            for (int i = 0; i < 100; i++)
            {
                nu = a / Math.Sqrt(1 - e2 * Math.Sin(phi) * Math.Sin(phi));
                double next = Math.Atan2(coordinates.Z + e2 * nu * Math.Sin(phi), p);
                bool done = Math.Abs(next - phi) < 1e-12;
                phi = next;
                if (done) break;
            }
            double h = p / Math.Cos(phi) - nu;
            return new LatitudeLongitude(phi / Deg, lambda / Deg, h);
        }

        public static LatitudeLongitude ToLatitudeLongitude(Ellipsoid ellipsoid, Projection projection, EastingNorthing coordinates)
        {
            double a = ellipsoid.SemiMajorAxis, b = ellipsoid.SemiMinorAxis, e2 = ellipsoid.EccentricitySquared;
            double f0 = projection.ScaleFactor, phi0 = projection.TrueOriginLatitude * Deg, lambda0 = projection.TrueOriginLongitude * Deg;
            double e0 = projection.TrueOriginEasting, n0 = projection.TrueOriginNorthing;
            double n = (a - b) / (a + b);
            double phi = phi0, m = 0;
            do
            {
                phi = (coordinates.Northing - n0 - m) / (a * f0) + phi;
                m = Meridional(b, f0, n, phi0, phi);
            } while (Math.Abs(coordinates.Northing - n0 - m) >= 0.00001);

            double sin = Math.Sin(phi), cos = Math.Cos(phi), tan = Math.Tan(phi);
            double nu = a * f0 / Math.Sqrt(1 - e2 * sin * sin);
            double rho = a * f0 * (1 - e2) / Math.Pow(1 - e2 * sin * sin, 1.5);
            double eta2 = nu / rho - 1;
            double sec = 1 / cos;
            double vii = tan / (2 * rho * nu);
            double viii = tan / (24 * rho * Math.Pow(nu, 3)) * (5 + 3 * tan * tan + eta2 - 9 * tan * tan * eta2);
            double ix = tan / (720 * rho * Math.Pow(nu, 5)) * (61 + 90 * tan * tan + 45 * Math.Pow(tan, 4));
            double x = sec / nu;
            double xi = sec / (6 * Math.Pow(nu, 3)) * (nu / rho + 2 * tan * tan);
            double xii = sec / (120 * Math.Pow(nu, 5)) * (5 + 28 * tan * tan + 24 * Math.Pow(tan, 4));
            double xiia = sec / (5040 * Math.Pow(nu, 7)) * (61 + 662 * tan * tan + 1320 * Math.Pow(tan, 4) + 720 * Math.Pow(tan, 6));
            double de = coordinates.Easting - e0;
            double lat = phi - vii * de * de + viii * Math.Pow(de, 4) - ix * Math.Pow(de, 6);
            double lon = lambda0 + x * de - xi * Math.Pow(de, 3) + xii * Math.Pow(de, 5) - xiia * Math.Pow(de, 7);
            return new LatitudeLongitude(lat / Deg, lon / Deg, coordinates.Height);
        }

        public static EastingNorthing ToEastingNorthing(Ellipsoid ellipsoid, Projection projection, Cartesian coordinates)
        {
            return ToEastingNorthing(ellipsoid, projection, ToLatitudeLongitude(ellipsoid, coordinates));
        }

        public static EastingNorthing ToEastingNorthing(Ellipsoid ellipsoid, Projection projection, LatitudeLongitude coordinates)
        {
            double a = ellipsoid.SemiMajorAxis, b = ellipsoid.SemiMinorAxis, e2 = ellipsoid.EccentricitySquared;
            double f0 = projection.ScaleFactor, phi0 = projection.TrueOriginLatitude * Deg, lambda0 = projection.TrueOriginLongitude * Deg;
            double phi = coordinates.Latitude * Deg, lambda = coordinates.Longitude * Deg;
            double n = (a - b) / (a + b);
            double sin = Math.Sin(phi), cos = Math.Cos(phi), tan = Math.Tan(phi);
            double nu = a * f0 / Math.Sqrt(1 - e2 * sin * sin);
            double rho = a * f0 * (1 - e2) / Math.Pow(1 - e2 * sin * sin, 1.5);
            double eta2 = nu / rho - 1;
            double m = Meridional(b, f0, n, phi0, phi);
            double i = m + projection.TrueOriginNorthing;
            double ii = nu / 2 * sin * cos;
            double iii = nu / 24 * sin * Math.Pow(cos, 3) * (5 - tan * tan + 9 * eta2);
            double iiia = nu / 720 * sin * Math.Pow(cos, 5) * (61 - 58 * tan * tan + Math.Pow(tan, 4));
            double iv = nu * cos;
            double v = nu / 6 * Math.Pow(cos, 3) * (nu / rho - tan * tan);
            double vi = nu / 120 * Math.Pow(cos, 5) * (5 - 18 * tan * tan + Math.Pow(tan, 4) + 14 * eta2 - 58 * tan * tan * eta2);
            double dl = lambda - lambda0;
            double northing = i + ii * dl * dl + iii * Math.Pow(dl, 4) + iiia * Math.Pow(dl, 6);
            double easting = projection.TrueOriginEasting + iv * dl + v * Math.Pow(dl, 3) + vi * Math.Pow(dl, 5);
            return new EastingNorthing(easting, northing, coordinates.EllipsoidalHeight);
        }

        // The meridional arc from the true origin's latitude phi0 to phi.
        private static double Meridional(double b, double f0, double n, double phi0, double phi)
        {
            double d = phi - phi0, s = phi + phi0;
            return b * f0 * ((1 + n + 5.0 / 4 * n * n + 5.0 / 4 * n * n * n) * d
                - (3 * n + 3 * n * n + 21.0 / 8 * n * n * n) * Math.Sin(d) * Math.Cos(s)
                + (15.0 / 8 * n * n + 15.0 / 8 * n * n * n) * Math.Sin(2 * d) * Math.Cos(2 * s)
                - 35.0 / 24 * n * n * n * Math.Sin(3 * d) * Math.Cos(3 * s));
        }
    }

    /// <summary>
    /// The Ordnance Survey's seven-parameter Helmert transformation between ETRS89 and OSGB36
    /// (accurate to a few metres; the finer OSTN grid shift is not applied).
    /// </summary>
    public static class Transform
    {
        private const double Tx = -446.448, Ty = 125.157, Tz = -542.060; // metres
        private const double S = 20.4894e-6;                                // scale
        private const double Rx = -0.1502, Ry = -0.2470, Rz = -0.8421;       // arc-seconds

        public static Cartesian Etrs89ToOsgb36(Cartesian coordinates)
        {
            return Helmert(coordinates, 1);
        }

        public static Cartesian Osgb36ToEtrs89(Cartesian coordinates)
        {
            return Helmert(coordinates, -1);
        }

        // sign -1 applies every parameter negated, the inverse to first order.
        private static Cartesian Helmert(Cartesian c, int sign)
        {
            const double arcsec = Math.PI / (180 * 3600);
            double rx = sign * Rx * arcsec, ry = sign * Ry * arcsec, rz = sign * Rz * arcsec, s = sign * S;
            return new Cartesian(
                sign * Tx + (1 + s) * c.X - rz * c.Y + ry * c.Z,
                sign * Ty + rz * c.X + (1 + s) * c.Y - rx * c.Z,
                sign * Tz - ry * c.X + rx * c.Y + (1 + s) * c.Z);
        }
    }
}
