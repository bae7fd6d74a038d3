// Stands in for the Clipper v6 library (ClipperLib: Clipper, IntPoint, ClipType, PolyType,
// PolyFillType), which is not served: the v6 calls are handed on to Clipper2 (Clipper2Lib).
using System.Collections.Generic;
using System.Linq;
using Clipper2Lib;

namespace ClipperLib
{
    public enum ClipType { ctIntersection, ctUnion, ctDifference, ctXor }

    public enum PolyType { ptSubject, ptClip }

    public enum PolyFillType { pftEvenOdd, pftNonZero, pftPositive, pftNegative }

    /// <summary>An integer vertex.</summary>
    public struct IntPoint
    {
        public long X;
        public long Y;

        public IntPoint(long x, long y)
        {
            X = x;
            Y = y;
        }

        /// <summary>Truncates the coordinates towards zero.</summary>
        public IntPoint(double x, double y)
        {
            X = (long)x;
            Y = (long)y;
        }
    }

    /// <summary>Boolean operations on integer polygons: add subject and clip paths, then Execute.</summary>
    public class Clipper
    {
        private readonly Clipper64 _clipper = new Clipper64();

        /// <summary>Adds the paths as subjects or clips; open (not closed) paths only as subjects.</summary>
        public bool AddPaths(List<List<IntPoint>> paths, PolyType polyType, bool closed)
        {
            Paths64 converted = ToPaths64(paths);
            if (!closed) _clipper.AddOpenSubject(converted);
            else if (polyType == PolyType.ptSubject) _clipper.AddSubject(converted);
            else _clipper.AddClip(converted);
            return converted.Count > 0;
        }

        /// <summary>
        /// Replaces solution's contents with the result. Clipper2 takes one fill rule for both kinds of
        /// path, so the subject's is used.
        /// </summary>
        public bool Execute(ClipType clipType, List<List<IntPoint>> solution, PolyFillType subjFillType, PolyFillType clipFillType)
        {
            var closedPaths = new Paths64();
            var openPaths = new Paths64();
            bool ok = _clipper.Execute(ToClipType(clipType), ToFillRule(subjFillType), closedPaths, openPaths);
            solution.Clear();
            solution.AddRange(FromPaths64(closedPaths));
            solution.AddRange(FromPaths64(openPaths));
            return ok;
        }

        /// <summary>Signed area: positive when the vertices run counter-clockwise (Y up).</summary>
        public static double Area(List<IntPoint> poly)
        {
            return Clipper2Lib.Clipper.Area(ToPath64(poly));
        }

        /// <summary>Splits a self-intersecting polygon into simple ones, as filled by fillType.</summary>
        public static List<List<IntPoint>> SimplifyPolygon(List<IntPoint> poly, PolyFillType fillType = PolyFillType.pftEvenOdd)
        {
            return FromPaths64(Clipper2Lib.Clipper.Union(new Paths64 { ToPath64(poly) }, ToFillRule(fillType)));
        }

        private static Clipper2Lib.ClipType ToClipType(ClipType clipType)
        {
            switch (clipType)
            {
                case ClipType.ctIntersection: return Clipper2Lib.ClipType.Intersection;
                case ClipType.ctUnion: return Clipper2Lib.ClipType.Union;
                case ClipType.ctDifference: return Clipper2Lib.ClipType.Difference;
                default: return Clipper2Lib.ClipType.Xor;
            }
        }

        private static FillRule ToFillRule(PolyFillType fillType)
        {
            switch (fillType)
            {
                case PolyFillType.pftNonZero: return FillRule.NonZero;
                case PolyFillType.pftPositive: return FillRule.Positive;
                case PolyFillType.pftNegative: return FillRule.Negative;
                default: return FillRule.EvenOdd;
            }
        }

        private static Path64 ToPath64(List<IntPoint> path)
        {
            return new Path64(path.Select(p => new Point64(p.X, p.Y)));
        }

        private static Paths64 ToPaths64(List<List<IntPoint>> paths)
        {
            return new Paths64(paths.Select(ToPath64));
        }

        private static List<List<IntPoint>> FromPaths64(Paths64 paths)
        {
            return paths.Select(path => path.Select(p => new IntPoint(p.X, p.Y)).ToList()).ToList();
        }
    }
}
