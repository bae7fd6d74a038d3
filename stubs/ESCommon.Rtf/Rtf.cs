// Stands in for the ESCommon.Rtf library (RtfDocument, RtfFormattedParagraph, RtfTable, RtfWriter and
// their formatting types), which is not served: a small document model written out as real RTF.
using System;
using System.Collections.Generic;
using System.Text;

namespace ESCommon.Rtf
{
    public enum RtfTextAlign { Left, Center, Right, Justified }

    public enum RtfTableAlign { Left, Center, Right }

    [Flags]
    public enum RtfBorderSetting { None = 0, Left = 1, Top = 2, Right = 4, Bottom = 8, All = 15 }

    /// <summary>Font size in points and alignment of a paragraph.</summary>
    public class RtfParagraphFormatting
    {
        public RtfParagraphFormatting(int fontSize, RtfTextAlign align)
        {
            FontSize = fontSize;
            Align = align;
        }

        public int FontSize { get; }
        public RtfTextAlign Align { get; }
    }

    /// <summary>Borders and paragraph formatting of a table cell.</summary>
    public class RtfTableCellStyle
    {
        public RtfTableCellStyle(RtfBorderSetting borders, RtfParagraphFormatting formatting)
        {
            Borders = borders;
            Formatting = formatting;
        }

        public RtfBorderSetting Borders { get; }
        public RtfParagraphFormatting Formatting { get; }
    }

    /// <summary>Something a document holds: a paragraph or a table.</summary>
    public abstract class RtfDocumentContentBase
    {
        internal abstract void Write(StringBuilder rtf);
    }

    /// <summary>Text in one or more paragraphs sharing one formatting.</summary>
    public class RtfFormattedParagraph : RtfDocumentContentBase
    {
        private readonly List<StringBuilder> _paragraphs = new List<StringBuilder> { new StringBuilder() };

        public RtfFormattedParagraph(RtfParagraphFormatting formatting)
        {
            Formatting = formatting;
        }

        internal RtfParagraphFormatting Formatting { get; set; }

        /// <summary>Adds text to the current paragraph.</summary>
        public void AppendText(string text)
        {
            _paragraphs[_paragraphs.Count - 1].Append(text);
        }

        /// <summary>Starts a new paragraph holding text.</summary>
        public void AppendParagraph(string text)
        {
            _paragraphs.Add(new StringBuilder(text));
        }

        internal override void Write(StringBuilder rtf)
        {
            WriteBody(rtf, Formatting, false);
            rtf.Append("\\par\n");
        }

        // The paragraphs, \par between them; inTable keeps them inside the current cell.
        internal void WriteBody(StringBuilder rtf, RtfParagraphFormatting formatting, bool inTable)
        {
            for (int i = 0; i < _paragraphs.Count; i++)
            {
                if (i > 0) rtf.Append("\\par");
                rtf.Append("\\pard").Append(inTable ? "\\intbl" : "");
                RtfWriter.AppendFormatting(rtf, formatting);
                rtf.Append(' ');
                RtfWriter.AppendEscaped(rtf, _paragraphs[i].ToString());
            }
        }
    }

    public class RtfTableCell
    {
        internal RtfFormattedParagraph Content { get; } = new RtfFormattedParagraph(null);

        public void AppendText(string text)
        {
            Content.AppendText(text);
        }
    }

    public class RtfTableRowCollection
    {
        private readonly RtfTable _table;

        internal RtfTableRowCollection(RtfTable table)
        {
            _table = table;
        }

        /// <summary>Appends an empty row at the bottom of the table.</summary>
        public void Add()
        {
            _table.AddRow();
        }
    }

    /// <summary>A grid of cells addressed as [column, row], with equal column widths.</summary>
    public class RtfTable : RtfDocumentContentBase
    {
        private const int TableWidthTwips = 9360; // 6.5 inches, a Letter/A4 text width
        private readonly List<RtfTableCell[]> _rows = new List<RtfTableCell[]>();
        private readonly int _columns;

        public RtfTable(RtfTableAlign align, int columns, int rows)
        {
            Align = align;
            _columns = columns;
            Rows = new RtfTableRowCollection(this);
            for (int i = 0; i < rows; i++) AddRow();
        }

        public RtfTableAlign Align { get; }
        public RtfTableRowCollection Rows { get; }
        public RtfTableCellStyle DefaultCellStyle { get; set; }

        public RtfTableCell this[int column, int row]
        {
            get { return _rows[row][column]; }
        }

        internal void AddRow()
        {
            var cells = new RtfTableCell[_columns];
            for (int i = 0; i < _columns; i++) cells[i] = new RtfTableCell();
            _rows.Add(cells);
        }

        internal override void Write(StringBuilder rtf)
        {
            RtfBorderSetting borders = DefaultCellStyle == null ? RtfBorderSetting.All : DefaultCellStyle.Borders;
            RtfParagraphFormatting formatting = DefaultCellStyle?.Formatting;
            string rowAlign = Align == RtfTableAlign.Center ? "\\trqc" : Align == RtfTableAlign.Right ? "\\trqr" : "\\trql";
            int cellWidth = _columns == 0 ? 0 : TableWidthTwips / _columns;
            foreach (RtfTableCell[] row in _rows)
            {
                rtf.Append("\\trowd").Append(rowAlign).Append("\\trgaph108");
                for (int c = 0; c < _columns; c++)
                {
                    if ((borders & RtfBorderSetting.Top) != 0) rtf.Append("\\clbrdrt\\brdrs\\brdrw10");
                    if ((borders & RtfBorderSetting.Left) != 0) rtf.Append("\\clbrdrl\\brdrs\\brdrw10");
                    if ((borders & RtfBorderSetting.Bottom) != 0) rtf.Append("\\clbrdrb\\brdrs\\brdrw10");
                    if ((borders & RtfBorderSetting.Right) != 0) rtf.Append("\\clbrdrr\\brdrs\\brdrw10");
                    rtf.Append("\\cellx").Append(cellWidth * (c + 1));
                }
                rtf.Append('\n');
                foreach (RtfTableCell cell in row)
                {
                    cell.Content.WriteBody(rtf, formatting, true);
                    rtf.Append("\\cell\n");
                }
                rtf.Append("\\row\n");
            }
            rtf.Append("\\pard\n");
        }
    }

    public class RtfDocument
    {
        /// <summary>Paragraphs and tables, in document order.</summary>
        public List<RtfDocumentContentBase> Contents { get; } = new List<RtfDocumentContentBase>();
    }

    public class RtfWriter
    {
        /// <summary>The whole document as RTF text.</summary>
        public string ConvertToString(RtfDocument document)
        {
            var rtf = new StringBuilder();
            rtf.Append("{\\rtf1\\ansi\\ansicpg1252\\deff0{\\fonttbl{\\f0\\fswiss Arial;}}\n");
            foreach (RtfDocumentContentBase content in document.Contents) content.Write(rtf);
            rtf.Append('}');
            return rtf.ToString();
        }

        internal static void AppendFormatting(StringBuilder rtf, RtfParagraphFormatting formatting)
        {
            if (formatting == null) return;
            switch (formatting.Align)
            {
                case RtfTextAlign.Center: rtf.Append("\\qc"); break;
                case RtfTextAlign.Right: rtf.Append("\\qr"); break;
                case RtfTextAlign.Justified: rtf.Append("\\qj"); break;
                default: rtf.Append("\\ql"); break;
            }
            rtf.Append("\\f0\\fs").Append(formatting.FontSize * 2);
        }

        // Escapes the RTF control characters; characters outside ASCII go out as \uN?.
        internal static void AppendEscaped(StringBuilder rtf, string text)
        {
            foreach (char ch in text ?? "")
            {
                if (ch == '\\' || ch == '{' || ch == '}') rtf.Append('\\').Append(ch);
                else if (ch == '\n') rtf.Append("\\line ");
                else if (ch == '\r') continue;
                else if (ch == '\t') rtf.Append("\\tab ");
                else if (ch > 127) rtf.Append("\\u").Append((int)(short)ch).Append('?');
                else rtf.Append(ch);
            }
        }
    }
}
