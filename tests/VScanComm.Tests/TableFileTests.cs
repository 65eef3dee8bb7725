/*
 * Checks that TableFile and ExcelFile keep a record table through save and load in each format.
 * Every test starts from Table(), which loads a small tab text file written into a temporary
 * folder, so the text loader underlies all the cases. AssertSameRecords compares the name, count
 * and each field's string form. The Excel conversions report their end through progress events on
 * another thread, so those tests wait on a ManualResetEvent. The text, XML and Excel 2003 XML
 * writers return a bool directly.
 */
using System;
using System.IO;
using System.Threading;
using System.Xml;
using VScanComm.Database;
using Xunit;

namespace VScanComm.Tests
{
    /// <summary>Export and import of a record table: tab text, XML, Excel workbook and Excel 2003 XML.</summary>
    public class TableFileTests : IDisposable
    {
        /// <summary>
        /// xUnit makes a new instance for each test, so each test gets its own folder, and Dispose
        /// deletes it.
        /// </summary>
        private readonly string m_folder = Path.Combine(Path.GetTempPath(), "vscan-files-" + Guid.NewGuid().ToString("N"));

        public TableFileTests()
        {
            Directory.CreateDirectory(m_folder);
        }

        public void Dispose()
        {
            Directory.Delete(m_folder, true);
        }

        /// <summary>A table as the reader's download saves it: template, column types and names, records with flags.</summary>
        private VScanTable Table()
        {
            // Lines starting with // are skipped headings. The tname line gives the template name,
            // itype the column types (vsid, n, s10) and iname the column names. Each record line
            // begins with a flag field, +[] or =[].
            string file = Path.Combine(m_folder, "herd.txt");
            File.WriteAllText(file,
                "// Table header info\ntname\tHERD      \n// Column header info\nitype\tvsid\tn\ts10\n" +
                "iname\tTag number\tWeight\tNote\n// Records\n+[]\t826000123456701\t412\tcalf\n=[]\t826000123456703\t618\tcow\n");
            VScanTable table = null;
            // The table is passed by ref as null, and the loader fills it in on success.
            Assert.True(new TableFile().LoadRecordsFromText(file, false, ref table));
            return table;
        }

        /// <summary>
        /// Fields are compared as strings, so a vsid read back as a long matches when it formats
        /// the same. Only the expected template's columns are checked.
        /// </summary>
        private static void AssertSameRecords(VScanTable expected, VScanTable actual)
        {
            Assert.Equal(expected.Template.Name, actual.Template.Name);
            Assert.Equal(expected.Count, actual.Count);
            for (int r = 0; r < expected.Count; r++)
            {
                for (int c = 0; c < expected.Template.Count; c++)
                    Assert.Equal(expected.GetFieldAsString(r, c), actual.GetFieldAsString(r, c));
            }
        }

        [Fact]
        public void TextFileRoundTripKeepsTemplateAndRecords()
        {
            VScanTable table = Table();
            // The vsid column loads as a long, not as text.
            Assert.Equal(826000123456701L, table.GetField(0, 0));

            string file = Path.Combine(m_folder, "out.txt");
            Assert.True(new TableFile().SaveRecordsToText(file, table));
            VScanTable back = null;
            Assert.True(new TableFile().LoadRecordsFromText(file, false, ref back));
            AssertSameRecords(table, back);
        }

        [Fact]
        public void XmlFileRoundTripKeepsTemplateAndRecords()
        {
            VScanTable table = Table();
            string file = Path.Combine(m_folder, "out.xml");
            Assert.True(new TableFile().SaveRecordsToXml(file, table));
            VScanTable back = null;
            Assert.True(new TableFile().LoadRecordsFromXml(file, false, ref back));
            AssertSameRecords(table, back);
        }

        [Fact]
        public void ExcelWorkbookRoundTripKeepsTemplateAndRecords()
        {
            VScanTable table = Table();
            string file = Path.Combine(m_folder, "herd.xls");
            ExcelFile excel = new ExcelFile();
            ManualResetEvent done = new ManualResetEvent(false);
            string message = null;
            VScanTable back = null;
            // Both handlers share one event and one message variable, because only one conversion
            // runs at a time.
            excel.OnRecToXlsProgress += (status, msg, total, current) =>
            {
                if (status == ProgressStatus.FINISHED || status == ProgressStatus.ERROR) { message = msg; done.Set(); }
            };
            excel.OnXlsToRecProgress += (status, msg, total, current, t) =>
            {
                if (status == ProgressStatus.FINISHED || status == ProgressStatus.ERROR) { message = msg; back = t; done.Set(); }
            };

            excel.SaveRecordsToXls(file, table);
            Assert.True(done.WaitOne(20000));
            // At FINISHED the handler still carries the "Converting" message, and the test expects
            // that text.
            Assert.Equal("Converting", message);
            // The event is reset after the save is seen, so the wait below only ends on the load's
            // own report.
            done.Reset();
            excel.LoadRecordsFromXls(file);
            Assert.True(done.WaitOne(20000));
            Assert.Equal("Converting", message);
            AssertSameRecords(table, back);
        }

        [Fact]
        public void AnExcel2003XmlWorkbookHoldsNamesTypesAndRecordsAndLoadsBack()
        {
            VScanTable table = Table();
            string file = Path.Combine(m_folder, "herd.xml");
            Assert.True(new ExcelFile().WriteXml(file, table));

            XmlDocument doc = new XmlDocument();
            doc.Load(file);
            XmlNamespaceManager ns = new XmlNamespaceManager(doc.NameTable);
            ns.AddNamespace("ss", "urn:schemas-microsoft-com:office:spreadsheet");
            XmlNodeList rows = doc.SelectNodes("/ss:Workbook/ss:Worksheet/ss:Table/ss:Row", ns);
            // Four rows: two records plus two heading rows, the second of which starts with the
            // first column's type.
            Assert.Equal(4, rows.Count);
            Assert.Equal("vsid", rows[1].SelectSingleNode("ss:Cell/ss:Data", ns).InnerText);
            // Row 3 is the second record; its weight cell is written with the Number type rather
            // than as a string.
            Assert.Equal("Number", rows[3].SelectNodes("ss:Cell/ss:Data", ns)[1].Attributes["ss:Type"].Value);

            ExcelFile excel = new ExcelFile();
            VScanTable back = null;
            ManualResetEvent done = new ManualResetEvent(false);
            excel.OnXlsToRecProgress += (status, msg, total, current, t) =>
            {
                if (status == ProgressStatus.FINISHED || status == ProgressStatus.ERROR) { back = t; done.Set(); }
            };
            // LoadRecordsFromXls is given the Excel 2003 XML file and is expected to read it like
            // a workbook.
            excel.LoadRecordsFromXls(file);
            Assert.True(done.WaitOne(20000));
            Assert.Equal(new[] { "Tag number", "Weight", "Note" }, new[] { back.Template.GetColumnName(0), back.Template.GetColumnName(1), back.Template.GetColumnName(2) });
            Assert.Equal(2, back.Count);
            // Record 1 is the second record of the source text, so its tag, weight and note come
            // back in that order.
            Assert.Equal(826000123456703L, back.GetField(1, 0));
            Assert.Equal("618", back.GetFieldAsString(1, 1));
            Assert.Equal("cow", back.GetFieldAsString(1, 2));
        }
    }
}
