// Stand-in for Microsoft.Office.Interop.Excel, the COM interop assembly of Excel. COM and Excel do not
// run here, so this holds only the members VScanComm's ExcelFileIOInterop calls; starting the
// application fails as it does on a machine without Excel ("class not registered"). VScanComm chooses
// this route only when the registry reports Excel 10 or later, which it never does here.
using System;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    /// <summary>
    /// Creating an Application always throws a COMException with the class-not-registered HRESULT,
    /// as Excel's interop does on a machine without Excel, where with Excel installed it would
    /// start Excel. The rest only gives the members' shape: Workbooks gives null here and Quit does
    /// nothing.
    /// </summary>
    public class Application
    {
        public Application()
        {
            throw new COMException("Excel is not installed (class not registered)", unchecked((int)0x80040154));
        }

        public Workbooks Workbooks { get { return null; } }
        public bool UserControl { get; set; }
        public void Quit() { }
    }

    public interface Workbooks
    {
        Workbook Open(string Filename, object UpdateLinks, object ReadOnly, object Format, object Password,
            object WriteResPassword, object IgnoreReadOnlyRecommended, object Origin, object Delimiter, object Editable,
            object Notify, object Converter, object AddToMru, object Local, object CorruptLoad);
        Workbook Add(object Template);
    }

    public interface Workbook
    {
        Sheets Worksheets { get; }
        Sheets Sheets { get; }
        Styles Styles { get; }
        void Close(object SaveChanges, object Filename, object RouteWorkbook);
    }

    public interface Sheets
    {
        object get_Item(object Index);
    }

    public interface Worksheet
    {
        Range UsedRange { get; }
        Range Cells { get; }
        string Name { get; set; }
        Range get_Range(object Cell1, object Cell2);
    }

    public interface Range
    {
        object this[object RowIndex, object ColumnIndex] { get; }
        object Value2 { get; set; }
        object Style { get; set; }
        object NumberFormat { get; set; }
        Range Columns { get; }
        Range EntireColumn { get; }
        Range CurrentRegion { get; }
        object Select();
        object AutoFit();
    }

    public interface Styles
    {
        Style this[object Index] { get; }
        Style Add(string Name, object BasedOn);
    }

    public interface Style
    {
        Font Font { get; }
        Interior Interior { get; }
        Borders Borders { get; }
        object HorizontalAlignment { get; set; }
        object NumberFormat { get; set; }
    }

    public interface Font
    {
        object Name { get; set; }
        object Size { get; set; }
        object Color { get; set; }
    }

    public interface Interior
    {
        object Color { get; set; }
        object Pattern { get; set; }
    }

    public interface Borders
    {
        Border this[XlBordersIndex Index] { get; }
    }

    public interface Border
    {
        object LineStyle { get; set; }
        object Weight { get; set; }
        object ColorIndex { get; set; }
    }

    public enum XlPlatform { xlMacintosh = 1, xlWindows = 2, xlMSDOS = 3 }
    public enum XlWBATemplate { xlWBATWorksheet = -4167 }
    public enum XlPattern { xlPatternSolid = 1 }
    public enum XlBordersIndex { xlDiagonalDown = 5, xlDiagonalUp = 6, xlEdgeLeft = 7, xlEdgeTop = 8, xlEdgeBottom = 9, xlEdgeRight = 10, xlInsideVertical = 11, xlInsideHorizontal = 12 }
    public enum XlLineStyle { xlContinuous = 1, xlLineStyleNone = -4142 }
    public enum XlBorderWeight { xlThin = 2 }
    public enum XlHAlign { xlHAlignLeft = -4131, xlHAlignRight = -4152 }
}
