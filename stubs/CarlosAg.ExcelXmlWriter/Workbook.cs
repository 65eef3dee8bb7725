// Stand-in for CarlosAg.ExcelXmlWriter (not served as a package): a small writer of Excel 2003 XML
// (SpreadsheetML) workbooks with the members VScanComm's ExcelFile.WriteXml calls: document properties,
// window settings, named styles (number format, alignment), worksheets with columns, rows and typed cells.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;
using System.Xml;

namespace CarlosAg.ExcelXmlWriter
{
    /// <summary>
    /// Callers fill an in-memory tree of objects: properties, window settings, styles added by ID,
    /// and worksheets, each with column widths and rows of cells. Nothing is written until
    /// Workbook.Save streams that tree through one XmlWriter as UTF-8 without a byte-order mark,
    /// writing the Workbook parts in a fixed order and styles, sheets, rows and cells in the order
    /// they were added. Every element uses the three namespace constants held on Workbook. Each
    /// cell gets a Data element whose Type attribute is the enum name, with null text written as
    /// empty.
    /// </summary>
    public enum DataType { NotSet, String, Number, DateTime, Boolean, Error }
    public enum StyleHorizontalAlignment { Automatic, Left, Center, Right, Fill, Justify, CenterAcrossSelection, Distributed, JustifyDistributed }
    public enum StyleVerticalAlignment { Automatic, Top, Bottom, Center, Justify, Distributed, JustifyDistributed }

    public class Workbook
    {
        internal const string SS = "urn:schemas-microsoft-com:office:spreadsheet";
        internal const string X = "urn:schemas-microsoft-com:office:excel";
        internal const string O = "urn:schemas-microsoft-com:office:office";

        public DocumentProperties Properties { get; } = new DocumentProperties();
        public ExcelWorkbook ExcelWorkbook { get; } = new ExcelWorkbook();
        public WorksheetStyleCollection Styles { get; } = new WorksheetStyleCollection();
        public WorksheetCollection Worksheets { get; } = new WorksheetCollection();

        public void Save(string filename)
        {
            XmlWriterSettings settings = new XmlWriterSettings { Indent = true, Encoding = new UTF8Encoding(false) };
            using (XmlWriter w = XmlWriter.Create(filename, settings))
            {
                w.WriteStartDocument();
                w.WriteProcessingInstruction("mso-application", "progid=\"Excel.Sheet\"");
                w.WriteStartElement("Workbook", SS);
                w.WriteAttributeString("xmlns", "o", null, O);
                w.WriteAttributeString("xmlns", "x", null, X);
                w.WriteAttributeString("xmlns", "ss", null, SS);
                Properties.Write(w);
                ExcelWorkbook.Write(w);
                Styles.Write(w);
                foreach (Worksheet sheet in Worksheets.Items) sheet.Write(w);
                w.WriteEndElement();
                w.WriteEndDocument();
            }
        }

        internal static string Stamp(DateTime t)
        {
            return t.ToString("yyyy-MM-ddTHH:mm:ssZ", CultureInfo.InvariantCulture);
        }
    }

    public class DocumentProperties
    {
        public string Author { get; set; }
        public string LastAuthor { get; set; }
        public DateTime Created { get; set; }
        public DateTime LastSaved { get; set; }

        internal void Write(XmlWriter w)
        {
            w.WriteStartElement("DocumentProperties", Workbook.O);
            if (Author != null) w.WriteElementString("Author", Workbook.O, Author);
            if (LastAuthor != null) w.WriteElementString("LastAuthor", Workbook.O, LastAuthor);
            w.WriteElementString("Created", Workbook.O, Workbook.Stamp(Created));
            w.WriteElementString("LastSaved", Workbook.O, Workbook.Stamp(LastSaved));
            w.WriteEndElement();
        }
    }

    public class ExcelWorkbook
    {
        public int WindowHeight { get; set; }
        public int WindowWidth { get; set; }
        public int WindowTopX { get; set; }
        public int WindowTopY { get; set; }
        public bool ProtectWindows { get; set; }
        public bool ProtectStructure { get; set; }

        internal void Write(XmlWriter w)
        {
            w.WriteStartElement("ExcelWorkbook", Workbook.X);
            w.WriteElementString("WindowHeight", Workbook.X, WindowHeight.ToString(CultureInfo.InvariantCulture));
            w.WriteElementString("WindowWidth", Workbook.X, WindowWidth.ToString(CultureInfo.InvariantCulture));
            w.WriteElementString("WindowTopX", Workbook.X, WindowTopX.ToString(CultureInfo.InvariantCulture));
            w.WriteElementString("WindowTopY", Workbook.X, WindowTopY.ToString(CultureInfo.InvariantCulture));
            w.WriteElementString("ProtectStructure", Workbook.X, ProtectStructure ? "True" : "False");
            w.WriteElementString("ProtectWindows", Workbook.X, ProtectWindows ? "True" : "False");
            w.WriteEndElement();
        }
    }

    public class WorksheetStyleCollection
    {
        private readonly List<WorksheetStyle> m_items = new List<WorksheetStyle>();

        public WorksheetStyle Add(string id)
        {
            WorksheetStyle style = new WorksheetStyle(id);
            m_items.Add(style);
            return style;
        }

        internal void Write(XmlWriter w)
        {
            w.WriteStartElement("Styles", Workbook.SS);
            foreach (WorksheetStyle s in m_items) s.Write(w);
            w.WriteEndElement();
        }
    }

    public class WorksheetStyle
    {
        internal WorksheetStyle(string id) { ID = id; }

        public string ID { get; }
        public string Name { get; set; }
        public string NumberFormat { get; set; }
        public WorksheetStyleAlignment Alignment { get; } = new WorksheetStyleAlignment();

        internal void Write(XmlWriter w)
        {
            w.WriteStartElement("Style", Workbook.SS);
            w.WriteAttributeString("ID", Workbook.SS, ID);
            if (Name != null) w.WriteAttributeString("Name", Workbook.SS, Name);
            if (Alignment.Horizontal != StyleHorizontalAlignment.Automatic || Alignment.Vertical != StyleVerticalAlignment.Automatic)
            {
                w.WriteStartElement("Alignment", Workbook.SS);
                if (Alignment.Horizontal != StyleHorizontalAlignment.Automatic) w.WriteAttributeString("Horizontal", Workbook.SS, Alignment.Horizontal.ToString());
                if (Alignment.Vertical != StyleVerticalAlignment.Automatic) w.WriteAttributeString("Vertical", Workbook.SS, Alignment.Vertical.ToString());
                w.WriteEndElement();
            }
            if (NumberFormat != null)
            {
                w.WriteStartElement("NumberFormat", Workbook.SS);
                w.WriteAttributeString("Format", Workbook.SS, NumberFormat);
                w.WriteEndElement();
            }
            w.WriteEndElement();
        }
    }

    public class WorksheetStyleAlignment
    {
        public StyleHorizontalAlignment Horizontal { get; set; }
        public StyleVerticalAlignment Vertical { get; set; }
    }

    public class WorksheetCollection
    {
        internal readonly List<Worksheet> Items = new List<Worksheet>();

        public Worksheet Add(string name)
        {
            Worksheet sheet = new Worksheet(name);
            Items.Add(sheet);
            return sheet;
        }
    }

    public class Worksheet
    {
        internal Worksheet(string name) { Name = name; }

        public string Name { get; }
        public WorksheetTable Table { get; } = new WorksheetTable();
        public WorksheetOptions Options { get; } = new WorksheetOptions();

        internal void Write(XmlWriter w)
        {
            w.WriteStartElement("Worksheet", Workbook.SS);
            w.WriteAttributeString("Name", Workbook.SS, Name);
            Table.Write(w);
            Options.Write(w);
            w.WriteEndElement();
        }
    }

    public class WorksheetTable
    {
        public int ExpandedColumnCount { get; set; }
        public int ExpandedRowCount { get; set; }
        public int FullColumns { get; set; }
        public int FullRows { get; set; }
        public WorksheetColumnCollection Columns { get; } = new WorksheetColumnCollection();
        public WorksheetRowCollection Rows { get; } = new WorksheetRowCollection();

        internal void Write(XmlWriter w)
        {
            w.WriteStartElement("Table", Workbook.SS);
            w.WriteAttributeString("ExpandedColumnCount", Workbook.SS, ExpandedColumnCount.ToString(CultureInfo.InvariantCulture));
            w.WriteAttributeString("ExpandedRowCount", Workbook.SS, ExpandedRowCount.ToString(CultureInfo.InvariantCulture));
            w.WriteAttributeString("FullColumns", Workbook.X, FullColumns.ToString(CultureInfo.InvariantCulture));
            w.WriteAttributeString("FullRows", Workbook.X, FullRows.ToString(CultureInfo.InvariantCulture));
            foreach (int width in Columns.Widths)
            {
                w.WriteStartElement("Column", Workbook.SS);
                w.WriteAttributeString("Width", Workbook.SS, width.ToString(CultureInfo.InvariantCulture));
                w.WriteEndElement();
            }
            foreach (WorksheetRow row in Rows.Items) row.Write(w);
            w.WriteEndElement();
        }
    }

    public class WorksheetColumnCollection
    {
        internal readonly List<int> Widths = new List<int>();

        public void Add(int width) { Widths.Add(width); }
    }

    public class WorksheetRowCollection
    {
        internal readonly List<WorksheetRow> Items = new List<WorksheetRow>();

        public WorksheetRow Add()
        {
            WorksheetRow row = new WorksheetRow();
            Items.Add(row);
            return row;
        }
    }

    public class WorksheetRow
    {
        public WorksheetCellCollection Cells { get; } = new WorksheetCellCollection();

        internal void Write(XmlWriter w)
        {
            w.WriteStartElement("Row", Workbook.SS);
            foreach (WorksheetCell cell in Cells.Items) cell.Write(w);
            w.WriteEndElement();
        }
    }

    public class WorksheetCellCollection
    {
        internal readonly List<WorksheetCell> Items = new List<WorksheetCell>();

        public WorksheetCell Add(string text, DataType type, string styleID)
        {
            WorksheetCell cell = new WorksheetCell { Text = text, Type = type, StyleID = styleID };
            Items.Add(cell);
            return cell;
        }
    }

    public class WorksheetCell
    {
        public string Text { get; set; }
        public DataType Type { get; set; }
        public string StyleID { get; set; }

        internal void Write(XmlWriter w)
        {
            w.WriteStartElement("Cell", Workbook.SS);
            if (StyleID != null) w.WriteAttributeString("StyleID", Workbook.SS, StyleID);
            w.WriteStartElement("Data", Workbook.SS);
            w.WriteAttributeString("Type", Workbook.SS, Type.ToString());
            w.WriteString(Text ?? "");
            w.WriteEndElement();
            w.WriteEndElement();
        }
    }

    public class WorksheetOptions
    {
        public bool Selected { get; set; }
        public bool ProtectObjects { get; set; }
        public bool ProtectScenarios { get; set; }

        internal void Write(XmlWriter w)
        {
            w.WriteStartElement("WorksheetOptions", Workbook.X);
            if (Selected) w.WriteElementString("Selected", Workbook.X, "");
            w.WriteElementString("ProtectObjects", Workbook.X, ProtectObjects ? "True" : "False");
            w.WriteElementString("ProtectScenarios", Workbook.X, ProtectScenarios ? "True" : "False");
            w.WriteEndElement();
        }
    }
}
