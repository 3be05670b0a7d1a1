// Stand-in for the Office spreadsheet component (Office Web Components, ProgId
// "OWC11.Spreadsheet"), which the task manager checks for at start and exports its activity
// log with, from Visual Basic by CreateObject. It keeps one sheet of cells and writes it as an
// XML spreadsheet file.
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Xml;

namespace OWC11
{
    [ProgId("OWC11.Spreadsheet")]
    public class Spreadsheet
    {
        private readonly Worksheet activeSheet = new Worksheet();

        public Worksheet ActiveSheet
        {
            get { return activeSheet; }
        }

        /// <summary>
        /// Writes the sheet to the file as an XML spreadsheet (SpreadsheetML).
        /// </summary>
        public void Export(string fileName)
        {
            const string ns = "urn:schemas-microsoft-com:office:spreadsheet";
            XmlWriterSettings settings = new XmlWriterSettings();
            settings.Indent = true;
            using (XmlWriter writer = XmlWriter.Create(fileName, settings))
            {
                writer.WriteProcessingInstruction("mso-application", "progid=\"Excel.Sheet\"");
                writer.WriteStartElement("Workbook", ns);
                writer.WriteAttributeString("xmlns", "ss", null, ns);
                writer.WriteStartElement("Worksheet", ns);
                writer.WriteAttributeString("Name", ns, "Sheet1");
                writer.WriteStartElement("Table", ns);
                foreach (KeyValuePair<int, SortedDictionary<int, Range>> row in activeSheet.Rows)
                {
                    writer.WriteStartElement("Row", ns);
                    writer.WriteAttributeString("Index", ns, row.Key.ToString());
                    foreach (KeyValuePair<int, Range> cell in row.Value)
                    {
                        writer.WriteStartElement("Cell", ns);
                        writer.WriteAttributeString("Index", ns, cell.Key.ToString());
                        writer.WriteStartElement("Data", ns);
                        writer.WriteAttributeString("Type", ns, "String");
                        writer.WriteString(System.Convert.ToString(cell.Value.Value));
                        writer.WriteEndElement();
                        writer.WriteEndElement();
                    }
                    writer.WriteEndElement();
                }
                writer.WriteEndDocument();
            }
        }
    }

    public class Worksheet
    {
        internal readonly SortedDictionary<int, SortedDictionary<int, Range>> Rows = new SortedDictionary<int, SortedDictionary<int, Range>>();

        /// <summary>
        /// The cell at a row and column, both counted from 1.
        /// </summary>
        public Range Cells(int row, int column)
        {
            SortedDictionary<int, Range> cells;
            if (!Rows.TryGetValue(row, out cells))
                Rows[row] = cells = new SortedDictionary<int, Range>();
            Range cell;
            if (!cells.TryGetValue(column, out cell))
                cells[column] = cell = new Range();
            return cell;
        }
    }

    public class Range
    {
        public object Value { get; set; }
    }
}
