/*
 * Converts VScanTable data to and from spreadsheet files and reports the work through two events.
 * WriteXml builds an XML spreadsheet with the ExcelXmlWriter library and writes it before
 * returning. LoadRecordsFromXls and SaveRecordsToXls store their arguments in the m_filename and
 * m_newtable fields and start a worker thread. That thread drives an ExcelFileIO object chosen by
 * the installed Excel version, and sends the loaded table, progress counts and errors only through
 * the OnXlsToRecProgress and OnRecToXlsProgress handlers. The saved sheet has a tname row, column
 * property rows, action blocks opened by aname rows, then one data row per record behind a flags
 * cell; the loader reads these markers back with a small state machine.
 */
using System;
using System.IO;
using System.Threading;
using System.Security;
using Excel = Microsoft.Office.Interop.Excel;
using System.Runtime.CompilerServices;
using System.Globalization;
using Microsoft.Win32;
using CarlosAg.ExcelXmlWriter;
using VScanComm.Types;

namespace VScanComm.Database
{
    /// <summary>
    /// One instance keeps the file name and table for its worker threads in fields, and each Load,
    /// Save or CreateNewXls call overwrites them with its own arguments.
    /// </summary>
    public class ExcelFile
    {
        public ExcelFile()
        {
        }

        /// <summary>
        /// States of the header parser in LoadRecordsFromXlsThread. It moves from the general
        /// column properties to the action blocks, and returns to the action state each time
        /// another aname row appears.
        /// </summary>
        private enum ReaderState
        {
            /// <summary>
            /// Rows whose first cell starts with "i" set one property for every column of the
            /// template.
            /// </summary>
            READING_GENERAL_COLUMN_PROPERTIES,
            /// <summary>
            /// An aname row adds an action named by its second cell.
            /// </summary>
            READING_ACTION_PROPERTIES,
            /// <summary>
            /// Rows starting with "i" set properties of the current action's columns, and any other
            /// row that is not aname ends the header.
            /// </summary>
            READING_ACTION_COLUMN_PROPERTIES
        }

        #region DataMembers
        /// <summary>
        /// The table shared with the worker threads. SaveRecordsToXls stores the table to write
        /// here. The load thread replaces it with the table it builds and passes that table out
        /// with its FINISHED progress event.
        /// </summary>
        private VScanTable m_newtable = null;
        /// <summary>
        /// The path the worker thread reads once it starts. The load thread also names the template
        /// after it, without directory or extension.
        /// </summary>
        private string m_filename;
        #endregion

        #region Events
        /// <summary>
        /// Multicast delegates behind the two public events. The Fire methods invoke them from the
        /// worker threads, so subscribers run on those threads and not on the thread that started
        /// the conversion.
        /// </summary>
        private XlsToRecordsProgress m_xlsToRecordsHandler;
        private RecordsToXlsProgress m_recordsToXlsHandler;
        #region XLS To Records
        /// <summary>
        /// The Synchronized accessors lock on this instance, so two adds or removes on the same
        /// object never interleave.
        /// </summary>
        public event XlsToRecordsProgress OnXlsToRecProgress
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                m_xlsToRecordsHandler += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                m_xlsToRecordsHandler -= value;
            }
        }
        #endregion
        #region Records To XLS
        /// <summary>
        /// Same locking as OnXlsToRecProgress. This handler gets only the status, text and counts,
        /// never a table.
        /// </summary>
        public event RecordsToXlsProgress OnRecToXlsProgress
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add
            {
                m_recordsToXlsHandler += value;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove
            {
                m_recordsToXlsHandler -= value;
            }
        }
        #endregion
        #endregion

        /** Excel version compatible interop (exported classes) */
        private int FIRST_COMPATIBLE_EXCEL_VERSION = 10;

        #region XmlFileSupport

        /// <summary>
        /// Registers the style IDs that WriteXml passes as the third argument of each cell. Those
        /// strings must match the IDs added here exactly.
        /// </summary>
        private void GenerateStyles(WorksheetStyleCollection styles)
        {
            // Default is named Normal and gives right/bottom alignment to cells that name no other
            // style.
            WorksheetStyle Default = styles.Add("Default");
            Default.Name = "Normal";
            Default.Alignment.Horizontal = StyleHorizontalAlignment.Right;
            Default.Alignment.Vertical = StyleVerticalAlignment.Bottom;

            // nr shows numbers with no decimals, so a value of 12.6 displays as 13.
            WorksheetStyle nr = styles.Add("nr");
            nr.NumberFormat = "0";

            // sd and st use Excel's built-in Short Date and Short Time formats for the DateTime
            // cells written by WriteXml.
            WorksheetStyle sd = styles.Add("sd");
            sd.Alignment.Horizontal = StyleHorizontalAlignment.Right;
            sd.Alignment.Vertical = StyleVerticalAlignment.Bottom;
            sd.NumberFormat = "Short Date";

            WorksheetStyle t = styles.Add("st");
            t.Alignment.Horizontal = StyleHorizontalAlignment.Right;
            t.Alignment.Vertical = StyleVerticalAlignment.Bottom;
            t.NumberFormat = "Short Time";

            // txt uses the text format "@", so strings such as "007" keep their leading zeros.
            WorksheetStyle txt = styles.Add("txt");
            txt.NumberFormat = "@";
        }

        /** Outputs the table and table macros into an Excel file.  This excel file can be opened
         * with the V-Scan II PC software. */
        public bool WriteXml(String filename, VScanTable table)
        {
            // Builds the whole workbook in memory and writes it only at the end, with book.Save.
            // The sheet has two header rows (column names, then type codes), followed by one row
            // per record and one column per template column.
            Workbook book = new Workbook();

            // Both author fields take the current Windows user name. The created and saved
            // timestamps are set to DateTime.MinValue and not to the current time.
            book.Properties.Author = Environment.UserName;
            book.Properties.LastAuthor = Environment.UserName;
            book.Properties.Created = DateTime.MinValue;
            book.Properties.LastSaved = DateTime.MinValue;
            // Fixed window geometry and no window or structure protection, stored in the workbook
            // for when it is opened.
            book.ExcelWorkbook.WindowHeight = 14565;
            book.ExcelWorkbook.WindowWidth = 24795;
            book.ExcelWorkbook.WindowTopX = 120;
            book.ExcelWorkbook.WindowTopY = 90;
            book.ExcelWorkbook.ProtectWindows = false;
            book.ExcelWorkbook.ProtectStructure = false;

            // Styles are used to control the numeric display formatting
            GenerateStyles(book.Styles);

            Worksheet sheet = book.Worksheets.Add("Sheet1");
            // The expanded counts must cover every column and row added below. A 5-column template
            // with 10 records gives 5 columns and 12 rows.
            sheet.Table.ExpandedColumnCount = table.Template.Count;
            sheet.Table.ExpandedRowCount = table.Count + 2; // Extra 2 rows are for the headers & the top row that contains the column names and types.
            sheet.Table.FullColumns = 1;
            sheet.Table.FullRows = 1;

            // Add two rows
            WorksheetRow cell_row = sheet.Table.Rows.Add();
            WorksheetRow type_row = sheet.Table.Rows.Add();

		    // Store a row with the column names and another row with the column types
		    for(int i=0;i<table.Template.Count;i++)
		    {
                // Add the column to the sheet and set its width
                sheet.Table.Columns.Add(100);
                // Row 1 gets the column name. The "nr" style only affects how numbers display, so
                // these string cells show as plain text.
                cell_row.Cells.Add(table.Template.GetColumnName(i), DataType.String, "nr");

                // Row 2 gets the type's FileType code, such as "d" for UserTypeDate or "vst" for
                // VScanTypeTime. A type name that GetDBType does not recognise is written as fixed
                // placeholder text.
                DBType type = DBTypes.GetDBType(table.Template.GetColumnType(i));
                if (type != null)
                {
                    type_row.Cells.Add(type.FileType, DataType.String, "nr");
                }
                else
                {
                    type_row.Cells.Add("unkown type", DataType.String, "nr");
                }
            }

            // Write the data into the file
            for (int row = 0; row < table.Count; row++)
            {
                // Each record's row is added before its cells. If a field conversion throws, the
                // row stays in the sheet with only the cells added before the failure, and the
                // loop moves on to the next record.
                try
                {
                    WorksheetRow cell_rowm = sheet.Table.Rows.Add();
                    for (int column = 0; column < table.Template.Count; column++)
                    {
                        DBType type = DBTypes.GetDBType(table.Template.GetColumnType(column));
                        // Dates are written as ISO-style DateTime text with a zero time, so Excel
                        // stores a real date and shows it through the "sd" style.
                        if (type is VScanTypeDate) // The current type is a date type
                        {
                            // Write as "2004-9-2 00:00:00.000"
                            VScanDate date = (VScanDate)table.GetField(row, column);
                            String fieldval = date.ToStringYYMMDD();
                            cell_rowm.Cells.Add(fieldval + "T00:00:00.000", DataType.DateTime, "sd");
                        }
                        else if (type is VScanTypeTime) // The current type is a time type
                        {
                            // Write as 1899-12-31T12:34:54
                            String fieldval = table.GetFieldAsString(row, column);
                            // Excel stores a time as a DateTime. Adding the fixed date 1899-12-31
                            // gives a value whose "st" display shows only the time: "12:34:54"
                            // becomes "1899-12-31T12:34:54".
                            cell_rowm.Cells.Add("1899-12-31T" + fieldval, DataType.DateTime, "st");
                        }
                        else if ((type is UserTypeString10) || (type is UserTypeString5) || (type is UserTypeString20))
                        {
                            // The fixed-length string types are written as String cells with the
                            // text style, so text that looks numeric is not converted.
                            cell_rowm.Cells.Add(table.GetFieldAsString(row, column), DataType.String, "txt");
                        }
                        else // Convert everything else to a String and write it to that cell
                        {
                            // Every other type is written as a Number cell from its string form
                            // and shown with the whole-number "nr" style.
                            cell_rowm.Cells.Add(table.GetFieldAsString(row, column), DataType.Number, "nr");
                        }
                    }
                }
                catch (Exception) //catch the exception
                {
                }
            }

            sheet.Options.Selected = true;
            sheet.Options.ProtectObjects = false;
            sheet.Options.ProtectScenarios = false;
            // Only an IOException turns into a false result. Any other exception from Save
            // propagates to the caller.
            try
            {
                book.Save(filename);
            }
            catch (IOException)
            {
                return false;
            }
            return true;
        }
        #endregion

        #region Excel2003 Support

        /// <summary>
        /// Static, so it needs no instance. It formats the Excel version as its string form
        /// followed by its integer form in parentheses. Any exception from the OfficeVersion
        /// lookups gives the fixed "No Excel version found" message instead.
        /// </summary>
        public static String ExcelVersion
        {
            get
            {
                String excel_ver_str;
                try
                {
                    excel_ver_str =
                        OfficeVersion.GetVersionAsString(OfficeVersion.GetApplicationVersion(OfficeVersion.eOfficeApp.eOfficeApp_Excel)) +
                        "  (" +
                        OfficeVersion.GetVersionAsInt(OfficeVersion.GetApplicationVersion(OfficeVersion.eOfficeApp.eOfficeApp_Excel)).ToString() +
                        ")";
                }
                catch (Exception)
                {
                    excel_ver_str = "No Excel version found on the system";
                }

                return excel_ver_str;
            }
        }

        /// <summary>
        /// Decides which ExcelFileIO implementation both worker threads use. An exception from
        /// OfficeVersion is not caught here.
        /// </summary>
        private bool isExcelInteropCompatible
        {
            get
            {
                OfficeVersion.GetApplicationAsString(OfficeVersion.eOfficeApp.eOfficeApp_Excel);
                // The comparison is >=, so version 10 itself selects interop; lower versions get
                // ExcelFileIOInvoked.
                if (OfficeVersion.GetVersionAsInt(OfficeVersion.GetApplicationVersion(OfficeVersion.eOfficeApp.eOfficeApp_Excel)) >= FIRST_COMPATIBLE_EXCEL_VERSION)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
        }

        /** Load a file and then load the excel-records from the file. */
        public void LoadRecordsFromXls(string filename)
        {
            // Returns at once. The loaded table arrives only with the FINISHED event of
            // OnXlsToRecProgress, and failures arrive as ERROR events.
            m_filename = filename;
            // The thread method takes no arguments, so the file name travels through m_filename.
            Thread my_thread = new Thread(new ThreadStart(LoadRecordsFromXlsThread));
            my_thread.Name = "Converting Records from XLS";
            my_thread.Start();
        }

        public void SaveRecordsToXls(string filename, VScanTable table)
        {
            // As with loading, the path and table reach the worker through fields, and this call
            // returns before anything is written.
            m_filename = filename;
            m_newtable = table;
            Thread my_thread = new Thread(new ThreadStart(SaveRecordsToXlsThread));
            my_thread.Name = "Converting Records to XLS";
            my_thread.Start();
        }

        /// <summary>
        /// Creates no file. It builds an empty table whose template is named after the file name
        /// without extension, stores it in m_newtable and returns it through the ref parameter.
        /// </summary>
        public void CreateNewXls(string filename, ref VScanTable table)
        {
            m_filename = filename;

            m_newtable = new VScanTable();
            m_newtable.Template = new VScanTemplate();
            m_newtable.Template.Name = Path.GetFileNameWithoutExtension(m_filename);

            table = m_newtable;
        }

        /** Loads an excel file and records from the excel file. Rows read must not total over 65535 or the function will
         * not work and will fail (Excel limit for rows). */
        private void LoadRecordsFromXlsThread()
        {
            // Reads cells through ExcelFileIO with 1-based row and column numbers. The first cell
            // may be a tname marker. If the next row does not start with "i", the file is the old
            // layout: names in row 1, types in row 2, data from row 3 column 1. Otherwise the
            // state machine reads the property and action rows, and data starts at the row that
            // ended the header, from column 2.
            int totalcols, totalrows;
            int currentrow = 0, currentcolumn = 0;

            m_newtable = new VScanTable();
            m_newtable.Template = new VScanTemplate();
            m_newtable.Template.Name = Path.GetFileNameWithoutExtension(m_filename);

            int rowa, cola;

            // Switches this thread's culture to en-US for the whole conversion, so text from the
            // workbook is parsed with one fixed set of number and date rules. The final finally
            // block restores the culture.
            CultureInfo origculture = Thread.CurrentThread.CurrentCulture;
            Thread.CurrentThread.CurrentCulture = new CultureInfo("en-US");

            /* Start thread updates */
            FireOnXlsToRecordsProgress(ProgressStatus.STARTING,0,0,null);

            /* Create the interface to Excel */
            ExcelFileIO excel;
            // In this method both implementations are used only through Open, RowCount, ColCount,
            // GetValue and Close.
            if (isExcelInteropCompatible)
            {
                excel = new ExcelFileIOInterop();
            }
            else
            {
                excel = new ExcelFileIOInvoked();
            }

            try
            {
                excel.Open(m_filename);

                // RowCount and ColCount give the starting extent. totalcols is cut down later
                // where the old-style header ends early, and totalrows where an empty row ends the
                // data.
                totalrows = excel.RowCount;
                totalcols = excel.ColCount;
                rowa = 1;
                cola = 1;
                int TotalColumnsInTable = 0;

                /* Load all the columns off the file to save time on getting info */
                bool skip_actions = false;
                /* Find the start of the template */
                if (excel.GetValue(rowa, cola).ToString().Equals("tname"))
                {
                    // A tname row puts the template name in its second cell and moves the header
                    // start down one row. Without it, the name taken from the file name stays.
                    m_newtable.Template.Name = excel.GetValue(rowa, cola + 1).ToString();
                    rowa++;
                }

                /* If there are rows left, read the headers */
                if (rowa <= totalrows)
                {
                    // The first cell of the row after the optional tname row picks the layout.
                    // Text beginning with "i" means the property-row layout that
                    // SaveRecordsToXlsThread writes.
                    Object val = excel.GetValue(rowa, 1);
                    /* If line for row header info not found, then load the old format */
                    if (val.ToString().StartsWith("i") == false)
                    {
                        /* Parse the line for column names and types */
                        for (currentcolumn = 1; currentcolumn <= totalcols; currentcolumn++)
                        {
                            /* First find the column names */
                            Object val1 = excel.GetValue(1, currentcolumn);
                            /* Find column type */
                            Object val2 = excel.GetValue(2, currentcolumn);
                            // Columns are taken left to right until a type cell is empty. Types in
                            // columns 1-4 with nothing in column 5 give totalcols = 4.
                            if (val2 == null || val2.ToString().Length == 0)
                            {
                                totalcols = currentcolumn - 1;
                                break;
                            }
                            DBType type = DBTypes.GetDBType(val2.ToString());
                            // An unrecognised type name ends the columns the same way, so nothing
                            // to its right is read, even if later types are valid.
                            if (type == null)
                            {
                                totalcols = currentcolumn - 1;
                                break;
                            }
                            // Template columns are 0-based while sheet columns are 1-based, hence
                            // currentcolumn - 1.
                            m_newtable.Template.AddColumn();
                            m_newtable.Template.SetColumnPropertyValue(VScanColumnProperties.Number.CP_NAME, currentcolumn - 1, val1.ToString());
                            m_newtable.Template.SetColumnPropertyValue(VScanColumnProperties.Number.CP_TYPE, currentcolumn - 1, val2.ToString());
                        }
                        /* Skip the header row and the table */
                        rowa = 3;
                        // Old-layout data begins below the two header rows and includes the first
                        // sheet column.
                        cola = 1;

                        // Here skip_actions only signals that a header was read and the data loop
                        // below may run. This branch has no action rows.
                        skip_actions = true;

                        // Zero columns occur when the very first type cell is empty or unknown.
                        // That case leads to the no-header error below instead of a data read.
                        if (totalcols == 0)
                        {
                            m_newtable.Status = VScanTable.TableStatus.TableHasNoHeader;
                        }
                        else
                        {
                            m_newtable.Status = VScanTable.TableStatus.TableHasOldTypeHeader;
                        }
                    }
                    else /* New format file found */
                    {
                        /* Load new format style (New style supports enabled/disable columns/values) */

                        // Read the file for information about the format
                        // Use a state machine to read until invalid symbol (meaning that the table has started)
                        bool get_line = true;
                        String header_line = null;
                        int current_action = 0;
                        ReaderState state = ReaderState.READING_GENERAL_COLUMN_PROPERTIES;
                        {
                            // Starts one row above rowa because each pass increments before it
                            // reads. The loop ends when skip_actions is set, or through the check
                            // below once the last row has been read, and currentrow is left on the
                            // last row examined.
                            for (currentrow = rowa-1; currentrow <= totalrows && !skip_actions; )
                            {
                                if (get_line)
                                {
                                    if (currentrow >= totalrows)
                                        break;
                                    currentrow += 1;
                                    header_line = excel.GetValue(currentrow, 1).ToString();
                                }
                                // Reset after each pass. A state that hands the current row to
                                // another state clears it again, so that row is examined once more
                                // in the new state.
                                get_line = true;
                                switch (state)
                                {
                                    case ReaderState.READING_GENERAL_COLUMN_PROPERTIES:
                                        if (header_line.StartsWith("i"))
                                        {
                                            // Get the property value for the columns
                                            VScanColumnProperties.Number prop_num = VScanColumnProperties.ConvertStringToNumber(header_line);
                                            // A row label that ConvertStringToNumber does not
                                            // recognise is skipped without changing state.
                                            if (prop_num != VScanColumnProperties.Number.CP_INVALID_PROPERTY)
                                            {
                                                // First time around
                                                if (TotalColumnsInTable == 0)
                                                {
                                                    // Sheet column 1 holds the property label, so
                                                    // totalcols = 6 gives 5 template columns. They are
                                                    // created only on the first property row, which
                                                    // TotalColumnsInTable tracks.
                                                    for (int j = 1; j < totalcols; j++)
                                                    {
                                                        m_newtable.Template.AddColumn();
                                                        TotalColumnsInTable++;
                                                    }
                                                }
                                                for (currentcolumn = 1; currentcolumn < totalcols; currentcolumn++)
                                                {
                                                    // Values sit one column right of the label, so
                                                    // template column 0 reads sheet column 2.
                                                    String prop = excel.GetValue(currentrow, currentcolumn + 1).ToString();
                                                    m_newtable.Template.SetColumnPropertyValue(prop_num, currentcolumn - 1, prop);
                                                }
                                            }
                                        }
                                        else
                                        {
                                            // The first row not starting with "i" ends the general
                                            // properties and is passed unread to the action state.
                                            state = ReaderState.READING_ACTION_PROPERTIES;
                                            get_line = false;
                                        }
                                        break;
                                    case ReaderState.READING_ACTION_PROPERTIES:
                                        if (header_line.Equals("aname"))
                                        {
                                            String action_name = excel.GetValue(currentrow, 2).ToString();
                                            // The index AddAction returns is where the following
                                            // action column rows write.
                                            current_action = m_newtable.Template.AddAction(action_name);
                                        }
                                        else
                                        {
                                            // A non-aname row after an action header starts that
                                            // action's column properties. The counter is cleared
                                            // so the action's own columns are added on its first
                                            // property row.
                                            state = ReaderState.READING_ACTION_COLUMN_PROPERTIES;
                                            get_line = false;
                                            TotalColumnsInTable = 0;
                                        }
                                        break;
                                    case ReaderState.READING_ACTION_COLUMN_PROPERTIES:
                                        if (header_line.StartsWith("i"))
                                        {
                                            // Get the property value for the columns
                                            VScanColumnProperties.Number prop_num = VScanColumnProperties.ConvertStringToNumber(header_line);
                                            if (prop_num != VScanColumnProperties.Number.CP_INVALID_PROPERTY)
                                            {
                                                // First time around
                                                if (TotalColumnsInTable == 0)
                                                {
                                                    // Columns are added to the current action, not to
                                                    // the template itself, once per action block.
                                                    for (int j = 1; j < totalcols; j++)
                                                    {
                                                        m_newtable.Template.AddColumn(current_action);
                                                        TotalColumnsInTable++;
                                                    }
                                                }
                                                for (currentcolumn = 1; currentcolumn < totalcols; currentcolumn++)
                                                {
                                                    String prop = excel.GetValue(currentrow, currentcolumn + 1).ToString();
                                                    m_newtable.Template.SetColumnPropertyValue(current_action, prop_num, currentcolumn - 1, prop);
                                                }
                                            }
                                        }
                                        else if (header_line.Equals("aname"))
                                        {
                                            // Another aname row starts the next action block and
                                            // is processed again by the action state.
                                            state = ReaderState.READING_ACTION_PROPERTIES;
                                            get_line = false;
                                        }
                                        else
                                        {
                                            // Any other row is the first data row. Setting
                                            // skip_actions ends the loop with currentrow pointing
                                            // at it.
                                            skip_actions = true;
                                        }
                                        break;
                                } // End state machine
                            }
                        } // Parse header

                        // New-layout data starts at the row that ended the header and at column 2,
                        // which skips the flags cell that SaveRecordsToXlsThread writes in front
                        // of each record. If the header loop ran out of rows instead, skip_actions
                        // stays false and no records are read.
                        cola = 2;
                        rowa = currentrow;

                    }
                    // Read table data
                    if (m_newtable.Status != VScanTable.TableStatus.TableHasNoHeader)
                    {
                        if (skip_actions == true)
                        {
                            /* Load excel document */
                            for (currentrow = rowa; currentrow <= totalrows; currentrow++)
                            {
                                /* Move forward 1 row minus for header */
                                String[] row_vals = new String[totalcols];
                                for (currentcolumn = cola; currentcolumn <= totalcols; currentcolumn++)
                                {
                                    Object val_obj = excel.GetValue(currentrow, currentcolumn);
                                    /* Empty line found so ignore it and set totalrows to prevent this function from reading
                                     * junk right after the table */
                                    if (val_obj == null)
                                    {
                                        // An empty first data cell marks the end of the table.
                                        // totalrows is cut to the previous row so the outer loop
                                        // stops, and this row is not added.
                                        if (currentcolumn == cola)
                                        {
                                            totalrows = currentrow - 1;
                                            row_vals = null;
                                            break;
                                        }
                                        // Empty cells further right become empty strings, so a
                                        // record keeps all of its positions.
                                        val_obj = "";
                                    }
                                    row_vals[currentcolumn - cola] = val_obj.ToString();
                                }
                                if (row_vals != null)
                                {
                                    m_newtable.AddRecordAsString(row_vals);
                                }
                                // Progress is reported on every 100th sheet row (rows 100, 200,
                                // 300). The total sent is totalrows, which may already have been
                                // lowered by an empty row.
                                if ((currentrow % 100) == 0)
                                {
                                    FireOnXlsToRecordsProgress(ProgressStatus.INPROGRESS, totalrows, currentrow, null);
                                }
                            }
                        }
                        /* Finished state, send message */
                        FireOnXlsToRecordsProgress(ProgressStatus.FINISHED, 100, 100, m_newtable);
                    }
                    else
                    {
                        // A headerless file still sends FINISHED with the empty table before the
                        // error event, so a listener receives both.
                        FireOnXlsToRecordsProgress(ProgressStatus.FINISHED, 100, 100, m_newtable);
                        FireOnXlsToRecordsError("Excel file has no template header");
                    }
                }
                else
                {
                    /* Nothing to load */
                    FireOnXlsToRecordsProgress(ProgressStatus.FINISHED, 100, 100, m_newtable);
                }
            }
            catch (Exception e)
            {
                /* excel exception occurred; the workbook is still closed below */
                FireOnXlsToRecordsError("Error occurred during opening file as Excel-format, row=" + currentrow + " column=" + currentcolumn + "\r\nReason: " + e);
            }
            // Close runs whether or not loading failed, and a close failure is reported as its own
            // error. The culture is restored even if an error handler throws.
            try
            {
                try
                {
                    excel.Close();
                }
                catch (Exception)
                {
                    FireOnXlsToRecordsError("Error occurred during closing file");
                }
            }
            finally
            {
                /* Save last selected culture back to thread */
                Thread.CurrentThread.CurrentCulture = origculture;
            }
        }

        /// <summary>
        /// Writes m_newtable in the layout that LoadRecordsFromXlsThread reads. SetValue takes
        /// 0-based positions here: row 0 is the tname row, column 0 holds property labels, action
        /// markers and record flags, and template column t goes to column t + 1.
        /// </summary>
        private void SaveRecordsToXlsThread()
        {
            CultureInfo origculture = Thread.CurrentThread.CurrentCulture;
            Thread.CurrentThread.CurrentCulture = new CultureInfo("en-US");
            ExcelFileIO excel = null;
            try
            {
                int totalrecords = m_newtable.Count;
                int totalcols = m_newtable.Template.Count;
                VScanColumnProperties template_properties = m_newtable.Template.ColumnPropertyInfo;
                int totalNrOfColumns = m_newtable.Template.Count;
                int numberOfProperties = template_properties.GetNumberOfProperties();

                // Send thread update message
                FireOnRecordsToXlsProgress(ProgressStatus.STARTING, 0, 0);

                /* Create the interface to Excel */
                if (isExcelInteropCompatible)
                {
                    excel = new ExcelFileIOInterop();
                }
                else
                {
                    excel = new ExcelFileIOInvoked();
                }

                // The row count is fixed before the sheet is created. Example: 3 column
                // properties, one action with 2 properties and 10 records give 1 + 3 + (1 + 2) +
                // 10 = 17 rows.
                int totalrows = 1 + numberOfProperties; // 1 extra row for the template name, name of template

                int nrOfActions = m_newtable.Template.GetNumberOfActions();

                for (int temp_action = 0; temp_action < nrOfActions; temp_action++)
                {
                    totalrows += 1; // For new action name
                    VScanColumnProperties action_properties = m_newtable.Template.ActionPropertyInfo(temp_action);
                    totalrows += action_properties.GetNumberOfProperties();
                }
                totalrows += totalrecords; // For each row that holds info about the table data
                // With no properties, actions or records, one template column is assumed, so the
                // sheet still has the two cells that the tname label and template name need.
                if (totalrows == 1) totalcols = 1;
                // The extra column on the left holds the labels and the flags.
                excel.Create(m_filename, totalrows, totalcols + 1 /* 1 Extra col added set comments */);
                excel.SetValue(0, 0, "tname");
                excel.SetValue(0, 1, m_newtable.Template.Name);

                // Write the row with the column types as first lines
                int parametercount = 3;
                if (numberOfProperties > 0)
                {
                    VScanColumnProperties.Number[] props = template_properties.GetColumnPropertyList();
                    for (int i = 0; i < numberOfProperties; i++)
                    {
                        // Update the line in the file so that they will be numbered in a fixed order
                        int column_header_line;
                        // CP_NAME always lands on row 1 and CP_TYPE on row 2, whatever their order
                        // in the list. The other properties fill rows 3, 4, ... in list order.
                        // parametercount ends as the first row after them, and is 3 when there are
                        // no other properties.
                        if (props[i] == VScanColumnProperties.Number.CP_NAME)
                        {
                            column_header_line = 1;
                        }
                        else if (props[i] == VScanColumnProperties.Number.CP_TYPE)
                        {
                            column_header_line = 2;
                        }
                        else
                        {
                            column_header_line = parametercount;
                            parametercount++;
                        }

                        // Write the name of each property
                        excel.SetValue(column_header_line, 0, template_properties.PropertyName(props[i]));

                        for (int t = 0; t < totalNrOfColumns; t++)
                        {
                            // The property value for each template column goes one column right of
                            // its label.
                            excel.SetValue(column_header_line, t + 1, m_newtable.Template.GetColumnPropertyValue(props[i], t, false).ToString());
                        }
                    }
                }

                if (numberOfProperties > 0)
                {
                    excel.SetHeaderStyles(numberOfProperties + 1);
                }

                // Export all the actions
                for (int current_action = 0; current_action < nrOfActions; current_action++)
                {
                    VScanColumnProperties action_properties = m_newtable.Template.ActionPropertyInfo(current_action);
                    int nrOfActionProps = action_properties.GetNumberOfProperties();
                    VScanColumnProperties.Number[] action_props = action_properties.GetColumnPropertyList();

                    excel.SetBorderlineStyle(parametercount + 1, parametercount + nrOfActionProps + 1);

                    // Each action block is an aname row holding the action name, then one row per
                    // action property, and every row advances parametercount.
                    excel.SetValue(parametercount, 0, "aname");
                    excel.SetValue(parametercount, 1, m_newtable.Template.GetAction(current_action).Name);
                    parametercount++;

                    for (int action_prop = 0; action_prop < nrOfActionProps; action_prop++)
                    {
                        excel.SetValue(parametercount, 0, action_properties.PropertyName(action_props[action_prop]));

                        for (int t = 0; t < totalNrOfColumns; t++)
                        {
                            excel.SetValue(parametercount, t + 1, m_newtable.Template.GetColumnPropertyValue(current_action, action_props[action_prop], t, false).ToString());
                        }
                        parametercount++;
                    }
                }

                /* Export the data table */
                for (int i = 0; i < totalrecords; i++)
                {
                    byte[] modrecords = null;
                    String flags;
                    VScanRecord rec = m_newtable.GetRecord(i);

                    // Record i is written on row parametercount + i, right after the last action
                    // property row.
                    for (int j = 0; j < totalcols; j++)
                    {
                        DBType type = DBTypes.GetDBType(m_newtable.Template.GetColumnType(j));
                        if (type != null)
                        {
                            // Both date types are written through VScanDate.ToString. On the first
                            // record the whole column range is set to the text format "@", so
                            // Excel keeps the written text and does not convert it.
                            if ((type is VScanTypeDate) || (type is UserTypeDate))
                            {
                                if (i == 0)
                                {
                                    excel.SetFormat(parametercount, j+2, parametercount + totalrecords, j+2, "@");
                                }
                                VScanDate date = (VScanDate)m_newtable.GetField(i, j);
                                String fieldval = date.ToString();
                                excel.SetValue(parametercount + i, j + 1, fieldval);
                            }
                            else if ((type is VScanTypeTime) || (type is UserTypeTime))
                            {
                                if (i == 0)
                                {
                                    excel.SetFormat(parametercount, j+2, parametercount + totalrecords, j+2, "@");
                                }
                                VScanTime time = (VScanTime)m_newtable.GetField(i, j);  
                                // Write the time in a time format for excel, 12:34:53 is the format
                                excel.SetValue(parametercount + i, j + 1, time.ToString());
                            }
                            else if ((type is UserTypeString10) || (type is UserTypeString5) || (type is UserTypeString20))
                            {
                                if (i == 0)
                                {
                                    excel.SetFormat(parametercount, j + 2, parametercount + totalrecords, j + 2, "@");
                                }
                                excel.SetValue(parametercount + i, j + 1, m_newtable.GetFieldAsString(i, j));
                            }
                            else if (type is UserTypeFloat)
                            {
                                // The float format is chosen per record from the separator in its
                                // text and applied from this row to the end of the column, so a
                                // later record overrides the format of its own and following rows.
                                // "1,5" selects "0,00", "1.5" selects "0.00", and "2" selects "0".
                                String txt = m_newtable.GetFieldAsString(i, j);
                                if (txt.Contains(","))
                                {
                                    excel.SetFormat(parametercount + i, j + 2, parametercount + totalrecords, j + 2, "0,00");
                                }
                                else if (txt.Contains("."))
                                {
                                    excel.SetFormat(parametercount + i, j + 2, parametercount + totalrecords, j + 2, "0.00");
                                }
                                else
                                {
                                    excel.SetFormat(parametercount + i, j + 2, parametercount + totalrecords, j + 2, "0");
                                }
                                
                                excel.SetValue(parametercount + i, j + 1, txt);
                            }
                            else
                            {
                                // Any other known type gets the whole-number format on the first
                                // record.
                                if (i == 0)
                                {
                                    excel.SetFormat(parametercount, j + 2, parametercount + totalrecords, j + 2, "0");
                                }
                                excel.SetValue(parametercount + i, j + 1, m_newtable.GetFieldAsString(i, j));
                            }
                        }
                        else
                        {
                            // A type name that GetDBType does not recognise is written as its raw
                            // string, with no format.
                            excel.SetValue(parametercount + i, j + 1, m_newtable.GetFieldAsString(i, j));
                        }
                    }

                    // The flags cell starts with one marker: "+" created, "-" deleted, "#"
                    // followed by the modified columns, or "=" unchanged. Created and deleted
                    // records get the modification style on the whole row.
                    if (rec.IsRecordCreated)
                    {
                        excel.SetModStyle(parametercount + i + 1);
                        flags = "+";
                    }
                    else if (rec.IsRecordDeleted)
                    {
                        flags = "-";
                        excel.SetModStyle(parametercount + i + 1);
                    }
                    else
                    {
                        modrecords = rec.GetModItemsList();
                        if (modrecords.Length > 0)
                        {
                            flags = "#";
                            for (int j = 0; j < modrecords.Length; j++)
                            {
                                if (j > 0) flags += ",";
                                // Modified items are 0-based and are written 1-based. Items 0 and
                                // 3 give "#1,4" and style sheet columns 2 and 5.
                                flags += (modrecords[j] + 1);
                                // Add 2 to the column: one for the flags column and one to make it 1-based
                                int col = modrecords[j] + 2;
                                excel.SetModStyle(parametercount + i + 1, col);
                            }
                        }
                        else
                        {
                            flags = "=";
                        }
                    }

                    // One digit per action follows in brackets, action 0 first, taken from bit n
                    // of ActionFlags. With 3 actions and ActionFlags 5 the cell ends in "[101]",
                    // giving for example "=[101]".
                    flags += "[";
                    for (byte action = 0; action < nrOfActions; action++)
                    {
                        short astatus = (short)(1 << action);
                        if ((rec.ActionFlags & astatus) > 0)
                        {
                            flags += "1";
                        }
                        else
                        {
                            flags += "0";
                        }
                    }
                    flags += "]";

                    // Write modification status
                    excel.SetValue(parametercount + i, 0, flags);

                    // Send thread update message
                    FireOnRecordsToXlsProgress(ProgressStatus.INPROGRESS, totalrecords, i);
                }

                // SaveData comes before Close, and the FINISHED event is sent only after both
                // succeed.
                excel.SaveData();
                excel.Close();

                /* Finished state, send message */
                FireOnRecordsToXlsProgress(ProgressStatus.FINISHED, 100, 100);
            }
            catch (Exception e)
            {
                // Any failure, including one in the size calculation or in Create, is reported as
                // an error. Excel is closed if an interface was created, and no FINISHED event
                // follows.
                FireOnRecordsToXlsError("Failed to convert data to Excel: " + e);
                // The workbook is closed, so that Excel does not stay running.
                try { if (excel != null) excel.Close(); }
                catch (Exception) { }
                Thread.Sleep(1000);
            }
            finally
            {
                // Restores the thread's earlier culture on every path.
                Thread.CurrentThread.CurrentCulture = origculture;
            }
        }
        #endregion
        #region EVENT Support
        #region XLS To Records
        /// <summary>
        /// Load errors go through the same delegate as progress, with status ERROR, zero counts and
        /// no table.
        /// </summary>
        private void FireOnXlsToRecordsError(string message)
        {
            if (m_xlsToRecordsHandler != null)
            {
                m_xlsToRecordsHandler(ProgressStatus.ERROR, message, 0, 0, null);
            }
        }
        /// <summary>
        /// Every progress message carries the fixed text "Converting"; only the FINISHED calls pass
        /// a table.
        /// </summary>
        private void FireOnXlsToRecordsProgress(ProgressStatus status, int total, int current, VScanTable table)
        {
            if (m_xlsToRecordsHandler != null)
            {
                m_xlsToRecordsHandler(status, "Converting", total, current, table);
            }
        }
        #endregion

        #region Records To XLS
        /// <summary>
        /// Save progress uses a delegate without a table argument; errors use status ERROR with
        /// zero counts.
        /// </summary>
        private void FireOnRecordsToXlsProgress(ProgressStatus status, int total, int current)
        {
            if (m_recordsToXlsHandler != null)
            {
                m_recordsToXlsHandler(status, "Converting", total, current);
            }
        }

        private void FireOnRecordsToXlsError(string message)
        {
            if (m_recordsToXlsHandler != null)
            {
                m_recordsToXlsHandler(ProgressStatus.ERROR, message, 0, 0);
            }
        }
        #endregion
        #endregion
    }
}
