/*
 * Reads and writes a spreadsheet through an automated Excel instance, keeping the first
 * worksheet's cell values in an in-memory object[,] grid. Open loads an existing workbook's used
 * range into the grid, and Create starts a one-sheet workbook with an empty grid of a given size.
 * SetValue and GetValue touch only the grid, and SaveData copies it onto the sheet from A1. The
 * styling methods size their ranges from the grid and reuse named workbook styles that are created
 * on first use. Close saves only if SaveData ran, then quits Excel, so the object cannot be opened
 * again.
 */
using System;
using System.IO;

using Excel = Microsoft.Office.Interop.Excel;

namespace VScanComm.Database
{
    internal class ExcelFileIOInterop : ExcelFileIO
    {
        /// <summary>
        /// Path used both to open or create the workbook and as the save target passed to
        /// Workbook.Close.
        /// </summary>
        private string m_filename;
        /// <summary>
        /// The Excel process this object drives. Close sets it to null, and after that Open, Create
        /// and Close all throw.
        /// </summary>
        private Excel.Application m_excelObj;
        /// <summary>
        /// Workbook and its first worksheet, set by Open or Create; every styling method and
        /// SaveData need m_worksheet to be set.
        /// </summary>
        private Excel.Workbook m_workbook;
        private Excel.Worksheet m_worksheet;
        /// <summary>
        /// Cell grid for the whole sheet; its dimensions define RowCount and ColCount for every
        /// range built here. After Open it is the array Excel returns from Value2, whose bounds
        /// start at 1; after Create it is an ordinary C# array whose bounds start at 0.
        /// </summary>
        private object[,] myvalues;
        /// <summary>
        /// Set by SaveData and passed to Workbook.Close as the save-changes flag, so the workbook
        /// reaches disk only when the grid was copied onto the sheet.
        /// </summary>
        private bool m_isDataWritten;

        /// <summary>
        /// Starting an Excel application here means each instance owns its own Excel process until
        /// Close quits it.
        /// </summary>
        public ExcelFileIOInterop()
        {
            m_excelObj = new Excel.Application();
            m_workbook = null;
            m_worksheet = null;
            m_isDataWritten = false;

            if (m_excelObj == null) { throw new Exception("Error occurred during opening file as Excel-format."); }
        }

        public void Open(string filename)
        {
            m_filename = filename;

            if (m_excelObj == null) { throw new Exception("Error occurred during reading file as Excel-format."); }
            // The third argument opens the workbook read-only; the tab delimiter matters only when
            // Excel parses the file as delimited text.
            m_workbook = m_excelObj.Workbooks.Open(m_filename, 0, true, 5, "", "", true, Excel.XlPlatform.xlWindows, "\t", false, false, 0, null, null, null);
            Excel.Sheets sheets = m_workbook.Worksheets;
            // Only the first worksheet is read; Excel's sheet indices start at 1.
            m_worksheet = (Excel.Worksheet)sheets.get_Item(1);
            Excel.Range a = m_worksheet.UsedRange;
            // Value2 gives raw cell values, with dates as numbers, as a 1-based object[,] covering
            // the used range; the previous grid is replaced, not merged.
            myvalues = (object[,])a.Value2; 
        }

        /// <summary>
        /// Writes the grid in one assignment to a range of exactly RowCount by ColCount cells
        /// starting at A1, then widens each column to fit. For example, a 10 by 6 grid fills
        /// A1:F10. A range and an array of the same size map one element per cell in a single COM
        /// call instead of one call per cell.
        /// </summary>
        public void SaveData()
        {
            Excel.Range currentFind;
            int finalRow = this.RowCount;
            int finalColumn = this.ColCount;

            currentFind = m_worksheet.get_Range(m_worksheet.Cells[1,1],m_worksheet.Cells[finalRow,finalColumn]);
            currentFind.Select();
            currentFind.Value2 = myvalues;
            currentFind.Columns.EntireColumn.AutoFit();
            // Marks the workbook for saving on Close; without SaveData, Close discards every
            // change, styles included.
            m_isDataWritten = true;
        }

        /// <summary>
        /// Deletes any file already at the path before the new workbook is made, so the save in
        /// Close writes to a free name. The workbook comes from the single-worksheet template.
        /// </summary>
        public void Create(string filename, int rows, int cols)
        {
            m_filename = filename;

            if (m_excelObj == null) { throw new Exception("Error occurred during creating file as Excel-format."); }

            if (File.Exists(m_filename))
                File.Delete(m_filename);

            m_workbook = m_excelObj.Workbooks.Add(Excel.XlWBATemplate.xlWBATWorksheet);
            Excel.Sheets sheets = m_workbook.Sheets;
            m_worksheet = (Excel.Worksheet)sheets.get_Item(1);

            // The sheet takes the file name without folder or extension, so data.xlsx gives data.
            // Excel rejects sheet names longer than 31 characters or containing characters such as
            // / or ?, and such a file name makes this assignment throw.
            m_worksheet.Name = Path.GetFileNameWithoutExtension(m_filename);

            // rows and cols fix the grid size for the rest of the object's life; here SetValue
            // indices run from 0 to rows-1 and from 0 to cols-1.
            myvalues = new object[rows,cols];

        }

        /// <summary>
        /// Saves under m_filename only when SaveData ran, then quits Excel and drops every
        /// reference. A second Close, or any later Open or Create, throws because m_excelObj is
        /// null.
        /// </summary>
        public void Close()
        {
            if (m_excelObj == null) { throw new Exception("Error occurred during closing file as Excel-format."); }

            // No workbook exists when neither Open nor Create ran, so only Excel itself is quit.
            if (m_workbook != null)
                m_workbook.Close(m_isDataWritten, m_filename, System.Type.Missing);
            // Clearing UserControl lets Quit end the Excel process that automation started.
            m_excelObj.UserControl = false;
            m_excelObj.Quit();

            m_excelObj = null;
            m_workbook = null;
            m_worksheet = null;
        }

        /// <summary>
        /// Changes only the in-memory grid; the sheet sees the value at the next SaveData. Indices
        /// outside the grid throw IndexOutOfRangeException.
        /// </summary>
        public void SetValue(int row, int col, object value)
        {
            myvalues[row, col] = value;
        }

        public object GetValue(int row, int col)
        {
            return myvalues[row, col];
        }

        /// <summary>
        /// Both counts read the grid's dimensions, so they throw NullReferenceException until Open
        /// or Create has run.
        /// </summary>
        public int ColCount
        {
            get { return myvalues.GetLength(1);  }
        }

        public int RowCount
        {
            get { return myvalues.GetLength(0);  }
        }

        private void SelectAllUsedCells()
        {
            Excel.Range currentFind;

            currentFind = m_worksheet.Cells;
            currentFind.Select();
            currentFind.CurrentRegion.Select();
        }

        /// <summary>
        /// Looks up a named workbook style. The indexer throws when the name is absent, and the
        /// catch then creates and configures the style, so formatting is set once per workbook and
        /// later calls return the same style. Every other Get…Style method follows this pattern.
        /// This header style uses Arial 12, a solid fill and a thin grey border on all four edges.
        /// </summary>
        private Excel.Style GetColumnNameStyle()
        {
            Excel.Style style;

            try
            {
                style = m_workbook.Styles["styleColumnName"];
            }
            catch
            {
                style = m_workbook.Styles.Add("styleColumnName", System.Type.Missing);
                style.Font.Name = "Arial";
                style.Font.Size = 12;
                style.Font.Color = 16777215;
                style.Interior.Color = 8519680;
                style.Interior.Pattern = Excel.XlPattern.xlPatternSolid;

                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].ColorIndex = 15;    // Grey 25%
            }

            return style;
        }


        /// <summary>
        /// Style for the property rows below the header: Arial 10, right-aligned, solid fill, a
        /// thin border on all four edges, and no inside or diagonal lines.
        /// </summary>
        private Excel.Style GetColumnPropertiesStyle()
        {
            Excel.Style style;

            try
            {
                style = m_workbook.Styles["styleColumnProperties"];
            }
            catch
            {
                style = m_workbook.Styles.Add("styleColumnProperties", System.Type.Missing);
                style.Font.Name = "Arial";
                style.Font.Size = 10;
                style.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight;
                style.Font.Color = 16777215;
                style.Interior.Color = 8553090;
                style.Interior.Pattern = Excel.XlPattern.xlPatternSolid;

                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].ColorIndex = 15;    // Grey 25%

                style.Borders[Excel.XlBordersIndex.xlInsideHorizontal].LineStyle = Excel.XlLineStyle.xlLineStyleNone;
                style.Borders[Excel.XlBordersIndex.xlInsideVertical].LineStyle = Excel.XlLineStyle.xlLineStyleNone;
                style.Borders[Excel.XlBordersIndex.xlDiagonalUp].LineStyle = Excel.XlLineStyle.xlLineStyleNone;
                style.Borders[Excel.XlBordersIndex.xlDiagonalDown].LineStyle = Excel.XlLineStyle.xlLineStyleNone;

            }

            return style;
        }

        /// <summary>
        /// Style for the first column of data rows: left-aligned Arial 10 with a solid fill, using
        /// NumberFormat "@", which is Excel's text format.
        /// </summary>
        private Excel.Style GetFirstColumnStyle()
        {
            Excel.Style style;

            try
            {
                style = m_workbook.Styles["styleFirstColumn"];
            }
            catch
            {
                style = m_workbook.Styles.Add("styleFirstColumn", System.Type.Missing);
                style.NumberFormat = "@";
                style.Font.Name = "Arial";
                style.Font.Size = 10;
                style.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft;
                style.Font.Color = 16777215;
                style.Interior.Color = 13158600;
                style.Interior.Pattern = Excel.XlPattern.xlPatternSolid;

                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].ColorIndex = 15;    // Grey 25%
            }

            return style;
        }

        /// <summary>
        /// Keeps one style per number format by putting the format string into the style name, so a
        /// cell formatted 0.00 gets styleModifiedField0.00. Applying a style also applies its
        /// number format, so the cell keeps its own format while taking the modified-field font and
        /// fill.
        /// </summary>
        private Excel.Style GetModifiedFieldStyle(string numberformat)
        {
            Excel.Style style;

            try
            {
                style = m_workbook.Styles["styleModifiedField" + numberformat];
            }
            catch
            {
                style = m_workbook.Styles.Add("styleModifiedField" + numberformat, System.Type.Missing);
                style.NumberFormat = numberformat;
                style.Font.Name = "Arial";
                style.Font.Size = 10;
                style.Font.Color = 0;
                style.Interior.Color = 16745060;
            }

            return style;
        }

        private Excel.Style GetRowStyle()
        {
            Excel.Style style;

            try
            {
                style = m_workbook.Styles["styleRows"];
            }
            catch
            {
                style = m_workbook.Styles.Add("styleRows", System.Type.Missing);
                style.Font.Name = "Arial";
                style.Font.Size = 10;
                style.Font.Color = 0;
            }

            return style;
        }

        private Excel.Style GetColumnBorderlineStyle()
        {
            Excel.Style style;

            try
            {
                style = m_workbook.Styles["styleColumnBorderline"];
            }
            catch
            {
                style = m_workbook.Styles.Add("styleColumnBorderline", System.Type.Missing);
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].ColorIndex = 15;    // Grey 25%
            }

            return style;
        }

        /// <summary>
        /// The styles from here on each set an alignment and a subset of thin grey edges, and
        /// SetBorderlineStyle applies them by cell position. This one is left-aligned with bottom
        /// and left edges.
        /// </summary>
        private Excel.Style GetColumnLTlineStyle()
        {
            Excel.Style style;

            try
            {
                style = m_workbook.Styles["styleColumnLTline"];
            }
            catch
            {
                style = m_workbook.Styles.Add("styleColumnLTline", System.Type.Missing);
                style.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].ColorIndex = 15;    // Grey 25%
            }

            return style;
        }

        /// <summary>
        /// Right-aligned, bottom edge only.
        /// </summary>
        private Excel.Style GetColumnTlineStyle()
        {
            Excel.Style style;

            try
            {
                style = m_workbook.Styles["styleColumnTline"];
            }
            catch
            {
                style = m_workbook.Styles.Add("styleColumnTline", System.Type.Missing);
                style.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].ColorIndex = 15;    // Grey 25%
            }

            return style;
        }

        /// <summary>
        /// Right-aligned, bottom and top edges.
        /// </summary>
        private Excel.Style GetColumnTRlineStyle()
        {
            Excel.Style style;

            try
            {
                style = m_workbook.Styles["styleColumnTRline"];
            }
            catch
            {
                style = m_workbook.Styles.Add("styleColumnTRline", System.Type.Missing);
                style.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeBottom].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].ColorIndex = 15;    // Grey 25%
            }

            return style;
        }

        /// <summary>
        /// Right-aligned, left edge only.
        /// </summary>
        private Excel.Style GetColumnLlineStyle()
        {
            Excel.Style style;

            try
            {
                style = m_workbook.Styles["styleColumnLline"];
            }
            catch
            {
                style = m_workbook.Styles.Add("styleColumnLline", System.Type.Missing);
                style.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].ColorIndex = 15;    // Grey 25%
            }

            return style;
        }

        /// <summary>
        /// Right-aligned, top edge only.
        /// </summary>
        private Excel.Style GetColumnRlineStyle()
        {
            Excel.Style style;

            try
            {
                style = m_workbook.Styles["styleColumnRline"];
            }
            catch
            {
                style = m_workbook.Styles.Add("styleColumnRline", System.Type.Missing);
                style.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].ColorIndex = 15;    // Grey 25%
            }

            return style;
        }

        /// <summary>
        /// Right-aligned, right and left edges.
        /// </summary>
        private Excel.Style GetColumnLBlineStyle()
        {
            Excel.Style style;

            try
            {
                style = m_workbook.Styles["styleColumnLBline"];
            }
            catch
            {
                style = m_workbook.Styles.Add("styleColumnLBline", System.Type.Missing);
                style.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeLeft].ColorIndex = 15;    // Grey 25%
            }

            return style;
        }

        /// <summary>
        /// Right-aligned, right edge only.
        /// </summary>
        private Excel.Style GetColumnBlineStyle()
        {
            Excel.Style style;

            try
            {
                style = m_workbook.Styles["styleColumnBline"];
            }
            catch
            {
                style = m_workbook.Styles.Add("styleColumnBline", System.Type.Missing);
                style.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].ColorIndex = 15;    // Grey 25%
            }

            return style;
        }

        /// <summary>
        /// Right-aligned, top and right edges.
        /// </summary>
        private Excel.Style GetColumnBRlineStyle()
        {
            Excel.Style style;

            try
            {
                style = m_workbook.Styles["styleColumnBRline"];
            }
            catch
            {
                style = m_workbook.Styles.Add("styleColumnBRline", System.Type.Missing);
                style.HorizontalAlignment = Excel.XlHAlign.xlHAlignRight;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeTop].ColorIndex = 15;    // Grey 25%
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].LineStyle = Excel.XlLineStyle.xlContinuous;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].Weight = Excel.XlBorderWeight.xlThin;
                style.Borders[Excel.XlBordersIndex.xlEdgeRight].ColorIndex = 15;    // Grey 25%
            }

            return style;
        }


        /// <summary>
        /// Styles the header block across the grid's full width. Row 1 gets the column-name style,
        /// rows 2 to nrofcolumnproperties get the property style, and column A of every row below
        /// them gets the first-column style. For example, with nrofcolumnproperties 4, RowCount 10
        /// and ColCount 6 the ranges are A1:F1, A2:F4 and A5:A10.
        /// </summary>
        public void SetHeaderStyles(int nrofcolumnproperties)
        {
            Excel.Range currentFind;

            currentFind = m_worksheet.get_Range(m_worksheet.Cells[1, 1], m_worksheet.Cells[1, ColCount]);
            currentFind.Select();
            currentFind.Style = GetColumnNameStyle();

            currentFind = m_worksheet.get_Range(m_worksheet.Cells[2, 1], m_worksheet.Cells[nrofcolumnproperties, ColCount]);
            currentFind.Select();
            currentFind.Style = GetColumnPropertiesStyle();
            // When the grid has no rows below the header block, there is no first column of data
            // to style.
            if (this.RowCount > nrofcolumnproperties)
            {
                currentFind = m_worksheet.get_Range(m_worksheet.Cells[nrofcolumnproperties+1, 1], m_worksheet.Cells[RowCount, 1]);
                currentFind.Select();
                currentFind.Style = GetFirstColumnStyle();
            }
        }

        /// <summary>
        /// Reads the cell's current number format before replacing its style, so the per-format
        /// style can carry that format over.
        /// </summary>
        public void SetModStyle(int row, int col)
        {
            Excel.Range currentFind;
            currentFind = m_worksheet.get_Range(m_worksheet.Cells[row, col], m_worksheet.Cells[row, col]);
            currentFind.Select();
            string numberformat = currentFind.NumberFormat.ToString();

            currentFind.Style = GetModifiedFieldStyle(numberformat);
        }

        /// <summary>
        /// Marks every column of one row except column 1; with ColCount 5 it marks columns 2 to 5.
        /// Row and column are Excel's 1-based numbers.
        /// </summary>
        public void SetModStyle(int row)
        {
            for (int i = 2; i <= ColCount; i++ )
                SetModStyle(row, i);
        }

        /// <summary>
        /// Frames rows startrow to endrow across columns 2 to ColCount by giving corner, edge and
        /// middle cells separate styles, and leaves column 1 alone. For example, with startrow 10,
        /// endrow 14 and ColCount 5: B10 gets LT, C10:D10 T and E10 TR; B11:B13 get L and E11:E13
        /// R; B14 gets LB, C14:D14 B and E14 BR.
        /// </summary>
        public void SetBorderlineStyle(int startrow, int endrow)
        {
            Excel.Range currentFind;
            currentFind = m_worksheet.get_Range(m_worksheet.Cells[startrow, 2], m_worksheet.Cells[startrow, 2]);
            currentFind.Select();
            currentFind.Style = GetColumnLTlineStyle();
            // Middle top cells exist only when there is at least one column between column 2 and
            // the last column.
            if (this.ColCount > 3)
            {
                currentFind = m_worksheet.get_Range(m_worksheet.Cells[startrow, 3], m_worksheet.Cells[startrow, ColCount - 1]);
                currentFind.Select();
                currentFind.Style = GetColumnTlineStyle();
            }
            currentFind = m_worksheet.get_Range(m_worksheet.Cells[startrow, ColCount], m_worksheet.Cells[startrow, ColCount]);
            currentFind.Select();
            currentFind.Style = GetColumnTRlineStyle();

            // With endrow equal to startrow + 1, the top and bottom rows touch and no side cells
            // are styled.
            if ((endrow - startrow) > 1)
            {
                currentFind = m_worksheet.get_Range(m_worksheet.Cells[startrow + 1, 2], m_worksheet.Cells[endrow - 1, 2]);
                currentFind.Select();
                currentFind.Style = GetColumnLlineStyle();

                currentFind = m_worksheet.get_Range(m_worksheet.Cells[startrow + 1, ColCount], m_worksheet.Cells[endrow - 1, ColCount]);
                currentFind.Select();

                currentFind.Style = GetColumnRlineStyle();
            }


            // The bottom row is styled after the top row, so when endrow equals startrow the
            // bottom styles replace the top ones on that single row.
            currentFind = m_worksheet.get_Range(m_worksheet.Cells[endrow, 2], m_worksheet.Cells[endrow, 2]);
            currentFind.Select();
            currentFind.Style = GetColumnLBlineStyle();
            if (ColCount > 3)
            {
                currentFind = m_worksheet.get_Range(m_worksheet.Cells[endrow, 3], m_worksheet.Cells[endrow, ColCount - 1]);
                currentFind.Select();
                currentFind.Style = GetColumnBlineStyle();
            }
            currentFind = m_worksheet.get_Range(m_worksheet.Cells[endrow, ColCount], m_worksheet.Cells[endrow, ColCount]);
            currentFind.Select();
            currentFind.Style = GetColumnBRlineStyle();

        }

        /// <summary>
        /// Sets one number format on the inclusive rectangle from (startrow, startcol) to (endrow,
        /// endcol), using Excel's 1-based indices. For example, (2, 3, 10, 3, "0.00") formats
        /// C2:C10.
        /// </summary>
        public void SetFormat(int startrow, int startcol, int endrow, int endcol, string format)
        {
            Excel.Range currentFind;
            currentFind = m_worksheet.get_Range(m_worksheet.Cells[startrow, startcol], m_worksheet.Cells[endrow,endcol]);
            currentFind.Select();
            currentFind.NumberFormat = format;
        }        
    }
}
