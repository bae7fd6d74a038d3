// Stands in for Apitron.PDF.Rasterizer (Document, Page, RenderingSettings), which is not served.
// A PDF renderer is not rebuilt: the document's real page count and page sizes are read with
// PDFsharp, and a page renders as a blank white bitmap of the size asked for.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using PdfSharp.Pdf;
using PdfSharp.Pdf.IO;
using Apitron.PDF.Rasterizer.Configuration;

namespace Apitron.PDF.Rasterizer
{
    /// <summary>A PDF read from a stream; the stream stays the caller's.</summary>
    public class Document
    {
        public Document(Stream stream) : this(stream, null)
        {
        }

        /// <summary>Reads the document, using password when it is protected.</summary>
        public Document(Stream stream, string password)
        {
            var pages = new List<Page>();
            using (PdfDocument pdf = password == null
                ? PdfReader.Open(stream, PdfDocumentOpenMode.Import)
                : PdfReader.Open(stream, password, PdfDocumentOpenMode.Import))
            {
                foreach (PdfPage p in pdf.Pages)
                {
                    bool turned = p.Rotate % 180 != 0;
                    double w = p.MediaBox.Width, h = p.MediaBox.Height;
                    pages.Add(new Page(turned ? h : w, turned ? w : h));
                }
            }
            Pages = pages.AsReadOnly();
        }

        public IList<Page> Pages { get; }
    }

    /// <summary>One page; Width and Height are in points as displayed.</summary>
    public class Page
    {
        internal Page(double width, double height)
        {
            Width = width;
            Height = height;
        }

        public double Width { get; }
        public double Height { get; }

        /// <summary>
        /// A blank white bitmap of width by height pixels: the page's content is not drawn. log, when
        /// given, is told so.
        /// </summary>
        public Bitmap Render(int width, int height, RenderingSettings settings, Action<string> log)
        {
            var bitmap = new Bitmap(Math.Max(1, width), Math.Max(1, height));
            using (Graphics g = Graphics.FromImage(bitmap))
            {
                g.Clear(Color.White);
            }
            log?.Invoke("Page content is not rendered; a blank page was produced.");
            return bitmap;
        }
    }
}

namespace Apitron.PDF.Rasterizer.Configuration
{
    /// <summary>Settings for Page.Render; a blank page needs none.</summary>
    public class RenderingSettings
    {
    }
}
