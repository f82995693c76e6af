// Stand-in for Microsoft.Office.Interop.Excel (and the one Office core enum it needs). Excel is a
// host program that cannot run here, so these plain classes keep what the program writes: the
// workbooks, their sheets in order, cell values, bold cells, alignments, border weights, column
// auto-fit and inserted pictures. Application.Running is the instance last started, standing for
// the Excel window the program leaves open for the user; it is where written work is read back.
// Only the members the program calls are here (clsExportToExcel, ExcelExportHelper).
using System;
using System.Collections.Generic;
using System.Linq;

namespace Microsoft.Office.Core
{
    public enum MsoTriState { msoTrue = -1, msoFalse = 0, msoCTrue = 1 }
}

namespace Microsoft.Office.Interop.Excel
{
    public enum XlBordersIndex { xlEdgeLeft = 7, xlEdgeTop = 8, xlEdgeBottom = 9, xlEdgeRight = 10, xlInsideVertical = 11, xlInsideHorizontal = 12 }
    public enum XlBorderWeight { xlHairline = 1, xlThin = 2, xlMedium = -4138, xlThick = 4 }
    public enum XlHAlign { xlHAlignCenter = -4108, xlHAlignLeft = -4131, xlHAlignRight = -4152, xlHAlignGeneral = 1 }
    public enum XlLineStyle { xlContinuous = 1, xlLineStyleNone = -4142 }

    public class Application
    {
        /// <summary>The instance last started: the Excel the program leaves open.</summary>
        public static Application Running { get; private set; }

        public Application() { Workbooks = new Workbooks(this); Running = this; }

        public Workbooks Workbooks { get; }
        public bool Visible { get; set; }
        public bool DisplayAlerts { get; set; }

        /// <summary>Closes this Excel: it is no longer the one left open.</summary>
        public void Quit() { if (Running == this) Running = null; }
        internal Workbook ActiveWorkbook { get; set; }
        internal Worksheet ActiveSheet => ActiveWorkbook?.ActiveSheet;

        /// <summary>All cells of the active sheet; (row, column) is one-based.</summary>
        public Range Cells => new Range(ActiveSheet, 1, 1, int.MaxValue, int.MaxValue);

        /// <summary>The block between two cells of the active sheet.</summary>
        public global::Microsoft.Office.Interop.Excel.Range Range(object Cell1, object Cell2) => Between((Range)Cell1, (Range)Cell2 ?? (Range)Cell1);

        private static Range Between(Range a, Range b) =>
            new Range(a.Sheet, Math.Min(a.Row1, b.Row1), Math.Min(a.Col1, b.Col1), Math.Max(a.Row2, b.Row2), Math.Max(a.Col2, b.Col2));
    }

    public class Workbooks : List<Workbook>
    {
        private readonly Application app;
        internal Workbooks(Application app) { this.app = app; }

        /// <summary>A new workbook with one sheet, "Sheet1", made active.</summary>
        public new Workbook Add()
        {
            var book = new Workbook();
            base.Add(book);
            app.ActiveWorkbook = book;
            return book;
        }
    }

    public class Workbook
    {
        internal Workbook() { Worksheets = new Sheets(this); Worksheets.Add(); }
        public Sheets Worksheets { get; }
        public Worksheet ActiveSheet { get; internal set; }
    }

    public class Sheets : List<Worksheet>
    {
        private readonly Workbook book;
        internal Sheets(Workbook book) { this.book = book; }

        /// <summary>A new sheet before or after the given one (at the end if neither), made active.</summary>
        public object Add(object Before = null, object After = null, object Count = null, object Type = null)
        {
            int n = ((List<Worksheet>)this).Count + 1;
            while (this.Any(s => s.Name == "Sheet" + n)) n++;
            var sheet = new Worksheet { Name = "Sheet" + n };
            if (Before is Worksheet b) Insert(IndexOf(b), sheet);
            else if (After is Worksheet a) Insert(IndexOf(a) + 1, sheet);
            else base.Add(sheet);
            book.ActiveSheet = sheet;
            return sheet;
        }
    }

    /// <summary>What one cell holds besides its value.</summary>
    public class CellFormat
    {
        public bool Bold;
        public object HorizontalAlignment;
        public readonly Dictionary<XlBordersIndex, XlLineStyle> LineStyles = new Dictionary<XlBordersIndex, XlLineStyle>();
        public object BorderWeight;
    }

    public class Picture
    {
        public string Filename;
        public float Left, Top, Width, Height;
    }

    public class Worksheet
    {
        public string Name { get; set; }
        public double StandardHeight { get; set; } = 15;
        public bool ColumnsAutoFit { get; internal set; }
        public readonly Dictionary<(int Row, int Column), object> Values = new Dictionary<(int, int), object>();
        public readonly Dictionary<(int Row, int Column), CellFormat> Formats = new Dictionary<(int, int), CellFormat>();
        public readonly List<Picture> Pictures = new List<Picture>();

        public Range Columns => new Range(this, 1, 1, int.MaxValue, int.MaxValue);
        public Shapes Shapes => new Shapes(this);

        internal CellFormat FormatOf(int row, int col)
        {
            if (!Formats.TryGetValue((row, col), out var f)) Formats[(row, col)] = f = new CellFormat();
            return f;
        }
    }

    public class Shapes
    {
        private readonly Worksheet sheet;
        internal Shapes(Worksheet sheet) { this.sheet = sheet; }

        /// <summary>Width or height -1 keeps the picture's own size (in points, 96 dpi).</summary>
        public Shape AddPicture(string Filename, Core.MsoTriState LinkToFile, Core.MsoTriState SaveWithDocument, float Left, float Top, float Width = -1, float Height = -1)
        {
            if (!System.IO.File.Exists(Filename)) throw new System.IO.FileNotFoundException("Picture not found", Filename);
            if (Width < 0 || Height < 0)
            {
                using (var img = System.Drawing.Image.FromFile(Filename))
                {
                    if (Width < 0) Width = img.Width * 72f / 96f;
                    if (Height < 0) Height = img.Height * 72f / 96f;
                }
            }
            var p = new Picture { Filename = Filename, Left = Left, Top = Top, Width = Width, Height = Height };
            sheet.Pictures.Add(p);
            return new Shape(p);
        }
    }

    public class Shape
    {
        private readonly Picture picture;
        internal Shape(Picture picture) { this.picture = picture; }
        public float Width => picture.Width;
        public float Height => picture.Height;
    }

    public class Range
    {
        internal readonly Worksheet Sheet;
        internal readonly int Row1, Col1, Row2, Col2;   // one-based, inclusive
        internal Range(Worksheet sheet, int row1, int col1, int row2, int col2)
        {
            Sheet = sheet; Row1 = row1; Col1 = col1; Row2 = row2; Col2 = col2;
        }

        /// <summary>Gets the cell at (row, column) relative to this range; setting stores its value.</summary>
        public object this[object RowIndex, object ColumnIndex]
        {
            get => new Range(Sheet, Row1 + Convert.ToInt32(RowIndex) - 1, Col1 + Convert.ToInt32(ColumnIndex) - 1,
                                    Row1 + Convert.ToInt32(RowIndex) - 1, Col1 + Convert.ToInt32(ColumnIndex) - 1);
            set => Sheet.Values[(Row1 + Convert.ToInt32(RowIndex) - 1, Col1 + Convert.ToInt32(ColumnIndex) - 1)] = value is Range r ? r.Value : value;
        }

        /// <summary>The value of the range's first cell.</summary>
        public object Value
        {
            get => Sheet.Values.TryGetValue((Row1, Col1), out var v) ? v : null;
            set { foreach (var c in EachCell()) Sheet.Values[c] = value; }
        }

        private IEnumerable<(int, int)> EachCell()
        {
            for (int r = Row1; r <= Row2; r++)
                for (int c = Col1; c <= Col2; c++)
                    yield return (r, c);
        }

        public object HorizontalAlignment
        {
            get => Sheet.FormatOf(Row1, Col1).HorizontalAlignment;
            set { foreach (var (r, c) in EachCell()) Sheet.FormatOf(r, c).HorizontalAlignment = value; }
        }

        public Font Font => new Font(this);
        public Borders Borders => new Borders(this);

        /// <summary>Fits the columns; the stand-in only notes that it was asked.</summary>
        public object AutoFit() { Sheet.ColumnsAutoFit = true; return true; }

        internal IEnumerable<CellFormat> Formats() => EachCell().Select(c => Sheet.FormatOf(c.Item1, c.Item2));
    }

    public class Font
    {
        private readonly Range range;
        internal Font(Range range) { this.range = range; }
        public object Bold
        {
            get => range.Formats().First().Bold;
            set { foreach (var f in range.Formats()) f.Bold = Convert.ToBoolean(value); }
        }
    }

    public class Borders
    {
        private readonly Range range;
        internal Borders(Range range) { this.range = range; }
        public object Weight
        {
            get => range.Formats().First().BorderWeight;
            set { foreach (var f in range.Formats()) f.BorderWeight = value; }
        }
        public Border this[XlBordersIndex Index] => new Border(range, Index);
    }

    public class Border
    {
        private readonly Range range;
        private readonly XlBordersIndex index;
        internal Border(Range range, XlBordersIndex index) { this.range = range; this.index = index; }
        public object LineStyle
        {
            get => range.Formats().First().LineStyles.TryGetValue(index, out var s) ? (object)s : null;
            set { foreach (var f in range.Formats()) f.LineStyles[index] = (XlLineStyle)Convert.ToInt32(value); }
        }
    }
}
