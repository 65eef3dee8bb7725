/*
 * Implements ExcelFileIO over NPOI, with its own reader for Excel 2003 XML. For reading, Open
 * looks at how the file starts and fills the myvalues buffer from either the XML or the first NPOI
 * sheet; GetValue, RowCount and ColCount then work from that buffer alone. For writing, Create
 * sets up an empty workbook and buffer, SetValue fills the buffer, and SaveData copies it into
 * sheet cells. The styling calls reach cells directly through GetCell, and Close writes the file
 * only if SaveData has run. ApplyStyle keeps one cell style per name in m_styles, so the workbook
 * gets one style object per distinct look rather than one per cell.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml;

using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;

namespace VScanComm.Database
{
    /// <summary>
    /// Reads and writes the workbook itself, without Excel (.xlsx as Office Open XML, any other name as
    /// an Excel 97-2003 .xls; it also reads the Excel 2003 XML that ExcelFile.WriteXml writes). Keeps the index rules of ExcelFileIOInterop: the cell buffer is 1-based
    /// after Open and 0-based after Create; the styling calls take 1-based rows and columns. Cell data
    /// reaches the sheet only in SaveData, and the file is written in Close.
    /// </summary>
    internal class ExcelFileIOInvoked : ExcelFileIO
    {
        private string m_filename;
        private IWorkbook m_workbook;
        private ISheet m_worksheet;
        /// <summary>
        /// The cell buffer: lower bound 1 in both dimensions after Open, an ordinary 0-based array
        /// after Create.
        /// </summary>
        private object[,] myvalues;
        /// <summary>
        /// Set only by SaveData; Close writes the file only when it is true, so a session that only
        /// reads leaves the file as it is.
        /// </summary>
        private bool m_isDataWritten;
        /// <summary>
        /// Guards Close: a second Close, or a Close before Open or Create, throws.
        /// </summary>
        private bool m_isOpen;
        /// <summary>
        /// Cell styles by name, filled by ApplyStyle.
        /// </summary>
        private readonly Dictionary<string, ICellStyle> m_styles = new Dictionary<string, ICellStyle>();

        public void Open(string filename)
        {
            m_filename = filename;
            m_isOpen = true;
            char[] start = new char[256];
            int length;
            // Reads at most 256 characters as text, only to see how the file starts; length is
            // smaller for a shorter file.
            using (StreamReader head = new StreamReader(m_filename)) length = head.Read(start, 0, start.Length);
            // Anything starting with '<' after leading whitespace is taken as Excel 2003 XML;
            // everything else goes to WorkbookFactory, which picks .xls or .xlsx from the content,
            // not the extension.
            if (new string(start, 0, length).TrimStart().StartsWith("<"))
            {
                OpenSpreadsheetXml();
                return;
            }
            using (FileStream file = new FileStream(m_filename, FileMode.Open, FileAccess.Read))
            {
                m_workbook = WorkbookFactory.Create(file);
            }
            m_worksheet = m_workbook.GetSheetAt(0);

            // LastRowNum is the 0-based index of the last row, so one more than it is the row
            // count.
            int rows = m_worksheet.LastRowNum + 1;
            int cols = 0;
            for (int r = 0; r < rows; r++)
            {
                IRow row = m_worksheet.GetRow(r);
                // LastCellNum is one past the last cell's index, so a row using columns A to C
                // gives 3; rows missing from the sheet add nothing.
                if (row != null) cols = Math.Max(cols, (int)row.LastCellNum);
            }

            // Like Excel's Value2 array: indexed from 1, numbers as double, text as string, empty as null.
            myvalues = (object[,])Array.CreateInstance(typeof(object), new int[] { rows, cols }, new int[] { 1, 1 });
            // Missing rows stay null in the buffer, which keeps later rows at their sheet
            // position.
            for (int r = 0; r < rows; r++)
            {
                IRow row = m_worksheet.GetRow(r);
                if (row == null) continue;
                for (int c = 0; c < cols; c++)
                {
                    // Sheet row r and column c land at r + 1, c + 1, matching the buffer's lower
                    // bound of 1.
                    myvalues[r + 1, c + 1] = CellValue(row.GetCell(c));
                }
            }
        }

        /// <summary>The first worksheet of an Excel 2003 XML workbook, read into the buffer as Open does.</summary>
        private void OpenSpreadsheetXml()
        {
            const string SS = "urn:schemas-microsoft-com:office:spreadsheet";
            XmlDocument doc = new XmlDocument();
            // With no resolver, loading fetches no external DTD or entity that the file refers to.
            doc.XmlResolver = null;
            doc.Load(m_filename);
            XmlNamespaceManager ns = new XmlNamespaceManager(doc.NameTable);
            ns.AddNamespace("ss", SS);
            List<Dictionary<int, object>> rows = new List<Dictionary<int, object>>();
            int cols = 0;
            // Only the rows of the first worksheet's table are read.
            foreach (XmlElement row in doc.SelectNodes("/ss:Workbook/ss:Worksheet[1]/ss:Table/ss:Row", ns))
            {
                // ss:Index gives the row's 1-based number, and empty rows are padded in so the row
                // lands there: with two rows read and Index 5, two empty rows are added and this
                // one becomes row 5.
                if (row.HasAttribute("Index", SS))
                    while (rows.Count < int.Parse(row.GetAttribute("Index", SS)) - 1) rows.Add(new Dictionary<int, object>());
                Dictionary<int, object> cells = new Dictionary<int, object>();
                int col = 0;
                foreach (XmlElement cell in row.SelectNodes("ss:Cell", ns))
                {
                    // ss:Index jumps to a 1-based column; otherwise the next column follows, so
                    // plain cells take 1, 2, 3, and after a cell with Index 6 the next plain cell
                    // is 7.
                    col = cell.HasAttribute("Index", SS) ? int.Parse(cell.GetAttribute("Index", SS)) : col + 1;
                    XmlElement data = (XmlElement)cell.SelectSingleNode("ss:Data", ns);
                    // A cell without Data still moves the column on, but it stores nothing and
                    // does not widen cols.
                    if (data == null) continue;
                    double number;
                    // Number data that parses with the invariant culture becomes a double; any
                    // other type, or a number that fails to parse, is kept as its text.
                    if (data.GetAttribute("Type", SS) == "Number" && double.TryParse(data.InnerText, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out number))
                        cells[col] = number;
                    else
                        cells[col] = data.InnerText;
                    cols = Math.Max(cols, col);
                }
                rows.Add(cells);
            }

            // Sized from the widest row that actually holds data; the dictionaries' 1-based column
            // keys index the buffer directly.
            myvalues = (object[,])Array.CreateInstance(typeof(object), new int[] { rows.Count, cols }, new int[] { 1, 1 });
            for (int r = 0; r < rows.Count; r++)
                foreach (KeyValuePair<int, object> cell in rows[r])
                    myvalues[r + 1, cell.Key] = cell.Value;
        }

        private static object CellValue(ICell cell)
        {
            if (cell == null) return null;
            // A formula cell yields its cached result, so no formula is evaluated; blank, error
            // and other types give null.
            CellType type = cell.CellType == CellType.Formula ? cell.CachedFormulaResultType : cell.CellType;
            switch (type)
            {
                case CellType.Numeric: return cell.NumericCellValue;
                case CellType.String: return cell.StringCellValue;
                case CellType.Boolean: return cell.BooleanCellValue;
                default: return null;
            }
        }

        public void Create(string filename, int rows, int cols)
        {
            m_filename = filename;

            // An existing file is removed at once, although the new one is only written by Close
            // after SaveData.
            if (File.Exists(m_filename))
                File.Delete(m_filename);

            // Only a .xlsx extension, in any letter case, gives Office Open XML; any other name
            // gets the .xls format.
            if (Path.GetExtension(m_filename).Equals(".xlsx", StringComparison.OrdinalIgnoreCase))
                m_workbook = new XSSFWorkbook();
            else
                m_workbook = new HSSFWorkbook();
            // The single sheet is named after the file without its extension.
            m_worksheet = m_workbook.CreateSheet(Path.GetFileNameWithoutExtension(m_filename));
            m_isOpen = true;

            // 0-based, as SetValue after Create expects.
            myvalues = new object[rows, cols];
        }

        public void SaveData()
        {
            // Buffer cell r, c goes to sheet cell r + 1, c + 1 through the 1-based GetCell; null
            // entries create no cell.
            for (int r = 0; r < RowCount; r++)
            {
                for (int c = 0; c < ColCount; c++)
                {
                    object value = myvalues[r, c];
                    if (value == null) continue;
                    // Only double and int become numeric cells; any other value, such as a decimal
                    // or a DateTime, is stored as its ToString text.
                    if (value is double || value is int)
                        GetCell(r + 1, c + 1).SetCellValue(Convert.ToDouble(value));
                    else
                        GetCell(r + 1, c + 1).SetCellValue(value.ToString());
                }
            }
            m_isDataWritten = true;
        }

        public void Close()
        {
            if (!m_isOpen) { throw new Exception("Error occurred during closing file as Excel-format."); }
            m_isOpen = false;
            // After an XML Open there is no NPOI workbook, so Close ends here.
            if (m_workbook == null) return;

            if (m_isDataWritten)
            {
                // FileMode.Create replaces any file of that name.
                using (FileStream file = new FileStream(m_filename, FileMode.Create, FileAccess.Write))
                {
                    m_workbook.Write(file);
                }
            }
            m_workbook.Close();
            m_workbook = null;
            m_worksheet = null;
        }

        public void SetValue(int row, int col, object value)
        {
            myvalues[row, col] = value;
        }

        public object GetValue(int row, int col)
        {
            return myvalues[row, col];
        }

        public int ColCount
        {
            // GetLength counts elements whatever the lower bound, so this works for both the
            // 1-based and the 0-based buffer.
            get { return myvalues.GetLength(1); }
        }

        public int RowCount
        {
            get { return myvalues.GetLength(0); }
        }

        /// <summary>The sheet cell at a 1-based row and column.</summary>
        private ICell GetCell(int row, int col)
        {
            // Turns 1-based positions into NPOI's 0-based ones and creates the row and cell if
            // absent, so styling can reach cells that hold no value.
            IRow r = m_worksheet.GetRow(row - 1) ?? m_worksheet.CreateRow(row - 1);
            return r.GetCell(col - 1) ?? r.CreateCell(col - 1);
        }

        private void ApplyStyle(int startrow, int startcol, int endrow, int endcol, string name, Action<ICellStyle> define)
        {
            ICellStyle style;
            // define runs only the first time a name is used; later calls reuse that style
            // unchanged, whatever their define says.
            if (!m_styles.TryGetValue(name, out style))
            {
                style = m_workbook.CreateCellStyle();
                define(style);
                m_styles[name] = style;
            }
            // The bounds are inclusive; each cell gets the whole style, which replaces any style
            // an earlier call gave it.
            for (int r = startrow; r <= endrow; r++)
                for (int c = startcol; c <= endcol; c++)
                    GetCell(r, c).CellStyle = style;
        }

        private ICellStyle Filled(ICellStyle style, short colour, bool whiteText)
        {
            style.FillForegroundColor = colour;
            style.FillPattern = FillPattern.SolidForeground;
            if (whiteText)
            {
                // A new font is made for each white-text style, once per style name, because
                // ApplyStyle calls this only on first use.
                IFont font = m_workbook.CreateFont();
                font.Color = NPOI.HSSF.Util.HSSFColor.White.Index;
                style.SetFont(font);
            }
            return style;
        }

        public void SetHeaderStyles(int nrofcolumnproperties)
        {
            // Row 1 holds the column names across every column.
            ApplyStyle(1, 1, 1, ColCount, "styleColumnName", s => Filled(s, NPOI.HSSF.Util.HSSFColor.DarkBlue.Index, true));
            // Rows 2 to nrofcolumnproperties hold the column properties; with 4, rows 2 to 4 are
            // styled.
            ApplyStyle(2, 1, nrofcolumnproperties, ColCount, "styleColumnProperties", s =>
            {
                Filled(s, NPOI.HSSF.Util.HSSFColor.Grey50Percent.Index, true);
                s.Alignment = HorizontalAlignment.Right;
            });
            // Data rows exist only below the property rows; with 4 and RowCount 10, column 1 of
            // rows 5 to 10 gets the first-column style in text format.
            if (RowCount > nrofcolumnproperties)
            {
                ApplyStyle(nrofcolumnproperties + 1, 1, RowCount, 1, "styleFirstColumn", s =>
                {
                    Filled(s, NPOI.HSSF.Util.HSSFColor.Grey25Percent.Index, false);
                    s.DataFormat = m_workbook.CreateDataFormat().GetFormat("@");
                });
            }
        }

        public void SetModStyle(int row, int col)
        {
            ICell cell = GetCell(row, col);
            // The current format is part of the style name, so modified cells with formats 0.00
            // and @ get separate styles, each cloned from the first cell that used it.
            string numberformat = cell.CellStyle.GetDataFormatString();
            ApplyStyle(row, col, row, col, "styleModifiedField" + numberformat, s =>
            {
                s.CloneStyleFrom(cell.CellStyle);
                Filled(s, NPOI.HSSF.Util.HSSFColor.LightOrange.Index, false);
            });
        }

        public void SetModStyle(int row)
        {
            // Starts at column 2, leaving the first column's style untouched.
            for (int i = 2; i <= ColCount; i++)
                SetModStyle(row, i);
        }

        public void SetBorderlineStyle(int startrow, int endrow)
        {
            // A top line on startrow and a bottom line on endrow, from column 2 to the last
            // column; since these replace the cells' styles, any fill or format set there earlier
            // is lost.
            ApplyStyle(startrow, 2, startrow, ColCount, "styleColumnTline", s => s.BorderTop = BorderStyle.Thin);
            ApplyStyle(endrow, 2, endrow, ColCount, "styleColumnBline", s => s.BorderBottom = BorderStyle.Thin);
        }

        public void SetFormat(int startrow, int startcol, int endrow, int endcol, string format)
        {
            // One style per format string, keyed as "format" followed by that string.
            ApplyStyle(startrow, startcol, endrow, endcol, "format" + format, s => s.DataFormat = m_workbook.CreateDataFormat().GetFormat(format));
        }
    }
}
