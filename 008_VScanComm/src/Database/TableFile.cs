using System;
using VScanComm;
using System.Xml;
using System.Collections;
using System.IO;

namespace VScanComm.Database
{
    /// <summary>
    /// This class handles saving and loading records from a file,
    /// in both text and xml format.
    /// </summary>
    public class TableFile
    {
        /// <summary>
        /// Represents the internal state of the file reader
        /// </summary>
        private enum ReaderState
        {
            READING_TABLE_PROPERTIES,
            READING_GENERAL_COLUMN_PROPERTIES,
            READING_ACTION_PROPERTIES,
            READING_ACTION_COLUMN_PROPERTIES,
            READING_RECORDS
        };

        // The xml version identifier
        private const string TABLEVERSION = "version";
        // Comment line
        private const string COMMENT_LINE_INDICATOR = "//";
        // Seperator
        private const char SEPARATOR = '\t';

        #region TextFile Handling

        /// <summary>
        /// Method to save all records and the template to a text file
        /// </summary>
        /// <param name="filename">Filename incl path, where table is to save</param>
        /// <param name="table">Table object to save</param>
        /// <returns>True on success</returns>
        public bool SaveRecordsToText(
            string filename,
            VScanTable table)
        {
            int i, j, k;

            // Open the Textfile for writing and
            // attach a StreamWriter to this stream
            try
            {
                FileStream fout = File.Open(filename, FileMode.Create, FileAccess.Write);
                StreamWriter w = new StreamWriter(fout);

                // Number of records
                int numRecords = table.Count;

                // *****************************************
                // Write the header info                   *
                // *****************************************

                // First write the header comment line
                w.WriteLine(COMMENT_LINE_INDICATOR + " Table header info");
                // Write the table template name
                w.WriteLine("tname"
                    + SEPARATOR
                    + table.Template.Name);

                // Write column headers
                w.WriteLine(COMMENT_LINE_INDICATOR + " Column header info");

                // Get the table properties ptr
                VScanColumnProperties tableProps = table.Template.ColumnPropertyInfo;
                // Total number of columns
                int numCols = table.Template.Count;
                // Get count for number of table properties
                int numProps = tableProps.GetNumberOfProperties();
                if (numProps > 0)
                {
                    // Get list of table property enumerations
                    VScanColumnProperties.Number[] tableProperties = tableProps.GetColumnPropertyList();
                    // Write table properties
                    for (i = 0; i < numProps; i++)
                    {
                        // Write table properties, do not save record info
                        string strLine = "";
                        // Each property line is the property name followed by one value per
                        // column, so a file with 3 columns gives 4 tab-separated items per line,
                        // which the loader checks as numColumns + 1.
                        strLine += tableProps.PropertyName(tableProperties[i]);
                        strLine += SEPARATOR;

                        // Values are taken from the template with record info excluded, so only
                        // column layout is stored here.
                        for (j = 0; j < numCols; j++)
                        {
                            // Get the table property and save it to buffer
                            strLine += table.Template.GetColumnPropertyValue(
                                    tableProperties[i], j, false).ToString();

                            // Check for end of line
                            if (j < numCols - 1)
                            {
                                // add separator
                                strLine += SEPARATOR;
                            }
                        }
                        // Write the line
                        w.WriteLine(strLine);
                    }
                }

                // Write the action properties infos
                int numActions = table.Template.GetNumberOfActions();
                // Each action is written as an "aname" line followed by its own property lines,
                // and the loader expects the same order.
                for (i = 0; i < numActions; ++i)
                {
                    // Get the column properties for this action
                    VScanColumnProperties actionProps
                        = table.Template.ActionPropertyInfo(i);

                    // Write the action name
                    w.WriteLine(COMMENT_LINE_INDICATOR + " Action");
                    // The loader recognises an action by the "aname" prefix followed by a tab, so
                    // the action name must not contain a tab or it is cut short on reload.
                    w.WriteLine("aname" + SEPARATOR + table.Template.GetAction(i).Name);

                    // Write the action property infos
                    w.WriteLine(COMMENT_LINE_INDICATOR + " Action info");
                    // Action property lines reuse the general property names, and the loader tells
                    // them apart only by state, because both begin with "i".
                    int numActionProps = actionProps.GetNumberOfProperties();
                    VScanColumnProperties.Number[] actionPropertiesNumbers = actionProps.GetColumnPropertyList();
                    for (j = 0; j < numActionProps; ++j)
                    {
                        string strLine = "";
                        strLine += actionProps.PropertyName(actionPropertiesNumbers[j]);
                        strLine += SEPARATOR;

                        for (k = 0; k < numCols; ++k)
                        {
                            // Get the table property and save it to buffer
                            strLine += table.Template.GetColumnPropertyValue(i,
                                    actionPropertiesNumbers[j], k, false).ToString();

                            // Check for end of line
                            if (k < numCols - 1)
                            {
                                // add separator
                                strLine += SEPARATOR;
                            }
                        }
                        // Write the line
                        w.WriteLine(strLine);
                    }
                }

                // *****************************************
                // Write VScanRecords                      *
                // *****************************************
                w.WriteLine(COMMENT_LINE_INDICATOR + " Records");

                // Iterate over the vector of VScan records in table and write them to file
                for (i = 0; i < numRecords; i++)
                {
                    // The record state prefix and action flags are written only when there are at
                    // least two table properties; otherwise a line holds bare field values.
                    string strLine = "";

                    // First, add line indicator, record line begins either with =, +, -
                    if (numProps >= 2)
                    {
                        // Record to be save
                        VScanRecord record = table.GetRecord(i);

                        // Check the record state (created, deleted, data modified?)
                        if (record.IsRecordCreated)
                        {
                            // The created, deleted and modified states are checked in this order,
                            // so a created record that also has modified items is still written as
                            // "+".
                            strLine += '+';
                        }
                        else if (record.IsRecordDeleted)
                        {
                            strLine += '-';
                        }
                        else
                        {
                            // Modified item indices are written one-based, so items 0 and 2 become
                            // "#1,3".
                            byte[] modItems = record.GetModItemsList();
                            if (modItems.Length > 0)
                            {
                                strLine += '#';
                                for (int modIndex = 0; modIndex < modItems.Length; ++modIndex)
                                {
                                    if (modIndex > 0)
                                    {
                                        strLine += ',';
                                    }
                                    strLine += (modItems[modIndex] + 1);
                                }
                            }
                            else
                            {
                                strLine += '=';
                            }
                        }

                        // Save the action flags
                        strLine += '[';
                        // One character per action, with bit i of ActionFlags giving action i;
                        // with three actions and flags 5 this writes "[101]".
                        for (byte actionIndex = 0; actionIndex < numActions; ++actionIndex)
                        {
                            // ActionFlags is a short, so only actions 0 to 14 can be tested with a
                            // positive result here; bit 15 would make the masked value negative
                            // and fail the "> 0" test.
                            short actionFlag = (short)(1 << (int)actionIndex);
                            if ((record.ActionFlags & actionFlag) > 0)
                            {
                                strLine += '1';
                            }
                            else
                            {
                                strLine += '0';
                            }
                        }
                        strLine += ']';
                        strLine += SEPARATOR;
                    }

                    // Field values are written as-is, so a value containing a tab or line break
                    // would change the column count on reload.
                    for (j = 0; j < numCols; j++)
                    {
                        strLine += table.GetFieldAsString(i, j);

                        // Check for end of line
                        if (j < numCols - 1)
                        {
                            // add separator
                            strLine += SEPARATOR;
                        }
                    }
                    // Write the line
                    w.WriteLine(strLine);
                }
                // The writer is flushed and closed only on the success path; on an exception the
                // method returns false without closing the stream.
                w.Flush();
                // File is finished, close it
                w.Close();
            }
            catch (Exception)
            {
                // Any failure while writing, including a file that cannot be opened, is reported
                // only as false, with no exception passed on.
                return false;
            }
            return true;
        }

        /// <summary>
        /// Method to read a line from text file. Will skip all lines
        /// beginning with "//"
        /// </summary>
        /// <param name="r">StreamReader to read line from</param>
        /// <returns>String with the data read or null for end of file</returns>
        private string ReadLn(StreamReader r)
        {
            // Lines beginning with "//" or holding only white space are skipped, so the section
            // comments in the file never reach the parser.
            string linebuf;
            do
            {
                try
                {
                    // A ReadLine failure is rethrown with "throw e", which resets the stack trace
                    // to this method.
                    linebuf = r.ReadLine();
                }
                catch (IOException e)
                {
                    throw e;
                }

                if (linebuf == null)
                {
                    return null;
                }
            } while ((linebuf.StartsWith(COMMENT_LINE_INDICATOR)) || 
                     (linebuf.Trim().Length == 0));
            return linebuf;
        }

        /// <summary>
        /// Method to load all records and meta information from a text file
        /// </summary>
        /// <param name="filename">Filename incl path, from where to load records</param>
        /// <param name="create">True if table is to be created</param>
        /// <param name="table">Reference to table to store records
        /// in</param>
        /// <returns>True on success</returns>
        public bool LoadRecordsFromText(
            string filename,
            bool create,
            ref VScanTable table)
        {
            // The table is built in a local and assigned to the ref argument only at the end, so a
            // failed load leaves the caller's table unchanged.
            VScanTable tab = new VScanTable();
            // Reference count of line number
            int lineNo = 0;
            // Reference count of column number
            int colNo = 0;

            // Set up template
            tab.Template = new VScanTemplate();
            // The file name is used as the template name unless a "tname" line overrides it.
            tab.Template.Name = Path.GetFileNameWithoutExtension(filename);

            // If we are not providing a template, 
            // try to load it from the file
            if (!create)
            {
                // Try to open the file
                StreamReader r;
                // The reader is a state machine that moves forward through table, column, action
                // and record sections; when a line does not belong to the current section,
                // doReadString is cleared so the same line is passed to the next state.
                ReaderState state;

                try
                {
                    FileStream fin = File.OpenRead(filename);
                    r = new StreamReader(fin);
                    state = ReaderState.READING_TABLE_PROPERTIES;
                }
                catch (Exception e)
                {
                    throw e;
                }

                try
                {
                    int actionIdx = 0;
                    int recordNo = 1;
                    int numColumns = 0;
                    // Record type 1 means each record line has a state and flag prefix ending at
                    // the first tab, which is skipped before the fields are split.
                    int recordType = 1; // 0=Old (no addendum), 1=Modified/New
                    bool doReadString = true;
                    string linebuf = "";
                    // The loop ends only at end of file; a file ending before any record lines
                    // gives a table with no records.
                    while (true)
                    {
                        if (doReadString)
                        {
                            linebuf = ReadLn(r);
                            ++lineNo;
                            if (linebuf == null)
                            {
                                // Assume that if there is a table property chunk, there
                                // should also follow some column properties!
                                break;
                            }
                        }
                        else
                        {
                            doReadString = true;
                        }
                        switch (state)
                        {
                            // Read table properties till property does not start with
                            // table indicator anymore.
                            case ReaderState.READING_TABLE_PROPERTIES:
                                // Any line beginning with "t" is taken as a table property, but
                                // only "tname" is used; others are skipped.
                                if (linebuf.StartsWith("t"))
                                {
                                    if (linebuf.StartsWith("tname" + SEPARATOR))
                                    {
                                        string[] items = linebuf.Split(SEPARATOR);
                                        if (items.Length >= 2)
                                        {
                                            tab.Template.Name = items[1];
                                        }
                                    }
                                }
                                else
                                {
                                    state = ReaderState.READING_GENERAL_COLUMN_PROPERTIES;
                                    doReadString = false;
                                }
                                break;

                            // Read general column properties till building infos has
                            // been read and column types are known
                            case ReaderState.READING_GENERAL_COLUMN_PROPERTIES:
                                // General column property lines are recognised by a leading "i",
                                // so property names are expected to start with that letter.
                                if (linebuf.StartsWith("i"))
                                {
                                    // Split first
                                    string[] items = linebuf.Split(SEPARATOR);
                                    VScanColumnProperties.Number prop
                                         = VScanColumnProperties.ConvertStringToNumber(items[0]);

                                    // An unknown property name drops only that line and keeps the
                                    // state, so the next line is still read as a column property.
                                    if (prop == VScanColumnProperties.Number.CP_INVALID_PROPERTY)
                                    {
                                        break;
                                    }

                                    // The first valid property line fixes the column count; for
                                    // example, "iname\tA\tB" creates 2 columns.
                                    if (numColumns == 0)
                                    {
                                        for (int k = 1; k < items.Length; ++k)
                                        {
                                            tab.Template.AddColumn();
                                            ++numColumns;
                                        }
                                    }

                                    // Check for correct number of column properties
                                    // First column is identifier
                                    if (items.Length != (numColumns + 1))
                                    {
                                        break;
                                    }

                                    for (colNo = 0; colNo < numColumns; colNo++)
                                    {
                                        tab.Template.SetColumnPropertyValue(prop, colNo, items[(colNo + 1)]);
                                    }
                                }
                                else if (numColumns == 0)
                                {
                                    // First column might be name
                                    string[] items = linebuf.Split(SEPARATOR);
                                    VScanColumnProperties.Number prop = VScanColumnProperties.Number.CP_NAME;
                                    int col = 0;
                                    for (col = 0; col < items.Length; ++col)
                                    {
                                        tab.Template.AddColumn();
                                        tab.Template.SetColumnPropertyValue(prop, col, items[col]);
                                    }

                                    // Next line should then be type!
                                    linebuf = ReadLn(r);
                                    ++lineNo;

                                    items = linebuf.Split(SEPARATOR);
                                    prop = VScanColumnProperties.Number.CP_TYPE;
                                    for (col = 0; col < items.Length; ++col)
                                    {
                                        tab.Template.SetColumnPropertyValue(prop, col, items[col]);
                                    }
                                    // Older records have no prefix, so startPos stays 0 and the
                                    // whole line holds field values.
                                    recordType = 0; // old records, no modification indicators
                                    state = ReaderState.READING_RECORDS;
                                    doReadString = true;
                                    // The records state is set and the loop restarts at once so
                                    // that the type line is not also parsed as a record.
                                    continue;
                                }
                                else
                                {
                                    // A non-"i" line after the columns are known begins the action
                                    // section, and the line is handed on unread.
                                    state = ReaderState.READING_ACTION_PROPERTIES;
                                    doReadString = false;
                                }
                                break;

                            // Read action info strings
                            case ReaderState.READING_ACTION_PROPERTIES:
                                if (linebuf.StartsWith("a"))
                                {
                                    if (linebuf.StartsWith("aname" + SEPARATOR))
                                    {
                                        string[] items = linebuf.Split(SEPARATOR);
                                        if (items.Length >= 2)
                                        {
                                            // Reference to current action
                                            actionIdx = tab.Template.AddAction(items[1]);
                                        }
                                    }
                                }
                                else
                                {
                                    // Building action info finished
                                    state = ReaderState.READING_ACTION_COLUMN_PROPERTIES;
                                    doReadString = false;
                                    // The column count is reset so that the first property line of
                                    // each action adds that action's columns.
                                    numColumns = 0;
                                }
                                break;

                            // Read action column infos till column properties aren't
                            // indicated any more
                            case ReaderState.READING_ACTION_COLUMN_PROPERTIES:
                                // Action column properties follow the same rules as general ones:
                                // unknown names and rows with the wrong number of values are
                                // skipped.
                                if (linebuf.StartsWith("i"))
                                {
                                    // Split first
                                    string[] items = linebuf.Split(SEPARATOR);
                                    VScanColumnProperties.Number prop = VScanColumnProperties.ConvertStringToNumber(items[0]);

                                    if (prop == VScanColumnProperties.Number.CP_INVALID_PROPERTY)
                                    {
                                        break;
                                    }

                                    if (numColumns == 0)
                                    {
                                        for (int k = 1; k < items.Length; ++k)
                                        {
                                            tab.Template.AddColumn(actionIdx);
                                            ++numColumns;
                                        }
                                    }

                                    // Check for correct number of column properties
                                    // First column is identifier
                                    if (items.Length != (numColumns + 1))
                                    {
                                        break;
                                    }

                                    for (colNo = 0; colNo < numColumns; colNo++)
                                    {
                                        tab.Template.SetColumnPropertyValue(actionIdx, prop, colNo, items[(colNo + 1)]);
                                    }
                                }
                                else if (linebuf.StartsWith("a"))
                                {
                                    // Another action info coming up!
                                    state = ReaderState.READING_ACTION_PROPERTIES;
                                    doReadString = false;
                                }
                                else
                                {
                                    // Record info is coming
                                    state = ReaderState.READING_RECORDS;
                                    doReadString = false;
                                    // The line that ended the action section is the first record,
                                    // so it is handed to record parsing without reading a new
                                    // line.
                                    continue;
                                }
                                break;
                            // Read the records until eof!
                            case ReaderState.READING_RECORDS:
                                break;
                            default:
                                break;
                        }

                        if (state != ReaderState.READING_RECORDS)
                        {
                            // Do not read records, because records are read after table information!
                            continue;
                        }

                        // Check out if there is special record indicator / action flag
                        int startPos;
                        if (recordType == 0)
                        {
                            startPos = 0;
                        }
                        else
                        {
                            // For new-style records, everything up to and including the first tab
                            // is the state and flag prefix; the prefix itself is not parsed back
                            // into the record.
                            startPos = linebuf.IndexOf(SEPARATOR) + 1;
                        }

                        // This is a record, split it and save it in the actual table
                        string[] records = linebuf.Substring(startPos).Split(SEPARATOR);
                        // Every record must have exactly as many fields as the template has
                        // columns; the first mismatch stops loading and the reader is closed
                        // first.
                        if (records.Length != tab.Template.Count)
                        {
                            r.Close();
                            throw new VScanComm.Exceptions.TextFileParsingException(
                                "Error parsing textfile: Number of items of record "
                                + recordNo + " is " + records.Length + ", must be "
                                + tab.Template.Count);
                        }

                        // All tests surpassed add record and increment record count
                        tab.AddRecordAsString(records);
                        recordNo++;
                    }
                    r.Close();
                }
                catch (FormatException)
                {
                    // Field parsing errors are reported with the current line and column; colNo
                    // holds the last column written by the property loops, so for record fields it
                    // may not show the failing column.
                    throw new VScanComm.Exceptions.TextFileParsingException(
                        "Error parsing textfile: Line=" + lineNo + " Column=" + (colNo + 1));
                }
                catch (Exception e)
                {
                    throw e;
                }
            }

            // Assign table contents to provided table
            table = tab;
            return true;
        }

        #endregion

        #region XML Handling

        /// <summary>
        /// Method to convert a table to an xml document
        /// </summary>
        /// <param name="table">Table to convert</param>
        /// <returns>Xml document with table</returns>
        public XmlDocument SaveRecordsToXml(
            VScanTable table)
        {
            // Number of records
            int i, j;

            // Generate the XML Document
            XmlDocument xmlDoc = new XmlDocument();

            // Generate a declaration
            XmlDeclaration xmlDec = xmlDoc.CreateXmlDeclaration("1.0", "utf-8", null);

            // Generate the root element and insert it before the first child of document
            XmlElement root = xmlDoc.DocumentElement;
            // The declaration is inserted while the document has no root, so it becomes the first
            // node and the table element later follows it.
            xmlDoc.InsertBefore(xmlDec, root);

            // Generate table element
            XmlElement tab = xmlDoc.CreateElement("table");
            // The version attribute is read back into TableVersion on load, and a missing
            // attribute there throws.
            tab.SetAttribute(TABLEVERSION, "1.0");

            // Write column info
            XmlElement templ = xmlDoc.CreateElement("template");
            templ.SetAttribute("tname", table.Template.Name);

            // Store table templates
            ArrayList cols = table.Template.getColumns();
            int numCols = table.Template.Count;

            VScanColumnProperties tableProps = table.Template.ColumnPropertyInfo;
            int numProps = tableProps.GetNumberOfProperties();
            // If number of col properties > 0, generate column element with appro-
            // priate property tags and info
            if (numProps > 0)
            {
                VScanColumnProperties.Number[] tableProperties = tableProps.GetColumnPropertyList();
                // Iterate over all columns
                for (i = 0; i < numCols; i++)
                {
                    // Generate column element
                    XmlElement col = xmlDoc.CreateElement("column");
                    // Column ids are written as "id" plus the column index; the loader uses them
                    // to find each field in a record, so record attributes must use the same
                    // names.
                    col.SetAttribute("id", "id" + i);

                    for (j = 0; j < numProps; j++)
                    {
                        string colProperty = tableProps.PropertyName(tableProperties[j]);
                        // Property names become attribute names, so they must be valid XML names
                        // and different from "id".
                        string colPropVal = table.Template.GetColumnPropertyValue(
                            tableProperties[j], i, false).ToString();
                        col.SetAttribute(colProperty, colPropVal);
                    }
                    templ.AppendChild(col);
                }
            }

            // Write action properties
            int numActions = table.Template.GetNumberOfActions();
            for (i = 0; i < numActions; ++i)
            {
                // Get the column properties of this action
                VScanColumnProperties actionProps = table.Template.ActionPropertyInfo(i);

                // Write the action name
                XmlElement action = xmlDoc.CreateElement("action");
                action.SetAttribute("aname", table.Template.GetAction(i).Name);

                // Get the action properties
                int numActionProps = actionProps.GetNumberOfProperties();
                // One actionpropinfo element is written for each template column, and the loader
                // adds one action column for each such element.
                VScanColumnProperties.Number[] actionPropertiesNumbers = actionProps.GetColumnPropertyList();
                // Iterate over all columns
                for (j = 0; j < numCols; j++)
                {
                    // Generate column element
                    XmlElement actionProp = xmlDoc.CreateElement("actionpropinfo");
                    actionProp.SetAttribute("id", "id" + j);

                    for (int k = 0; k < numActionProps; ++k)
                    {
                        string colProperty = actionProps.PropertyName(actionPropertiesNumbers[k]);
                        string colPropVal = table.Template.GetColumnPropertyValue(i,
                            actionPropertiesNumbers[k], j, false).ToString();
                        actionProp.SetAttribute(colProperty, colPropVal);
                    }
                    action.AppendChild(actionProp);
                }
                templ.AppendChild(action);
            }
            tab.AppendChild(templ);

            // Write records
            XmlElement recs = xmlDoc.CreateElement("records");

            // Iterate over the vector of VScan records in table and write them to xml file
            for (i = 0; i < table.Count; i++)
            {
                XmlElement rec = xmlDoc.CreateElement("record");

                // Check the record state (created, deleted, data modified?)
                VScanRecord record = table.GetRecord(i);
                // Unlike the text format, modified items here are written zero-based with an "id"
                // prefix, so items 0 and 2 become "#,id0,id2"; the loader does not read this
                // attribute.
                byte[] modItems = record.GetModItemsList();
                if (record.IsRecordCreated)
                {
                    rec.SetAttribute("mod", "+");
                }
                else if (record.IsRecordDeleted)
                {
                    rec.SetAttribute("mod", "-");
                }
                else if (modItems.Length > 0)
                {
                    string modVal = "#";
                    for (int modIndex = 0; modIndex < modItems.Length; ++modIndex)
                    {
                        modVal += ",id" + modItems[modIndex];
                    }
                    rec.SetAttribute("mod", modVal);
                }
                else
                {
                    rec.SetAttribute("mod", "=");
                }

                // Save action flags
                string actionFlags = "[";
                // The flag string is built the same way as in the text format, with one character
                // per action and bit i for action i.
                for (byte actionIndex = 0; actionIndex < numActions; ++actionIndex)
                {
                    short actionFlag = (short)(1 << (int)actionIndex);
                    if ((record.ActionFlags & actionFlag) > 0)
                    {
                        actionFlags += '1';
                    }
                    else
                    {
                        actionFlags += '0';
                    }
                }
                actionFlags += ']';
                rec.SetAttribute("actionflags", actionFlags);

                // Write the fields
                for (j = 0; j < numCols; j++)
                {
                    // This column object is fetched but not used; field values come from the
                    // table.
                    VScanColumnData col = (VScanColumnData)cols[j];
                    rec.SetAttribute("id" + j,
                        table.GetFieldAsString(i, j));
                }

                recs.AppendChild(rec);
            }
            tab.AppendChild(recs);
            // The table element is added after the declaration was inserted, so it becomes the
            // document root.
            xmlDoc.AppendChild(tab);

            return xmlDoc;
        }

        /// <summary>
        /// Method to save all records and the template to an xml document
        /// </summary>
        /// <param name="filename">Filename incl path, where table is to save</param>
        /// <param name="table">Table object to save</param>
        /// <returns>True on success</returns>
        public bool SaveRecordsToXml(
            string filename,
            VScanTable table)
        {
            XmlDocument xmlDoc = SaveRecordsToXml(table);

            try
            {
                // Save errors are rethrown unchanged, so this method returns true or throws, and
                // never returns false.
                xmlDoc.Save(filename);
            }
            catch
            {
                throw;
            }

            return true;
        }

        /// <summary>
        /// Method to load all records and template string from an xml file
        /// </summary>
        /// <param name="doc">Xml document to convert to table</param>
        /// <param name="create">True if table is to be created</param>
        /// <param name="filename">Filename incl path</param>
        /// <param name="table">Table object store results in</param>
        /// <returns>True on success</returns>
        public bool LoadRecordsFromXml(
            XmlDocument doc,
            bool create,
            string filename,
            ref VScanTable table)
        {
            // With create set, no document content is read and an empty table with the file name
            // as template name is returned.
            VScanTable tab = new VScanTable();

            XmlNodeList tables = null;
            XmlNodeList templates = null;

            // Load the template string, if we do not have one
            if (!create)
            {
                // Locate the template
                tables = doc.GetElementsByTagName("table");
                // More or fewer than one table element, or than one template element under it,
                // gives false and leaves the caller's table unchanged.
                if (tables.Count != 1)
                {
                    return false;
                }

                // Get the table version of the xml file
                tab.TableVersion = tables[0].Attributes[TABLEVERSION].Value;

                templates = ((XmlElement)tables[0]).GetElementsByTagName("template");
                if (templates.Count != 1)
                {
                    return false;
                }
            }

            // Set up template
            tab.Template = new VScanTemplate();
            if (!create)
            {
                // A template without a "tname" attribute throws a NullReferenceException here.
                tab.Template.Name = templates[0].Attributes["tname"].Value;
            }
            else
            {
                tab.Template.Name = Path.GetFileNameWithoutExtension(filename);
            }

            if (!create)
            {
                // Columns are searched with GetElementsByTagName, which finds descendants at any
                // depth, so column elements in the order found set the column order.
                XmlNodeList cols = ((XmlElement)templates[0]).GetElementsByTagName("column");
                int numCol = cols.Count;
                for (int i = 0; i < numCol; ++i)
                {
                    tab.Template.AddColumn();
                }

                string[] columnIds = new string[numCol];

                // The XmlNodeList "cols" now contains all data fo the columns
                for (int i = 0; i < numCol; i++)
                {
                    // Get all attributes
                    int numAttribs = cols[i].Attributes.Count;
                    for (int j = 0; j < numAttribs; j++)
                    {
                        // The attribute name
                        string text = cols[i].Attributes[j].Name;

                        // The id attribute is remembered so that record attributes can be matched
                        // to this column; it is also passed through the property lookup, which
                        // ignores it if it is unknown.
                        if (text == "id")
                        {
                            columnIds[i] = cols[i].Attributes[j].Value;
                        }

                        // The attribute name equals table column parameter?
                        VScanColumnProperties.Number val
                             = VScanColumnProperties.ConvertStringToNumber(text);

                        // Assign the column parameter, if it is no ID and no valid
                        // column parameter (return value CP_INVALID_PROPERTY.
                        if (val != VScanColumnProperties.Number.CP_INVALID_PROPERTY)
                        {
                            string descr = cols[i].Attributes[j].Value;
                            tab.Template.SetColumnPropertyValue(val, i, descr);
                        }
                    }
                }

                XmlNodeList actions = ((XmlElement)templates[0]).GetElementsByTagName("action");
                int numActions = actions.Count;
                for (int i = 0; i < numActions; ++i)
                {
                    // The action name is taken from the first attribute, not by name, so "aname"
                    // must stay the first attribute written.
                    string actionName = actions[i].Attributes[0].Value;
                    int num = tab.Template.AddAction(actionName);

                    // Action property elements are searched only under this action, so each action
                    // gets its own columns.
                    XmlNodeList columnPropInfos = ((XmlElement)actions[i]).GetElementsByTagName("actionpropinfo");
                    int numColPropInfo = columnPropInfos.Count;
                    for (int k = 0; k < numColPropInfo; ++k)
                    {
                        tab.Template.AddColumn(num);
                    }

                    for (int k = 0; k < numColPropInfo; ++k)
                    {
                        // Get all attributes
                        int numAttribs = columnPropInfos[k].Attributes.Count;
                        for (int j = 0; j < numAttribs; j++)
                        {
                            // The attribute name
                            string text = columnPropInfos[k].Attributes[j].Name;

                            // The attribute name equals table column parameter?
                            VScanColumnProperties.Number val
                                 = VScanColumnProperties.ConvertStringToNumber(text);

                            // Assign the column parameter, if it is no ID and no valid
                            // column parameter (return value CP_INVALID_PROPERTY.
                            if (val != VScanColumnProperties.Number.CP_INVALID_PROPERTY)
                            {
                                string descr = columnPropInfos[k].Attributes[j].Value;
                                tab.Template.SetColumnPropertyValue(num, val, k, descr);
                            }
                        }
                    }
                }

                // Locate the Records
                XmlNodeList recs = ((XmlElement)tables[0]).GetElementsByTagName("records");
                if (recs.Count != 1)
                {
                    return false;
                }

                // Get the single records
                XmlNodeList record = ((XmlElement)recs[0]).GetElementsByTagName("record");
                int numRecs = record.Count;
                // Records are read by template column count; when there are more columns than
                // column elements, the array and id lookups below go out of range.
                int numColumns = tab.Template.getColumns().Count;
                // Add the records to the table
                for (int i = 0; i < numRecs; i++)
                {
                    string[] vscanText = new string[numCol];

                    for (int j = 0; j < numColumns; ++j)
                    {
                        string colId = columnIds[j];
                        // A record without a value for a column gets an empty string, so missing
                        // attributes load as empty fields.
                        if (record[i].Attributes[colId] != null)
                        {
                            vscanText[j] = record[i].Attributes[colId].Value;
                        }
                        else
                        {
                            vscanText[j] = "";
                        }
                    }
                    tab.AddRecordAsString(vscanText);
                }
            }

            // Assign table contents to provided table
            table = tab;

            return true;
        }

        /// <summary>
        /// Method to load all records and template string from an xml file
        /// </summary>
        /// <param name="filename">Filename incl path, from where to load records</param>
        /// <param name="create">True if table is to be created</param>
        /// <param name="table">Reference to fill</param>
        /// <returns>True on success</returns>
        public bool LoadRecordsFromXml(
            string filename,
            bool create,
            ref VScanTable table)
        {
            // Open the xml file
            XmlDocument doc = new XmlDocument();
            // Removing the resolver stops the load from fetching external DTDs or entities.
            doc.XmlResolver = null;
            // With create set, no file is read and the filename is used only for the template
            // name.
            if (!create)
            {
                doc.Load(filename);
            }

            return LoadRecordsFromXml(doc, create, filename, ref table);
        }

        #endregion
    }
}
