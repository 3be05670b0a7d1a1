/*
 * Opens spreadsheets and delimited text files through OLE DB. BuildConnectionString picks the ACE
 * provider for .xlsx and Jet for .xls or text, and it rewrites the caller's worksheet name into
 * the table name that provider expects. GetSheetNames uses that connection string to list a
 * workbook's worksheets. DetectEncoding reads the start of a text file so Unicode text gets the
 * matching character set.
 */
using System;
using System.Data;
using System.Data.OleDb;
using System.Windows.Forms;
using System.IO;
using System.Collections.Generic;

namespace App.Core
{
    public static class OleDbHelper
    {
        public static List<string> GetSheetNames(string filepath)
        {

            OleDbConnection oleDbConnection;
            string worksheetTableName;


            // A placeholder only; the adjusted name BuildConnectionString returns through ref is
            // not used here.
            string worksheetName = "untitled";
            List<string> sheetNamesList = new List<string>();
            string connectionString = BuildConnectionString(filepath, ref worksheetName);

            oleDbConnection = new OleDbConnection(connectionString);

            try
            {
                oleDbConnection.Open();

                // The Tables schema lists worksheets and named ranges; worksheet table names end
                // in a dollar sign, sometimes wrapped in single quotes.
                DataTable tableNamesInfo = oleDbConnection.GetSchema("Tables");

                foreach (DataRow dataRow in tableNamesInfo.Rows)
                {
                    worksheetTableName = dataRow["TABLE_NAME"].ToString();

                    //if a table name starts with an apostrophe, .NET doesn't know what to do with it
                    if (worksheetTableName.StartsWith("'"))
                        worksheetTableName = worksheetTableName.Substring(1);

                    if (worksheetTableName.EndsWith("'"))
                        worksheetTableName = worksheetTableName.Substring(0, worksheetTableName.Length - 1);

                    // Only names ending in $ are kept, with the $ removed. For example, 'My
                    // Sheet$' loses its quotes and is listed as My Sheet, while a named range with
                    // no $ is skipped.
                    if (worksheetTableName.EndsWith("$"))
                    {
                        sheetNamesList.Add(worksheetTableName.Substring(0, worksheetTableName.Length - 1));
                    }
                }
            }
            finally
            {
                // The connection is closed and disposed even when Open or GetSchema throws, and
                // the exception still reaches the caller.
                if (oleDbConnection != null)
                {
                    if (oleDbConnection.State == ConnectionState.Open)
                        oleDbConnection.Close();

                    oleDbConnection.Dispose();
                    oleDbConnection = null;
                }
            }

            return sheetNamesList;

        }


        public static System.Text.Encoding DetectEncoding(string filepath)
        {
            // ASCII is returned when the file cannot be opened or read; the error is logged, not
            // thrown.
            System.Text.Encoding encoding = System.Text.Encoding.ASCII;
            try
            {
                using (System.IO.FileStream fileStream = new System.IO.FileStream(filepath, System.IO.FileMode.Open))
                {
                    // autoDetectCharacters = true
                    using (System.IO.StreamReader reader = new System.IO.StreamReader(fileStream, true))
                    {
                        // need to read some characters
                        reader.Read();

                        // StreamReader settles its encoding only after a first read. A UTF-16 byte
                        // order mark yields UnicodeEncoding, and with no mark UTF-8 is reported.
                        encoding = reader.CurrentEncoding;
                        reader.Close();
                    }
                    fileStream.Close();
                }
            }
            catch (Exception exc)
            {
                Logging.LogManager.GetInstance().WriteToLog("FileInfoFetcher", "DetectEncoding", exc.Message);
            }
            return encoding;
        }
        public static string BuildConnectionString(string filepath, ref string worksheetName)
        {

            string connectionString = "";
            if (filepath.EndsWith(".xlsx", System.StringComparison.InvariantCultureIgnoreCase))
            {
                connectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=\"" +
                    filepath + "\";Extended Properties=\"Excel 12.0;\"";

                // Excel providers address a worksheet as name$, so the dollar sign is appended
                // only when the name lacks it.
                if (!worksheetName.EndsWith("$"))
                {
                    worksheetName = worksheetName + "$";
                }
            }
            else
            {
                System.Text.StringBuilder strconn = new System.Text.StringBuilder("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=\"");
                if (filepath.EndsWith(".xls", System.StringComparison.InvariantCultureIgnoreCase))
                {
                    strconn.Append(filepath);
                    strconn.Append("\";Extended Properties=\"Excel 8.0;\"");
                    if (!worksheetName.EndsWith("$"))
                    {
                        worksheetName = worksheetName + "$";
                    }
                }
                else
                {
                    System.Text.Encoding encoding = DetectEncoding(filepath);
                    // Only a UTF-16 result adds CharacterSet=Unicode; every other encoding uses
                    // the plain text properties.
                    if (encoding is System.Text.UnicodeEncoding)
                    {
                        // For text files the data source is the containing folder, and the file
                        // name becomes the table. For example, C:\data\list.csv gives Data Source
                        // C:\data and table list.csv. A path with no backslash makes Substring
                        // throw.
                        strconn.Append(filepath.Substring(0, filepath.LastIndexOf("\\")));
                        strconn.Append("\";Extended Properties=\"Text;HDR=Yes;FMT=Delimited;CharacterSet=Unicode;\"");

                        worksheetName = filepath.Substring(filepath.LastIndexOf("\\") + 1);
                    }
                    else
                    {
                        strconn.Append(filepath.Substring(0, filepath.LastIndexOf("\\")));
                        strconn.Append("\";Extended Properties=\"Text;HDR=Yes;FMT=Delimited;\"");

                        worksheetName = filepath.Substring(filepath.LastIndexOf("\\") + 1);
                    }

                }
                connectionString = strconn.ToString();
            }
            return connectionString;
        }
    }
}
