using System;
using System.Data;
using System.Data.OleDb;
using System.Xml.Serialization;
using App.Core;

namespace Pelvera.SPListM.Updating.Model
{
    /// <summary>
    /// A metadata or batch file read through OLE DB (a worksheet or a CSV file).
    /// </summary>
    public interface ISPListSource
    {
        string FileName { get; set; }
        string SheetName { get; set; }
        string DataRange { get; set; }
        DataTable DataSource { get; set; }
        OleDbConnection DBConnection { get; set; }
        OleDbDataAdapter DBAdaptor { get; set; }
    }

    /// <summary>
    /// Base of the sources read a page at a time: PageTable holds the rows of the last page read.
    /// </summary>
    public abstract class ForPaging
    {
        [XmlIgnore]
        public DataTable PageTable
        {
            get { return ((ISPListSource)this).DataSource; }
        }
    }

    /// <summary>
    /// Loads a source's rows into its DataSource over the connection that 007's OleDbHelper builds
    /// for the file. The connection and adapter stay on the source until it closes them.
    /// </summary>
    public static class WrapperDB
    {
        public static bool LoadDataFromMetadataSource(ISPListSource source)
        {
            return LoadDataFromMetadataSource(source, 0, int.MaxValue, true);
        }

        public static bool LoadDataFromMetadataSource(ISPListSource source, int startIndex, int count, bool closeConnection)
        {
            if (source.DBAdaptor == null)
            {
                source.DBAdaptor = new OleDbDataAdapter("SELECT * FROM " + TableName(source), Open(source));
            }
            if (source.DataSource == null)
            {
                source.DataSource = new DataTable();
            }
            source.DataSource.Clear();
            source.DBAdaptor.Fill(startIndex, count, source.DataSource);
            if (closeConnection)
            {
                source.DBAdaptor.Dispose();
                source.DBAdaptor = null;
                source.DBConnection.Close();
                source.DBConnection = null;
            }
            return true;
        }

        public static long GetRowCount(ISPListSource source)
        {
            return GetRowCount(source, null);
        }

        /// <summary>
        /// Counts the rows, or with a column the rows that have a value in it.
        /// </summary>
        public static long GetRowCount(ISPListSource source, string columnName)
        {
            string counted = string.IsNullOrEmpty(columnName) ? "*" : "[" + columnName + "]";
            using (OleDbCommand command = new OleDbCommand("SELECT COUNT(" + counted + ") FROM " + TableName(source), Open(source)))
            {
                return Convert.ToInt64(command.ExecuteScalar());
            }
        }

        private static OleDbConnection Open(ISPListSource source)
        {
            if (source.DBConnection == null)
            {
                // Mono's OleDbConnection constructor throws, and the half-built object's finalizer
                // then ends the process: no connection is made there.
                if (Type.GetType("Mono.Runtime") != null)
                {
                    throw new NotSupportedException("OLE DB is not implemented by this runtime.");
                }
                string sheet = source.SheetName ?? "";
                source.DBConnection = new OleDbConnection(OleDbHelper.BuildConnectionString(source.FileName, ref sheet));
            }
            if (source.DBConnection.State != ConnectionState.Open)
            {
                source.DBConnection.Open();
            }
            return source.DBConnection;
        }

        private static string TableName(ISPListSource source)
        {
            string sheet = source.SheetName ?? "";
            OleDbHelper.BuildConnectionString(source.FileName, ref sheet);
            return "[" + sheet + source.DataRange + "]";
        }
    }
}
