// Stand-in for the gstat program that PWContour and SurfaceMapHelper (SolriNo) launch as
// "gstat.exe gstat.cmd". It reads the command file forms those callers write, interpolates for
// real (inverse-distance weighting, or ordinary kriging with the given variogram) and writes
// result.txt as ReadResultsFromGStat reads it: a header line, then " x y prediction variance".
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;

namespace GStatStandIn
{
    public class DataSpec
    {
        public string File;
        public int X = 1, Y = 2, V = 3, Max = int.MaxValue;
        public bool Average;
    }

    public class Variogram
    {
        public double Nugget, Sill, Range;

        public double Gamma(double h)
        {
            if (h <= 0) return 0;
            if (Range <= 0 || h >= Range) return Nugget + Sill;
            double r = h / Range;
            return Nugget + Sill * (1.5 * r - 0.5 * r * r * r);
        }
    }

    public class Script
    {
        public DataSpec Data, Locations;
        public string Output = "result.txt";
        public double Idp = 2.0;
        public Variogram Variogram;

        static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        public static Script Parse(string text)
        {
            var s = new Script();
            foreach (var raw in text.Split(';'))
            {
                var st = raw.Trim();
                if (st.Length == 0 || st.StartsWith("#")) continue;
                Match m;
                if ((m = Regex.Match(st, @"^data\s*\(\s*(\w*)\s*\)\s*:(.*)$", RegexOptions.Singleline)).Success)
                {
                    var spec = ParseData(m.Groups[2].Value);
                    if (m.Groups[1].Value.Length == 0) s.Locations = spec; else s.Data = spec;
                }
                else if ((m = Regex.Match(st, @"^set\s+(\w+)\s*=\s*(.+)$")).Success)
                {
                    var val = m.Groups[2].Value.Trim().Trim('\'', '"');
                    switch (m.Groups[1].Value.ToLowerInvariant())
                    {
                        case "output": s.Output = val; break;
                        case "idp": s.Idp = double.Parse(val, Inv); break;
                    }
                }
                else if ((m = Regex.Match(st, @"^variogram\s*\(\s*\w*\s*\)\s*:(.*)$")).Success)
                {
                    s.Variogram = ParseVariogram(m.Groups[1].Value);
                }
                // blocksize and the variogram fit are read and left: predictions are made at the
                // locations with the variogram as given.
            }
            return s;
        }

        static DataSpec ParseData(string body)
        {
            var spec = new DataSpec();
            foreach (var part in body.Split(','))
            {
                var p = part.Trim();
                var kv = p.Split('=');
                if (kv.Length == 2)
                {
                    int n = int.Parse(kv[1].Trim(), Inv);
                    switch (kv[0].Trim().ToLowerInvariant())
                    {
                        case "x": spec.X = n; break;
                        case "y": spec.Y = n; break;
                        case "v": spec.V = n; break;
                        case "max": spec.Max = n; break;
                    }
                }
                else if (p.Equals("average", StringComparison.OrdinalIgnoreCase)) spec.Average = true;
                else if (p.StartsWith("'") || p.StartsWith("\"")) spec.File = p.Trim('\'', '"');
            }
            return spec;
        }

        static Variogram ParseVariogram(string body)
        {
            var v = new Variogram();
            foreach (Match m in Regex.Matches(body, @"([0-9.eE+-]+)\s*(Nug|Sph)\s*\(\s*([0-9.eE+-]*)\s*\)"))
            {
                double psill = double.Parse(m.Groups[1].Value, Inv);
                if (m.Groups[2].Value == "Nug") v.Nugget = psill;
                else { v.Sill = psill; v.Range = double.Parse(m.Groups[3].Value, Inv); }
            }
            return v;
        }
    }

    public static class Program
    {
        static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        public static int Main(string[] args)
        {
            string cmd = args.Length > 0 ? args[0] : "gstat.cmd";
            try
            {
                Run(Script.Parse(File.ReadAllText(cmd)));
                return 0;
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine("gstat: " + ex.Message);
                return 1;
            }
        }

        public static void Run(Script s)
        {
            var data = ReadPoints(s.Data, true);
            if (s.Data.Average) data = data.GroupBy(p => (p[0], p[1])).Select(g => new[] { g.Key.Item1, g.Key.Item2, g.Average(p => p[2]) }).ToList();
            var locations = ReadPoints(s.Locations, false);
            using (var w = new StreamWriter(s.Output))
            {
                w.WriteLine(s.Variogram == null ? "x y var1.pred" : "x y var1.pred var1.var");
                foreach (var loc in locations)
                {
                    var near = data.OrderBy(p => Dist(p, loc)).Take(s.Data.Max).ToList();
                    double pred, var = 0;
                    if (s.Variogram == null) pred = InverseDistance(near, loc, s.Idp);
                    else pred = Kriging(near, loc, s.Variogram, out var);
                    w.WriteLine(string.Format(Inv, " {0} {1} {2} {3}", loc[0], loc[1], pred, var));
                }
            }
        }

        static List<double[]> ReadPoints(DataSpec spec, bool withValue)
        {
            var list = new List<double[]>();
            foreach (var line in File.ReadAllLines(spec.File))
            {
                var f = line.Split(new[] { ' ', '\t', ',' }, StringSplitOptions.RemoveEmptyEntries);
                if (f.Length < Math.Max(spec.X, spec.Y)) continue;
                if (!double.TryParse(f[spec.X - 1], NumberStyles.Float, Inv, out double x)) continue;
                if (!double.TryParse(f[spec.Y - 1], NumberStyles.Float, Inv, out double y)) continue;
                double v = 0;
                if (withValue && (f.Length < spec.V || !double.TryParse(f[spec.V - 1], NumberStyles.Float, Inv, out v))) continue;
                list.Add(new[] { x, y, v });
            }
            return list;
        }

        static double Dist(double[] a, double[] b) => Math.Sqrt((a[0] - b[0]) * (a[0] - b[0]) + (a[1] - b[1]) * (a[1] - b[1]));

        public static double InverseDistance(List<double[]> near, double[] loc, double power)
        {
            double sw = 0, swv = 0;
            foreach (var p in near)
            {
                double d = Dist(p, loc);
                if (d == 0) return p[2];
                double w = 1.0 / Math.Pow(d, power);
                sw += w; swv += w * p[2];
            }
            return sw == 0 ? 0 : swv / sw;
        }

        /// Ordinary kriging: solves [Gamma 1; 1' 0][w; mu] = [gamma0; 1].
        public static double Kriging(List<double[]> near, double[] loc, Variogram v, out double variance)
        {
            int n = near.Count;
            variance = 0;
            if (n == 0) return 0;
            var a = new double[n + 1, n + 2];
            var g0 = new double[n];
            for (int i = 0; i < n; i++)
            {
                for (int j = 0; j < n; j++) a[i, j] = v.Gamma(Dist(near[i], near[j]));
                a[i, n] = 1;
                a[i, n + 1] = g0[i] = v.Gamma(Dist(near[i], loc));
            }
            for (int j = 0; j < n; j++) a[n, j] = 1;
            a[n, n + 1] = 1;
            var sol = Solve(a, n + 1);
            if (sol == null) return InverseDistance(near, loc, 2);
            double pred = 0;
            for (int i = 0; i < n; i++) { pred += sol[i] * near[i][2]; variance += sol[i] * g0[i]; }
            variance += sol[n];
            return pred;
        }

        static double[] Solve(double[,] a, int n)
        {
            for (int c = 0; c < n; c++)
            {
                int piv = c;
                for (int r = c + 1; r < n; r++) if (Math.Abs(a[r, c]) > Math.Abs(a[piv, c])) piv = r;
                if (Math.Abs(a[piv, c]) < 1e-12) return null;
                if (piv != c) for (int k = 0; k <= n; k++) { var t = a[c, k]; a[c, k] = a[piv, k]; a[piv, k] = t; }
                for (int r = 0; r < n; r++)
                {
                    if (r == c) continue;
                    double f = a[r, c] / a[c, c];
                    if (f == 0) continue;
                    for (int k = c; k <= n; k++) a[r, k] -= f * a[c, k];
                }
            }
            var x = new double[n];
            for (int i = 0; i < n; i++) x[i] = a[i, n] / a[i, i];
            return x;
        }
    }
}
