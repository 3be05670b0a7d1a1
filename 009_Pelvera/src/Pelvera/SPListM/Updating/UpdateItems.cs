/*
 * Keeps the list of items an update task works on in a DataTable of row number, target path,
 * target name and modified-by columns, and moves that list between the table and a file. The Read
 * overloads and ReadPage fill the table by handing this object to
 * WrapperDB.LoadDataFromMetadataSource, and CloseConnection releases the connection and adapter
 * held here; the three-argument Read calls it itself. Callers add or remove items by target path,
 * and CSVSave or Save then writes the current rows, in row-number order, to the file named by
 * FileName. TaskSettings sets FileName before calling Read or CSVSave, and both save methods write
 * only for the Excel and CSV target types.
 */
using System;
using Pelvera.SPListM.Updating.SPListMListManagement;
using Pelvera.SPListM.Updating.Model;
using System.Data;
using System.Security;
using System.Data.OleDb;
using System.Xml.Serialization;
using System.IO;
using System.Text;
using Pelvera.SPListM.Updating;

namespace Pelvera.SPListM.Updating
{
    /// <summary>
    /// Represents a class for Metadata units.
    /// </summary>
    public class UpdateItems : ForPaging, ISPListSource
   {
       #region Private Variables
       /// <summary>
       /// Read method source
       /// </summary>
       public enum MoveItemOptions
       {
           /// <summary>
           /// First unit in the file.
           /// </summary>
           MoveFirst,
           /// <summary>
           /// Previous unit.
           /// </summary>
           MovePrevious,
           /// <summary>
           /// Next unit.
           /// </summary>
           MoveNext,
           /// <summary>
           /// Last unit in the file.
           /// </summary>
           MoveLast
       }


       /// <summary>
       /// Metadata file 
       /// </summary>
       private string filename;
       /// <summary>
       /// Worksheet to read within FileName; set by the Read overloads or the SheetName setter.
       /// </summary>
       private string _sheetName;
       /// <summary>
       /// The item table; the three-argument Read replaces it with a new table that has no primary
       /// key, and a failed Read leaves it null, so references taken earlier through DataSource
       /// stop tracking it.
       /// </summary>
       private DataTable _updateItems;
       /// <summary>
       /// Target type given at construction; it decides whether the table gets a primary key and
       /// whether CSVSave and Save write anything.
       /// </summary>
       private string _targetType;
       private string _NATimeDiff;
       private string _dataRange;
       private bool _isRead;
       #endregion Private Variables
       internal UpdateItems(string reader)
       {

           _targetType = reader;
           _isRead = false;
           _updateItems = new DataTable();
           _dataRange = string.Empty;
           _NATimeDiff = Utils.GetNATimeDifference();
           // The four-column schema is built here so AddUpdateItem can work before any file is
           // read; RowNumber is a hidden Double column that only numbers and orders the rows.
           _updateItems.Columns.Add(new DataColumn(Utils.RowNumber(), typeof(Double), "", MappingType.Hidden));
            _updateItems.Columns.Add(new DataColumn(Utils.TargetPath(),typeof(String)));
           _updateItems.Columns.Add(new DataColumn(Utils.TargetName(),typeof(String)));
           _updateItems.Columns.Add(new DataColumn(Utils.ModifiedBy(),typeof(String)));
           
           // Only Excel and CSV targets get TargetPath as primary key, which the Rows.Find calls
           // in AddUpdateItem and DeleteUpdateItem need; on a table without one, Find throws
           // MissingPrimaryKeyException.
           if ((_targetType == Utils.ExcelDataTarget()) || (_targetType == Utils.CSVDataTarget()))
           {
               _updateItems.Columns[Utils.RowNumber()].AutoIncrement = true;
               _updateItems.PrimaryKey = new DataColumn[] { _updateItems.Columns[Utils.TargetPath()] };
           }
       }

       /// <summary>
       /// Gets and sets the sheet name.
       /// </summary>
       public string SheetName
       {
           get
           {
               return _sheetName;
           }
           set
           {
               _sheetName = value;
           }
       }

       /// <summary>
       /// Reads the Records in the Item source.
       /// </summary>
       /// <returns>Returns true if records has bee retreived. Otherwise false.</returns>
       public bool Read()
       {
          

           if(_isRead)
           {
               return true;
           }
           // AutoIncrement is on only for the load, so rows from the source get sequential
           // RowNumber values; the files written by CSVSave and Save carry no row-number column.
           _updateItems.Columns[Utils.RowNumber()].AutoIncrement = true;
           WrapperDB.LoadDataFromMetadataSource(this);
           _updateItems.Columns[Utils.RowNumber()].AutoIncrement = false;
            return true;
       }

       /// <summary>
       /// Gets and Sets the Datarange.
       /// </summary>
       public string DataRange
       {
           set
           {
               _dataRange = value;
           }
           get
           {
               return _dataRange;
           }
       }

       /// <summary>
       /// Gets and sets the NA time difference
       /// </summary>
       public string NATimeDiff
       {
           set
           {
               _NATimeDiff = value;
           }
           get
           {
               return _NATimeDiff;
           }
       }

       /// <summary>
       /// Adds a unit in the unit list.
       /// </summary>
       /// <param name="targetPath">specifies the target path of the item.</param>
       /// <param name="targetName">Specifies the target name of the item.</param>
       /// <param name="modifiedBy">Specifies ModifiedBy of the item.</param>
       public bool AddUpdateItem(string targetPath, string targetName,string modifiedBy)
       {
           // A match means the path is already listed, and the method then returns false without
           // changing the table.
           DataRow row = _updateItems.Rows.Find(targetPath);
           // The new number is one more than the last row's, not the row count, so numbers keep
           // rising after deletions: with rows 1, 2, 3 and row 2 deleted, the next row gets 4; an
           // empty table starts at 1.
           double rowNo = _updateItems.Rows.Count;
           if (rowNo == 0)
           {
               rowNo = 1;
           }
           else
           {
               DataRow dr = _updateItems.Rows[_updateItems.Rows.Count - 1];
               // A deleted row keeps only its Original version, and reading its Default version
               // throws, so the number is read from Original. Delete removes a newly added row
               // outright but leaves a row whose changes were accepted in place, marked Deleted.
               if (dr.RowState == DataRowState.Deleted)
               {
                   rowNo = Convert.ToDouble(dr[Utils.RowNumber(), DataRowVersion.Original]) + 1;
               }
               else
               {
                   rowNo = Convert.ToDouble(dr[Utils.RowNumber(), DataRowVersion.Default]) + 1;
               }
           }
           if (row == null)
           {
               row = _updateItems.NewRow();
               row[Utils.RowNumber()] = rowNo;
               row[Utils.TargetPath()] = targetPath;
               row[Utils.TargetName()] = targetName;
               row[Utils.ModifiedBy()] = modifiedBy;
               _updateItems.Rows.Add(row);
               return true;
           }
           return false;
       }

       /// <summary>
       /// Clears all records.
       /// </summary>
       public void ClearUpdateItems()
       {
           // Clear removes rows outright rather than marking them deleted, so AddUpdateItem starts
           // numbering again at 1.
           _updateItems.Clear();
       }

       /// <summary>
       /// Removes a record.
       /// </summary>
       /// <param name="targetPath">Specifies the relative file path</param>
       public void DeleteUpdateItem(string targetPath)
       {
           DataRow row = _updateItems.Rows.Find(targetPath);
           if (row != null)
           {
               // The row may stay in the table marked Deleted; the save methods skip it because
               // Select returns only current rows.
               row.Delete();
           }
        }

       /// <summary>
       /// Save updateitems
       /// </summary>
       public void CSVSave()
       {
           try
           {
               // Other target types keep no item file, so nothing is written.
               if ((_targetType != Utils.CSVDataTarget()) && (_targetType != Utils.ExcelDataTarget()))
               {
                   return;
               }
               // The user name, or the machine name when that is empty, fills the second
               // placeholder of every line.
               string updatedBy = pelvera.vyUser.GetCurrentUser();
               if (updatedBy == string.Empty)
               {
                   updatedBy = Utils.MyComputerName();
               }

               // FileMode.Create overwrites any earlier file; a null or bad FileName throws here
               // and ends in the catch below.
               using (FileStream fs = new FileStream(filename, FileMode.Create))
               {
                   using (StreamWriter sw = new StreamWriter(fs, Encoding.Unicode))
                   {
                       // A header line comes first, then one line per current row sorted by
                       // RowNumber, all in UTF-16 (Encoding.Unicode).
                       sw.WriteLine(string.Format(Utils.CSVColumnFormat(), Utils.TargetName(), updatedBy, Utils.TargetPath()));
                       foreach (DataRow dr in _updateItems.Select("", Utils.RowNumber()))
                       {
                           sw.WriteLine(string.Format(Utils.CSVColumnFormat(), dr[Utils.TargetName()].ToString(), updatedBy, dr[Utils.TargetPath()].ToString()));
                       }
                       sw.Flush();
                       sw.Close();
                   }
                   fs.Close();
               }
           }
           catch (Exception ex)
           {
               // Failures are only logged, so TaskSettings.Save still returns true when this write
               // fails.
               Logging.LogManager.GetInstance().WriteToLog(Utils.ModuleName(), Utils.LoggerMethodSaveFileName(), ex.Message);
           }

       }

       /// <summary>
       /// Saves the updatelist 
       /// </summary>
       public void Save()
       {
           try
           {
               if ((_targetType != Utils.ExcelDataTarget()) && (_targetType != Utils.CSVDataTarget()))
               {
                   return;
               }
               string updatedBy = pelvera.vyUser.GetCurrentUser();
               if (updatedBy == string.Empty)
               {
                   updatedBy = Utils.MyComputerName();
               }
               using (FileStream fs = new FileStream(filename, FileMode.Create))
               {
                   using (StreamWriter sw = new StreamWriter(fs, Encoding.Unicode))
                   {
                       // This uses the same layout as CSVSave but through the Excel format, which
                       // also carries the ModifiedBy column, so its format string takes five
                       // values.
                       sw.WriteLine(string.Format
                           (
                               Utils.ExcelColumnFormat(),
                               Utils.TargetNameEx(),
                                updatedBy,
                                Utils.ModifiedByEx(),
                                updatedBy,
                                Utils.TargetPathEx()
                          ));
                       foreach (DataRow dr in _updateItems.Select("", Utils.RowNumber()))
                       {
                           sw.WriteLine(string.Format
                               (
                                   Utils.ExcelColumnFormat(),
                                   dr[Utils.TargetName()].ToString(),
                                   updatedBy,
                                   dr[Utils.ModifiedBy()].ToString(),
                                   updatedBy,
                                   dr[Utils.TargetPath()].ToString()));
                       }
                       sw.Flush();
                       sw.Close();
                   }
                   fs.Close();
               }
           }
           catch (Exception ex)
           {
               Logging.LogManager.GetInstance().WriteToLog(Utils.ModuleName(), Utils.LoggerMethodSaveFileName(), ex.Message);
           }
       }

       /// <summary>
       /// Retrieves the items.
       /// </summary>
       /// <param name="startIndex"></param>
       /// <param name="count"></param>
       /// <param name="closeConnection"></param>
       public void ReadPage(int startIndex, int count, bool closeConnection)
       {
           try
           {
               // Loader errors are logged and swallowed, so a failed page is not reported to the
               // caller.
               WrapperDB.LoadDataFromMetadataSource(this, startIndex, count, closeConnection);
           }
           catch (Exception ex)
           {
               Logging.LogManager.GetInstance().WriteToLog(Utils.ModuleName(), Utils.LoggerMethodDataTableSource(), ex.Message);
           }
       }

       #region Private methods
       /// <summary>
       /// Close Db connection 
       /// </summary>
       public void CloseConnection()
       {
           // Disposes the connection and adapter and nulls both, so repeated calls do nothing.
           if (_DBConnection != null)
           {
               _DBConnection.Close();
               _DBConnection.Dispose();
               _DBConnection = null;
           }

           if (_DBAdaptor != null)
           {
               _DBAdaptor.Dispose();
               _DBAdaptor = null;
           }

       }

       #endregion Private methods

       /// <summary>
       /// Reads the item source.
       /// </summary>
       public bool Read(string filename, string sheetName,out long rowCount)
       {
           bool EXCEPTION = false;
           string errorMessage = string.Empty;
           rowCount = 0;
           try
           {
               this.filename = filename;            
               this._sheetName = sheetName;
               // The old table is disposed and replaced by an empty one, so the columns checked
               // below are the file's own and not the schema the constructor added.
               if (_updateItems != null)
               {
                   _updateItems.Dispose();
                   _updateItems = null;
               }
               _updateItems = new DataTable();
               // Only the first row is loaded (start 0, count 1), with the connection left open;
               // that is enough to check the columns, and the row count comes from a separate call
               // below.
               if (WrapperDB.LoadDataFromMetadataSource(this, 0, 1, false))
               {
                   // A file without a TargetPath column is rejected, and the error message names
                   // the file.
                   if (_updateItems.Columns.IndexOf(Utils.TargetPath()) == -1)
                   {
                       errorMessage = Utils.Error_MetadataFileInvalidColumns() + ErrorGenerator.FormatPath(this.filename);
                       EXCEPTION = true;
                   }
                   if (!EXCEPTION)
                   {
                       foreach (DataColumn column in _updateItems.Columns)
                       {
                           // Headers are HTML-decoded after the check, so only TargetPath has to
                           // match in its undecoded form.
                           column.ColumnName = System.Web.HttpUtility.HtmlDecode(column.ColumnName);
                       }
                   }
                   // Rows are counted on the file's first column.
                   rowCount = WrapperDB.GetRowCount(this, _updateItems.Columns[0].ColumnName);
               }
           }
           catch (Exception ex)
           {
               EXCEPTION = true;
               errorMessage = ex.Message;
               Logging.LogManager.GetInstance().WriteToLog(Utils.ModuleName(), Utils.LoggerMethodFileSource(), ex.Message);
           }
           finally
           {
               // The loader was told not to close the connection, so it is closed here on every
               // path.
               this.CloseConnection();
           }

           if (EXCEPTION == true)
           {
               // On any failure the table is dropped and a new exception carries only the message,
               // so DataSource is null afterwards.
               _updateItems = null;
               throw new Exception(errorMessage);
           }
           return true;

       }

       /// <summary>
       /// Reads source
       /// </summary>
        public bool Read(string filename,string sheetName)
        {
            bool EXCEPTION = false;
            string errorMessage = string.Empty;
            try
            {
                this.filename = filename;
                this._sheetName = sheetName;
                // Unlike the three-argument Read, this loads into the current table without
                // replacing it and does not close the connection.
                if (WrapperDB.LoadDataFromMetadataSource(this))
                {
                    if (_updateItems.Columns.IndexOf(Utils.TargetPath()) == -1)
                    {
                        errorMessage = Utils.Error_MetadataFileInvalidColumns() + ErrorGenerator.FormatPath(this.filename);
                        EXCEPTION = true;
                    }
                    if (!EXCEPTION)
                    {
                        foreach (DataColumn column in _updateItems.Columns)
                        {
                            column.ColumnName = System.Web.HttpUtility.HtmlDecode(column.ColumnName);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                EXCEPTION = true;
                errorMessage = ex.Message;
                Logging.LogManager.GetInstance().WriteToLog(Utils.ModuleName(), Utils.LoggerMethodFileSource(), ex.Message);
            }
            if (EXCEPTION == true)
            {
                _updateItems = null;
                throw new Exception(errorMessage);
            }
            return true;
        }

        /// <summary>
        /// The file that Read loads from and that CSVSave and Save overwrite.
        /// </summary>
        public string FileName
        {
            get
            {
                return filename;
            }
            set
            {
                filename = value;
            }
        }

        /// <summary>
        /// The live item table; a table set here replaces the schema and primary key built in the
        /// constructor.
        /// </summary>
        public DataTable DataSource
        {
            get
            {
                return _updateItems;
            }
            set
            {
                _updateItems = value;
            }
        }

        /// <summary>
        /// Reads the batch file's columns and counts its rows: false when it has none; an invalid
        /// file throws as Read does.
        /// </summary>
        public bool BatchValidation(string filename, string sheetName, out DataTable table)
        {
            long rowCount;
            // An invalid file throws out of Read before table is assigned.
            Read(filename, sheetName, out rowCount);
            table = _updateItems;
            return rowCount > 0;
        }

        /// <summary>
        /// A return of -1 marks a failed count, which keeps it apart from a real zero; errorMessage
        /// then holds the exception message.
        /// </summary>
        public long GetTotalRowCount(out string errorMessage)
        {
            errorMessage = string.Empty;
            try
            {
                return WrapperDB.GetRowCount(this);
            }
            catch (Exception ex)
            {
                errorMessage = ex.Message;
                Logging.LogManager.GetInstance().WriteToLog(Utils.ModuleName(), Utils.LoggerMethodGetRowCount(), ex.Message);
                return -1;
            }
        }

        /// <summary>
        /// Held here so CloseConnection can close and dispose it; the DBConnection setter lets
        /// other code hand one in.
        /// </summary>
        private OleDbConnection _DBConnection = null;

        public OleDbConnection DBConnection
        {
            get
            {
                return _DBConnection;
            }
            set
            {
                _DBConnection = value;
            }
        }

        private OleDbDataAdapter _DBAdaptor = null;
        /// <summary>
        /// Gets or sets the Database adaptor 
        /// </summary>
        public OleDbDataAdapter DBAdaptor
        {
            get
            {
                return _DBAdaptor;
            }
            set
            {
                _DBAdaptor = value;
            }
        }
    }
}
