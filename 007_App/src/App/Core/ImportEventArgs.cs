/*
 * Event data for an import step, carrying the file, sheet, label, row count and error count. The
 * values are fixed at construction by one of four internal overloads and read through getters.
 */
using System;

namespace App.Core
{
    public class ImportEventArgs : EventArgs
    {
        private string fileName;
        private string sheetName;
        private string label;
        private int rowCount = 0;
        private int errorCount = 0;

        
        /// <summary>
        /// The two overloads without a file name leave FileName null, and any count not passed
        /// defaults to zero.
        /// </summary>
        internal ImportEventArgs(string sheetName, string label)
        {
            this.sheetName = sheetName;
            this.label = label;
            this.rowCount = 0;
            this.errorCount = 0;
        }

        internal ImportEventArgs(string sheetName, string label, int rowCount)
        {
            this.sheetName = sheetName;
            this.label = label;
            this.rowCount = rowCount;
            this.errorCount = 0;
        }

        /// <summary>
        /// The file name comes before the sheet name here. All three text arguments are strings, so
        /// swapped arguments still compile.
        /// </summary>
        internal ImportEventArgs(string fileName, string sheetName, string label, int rowCount)
        {
            this.fileName = fileName;
            this.sheetName = sheetName;
            this.label = label;
            this.rowCount = rowCount;
            this.errorCount = 0;
        }

        /// <summary>
        /// This is the only overload that sets the error count.
        /// </summary>
        internal ImportEventArgs(string fileName, string sheetName, string label, int rowCount, int errorCount)
        {
            this.fileName = fileName;
            this.sheetName = sheetName;
            this.label = label;
            this.rowCount = rowCount;
            this.errorCount = errorCount;
        }

        #region Public Methods

        public string SheetName
        {
            get { return sheetName; }
        }

        public string FileName
        {
            get { return fileName; }
        }

        public string Label
        {
            get { return label; }
        }

        public int RowCount
        {
            get { return rowCount; }
        }

        public int ErrorCount
        {
            get { return errorCount; }
        }

        #endregion

    }

}
