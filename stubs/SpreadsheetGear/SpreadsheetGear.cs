// Stand-in for the SpreadsheetGear spreadsheet library, which is not served. It holds only the
// types and members the program calls (ExcelAndCSVExporter, ucQuickLook) and hands the real work
// to ClosedXML, so a saved workbook is a real .xlsx file with the cells, number formats, fonts,
// borders, merges, column widths, row heights and pictures that were written. Indexes are
// zero-based as in SpreadsheetGear; ClosedXML is one-based.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using ClosedXML.Excel;

namespace SpreadsheetGear
{
    public enum FileFormat { OpenXMLWorkbook }
    public enum HAlign { General, Left, Center, Right }
    public enum VAlign { Top, Center, Bottom }
    public enum BorderWeight { Hairline, Thin, Medium, Thick }
    public enum LineStyle { None, Continuous }
    public enum BordersIndex { EdgeLeft, EdgeTop, EdgeBottom, EdgeRight, InsideVertical, InsideHorizontal }

    public static class Factory
    {
        /// <summary>A new workbook with one sheet, "Sheet1".</summary>
        public static IWorkbook GetWorkbook() => new Workbook();
    }

    public interface IWorkbook
    {
        IWorksheet ActiveWorksheet { get; }
        IWorksheets Worksheets { get; }
        IWorksheets Sheets { get; }
        void SaveAs(string filename, FileFormat fileFormat);
        void Close();
    }

    public interface IWorksheets
    {
        int Count { get; }
        IWorksheet this[int index] { get; }
        IWorksheet this[string name] { get; }
        IWorksheet Add();
    }

    public interface IWorksheet
    {
        string Name { get; set; }
        IRange Cells { get; }
        IShapes Shapes { get; }
        IWorksheetWindowInfo WindowInfo { get; }
        void Select();
        void Delete();
    }

    public interface IWorksheetWindowInfo
    {
        double ColumnToPoints(double column);
        double RowToPoints(double row);
    }

    public interface IShapes
    {
        void AddPicture(string filename, double left, double top, double width, double height);
    }

    public interface IFont
    {
        bool Bold { get; set; }
        System.Drawing.Color Color { get; set; }
    }

    public interface IBorder
    {
        LineStyle LineStyle { get; set; }
        BorderWeight Weight { get; set; }
    }

    public interface IBorders : IBorder
    {
        IBorder this[BordersIndex index] { get; }
    }

    public interface IRange
    {
        IRange this[string address] { get; }
        IRange this[int row, int column] { get; }
        IRange this[int row1, int column1, int row2, int column2] { get; }
        IRange Cells { get; }
        IRange EntireColumn { get; }
        int RowCount { get; }
        int ColumnCount { get; }
        object Value { get; set; }
        string NumberFormat { get; set; }
        HAlign HorizontalAlignment { get; set; }
        VAlign VerticalAlignment { get; set; }
        bool WrapText { get; set; }
        double ColumnWidth { get; set; }
        double RowHeight { get; set; }
        IFont Font { get; }
        IBorders Borders { get; }
        void Merge();
        void AutoFit();
    }

    internal sealed class Workbook : IWorkbook
    {
        internal readonly XLWorkbook Xl = new XLWorkbook();
        internal Worksheet Active;
        private readonly WorksheetList sheets;

        internal Workbook()
        {
            sheets = new WorksheetList(this);
            sheets.Add();
        }

        public IWorksheet ActiveWorksheet => Active;
        public IWorksheets Worksheets => sheets;
        public IWorksheets Sheets => sheets;

        /// <summary>
        /// The fileFormat argument is ignored: ClosedXML always writes an .xlsx package, whereas
        /// SpreadsheetGear writes the format it is given. Before saving, only the sheet held in
        /// Active is marked as the active and selected tab; with no active sheet, no tab is marked.
        /// </summary>
        public void SaveAs(string filename, FileFormat fileFormat)
        {
            foreach (var ws in Xl.Worksheets)
            {
                ws.TabActive = Active != null && ws == Active.Xl;
                ws.TabSelected = ws.TabActive;
            }
            Xl.SaveAs(filename);
        }

        public void Close() => Xl.Dispose();
    }

    internal sealed class WorksheetList : IWorksheets
    {
        private readonly Workbook book;
        internal WorksheetList(Workbook book) { this.book = book; }

        public int Count => book.Xl.Worksheets.Count;
        public IWorksheet this[int index] => new Worksheet(book, book.Xl.Worksheet(index + 1));
        public IWorksheet this[string name] =>
            book.Xl.TryGetWorksheet(name, out var ws) ? new Worksheet(book, ws) : throw new ArgumentException("No sheet named " + name);

        /// <summary>Adds a sheet after the last one and makes it the active sheet, as Excel does.</summary>
        public IWorksheet Add()
        {
            int n = book.Xl.Worksheets.Count + 1;
            while (book.Xl.TryGetWorksheet("Sheet" + n, out _)) n++;
            var sheet = new Worksheet(book, book.Xl.Worksheets.Add("Sheet" + n));
            book.Active = sheet;
            return sheet;
        }
    }

    internal sealed class Worksheet : IWorksheet, IWorksheetWindowInfo, IShapes
    {
        private readonly Workbook book;
        internal readonly IXLWorksheet Xl;
        internal Worksheet(Workbook book, IXLWorksheet ws) { this.book = book; Xl = ws; }

        public override bool Equals(object obj) => obj is Worksheet w && w.Xl == Xl;
        public override int GetHashCode() => Xl.GetHashCode();

        public string Name { get => Xl.Name; set => Xl.Name = value; }
        public IRange Cells => new Range(this, 0, 0, XLHelper.MaxRowNumber - 1, XLHelper.MaxColumnNumber - 1);
        public IShapes Shapes => this;
        public IWorksheetWindowInfo WindowInfo => this;
        public void Select() => book.Active = this;

        public void Delete()
        {
            bool wasActive = book.Active != null && book.Active.Xl == Xl;
            Xl.Delete();
            if (wasActive) book.Active = book.Xl.Worksheets.Count > 0 ? new Worksheet(book, book.Xl.Worksheet(1)) : null;
        }

        // Column widths are in characters of the default font (7 px each plus 5 px padding);
        // 96 px make 72 points. A fraction reaches into the next column.
        public double ColumnToPoints(double column)
        {
            double points = 0;
            int whole = (int)Math.Floor(column);
            for (int c = 1; c <= whole; c++) points += ColumnPoints(c);
            return points + (column - whole) * ColumnPoints(whole + 1);
        }

        public double RowToPoints(double row)
        {
            double points = 0;
            int whole = (int)Math.Floor(row);
            for (int r = 1; r <= whole; r++) points += Xl.Row(r).Height;
            return points + (row - whole) * Xl.Row(whole + 1).Height;
        }

        private double ColumnPoints(int column) => (Xl.Column(column).Width * 7 + 5) * 0.75;

        public void AddPicture(string filename, double left, double top, double width, double height)
        {
            Xl.AddPicture(filename)
              .MoveTo(ToPixels(left), ToPixels(top))
              .WithSize(Math.Max(1, ToPixels(width)), Math.Max(1, ToPixels(height)));
        }

        private static int ToPixels(double points) => (int)Math.Round(points * 96.0 / 72.0);
    }

    internal sealed class Range : IRange, IFont, IBorders
    {
        private readonly Worksheet sheet;
        private readonly int row1, col1, row2, col2;   // zero-based, inclusive

        internal Range(Worksheet sheet, int row1, int col1, int row2, int col2)
        {
            this.sheet = sheet; this.row1 = row1; this.col1 = col1; this.row2 = row2; this.col2 = col2;
        }

        private IXLRange Xl => sheet.Xl.Range(row1 + 1, col1 + 1, row2 + 1, col2 + 1);
        private IEnumerable<IXLCell> EachCell()
        {
            for (int r = row1; r <= row2; r++)
                for (int c = col1; c <= col2; c++)
                    yield return sheet.Xl.Cell(r + 1, c + 1);
        }

        /// <summary>An A1 address ("H1" or "H1:I6") relative to this range's top-left cell.</summary>
        public IRange this[string address]
        {
            get
            {
                var parts = address.Split(':');
                var a = new XLAddressParser(parts[0]);
                var b = parts.Length > 1 ? new XLAddressParser(parts[1]) : a;
                return this[a.Row, a.Column, b.Row, b.Column];
            }
        }

        public IRange this[int row, int column] => this[row, column, row, column];
        public IRange this[int r1, int c1, int r2, int c2] => new Range(sheet, row1 + r1, col1 + c1, row1 + r2, col1 + c2);

        public IRange Cells => this;
        public IRange EntireColumn => new Range(sheet, 0, col1, XLHelper.MaxRowNumber - 1, col2);
        public int RowCount => row2 - row1 + 1;
        public int ColumnCount => col2 - col1 + 1;

        /// <summary>One cell gives or takes one value; a larger range an object[,] of its size.
        /// An array larger than the range is cut to it, as in SpreadsheetGear.</summary>
        public object Value
        {
            get
            {
                if (RowCount == 1 && ColumnCount == 1) return ToObject(sheet.Xl.Cell(row1 + 1, col1 + 1).Value);
                var values = new object[RowCount, ColumnCount];
                for (int r = 0; r < RowCount; r++)
                    for (int c = 0; c < ColumnCount; c++)
                        values[r, c] = ToObject(sheet.Xl.Cell(row1 + r + 1, col1 + c + 1).Value);
                return values;
            }
            set
            {
                if (value is object[,] values)
                {
                    int rows = Math.Min(RowCount, values.GetLength(0)), cols = Math.Min(ColumnCount, values.GetLength(1));
                    for (int r = 0; r < rows; r++)
                        for (int c = 0; c < cols; c++)
                            sheet.Xl.Cell(row1 + r + 1, col1 + c + 1).Value = ToCellValue(values[r, c]);
                }
                else
                {
                    foreach (var cell in EachCell()) cell.Value = ToCellValue(value);
                }
            }
        }

        private static XLCellValue ToCellValue(object value)
        {
            switch (value)
            {
                case null: return Blank.Value;
                case DBNull _: return Blank.Value;
                case string s: return s;
                case bool b: return b;
                case DateTime d: return d;
                case TimeSpan t: return t;
                case IConvertible n when value is byte || value is sbyte || value is short || value is ushort || value is int
                                     || value is uint || value is long || value is ulong || value is float || value is double || value is decimal:
                    return n.ToDouble(CultureInfo.InvariantCulture);
                default: return Convert.ToString(value, CultureInfo.CurrentCulture);
            }
        }

        private static object ToObject(XLCellValue value)
        {
            if (value.IsBlank) return null;
            if (value.IsText) return value.GetText();
            if (value.IsNumber) return value.GetNumber();
            if (value.IsBoolean) return value.GetBoolean();
            // Date cells come back here as DateTime, whereas SpreadsheetGear gives date cells as
            // double serial numbers.
            if (value.IsDateTime) return value.GetDateTime();
            if (value.IsTimeSpan) return value.GetTimeSpan();
            return value.ToString();
        }

        public string NumberFormat
        {
            get => sheet.Xl.Cell(row1 + 1, col1 + 1).Style.NumberFormat.Format;
            set => Xl.Style.NumberFormat.Format = value;
        }

        public HAlign HorizontalAlignment
        {
            get
            {
                switch (sheet.Xl.Cell(row1 + 1, col1 + 1).Style.Alignment.Horizontal)
                {
                    case XLAlignmentHorizontalValues.Left: return HAlign.Left;
                    case XLAlignmentHorizontalValues.Center: return HAlign.Center;
                    case XLAlignmentHorizontalValues.Right: return HAlign.Right;
                    default: return HAlign.General;
                }
            }
            set
            {
                Xl.Style.Alignment.Horizontal = value == HAlign.Left ? XLAlignmentHorizontalValues.Left
                    : value == HAlign.Center ? XLAlignmentHorizontalValues.Center
                    : value == HAlign.Right ? XLAlignmentHorizontalValues.Right
                    : XLAlignmentHorizontalValues.General;
            }
        }

        public VAlign VerticalAlignment
        {
            get
            {
                switch (sheet.Xl.Cell(row1 + 1, col1 + 1).Style.Alignment.Vertical)
                {
                    case XLAlignmentVerticalValues.Top: return VAlign.Top;
                    case XLAlignmentVerticalValues.Center: return VAlign.Center;
                    default: return VAlign.Bottom;
                }
            }
            set
            {
                Xl.Style.Alignment.Vertical = value == VAlign.Top ? XLAlignmentVerticalValues.Top
                    : value == VAlign.Center ? XLAlignmentVerticalValues.Center
                    : XLAlignmentVerticalValues.Bottom;
            }
        }

        public bool WrapText
        {
            get => sheet.Xl.Cell(row1 + 1, col1 + 1).Style.Alignment.WrapText;
            set => Xl.Style.Alignment.WrapText = value;
        }

        /// <summary>The width of the range's first column; setting it sets every column of the range.</summary>
        public double ColumnWidth
        {
            get => sheet.Xl.Column(col1 + 1).Width;
            set => sheet.Xl.Columns(col1 + 1, col2 + 1).Width = value;
        }

        public double RowHeight
        {
            get => sheet.Xl.Row(row1 + 1).Height;
            set => sheet.Xl.Rows(row1 + 1, row2 + 1).Height = value;
        }

        public IFont Font => this;
        bool IFont.Bold
        {
            get => sheet.Xl.Cell(row1 + 1, col1 + 1).Style.Font.Bold;
            set => Xl.Style.Font.Bold = value;
        }
        System.Drawing.Color IFont.Color
        {
            get => System.Drawing.Color.FromArgb(sheet.Xl.Cell(row1 + 1, col1 + 1).Style.Font.FontColor.Color.ToArgb());
            set => Xl.Style.Font.FontColor = XLColor.FromArgb(value.ToArgb());
        }

        public void Merge() => Xl.Merge();

        /// <summary>Fits the columns of the range to their contents.</summary>
        public void AutoFit() => sheet.Xl.Columns(col1 + 1, col2 + 1).AdjustToContents();

        // Borders: the whole collection sets the outer edges and the inside lines of the range;
        // one edge sets only that edge. Line style and weight together give the drawn style.
        private LineStyle allStyle = LineStyle.Continuous;
        private BorderWeight allWeight = BorderWeight.Thin;
        public IBorders Borders => this;
        public IBorder this[BordersIndex index] => new Edge(this, index);

        /// <summary>
        /// Both getters return only what was last set through this same Range object, starting at
        /// Continuous and Thin, and never read the cells. Since each indexer call makes a new
        /// Range, a fresh read shows Continuous even on an unbordered cell, whereas SpreadsheetGear
        /// reads the range's actual borders.
        /// </summary>
        LineStyle IBorder.LineStyle
        {
            get => allStyle;
            set { allStyle = value; ApplyAll(); }
        }
        BorderWeight IBorder.Weight
        {
            get => allWeight;
            set { allWeight = value; ApplyAll(); }
        }

        private void ApplyAll()
        {
            var style = ToXl(allStyle, allWeight);
            var border = Xl.Style.Border;
            border.OutsideBorder = style;
            border.InsideBorder = style;
        }

        internal static XLBorderStyleValues ToXl(LineStyle style, BorderWeight weight)
        {
            if (style == LineStyle.None) return XLBorderStyleValues.None;
            switch (weight)
            {
                case BorderWeight.Hairline: return XLBorderStyleValues.Hair;
                case BorderWeight.Medium: return XLBorderStyleValues.Medium;
                case BorderWeight.Thick: return XLBorderStyleValues.Thick;
                default: return XLBorderStyleValues.Thin;
            }
        }

        private sealed class Edge : IBorder
        {
            private readonly Range range;
            private readonly BordersIndex index;
            /// <summary>
            /// Like the whole collection, an edge reports only what was set through this object,
            /// not what the cells hold.
            /// </summary>
            private LineStyle style = LineStyle.Continuous;
            private BorderWeight weight = BorderWeight.Thin;
            internal Edge(Range range, BordersIndex index) { this.range = range; this.index = index; }

            public LineStyle LineStyle { get => style; set { style = value; Apply(); } }
            public BorderWeight Weight { get => weight; set { weight = value; Apply(); } }

            private void Apply()
            {
                var s = ToXl(style, weight);
                var border = range.Xl.Style.Border;
                switch (index)
                {
                    case BordersIndex.EdgeLeft: border.LeftBorder = s; break;
                    case BordersIndex.EdgeTop: border.TopBorder = s; break;
                    case BordersIndex.EdgeBottom: border.BottomBorder = s; break;
                    case BordersIndex.EdgeRight: border.RightBorder = s; break;
                    // InsideVertical and InsideHorizontal both set ClosedXML's InsideBorder, so
                    // either one draws the lines in both directions, whereas in SpreadsheetGear
                    // each sets only its own inside lines.
                    case BordersIndex.InsideVertical: border.InsideBorder = s; break;
                    case BordersIndex.InsideHorizontal: border.InsideBorder = s; break;
                }
            }
        }
    }

    /// <summary>Parses one A1 cell reference ("H1", "$H$1") into zero-based row and column.</summary>
    internal readonly struct XLAddressParser
    {
        public readonly int Row, Column;
        public XLAddressParser(string a1)
        {
            var s = a1.Replace("$", "").Trim().ToUpperInvariant();
            int i = 0, col = 0;
            while (i < s.Length && char.IsLetter(s[i])) { col = col * 26 + (s[i] - 'A' + 1); i++; }
            Column = col - 1;
            Row = int.Parse(s.Substring(i), CultureInfo.InvariantCulture) - 1;
        }
    }
}
