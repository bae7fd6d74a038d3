// Stands in for Apitron.PDF.Controls (PDFViewer, PageViewMode, RenderingQuality), which is not
// served: a plain scrolling control that shows the document's pages as blank sheets of their size.
using System;
using System.Drawing;
using System.Windows.Forms;
using Apitron.PDF.Rasterizer;

namespace Apitron.PDF.Controls
{
    public enum PageViewMode { SinglePage, SinglePageContinuous, MultiPage }

    public enum RenderingQuality { Low, Normal, High, Best }

    /// <summary>Scrolling settings of the viewer.</summary>
    public class ScrollViewer
    {
        /// <summary>Pixels scrolled per mouse-wheel notch, divided by 120 (the usual notch delta).</summary>
        public int MouseWheelDeltaFactor { get; set; } = 1;
    }

    /// <summary>
    /// Shows the pages stacked top to bottom (SinglePage shows the first page only) at Zoom times their
    /// size in points, on the control's background.
    /// </summary>
    public class PDFViewer : Panel
    {
        private const int Gap = 10;
        private Document _document;
        private double _zoom = 1.0;
        private PageViewMode _pageViewMode = PageViewMode.SinglePageContinuous;

        public PDFViewer()
        {
            AutoScroll = true;
            DoubleBuffered = true;
        }

        public Document Document
        {
            get { return _document; }
            set { _document = value; Relayout(); }
        }

        public double Zoom
        {
            get { return _zoom; }
            set { _zoom = value; Relayout(); }
        }

        public PageViewMode PageViewMode
        {
            get { return _pageViewMode; }
            set { _pageViewMode = value; Relayout(); }
        }

        public RenderingQuality RenderingQuality { get; set; } = RenderingQuality.Normal;
        public Color SearchHighlightColor { get; set; }
        public bool ShowToolbar { get; set; }
        public ScrollViewer ScrollViewer { get; } = new ScrollViewer();

        private int ShownPages
        {
            get
            {
                if (_document == null) return 0;
                return _pageViewMode == PageViewMode.SinglePage ? Math.Min(1, _document.Pages.Count) : _document.Pages.Count;
            }
        }

        private void Relayout()
        {
            int width = 0, height = Gap;
            for (int i = 0; i < ShownPages; i++)
            {
                width = Math.Max(width, (int)(_document.Pages[i].Width * _zoom) + 2 * Gap);
                height += (int)(_document.Pages[i].Height * _zoom) + Gap;
            }
            AutoScrollMinSize = new Size(width, ShownPages == 0 ? 0 : height);
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            int y = Gap + AutoScrollPosition.Y;
            for (int i = 0; i < ShownPages; i++)
            {
                int w = (int)(_document.Pages[i].Width * _zoom), h = (int)(_document.Pages[i].Height * _zoom);
                int x = Math.Max(Gap, (ClientSize.Width - w) / 2) + AutoScrollPosition.X;
                e.Graphics.FillRectangle(Brushes.White, x, y, w, h);
                e.Graphics.DrawRectangle(Pens.Gray, x, y, w, h);
                y += h + Gap;
            }
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            int step = e.Delta * ScrollViewer.MouseWheelDeltaFactor / 120 * SystemInformation.MouseWheelScrollLines;
            AutoScrollPosition = new Point(-AutoScrollPosition.X, Math.Max(0, -AutoScrollPosition.Y - step));
        }

        protected override void OnResize(EventArgs eventargs)
        {
            base.OnResize(eventargs);
            Invalidate();
        }
    }
}
