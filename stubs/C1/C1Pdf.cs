// Stands in for ComponentOne C1.C1Pdf (C1PdfDocument and its enums), which is not served: it draws
// with PDFsharp 6.2.4, so the reports are real PDF files. Coordinates are points, top-left origin.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.IO;
using PdfSharp;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace C1.C1Pdf
{
    public enum ImageQualityEnum { Low, Medium, Default, High }

    public enum ImageSizeModeEnum { Clip, Stretch, Scale }

    public enum PageModeEnum { Automatic, UseNone, UseOutlines, UseThumbs, FullScreen }

    public enum PageLayoutEnum { SinglePage, OneColumn, TwoColumnLeft, TwoColumnRight }

    /// <summary>How a viewer opens the document; written into the file on Save.</summary>
    public class ViewerPreferences
    {
        public bool FitWindow { get; set; }
        public PageModeEnum PageMode { get; set; } = PageModeEnum.Automatic;
        public PageLayoutEnum PageLayout { get; set; } = PageLayoutEnum.SinglePage;
    }

    /// <summary>A PDF document that starts with one page; each draw call lands on the current page.</summary>
    public class C1PdfDocument : IDisposable
    {
        private readonly PdfDocument _pdf = new PdfDocument();
        private PdfPage _page;
        private XGraphics _gfx;
        private PaperKind _paperKind = PaperKind.Letter;
        private bool _landscape;

        public C1PdfDocument()
        {
            SystemFontResolver.Register();
            NewPage();
        }

        public ImageQualityEnum ImageQuality { get; set; } = ImageQualityEnum.Default;
        public ViewerPreferences ViewerPreferences { get; } = new ViewerPreferences();

        public PaperKind PaperKind
        {
            get { return _paperKind; }
            set { _paperKind = value; SizeUntouchedPage(); }
        }

        public bool Landscape
        {
            get { return _landscape; }
            set { _landscape = value; SizeUntouchedPage(); }
        }

        /// <summary>The current page's area in points, from (0, 0).</summary>
        public RectangleF PageRectangle
        {
            get { return new RectangleF(0, 0, (float)_page.Width.Point, (float)_page.Height.Point); }
        }

        public void NewPage()
        {
            _gfx?.Dispose();
            _gfx = null;
            _page = _pdf.AddPage();
            SizeUntouchedPage();
        }

        // Paper and orientation settings reach the current page until something is drawn on it.
        private void SizeUntouchedPage()
        {
            if (_gfx != null) return;
            PageSize size;
            if (!Enum.TryParse(_paperKind.ToString(), out size)) size = PageSize.A4;
            XSize s = PageSizeConverter.ToSize(size);
            _page.Width = XUnit.FromPoint(_landscape ? s.Height : s.Width);
            _page.Height = XUnit.FromPoint(_landscape ? s.Width : s.Height);
        }

        private XGraphics Gfx
        {
            get { return _gfx ?? (_gfx = XGraphics.FromPdfPage(_page)); }
        }

        public void DrawString(string text, Font font, Brush brush, PointF point)
        {
            DrawString(text, font, brush, point, null);
        }

        /// <summary>The point is the top-left corner of the text; the format's alignments apply to rectangles only.</summary>
        public void DrawString(string text, Font font, Brush brush, PointF point, StringFormat format)
        {
            XFont xf = ToXFont(font);
            double lineHeight = xf.GetHeight();
            double y = point.Y;
            foreach (string line in (text ?? "").Replace("\r\n", "\n").Split('\n'))
            {
                Gfx.DrawString(line, xf, ToXBrush(brush), new XRect(point.X, y, 0, lineHeight), XStringFormats.TopLeft);
                y += lineHeight;
            }
        }

        /// <summary>
        /// Wraps the text from firstChar at word breaks to the rectangle's width, draws the lines that
        /// fit its height, aligned as the format says, and returns the index of the first character not drawn.
        /// </summary>
        public int DrawString(string text, Font font, Brush brush, RectangleF rc, int firstChar, StringFormat format)
        {
            XFont xf = ToXFont(font);
            double lineHeight = xf.GetHeight();
            text = (text ?? "").Replace("\r\n", "\n");
            List<KeyValuePair<int, string>> lines = WrapLines(text.Substring(firstChar), xf, rc.Width);
            int fit = Math.Max(1, (int)Math.Floor(rc.Height / lineHeight));
            int count = Math.Min(fit, lines.Count);
            double blockHeight = count * lineHeight;
            double y = rc.Y;
            StringAlignment vertical = format == null ? StringAlignment.Near : format.LineAlignment;
            if (vertical == StringAlignment.Center) y += (rc.Height - blockHeight) / 2;
            else if (vertical == StringAlignment.Far) y += rc.Height - blockHeight;
            StringAlignment horizontal = format == null ? StringAlignment.Near : format.Alignment;
            for (int i = 0; i < count; i++)
            {
                string line = lines[i].Value;
                double width = Gfx.MeasureString(line, xf).Width;
                double x = rc.X;
                if (horizontal == StringAlignment.Center) x += (rc.Width - width) / 2;
                else if (horizontal == StringAlignment.Far) x += rc.Width - width;
                Gfx.DrawString(line, xf, ToXBrush(brush), new XRect(x, y, width, lineHeight), XStringFormats.TopLeft);
                y += lineHeight;
            }
            return count < lines.Count ? firstChar + lines[count].Key : text.Length;
        }

        public SizeF MeasureString(string text, Font font)
        {
            return MeasureString(text, font, float.MaxValue);
        }

        /// <summary>The size of the text wrapped at the given width.</summary>
        public SizeF MeasureString(string text, Font font, float width)
        {
            XFont xf = ToXFont(font);
            List<KeyValuePair<int, string>> lines = WrapLines((text ?? "").Replace("\r\n", "\n"), xf, width);
            double widest = 0;
            foreach (var line in lines) widest = Math.Max(widest, Gfx.MeasureString(line.Value, xf).Width);
            return new SizeF((float)widest, (float)(lines.Count * xf.GetHeight()));
        }

        // Splits at line breaks and then at spaces so that no line is wider than width (a single
        // long word stays on its own line). Each line carries the index in text where it starts.
        private List<KeyValuePair<int, string>> WrapLines(string text, XFont xf, double width)
        {
            var lines = new List<KeyValuePair<int, string>>();
            int pos = 0;
            foreach (string para in text.Split('\n'))
            {
                int lineStart = pos;
                string current = "";
                foreach (string word in para.Split(' '))
                {
                    string candidate = current.Length == 0 ? word : current + " " + word;
                    if (current.Length > 0 && Gfx.MeasureString(candidate, xf).Width > width)
                    {
                        lines.Add(new KeyValuePair<int, string>(lineStart, current));
                        lineStart = pos;
                        candidate = word;
                    }
                    current = candidate;
                    pos += word.Length + 1;
                }
                lines.Add(new KeyValuePair<int, string>(lineStart, current));
            }
            return lines;
        }

        public void DrawLine(Pen pen, float x1, float y1, float x2, float y2)
        {
            Gfx.DrawLine(ToXPen(pen), x1, y1, x2, y2);
        }

        public void DrawLine(Pen pen, PointF pt1, PointF pt2)
        {
            DrawLine(pen, pt1.X, pt1.Y, pt2.X, pt2.Y);
        }

        public void DrawRectangle(Pen pen, float x, float y, float width, float height)
        {
            Gfx.DrawRectangle(ToXPen(pen), x, y, width, height);
        }

        public void DrawRectangle(Pen pen, RectangleF rc)
        {
            DrawRectangle(pen, rc.X, rc.Y, rc.Width, rc.Height);
        }

        public void FillRectangle(Brush brush, float x, float y, float width, float height)
        {
            Gfx.DrawRectangle(ToXBrush(brush), x, y, width, height);
        }

        public void FillRectangle(Brush brush, RectangleF rc)
        {
            FillRectangle(brush, rc.X, rc.Y, rc.Width, rc.Height);
        }

        /// <summary>Stretches the image over the rectangle.</summary>
        public void DrawImage(Image img, RectangleF rc)
        {
            DrawImage(img, rc, ContentAlignment.MiddleCenter, ImageSizeModeEnum.Stretch);
        }

        /// <summary>
        /// Clip: natural size (at 72 dpi, cut to the rectangle); Stretch: fills the rectangle; Scale: as
        /// large as fits keeping its proportions. The alignment places it in the rectangle.
        /// </summary>
        public void DrawImage(Image img, RectangleF rc, ContentAlignment align, ImageSizeModeEnum mode)
        {
            using (XImage ximg = ToXImage(img))
            {
                double w = rc.Width, h = rc.Height;
                if (mode == ImageSizeModeEnum.Scale)
                {
                    double f = Math.Min(rc.Width / (double)img.Width, rc.Height / (double)img.Height);
                    w = img.Width * f;
                    h = img.Height * f;
                }
                else if (mode == ImageSizeModeEnum.Clip)
                {
                    w = img.Width;
                    h = img.Height;
                }
                double x = rc.X, y = rc.Y;
                string a = align.ToString();
                if (a.EndsWith("Center")) x += (rc.Width - w) / 2;
                else if (a.EndsWith("Right")) x += rc.Width - w;
                if (a.StartsWith("Middle")) y += (rc.Height - h) / 2;
                else if (a.StartsWith("Bottom")) y += rc.Height - h;
                XGraphicsState state = Gfx.Save();
                if (mode == ImageSizeModeEnum.Clip) Gfx.IntersectClip(new XRect(rc.X, rc.Y, rc.Width, rc.Height));
                Gfx.DrawImage(ximg, x, y, w, h);
                Gfx.Restore(state);
            }
        }

        // High keeps the image lossless (PNG); the lower settings store it as JPEG.
        private XImage ToXImage(Image img)
        {
            var ms = new MemoryStream();
            if (ImageQuality == ImageQualityEnum.High)
            {
                img.Save(ms, ImageFormat.Png);
            }
            else
            {
                long quality = ImageQuality == ImageQualityEnum.Low ? 40 : ImageQuality == ImageQualityEnum.Medium ? 60 : 80;
                ImageCodecInfo jpeg = Array.Find(ImageCodecInfo.GetImageEncoders(), c => c.FormatID == ImageFormat.Jpeg.Guid);
                var parameters = new EncoderParameters(1);
                parameters.Param[0] = new EncoderParameter(System.Drawing.Imaging.Encoder.Quality, quality);
                using (var flat = new Bitmap(img.Width, img.Height))
                {
                    using (Graphics g = Graphics.FromImage(flat))
                    {
                        g.Clear(Color.White);
                        g.DrawImage(img, 0, 0, img.Width, img.Height);
                    }
                    flat.Save(ms, jpeg, parameters);
                }
            }
            ms.Position = 0;
            return XImage.FromStream(ms);
        }

        public void Save(string fileName)
        {
            _gfx?.Dispose();
            _gfx = null;
            _pdf.ViewerPreferences.FitWindow = ViewerPreferences.FitWindow;
            if (ViewerPreferences.PageMode != PageModeEnum.Automatic)
                _pdf.PageMode = (PdfPageMode)Enum.Parse(typeof(PdfPageMode), ViewerPreferences.PageMode.ToString());
            _pdf.PageLayout = (PdfPageLayout)Enum.Parse(typeof(PdfPageLayout), ViewerPreferences.PageLayout.ToString());
            _pdf.Save(fileName);
        }

        public void Dispose()
        {
            _gfx?.Dispose();
            _gfx = null;
            _pdf.Dispose();
        }

        private static XFont ToXFont(Font font)
        {
            XFontStyleEx style = XFontStyleEx.Regular;
            if (font.Bold) style |= XFontStyleEx.Bold;
            if (font.Italic) style |= XFontStyleEx.Italic;
            if (font.Underline) style |= XFontStyleEx.Underline;
            if (font.Strikeout) style |= XFontStyleEx.Strikeout;
            // The name asked for, not the face the platform substituted for it.
            return new XFont(font.OriginalFontName ?? font.Name, font.SizeInPoints, style);
        }

        private static XColor ToXColor(Color c)
        {
            return XColor.FromArgb(c.A, c.R, c.G, c.B);
        }

        private static XPen ToXPen(Pen pen)
        {
            return new XPen(ToXColor(pen.Color), pen.Width);
        }

        private static XBrush ToXBrush(Brush brush)
        {
            var solid = brush as SolidBrush;
            return new XSolidBrush(solid != null ? ToXColor(solid.Color) : XColors.Black);
        }
    }

    /// <summary>
    /// Finds TrueType files for PDFsharp in the system's font folders: the family's own file where
    /// there is one, else a metric-compatible or common sans face, with bold/italic simulated when the
    /// face lacks them.
    /// </summary>
    internal class SystemFontResolver : IFontResolver
    {
        private static readonly object Lock = new object();
        private readonly Dictionary<string, string> _files = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        public static void Register()
        {
            lock (Lock)
            {
                if (GlobalFontSettings.FontResolver == null) GlobalFontSettings.FontResolver = new SystemFontResolver();
            }
        }

        private SystemFontResolver()
        {
            var dirs = new List<string>
            {
                Environment.GetFolderPath(Environment.SpecialFolder.Fonts),
                "/usr/share/fonts", "/usr/local/share/fonts", "/Library/Fonts",
                Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".fonts"),
            };
            foreach (string dir in dirs)
            {
                if (string.IsNullOrEmpty(dir) || !Directory.Exists(dir)) continue;
                foreach (string f in Directory.GetFiles(dir, "*.*", SearchOption.AllDirectories))
                {
                    // PDFsharp embeds TrueType outlines only, so OpenType/CFF files are left out.
                    string key = Path.GetFileNameWithoutExtension(f);
                    if (Path.GetExtension(f).ToLowerInvariant() == ".ttf" && !_files.ContainsKey(key)) _files[key] = f;
                }
            }
        }

        public FontResolverInfo ResolveTypeface(string familyName, bool isBold, bool isItalic)
        {
            string family = familyName.Replace(" ", "");
            // Face file suffixes, each with whether it holds bold and italic glyphs.
            var faces = new[]
            {
                Tuple.Create("bi", true, true), Tuple.Create("z", true, true), Tuple.Create("-BoldItalic", true, true),
                Tuple.Create("-BoldOblique", true, true), Tuple.Create("bd", true, false), Tuple.Create("b", true, false),
                Tuple.Create("-Bold", true, false), Tuple.Create("i", false, true), Tuple.Create("-Italic", false, true),
                Tuple.Create("-Oblique", false, true), Tuple.Create("", false, false), Tuple.Create("-Regular", false, false),
            };
            var families = new[] { family, family.ToLowerInvariant(), "LiberationSans", "arial", "DejaVuSans", "NotoSans", "FreeSans" };
            foreach (string fam in families)
            {
                // Prefer a face that has exactly the style asked for, then one that lacks some of it.
                foreach (bool exact in new[] { true, false })
                {
                    foreach (var face in faces)
                    {
                        bool ok = exact ? face.Item2 == isBold && face.Item3 == isItalic
                                        : (!face.Item2 || isBold) && (!face.Item3 || isItalic);
                        if (ok && _files.ContainsKey(fam + face.Item1))
                            return new FontResolverInfo(fam + face.Item1, isBold && !face.Item2, isItalic && !face.Item3);
                    }
                }
            }
            foreach (string any in _files.Keys) return new FontResolverInfo(any, isBold, isItalic);
            return null;
        }

        public byte[] GetFont(string faceName)
        {
            string file;
            return _files.TryGetValue(faceName, out file) ? File.ReadAllBytes(file) : null;
        }
    }
}
