// Stand-in for the Excel automation objects the import/export forms use (Application, Workbooks,
// Workbook, Sheets, Worksheet, Range, Font, Borders and the Xl* values they pass). There is no
// Excel here: each workbook is a ClosedXML workbook, opened from and saved to .xlsx content.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using ClosedXML.Excel;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlHAlign { xlHAlignCenter = -4108 }
    public enum XlVAlign { xlVAlignCenter = -4108 }
    public enum XlLineStyle { xlContinuous = 1, xlDash = -4115 }
    public enum XlBorderWeight { xlMedium = -4138 }
    public enum XlColorIndex { xlColorIndexAutomatic = -4105 }
    public enum XlFileFormat { xlWorkbookNormal = -4143 }
    public enum XlSaveAsAccessMode { xlExclusive = 3 }

    [ComVisible(true), ProgId("Excel.Application")]
    public class Application
    {
        public Workbooks Workbooks { get; } = new Workbooks();
        public bool Visible { get; set; }
        public bool UserControl { get; set; }
        public void Quit() { Workbooks.Close(); }
    }

    public class Workbooks
    {
        internal readonly List<Workbook> open = new List<Workbook>();
        internal Workbooks() { }

        // A new blank workbook holding Sheet1.
        public Workbook Add(object Template = null)
        {
            var xl = new XLWorkbook();
            xl.AddWorksheet("Sheet1");
            return Track(new Workbook(this, xl, null));
        }

        // Read as .xlsx content whatever the file's extension (the program saves its exports as ".xls").
        public Workbook Open(string Filename) => Track(new Workbook(this, new XLWorkbook(new MemoryStream(File.ReadAllBytes(Filename))), Filename));

        public void Close() { foreach (var wb in open.ToList()) wb.Close(); }

        private Workbook Track(Workbook wb) { open.Add(wb); return wb; }
    }

    public class Workbook
    {
        private readonly Workbooks owner;
        internal readonly XLWorkbook xl;
        internal string FullName;
        internal Workbook(Workbooks owner, XLWorkbook xl, string path) { this.owner = owner; this.xl = xl; FullName = path; Sheets = new Sheets(this); }

        public Sheets Sheets { get; }
        public Sheets Worksheets => Sheets;

        // The workbook is written as .xlsx content whatever the name or format asked for.
        public void SaveAs(object Filename = null, object FileFormat = null, object Password = null, object WriteResPassword = null,
            object ReadOnlyRecommended = null, object CreateBackup = null, XlSaveAsAccessMode AccessMode = XlSaveAsAccessMode.xlExclusive,
            object ConflictResolution = null, object AddToMru = null, object TextCodepage = null, object TextVisualLayout = null, object Local = null)
        {
            string path = Convert.ToString(Filename);
            // ClosedXML keeps the stream of the last save to copy from on the next one, so it stays open.
            var ms = new MemoryStream();
            xl.SaveAs(ms);
            File.WriteAllBytes(path, ms.ToArray());
            FullName = path;
        }

        public void Close(object SaveChanges = null, object Filename = null, object RouteWorkbook = null)
        {
            if (Filename is string name) FullName = name;
            if (SaveChanges is bool save && save && FullName != null) SaveAs(FullName);
            xl.Dispose();
            owner.open.Remove(this);
        }
    }

    public class Sheets
    {
        private readonly Workbook wb;
        internal Sheets(Workbook wb) { this.wb = wb; }

        // By 1-based position or by sheet name (names match without regard to case).
        public Worksheet this[object Index]
        {
            get
            {
                IXLWorksheet ws = Index is string name ? wb.xl.Worksheet(name) : wb.xl.Worksheet(Convert.ToInt32(Index));
                return new Worksheet(wb, ws);
            }
        }
    }

    public class Worksheet
    {
        private readonly Workbook wb;
        internal readonly IXLWorksheet ws;
        internal Worksheet(Workbook wb, IXLWorksheet ws) { this.wb = wb; this.ws = ws; }

        public Range Range(object Cell1, object Cell2 = null) =>
            new Range(this, Cell2 == null ? ws.Range(Convert.ToString(Cell1)) : ws.Range(Convert.ToString(Cell1), Convert.ToString(Cell2)));

        public Range Cells => new Range(this, ws.Range(1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber));

        // An empty sheet's used range is A1, as in Excel.
        public Range UsedRange => new Range(this, ws.RangeUsed() ?? ws.Range("A1"));

        public void SaveAs(string Filename) => wb.SaveAs(Filename);
    }

    public class Range
    {
        private readonly Worksheet sheet;
        internal readonly IXLRange rng;
        internal Range(Worksheet sheet, IXLRange rng) { this.sheet = sheet; this.rng = rng; }

        // Cells(row, column) counted from the range's top-left cell; assigning to it sets the cell's value.
        public object this[object RowIndex, object ColumnIndex]
        {
            get { return Cell(RowIndex, ColumnIndex); }
            set { Cell(RowIndex, ColumnIndex).Value = value; }
        }

        private Range Cell(object r, object c)
        {
            int row = rng.RangeAddress.FirstAddress.RowNumber + Convert.ToInt32(r) - 1;
            int col = rng.RangeAddress.FirstAddress.ColumnNumber + Convert.ToInt32(c) - 1;
            return new Range(sheet, sheet.ws.Range(row, col, row, col));
        }

        // One cell gives its value; several give a 1-based [row, column] array, as Excel does.
        public object Value
        {
            get
            {
                int rows = rng.RowCount(), cols = rng.ColumnCount();
                if (rows == 1 && cols == 1) return FromCell(rng.FirstCell());
                var a = Array.CreateInstance(typeof(object), new[] { rows, cols }, new[] { 1, 1 });
                for (int r = 1; r <= rows; r++)
                    for (int c = 1; c <= cols; c++) a.SetValue(FromCell(rng.Cell(r, c)), r, c);
                return a;
            }
            set { foreach (var cell in rng.Cells()) ToCell(cell, value); }
        }

        public object FormulaR1C1
        {
            set
            {
                foreach (var cell in rng.Cells())
                {
                    if (value is string s && s.StartsWith("=")) cell.FormulaR1C1 = s.Substring(1);
                    else ToCell(cell, value);
                }
            }
        }

        public void Merge() => rng.Merge();

        public Font Font => new Font(rng.Style.Font);
        public Borders Borders => new Borders(rng);

        public object HorizontalAlignment
        {
            set { if (Convert.ToInt32(value) == (int)XlHAlign.xlHAlignCenter) rng.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Center; }
        }

        public object VerticalAlignment
        {
            set { if (Convert.ToInt32(value) == (int)XlVAlign.xlVAlignCenter) rng.Style.Alignment.Vertical = XLAlignmentVerticalValues.Center; }
        }

        // Column width in characters, as Excel counts it.
        public object ColumnWidth
        {
            set { foreach (var col in rng.Columns()) sheet.ws.Column(col.ColumnNumber()).Width = Convert.ToDouble(value); }
        }

        public object BorderAround(object LineStyle = null, XlBorderWeight Weight = XlBorderWeight.xlMedium, XlColorIndex ColorIndex = XlColorIndex.xlColorIndexAutomatic, object Color = null)
        {
            rng.Style.Border.OutsideBorder = Borders.Style(LineStyle, Weight);
            return true;
        }

        private static object FromCell(IXLCell c)
        {
            XLCellValue v = c.Value;
            switch (v.Type)
            {
                case XLDataType.Blank: return null;
                case XLDataType.Boolean: return v.GetBoolean();
                case XLDataType.Number: return v.GetNumber();
                case XLDataType.Text: return v.GetText();
                case XLDataType.DateTime: return v.GetDateTime();
                case XLDataType.TimeSpan: return DateTime.FromOADate(v.GetTimeSpan().TotalDays);
                default: return ErrorCode(v.GetError());
            }
        }

        // Error cells read as Excel's CVErr numbers.
        private static int ErrorCode(XLError e)
        {
            int code;
            switch (e)
            {
                case XLError.NullValue: code = 2000; break;
                case XLError.DivisionByZero: code = 2007; break;
                case XLError.IncompatibleValue: code = 2015; break;
                case XLError.CellReference: code = 2023; break;
                case XLError.NameNotRecognized: code = 2029; break;
                case XLError.NumberInvalid: code = 2036; break;
                default: code = 2042; break;
            }
            return unchecked((int)0x800A0000 + code);
        }

        // Text is taken as Excel takes typed input: "=..." is a formula and a number is stored as a number.
        private static void ToCell(IXLCell cell, object v)
        {
            if (v == null || v is DBNull || v is Missing) cell.Value = Blank.Value;
            else if (v is string s)
            {
                if (s.StartsWith("=") && s.Length > 1) cell.FormulaA1 = s.Substring(1);
                else if (double.TryParse(s, NumberStyles.Float | NumberStyles.AllowThousands, CultureInfo.CurrentCulture, out double d)) cell.Value = d;
                else cell.Value = s;
            }
            else cell.Value = XLCellValue.FromObject(v, CultureInfo.CurrentCulture);
        }
    }

    public class Font
    {
        private readonly IXLFont f;
        internal Font(IXLFont f) { this.f = f; }
        public object Bold { set => f.Bold = Convert.ToBoolean(value); }
        public object Size { set => f.FontSize = Convert.ToDouble(value); }
        // An OLE colour number (0xBBGGRR), as ColorTranslator.ToOle gives.
        public object Color
        {
            set { int v = Convert.ToInt32(value); f.FontColor = XLColor.FromArgb(v & 0xFF, (v >> 8) & 0xFF, (v >> 16) & 0xFF); }
        }
    }

    public class Borders
    {
        private readonly IXLRange rng;
        internal Borders(IXLRange rng) { this.rng = rng; }

        // Setting the line style draws it on every edge of every cell in the range.
        public object LineStyle
        {
            set { var s = Style(value, null); rng.Style.Border.OutsideBorder = s; rng.Style.Border.InsideBorder = s; }
        }

        internal static XLBorderStyleValues Style(object lineStyle, XlBorderWeight? weight)
        {
            if (lineStyle != null && !(lineStyle is Missing) && Convert.ToInt32(lineStyle) == (int)XlLineStyle.xlDash)
                return weight == XlBorderWeight.xlMedium ? XLBorderStyleValues.MediumDashed : XLBorderStyleValues.Dashed;
            return weight == XlBorderWeight.xlMedium ? XLBorderStyleValues.Medium : XLBorderStyleValues.Thin;
        }
    }
}
