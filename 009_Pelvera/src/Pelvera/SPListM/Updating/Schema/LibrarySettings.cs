/*
 * Builds a DataSet of six tables in two trees: ExportLibraryPair with AssociatedField and
 * ExternalContentType beneath it, and Library with ContentType and LibraryColumn beneath it. Each
 * table is declared by a column list that SettingsDataTable turns into typed columns, and the two
 * parent tables are keyed on their first column. A child row points to its parent by copying the
 * parent's first value into its own first column. The nested relations added in the constructor
 * match those columns, so WriteXml places child elements inside their parent's element. Parent
 * rows must be added before the children that name them.
 */
namespace Pelvera.SPListM.Updating.Schema
{
    using System;
    using System.Data;

    /// <summary>
    /// The parameter file of a run (Summary\Parameters.xml): the list with its content types and
    /// columns (Library), and the task's metadata columns matched to its fields (ExportLibraryPair
    /// with its AssociatedField and ExternalContentType rows). Child rows nest under their parent.
    /// </summary>
    public class LibrarySettings : DataSet
    {
        /// <summary>
        /// The tables are built as field initializers, so they exist when the constructor adds them
        /// and the properties below never return null.
        /// </summary>
        private ExportLibraryPairDataTable exportLibraryPair = new ExportLibraryPairDataTable();
        private LibraryDataTable library = new LibraryDataTable();
        private AssociatedFieldDataTable associatedField = new AssociatedFieldDataTable();
        private ContentTypeDataTable contentType = new ContentTypeDataTable();
        private LibraryColumnDataTable libraryColumn = new LibraryColumnDataTable();
        private ExternalContentTypeDataTable externalContentType = new ExternalContentTypeDataTable();

        public LibrarySettings()
        {
            DataSetName = "LibrarySettings";
            // The tables must belong to the DataSet before Relations.Add links their columns,
            // because ADO.NET rejects a relation between tables outside the set; this line
            // therefore stays ahead of the Nest calls.
            Tables.AddRange(new DataTable[] { exportLibraryPair, library, associatedField, contentType, libraryColumn, externalContentType });
            Nest(exportLibraryPair, associatedField);
            Nest(exportLibraryPair, externalContentType);
            Nest(library, contentType);
            Nest(library, libraryColumn);
        }

        private void Nest(DataTable parent, DataTable child)
        {
            // The relation is named by joining the two table names, for example
            // ExportLibraryPairAssociatedField, and links the first column of the parent to the
            // first column of the child. Relations.Add also creates a foreign-key constraint by
            // default, so a child row whose first value names no parent row is rejected while
            // constraints are enforced.
            Relations.Add(parent.TableName + child.TableName, parent.Columns[0], child.Columns[0]).Nested = true;
        }

        public ExportLibraryPairDataTable ExportLibraryPair { get { return exportLibraryPair; } }
        public LibraryDataTable Library { get { return library; } }
        public AssociatedFieldDataTable AssociatedField { get { return associatedField; } }
        public ContentTypeDataTable ContentType { get { return contentType; } }
        public LibraryColumnDataTable LibraryColumn { get { return libraryColumn; } }
        public ExternalContentTypeDataTable ExternalContentType { get { return externalContentType; } }

        /// <summary>
        /// A table whose first column names its row (or its parent row, in a child table).
        /// </summary>
        public abstract class SettingsDataTable : DataTable
        {
            /// <summary>
            /// Each entry is a column name with an optional colon and type. For example,
            /// Order:Int32 gives an Int32 column and Name gives a string column. The type is looked
            /// up as "System." plus the suffix, so the suffix must name a System type such as
            /// Boolean.
            /// </summary>
            protected SettingsDataTable(string name, bool keyed, params string[] columns) : base(name)
            {
                foreach (string column in columns)
                {
                    string[] part = column.Split(':');
                    Columns.Add(part[0], part.Length > 1 ? Type.GetType("System." + part[1]) : typeof(string));
                }
                // Only the parent tables pass keyed, so adding a second row with the same Name
                // throws. Child tables repeat the parent name in many rows and stay unkeyed.
                if (keyed)
                {
                    PrimaryKey = new DataColumn[] { Columns[0] };
                }
            }

            protected DataRow AddRow(params object[] values)
            {
                DataRow row = NewRow();
                // Values fill the columns in declaration order, so each Add method lists its
                // arguments in the same order as its table's column list.
                row.ItemArray = values;
                Rows.Add(row);
                return row;
            }
        }

        public class ExportLibraryPairDataTable : SettingsDataTable
        {
            internal ExportLibraryPairDataTable() : base("ExportLibraryPair", true, "Name", "Remarks") { }

            public ExportLibraryPairRow AddExportLibraryPairRow(string name, string remarks)
            {
                // The cast holds because NewRowFromBuilder below makes NewRow return an
                // ExportLibraryPairRow; without that override the cast throws
                // InvalidCastException.
                return (ExportLibraryPairRow)AddRow(name, remarks);
            }

            protected override Type GetRowType() { return typeof(ExportLibraryPairRow); }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new ExportLibraryPairRow(builder); }
        }

        public class ExportLibraryPairRow : DataRow
        {
            internal ExportLibraryPairRow(DataRowBuilder builder) : base(builder) { }

            public string Remarks
            {
                // The as cast yields null when the field holds DBNull.
                get { return this["Remarks"] as string; }
                set { this["Remarks"] = value; }
            }
        }

        public class LibraryDataTable : SettingsDataTable
        {
            /// <summary>
            /// Versioning and AddNodeAsFirstChild are Boolean columns, and the other six are
            /// strings.
            /// </summary>
            internal LibraryDataTable() : base("Library", true, "Name", "Title", "Description", "Template", "RelativeUrl", "BaseType", "Versioning:Boolean", "AddNodeAsFirstChild:Boolean") { }

            public LibraryRow AddLibraryRow(string name, string title, string description, string template, string relativeUrl, string baseType, bool versioning, bool addNodeAsFirstChild)
            {
                return (LibraryRow)AddRow(name, title, description, template, relativeUrl, baseType, versioning, addNodeAsFirstChild);
            }

            protected override Type GetRowType() { return typeof(LibraryRow); }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new LibraryRow(builder); }
        }

        public class LibraryRow : DataRow
        {
            internal LibraryRow(DataRowBuilder builder) : base(builder) { }
        }

        public class AssociatedFieldDataTable : SettingsDataTable
        {
            internal AssociatedFieldDataTable() : base("AssociatedField", false, "ExportLibraryPair", "Column", "Kind", "Field", "Required", "Selected:Boolean", "SystemColumn:Boolean", "Order:Int32") { }

            public DataRow AddAssociatedFieldRow(ExportLibraryPairRow parent, string column, string kind, string field, string required, bool selected, bool systemColumn, int order)
            {
                // parent[0] is the parent's Name, which goes into the ExportLibraryPair column
                // that the nested relation matches.
                return AddRow(parent[0], column, kind, field, required, selected, systemColumn, order);
            }
        }

        public class ContentTypeDataTable : SettingsDataTable
        {
            internal ContentTypeDataTable() : base("ContentType", false, "Library", "Name", "Default:Boolean") { }

            public DataRow AddContentTypeRow(LibraryRow parent, string name, bool isDefault)
            {
                // The Library tree uses the same link: the library's Name goes into the child's
                // Library column.
                return AddRow(parent[0], name, isDefault);
            }
        }

        public class LibraryColumnDataTable : SettingsDataTable
        {
            internal LibraryColumnDataTable() : base("LibraryColumn", false, "Library", "Name", "Required", "Selected:Boolean", "SystemColumn:Boolean") { }

            public DataRow AddLibraryColumnRow(LibraryRow parent, string name, string required, bool selected, bool systemColumn)
            {
                return AddRow(parent[0], name, required, selected, systemColumn);
            }
        }

        public class ExternalContentTypeDataTable : SettingsDataTable
        {
            internal ExternalContentTypeDataTable() : base("ExternalContentType", false, "ExportLibraryPair", "Name", "Source:Int32") { }

            public DataRow AddExternalContentTypeRow(ExportLibraryPairRow parent, string name, int source)
            {
                return AddRow(parent[0], name, source);
            }
        }
    }
}
