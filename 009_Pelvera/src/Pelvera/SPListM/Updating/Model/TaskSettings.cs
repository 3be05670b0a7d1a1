using System;
using Pelvera.SPListM.Updating.Model;
using System.Xml.Serialization;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Xml;
using Pelvera.SPListM;
using Pelvera.SPListM.Updating;
using System.Data;
using System.Data.OleDb;
using Pelvera.SPListM.Updating.SPListMListManagement;

namespace Pelvera.SPListM.Updating.Model
{
    /// <summary>
    /// Class to store the Metadata import settings.
    /// </summary>
    [Serializable]
    [XmlType("TaskSettings", Namespace = "http://schemas.pelvera.com/SPListM2007/tasksettings/")]
    public class TaskSettings : TaskBase
   {
        /// <summary>
        /// Specifies the file options.
        /// </summary>
        [XmlElement]
        public FileOptions FileOptions = new FileOptions();
        /// <summary>
        /// Specifies the lookup file options.
        /// </summary>
        [XmlElement]
        public LookupDataFile Lookup = new LookupDataFile();
        /// <summary>
        /// Specifies the metadata settings.
        /// </summary>
        [XmlElement]
        public MetadataSettings Metadata = new MetadataSettings();
        /// <summary>
        /// Specifies the batch file options.
        /// </summary>
        [XmlElement]
        public BatchFileOptions BatchOptions = new BatchFileOptions();
        /// <summary>
        /// Specifies the destination site details.
        /// </summary>
        [XmlElement]
        public SiteDetails DestinationSite = new SiteDetails();
        /// <summary>
        /// Specifies the folder options.
        /// </summary>
        [XmlElement]
        public FolderOptions FolderOptions = new FolderOptions();
        /// <summary>
        /// Specifies the update rule settings.
        /// </summary>
        [XmlElement]
        public MetadataRuleSettings UpdateRuleSettings = new MetadataRuleSettings();
        /// <summary>
        /// Specifies the delete rule settings.
        /// </summary>
        [XmlElement]
        public DeleteRuleSettings DeleteRuleSettings = new DeleteRuleSettings();
        /// <summary>
        /// Specifies the update rules.
        /// </summary>
        [XmlArray("MetadataRules")]
        [XmlArrayItem("MetadataRule")]
        public List<UpdateRules> metadataRules = new List<UpdateRules>();
        /// <summary>
        /// Specifies the delete rules.
        /// </summary>
        [XmlArray("DeleteRules")]
        [XmlArrayItem("DeleteRule")]
        public List<DeleteRules> deleteRules = new List<DeleteRules>();
        /// <summary>
        /// Specifies the file metadata columns.
        /// </summary>
        [XmlArray("FileMetadataColumns")]
        [XmlArrayItem("FileMetadata")]
        public List<FileMetadata> FileMetadataColumns = new List<FileMetadata>();
        /// <summary>
        /// Specifies the folder metadata columns.
        /// </summary>
        [XmlArray("FolderMetadataColumns")]
        [XmlArrayItem("FolderMetadata")]
        public List<FolderMetadata> FolderMetadataColumns = new List<FolderMetadata>();
        /// <summary>
        /// Specifies the field names.
        /// </summary>
        [XmlArray("FieldNameCollection")]
        [XmlArrayItem("FieldName")]
        public List<FieldNameCollection> FieldNameCollection = new List<FieldNameCollection>();
        /// <summary>
        /// Specifies the error codes.
        /// </summary>
        [XmlArray("ErrorNumbers")]
        [XmlArrayItem("ErrorCode")]
        public List<int> ErrorNumbers = new List<int>();
        /// <summary>
        /// Where the items to update come from: "BatchFile" (the batch file), "MetadataData" or
        /// "Spreadsheet" (the task's own item list, kept in TaskSettingsCSVFile).
        /// </summary>
        [XmlAttribute]
        public string TargetCategory = "BatchFile";
        /// <summary>
        /// The file the task's own item list was taken from; empty when it has none.
        /// </summary>
        [XmlAttribute]
        public string FilePath = "";

        /// <summary>
        /// GlobalConstants.SelectedMetadata when the task has no metadata file and its documents
        /// take the values of FileMetadataColumns and FolderMetadataColumns; else the metadata file.
        /// </summary>
        public string DocumentMetadata()
        {
            return Lookup.MetadataFile == "" ? GlobalConstants.SelectedMetadata : Lookup.MetadataFile;
        }

        /// <summary>
        /// Default constructor.
        /// </summary>
        public TaskSettings():base(string.Empty,string.Empty)
        {
            // A null item list makes the UpdateItems property build it on first access.
            _updateItems = null;
            _paginate = false;
        }

        /// <summary>
        /// Only this constructor, used for a new task with no saved file, fills in the default
        /// error codes. A deserialized task gets its codes from the XML instead.
        /// </summary>
        internal TaskSettings(string serverUrl, string path)
            : base(serverUrl, path)
        {
            this._updateItems = null;
            _paginate = false;
            // These error codes are the defaults for a new task.
            ErrorNumbers.Add(-700);
            ErrorNumbers.Add(-702);
            ErrorNumbers.Add(-703);
            ErrorNumbers.Add(-704);
        }

        /// <summary>
        /// Used for a new task at a network location. Unlike the plain constructor, it adds no
        /// default error codes.
        /// </summary>
        internal TaskSettings(string serverUrl, string path, string nodeId)
            : base(serverUrl, path)
        {
            this._updateItems = null;
            _paginate = false;
            base.SetNetworkLocation(nodeId);
        }

        /// <summary>
        /// Loads the template and returns it.
        /// </summary>
        /// <param name="serverUrl">Server Url</param>
        /// <param name="path">Specifies the path.</param>
        /// <returns>Returns a new <see cref="TaskSettings"/></returns>
        public static TaskSettings ReadTaskSettings(string serverUrl, string path)
        {
            // An empty path means there is no saved template, so a new task is returned. Otherwise
            // the saved XML is deserialized and read.
            if (path != string.Empty)
            {
                TaskSettings checkList = (TaskSettings)(Utilities.DeSerializeMetadata(TaskBase.GetStreamByPath(path)));
                checkList.Read();
                return checkList;
            }
            return new TaskSettings(serverUrl, path);
        }

        /// <summary>
        /// Loads the template and returns it.
        /// </summary>
        /// <param name="serverUrl">Server Url</param>
        /// <param name="path">Specifies the path.</param>
        /// <param name="networkLocation">Specifies the network location.</param>
        /// <returns>Returns a new <see cref="TaskSettings"/></returns>
        public static TaskSettings ReadTaskSettings(string serverUrl, string path, string networkLocation)
        {
            if (path != string.Empty)
            {
                TaskSettings checkList = (TaskSettings)(Utilities.DeSerializeMetadata(TaskBase.GetStreamByPath(path, networkLocation)));
                // The network location is set before Read, since Read may need it.
                checkList.SetNetworkLocation(networkLocation);
                checkList.Read();
                return checkList;
            }
            return new TaskSettings(serverUrl, path, networkLocation);
        }
        /// <summary>
        /// The saved task of that name (its Details.XML in the user's task folder), for a run of
        /// the given type; a task saved without a type takes it.
        /// </summary>
        public static TaskSettings GetInstance(string taskName, string taskType)
        {
            TaskSettings settings = ReadTaskSettings(taskName, DetailsFilePathForTask(taskName));
            if (string.IsNullOrEmpty(settings.TaskType))
            {
                settings.TaskType = taskType;
            }
            return settings;
        }

        /// <summary>
        /// The task's settings file.
        /// </summary>
        public string GetPath()
        {
            return TaskSettingsFile;
        }

        /// <summary>
        /// The task's preset file, beside its settings file; a task may have none.
        /// </summary>
        public string GetPresetPath()
        {
            return TaskSettingsFolderPath + Message.PRESET_FILE;
        }

        /// <summary>
        /// Saves the template.
        /// </summary>
        /// <returns>Returns true if saved successfully. Otherwise false.</returns>
        public override bool Save()
        {
            // Nothing is written if the base save fails.
            if (!base.Save())
            {
                return false;
            }
            Utilities.SerializeMetadata(this, this.TaskSettingsFile);
            // Only spreadsheet and CSV targets write the item list. That list always goes out
            // through CSVSave, even for spreadsheet targets.
            if ((this.TargetCategory == Utils.ExcelDataTarget()) || (this.TargetCategory == Utils.CSVDataTarget()))
            {
                // Reading UpdateItems here may load the saved items first if they have not been
                // loaded yet.
                UpdateItems.FileName = this.TaskSettingsCSVFile;
                UpdateItems.CSVSave();
            }
            return true;
        }

        /// <summary>
        /// The target categories are matched against literal strings, while UpdateItems compares
        /// its target type with Utils values. The two must stay in step for the key and save logic
        /// to apply.
        /// </summary>
        private void LoadSavedItems()
        {
            switch (this.TargetCategory)
            {
                case "MetadataData":
                case "Spreadsheet":
                    _updateItems = new UpdateItems(this.TargetCategory);
                    // With no file path, the item list is left empty and is not read.
                    if (this.FilePath == "")
                    {
                        return;
                    }
                    _updateItems.FileName = this.TaskSettingsCSVFile;
                    break;
                case "BatchFile":
                    _updateItems = new UpdateItems(this.TargetCategory);
                    // With no batch file, the item list is left empty.
                    if (this.BatchOptions.BatchFileName == "")
                    {
                        return;
                    }
                    Logging.LogManager.GetInstance().WriteToLog(Utils.ModuleName(), Utils.LoggerMethodFilename(), this.BatchOptions.BatchFileName);
                    // A batch file is read from its own path and sheet, not from the model path.
                    _updateItems.FileName = this.BatchOptions.BatchFileName;
                    _updateItems.SheetName = this.BatchOptions.BatchSheetName;
                    break;
            }
            // With paging on, rows come later through ReadPage instead of a full read here.
            if (!Paginate)
            {
                _updateItems.Read();
            }
        }
        #region Private variables

        private bool _paginate = false;
        [XmlIgnore]
        private UpdateItems _updateItems;
        #endregion Private variables

        /// <summary>
        /// Gets and sets Paginate
        /// </summary>
        [XmlIgnore]
        public bool Paginate
        {
            get
            {
                return _paginate;
            }
            set
            {
                _paginate = value;
            }
        }

        /// <summary>
        /// Returns the modified list of <seealso cref="UpdateItems"/>.
        /// </summary>
        [XmlIgnore]
        public UpdateItems UpdateItems
        {
            get
            {
                // The item list is loaded lazily, on first access.
                if (_updateItems == null)
                {
                    LoadSavedItems();
                }
                return _updateItems;
            }
        }

        /// <summary>
        /// Indicates whether Metadata file is used as a lookup file or not.
        /// </summary>
        /// <see cref="LookupDataFile.MetadataFile"/><see cref="BatchFileOptions.BatchFileName"/>
        [XmlIgnore]
        public bool IsBatchFileUsedAsLookupFile
        {
            get
            {
                bool isBatchFileUsedAsLooup = false;
                try
                {
                    // Both the file and the sheet must match. Two different sheets of the same
                    // workbook do not count as the same file.
                    isBatchFileUsedAsLooup = (this.BatchOptions.BatchFileName == this.Lookup.MetadataFile) && (this.BatchOptions.BatchSheetName == this.Lookup.MetadataSheet);
                }
                catch (Exception ex)
                {
                    Logging.LogManager.GetInstance().WriteToLog(Utils.ModuleName(), Utils.LoggerMethodCompareBatch(), ex.Message);
                }
                return isBatchFileUsedAsLooup;
            }
        }
    }


    /// <summary>
    /// Represents the lookup file options.
    /// </summary>
    /// <remarks>Used in Read Options and Field Specific options.</remarks>
    [XmlType("LookupFileOptions", Namespace = "http://schemas.pelvera.com/SPListM2007/lookupfile/")]
    public class LookupDataFile : ForPaging, ISPListSource
    {
        /// <summary>
        /// Initializes a new instance of LookupDataFile.
        /// </summary>
        public LookupDataFile()
        {
        }

        /// <summary>
        /// Indicates the user ID query mode used for fetching the user information.
        /// </summary>
        [XmlAttribute]
        public Pelvera.Office.SharePoint.Remoting.RequestManagement.UserIDQueryType MetadataUserIDQueryType = Pelvera.Office.SharePoint.Remoting.RequestManagement.UserIDQueryType.Automatic;
        /// <summary>
        /// Specifies date format of the import items.
        /// </summary>
        [XmlAttribute]
        public string DateFormat = "";
        /// <summary>
        /// Specifies time format of the import items.
        /// </summary>
        [XmlAttribute]
        public string TimeFormat = "";
        /// <summary>
        /// Specifies the Import Values file name.
        /// </summary>
        [XmlAttribute]
        public string MetadataFile = "";
        /// <summary>
        /// Specifies the Import Values sheet name.
        /// </summary>
        [XmlAttribute]
        public string MetadataSheet = "";
        /// <summary>
        /// Indicates the import option.
        /// </summary>
        [XmlAttribute]
        public MetadataOptions MetadataOption = MetadataOptions.ImportAll;
        /// <summary>
        /// Specifies the columns present in Import Values file.
        /// </summary>
        [XmlArray("MetadataColumns")]
        [XmlArrayItem("MetadataColumn")]
        public List<string> Columns = new List<string>();
        /// <summary>
        /// Returns the column list of the Metadata file selected.
        /// </summary>
        public ReadOnlyCollection<string> MetadataColumns()
        {
            List<string> lstValues = new List<string>();
            // This reads a column-name column from the loaded table, so the table must be loaded
            // first or it throws.
            foreach (DataRow dr in _updateItems.Rows)
            {
                lstValues.Add(dr[Utils.ColumnName()].ToString());
            }
            return lstValues.AsReadOnly();
        }

        /// <summary>
        /// Retrieves the <seealso cref="DataTable"/> for the selected file.
        /// </summary>
        /// <param name="filename">Specifies the file name.</param>
        /// <param name="sheetName">Specifies worksheet name</param>
        /// <param name="rowCount"></param>
        /// <returns>Returns true if retrieved successfully. Otherwise false.</returns>
        public bool Read(string filename, string sheetName, out long rowCount)
        {
            bool EXCEPTION = false;
            string errorMessage = string.Empty;
            rowCount = 0;
            try
            {
                this._metadataFile = filename;
                this._metadataSheet = sheetName;
                // As in UpdateItems, the table is replaced so the loader can build new columns
                // from the file.
                if (_updateItems != null)
                {
                    _updateItems.Dispose();
                    _updateItems = null;
                }
                _updateItems = new DataTable();
                if (WrapperDB.LoadDataFromMetadataSource(this, 0, 1, false))
                {
                    // A lookup file must have a target path column plus at least one more. A file
                    // with only the path column has nothing to look up.
                    if (_updateItems.Columns.IndexOf(Utils.TargetPath()) == -1)
                    {
                        errorMessage = Utils.Error_LookupFileContainInvalidColumns();
                        EXCEPTION = true;
                    }
                    else if (_updateItems.Columns.Count == 1)
                    {
                        errorMessage = Utils.Error_LookupFileContainOnlyFileName();
                        EXCEPTION = true;
                    }
                    else if (_updateItems.Columns.IndexOf(Utils.FilePath()) != -1)
                    {
                        metadataContainsFilePathColumn = true;
                    }
                    else
                    {
                        metadataContainsFilePathColumn = false;
                    }
                    if (!EXCEPTION)
                    {
                        foreach (DataColumn column in _updateItems.Columns)
                        {
                            column.ColumnName = System.Web.HttpUtility.HtmlDecode(column.ColumnName);
                        }
                        // Unlike UpdateItems, the count runs only after the columns have passed
                        // their checks.
                        rowCount = WrapperDB.GetRowCount(this, Utils.TargetPath());
                    }
                }
            }
            catch (Exception ex)
            {
                EXCEPTION = true;
                errorMessage = ex.Message;
                Logging.LogManager.GetInstance().WriteToLog(Utils.ModuleName(), Utils.LoggerMethodFilenameExceptionSource(), ex.Message);
            }
            finally
            {
                // The connection is always closed, because only one row was loaded.
                this.CloseConnection();
            }
            if (EXCEPTION == true)
            {
                // On failure the table is set to null, so DataSource returns null.
                _updateItems = null;
                throw new Exception(errorMessage);
            }
            return true;
        }

        /// <summary>
        /// Retrieves the <seealso cref="DataTable"/> for the specified file.
        /// </summary>
        /// <param name="filename">Indicates the file name.</param>
        /// <param name="sheetName">specifies the worksheet name.</param>
        /// <returns>Returns true if retrieved successfully. Otherwise false.</returns>
        public bool Read(string filename, string sheetName)
        {
            bool EXCEPTION = false;
            string errorMessage = string.Empty;
            try
            {
                this._metadataFile = filename;
                this._metadataSheet = sheetName;
                if (WrapperDB.LoadDataFromMetadataSource(this))
                {
                    if (_updateItems.Columns.IndexOf(Utils.TargetPath()) == -1)
                    {
                        errorMessage = Utils.Error_LookupFileContainInvalidColumns();
                        EXCEPTION = true;
                    }
                    else if (_updateItems.Columns.Count == 1)
                    {
                        errorMessage = Utils.Error_LookupFileContainOnlyFileName();
                        EXCEPTION = true;
                    }
                    else if (_updateItems.Columns.IndexOf(Utils.FilePath()) != -1)
                    {
                        metadataContainsFilePathColumn = true;
                    }
                    else
                    {
                        metadataContainsFilePathColumn = false;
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
                Logging.LogManager.GetInstance().WriteToLog(Utils.ModuleName(), Utils.LoggerMethodFilenameExceptionSource(), ex.Message);
            }
            if (EXCEPTION == true)
            {
                _updateItems = null;
                throw new Exception(errorMessage);
            }
            return true;
        }

        /// <summary>
        /// Gets the DataTable.
        /// </summary>
        [XmlIgnore]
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
        /// Specifies metadata filename.
        /// </summary>
        [XmlIgnore]
        public string FileName
        {
            get
            {
                return this._metadataFile;
            }
            set
            {
                this._metadataFile = value;
            }
        }

        /// <summary>
        /// Specifies metadata file sheet name.
        /// </summary>
        [XmlIgnore]
        public string SheetName
        {
            get
            {
                return this._metadataSheet;
            }
            set
            {
                this._metadataSheet = value;
            }
        }

        /// <summary>
        /// Gets and sets the data range.
        /// </summary>
        [XmlIgnore]
        public string DataRange
        {
            get
            {
                return _dataRange;
            }
            set
            {
                _dataRange = value;
            }
        }

        /// <summary>
        /// Gets and sets the NA time difference.
        /// </summary>
        [XmlIgnore]
        public string NATimeDiff
        {
            get
            {
                return _NATimeDiff;
            }
            set
            {
                _NATimeDiff = value;
            }
        }

        /// <summary>
        /// Returns true if the Metadata Importer used for the Metadata file contains FilePath column.
        /// </summary>
        [XmlIgnore]
        public bool IsFilePathPresentInMetadataFile
        {
            get
            {
                return metadataContainsFilePathColumn;
            }
        }
        bool metadataContainsFilePathColumn = false;

        /// <summary>
        /// Reads the Metadata file content.
        /// </summary>
        /// <returns>Returns true if the file content retrieved successfully.</returns>
        public bool Read()
        {
            // The loader result is ignored, so this always returns true.
            WrapperDB.LoadDataFromMetadataSource(this);
            return true;
        }

        /// <summary>
        /// Reads pages of the item. This will be used for sorting, filtering and paging.
        /// </summary>
        /// <param name="startIndex">Specifies the start index.</param>
        /// <param name="count">Indicates the count of the records to be retrieved.</param>
        /// <param name="closeConnection"></param>
        public void ReadPage(int startIndex, int count, bool closeConnection)
        {
            try
            {
                WrapperDB.LoadDataFromMetadataSource(this, startIndex, count, closeConnection);
            }
            catch (Exception ex)
            {
                Logging.LogManager.GetInstance().WriteToLog(Utils.ModuleName(), Utils.LoggerMethodDataTableSource(), ex.Message);
            }
        }

        /// <summary>
        /// Closes the database connection.
        /// </summary>
        public void CloseConnection()
        {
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

        /// <summary>
        /// Gets the total row count in the database.
        /// </summary>
        /// <param name="errorMessage">Returns the error message associated with the metadata import.</param>
        /// <returns>long value specifying the row count in the database.</returns>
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
                // -1 means the count failed, and errorMessage then holds the reason.
                return -1;
            }
        }
        private OleDbConnection _DBConnection = null;
        /// <summary>
        ///  Specifies the <seealso cref="OleDbConnection"/> used.
        /// </summary>
        [XmlIgnore]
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
        [XmlIgnore]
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

        [XmlIgnore]
        private DataTable _updateItems;
        private string _metadataFile;
        private string _metadataSheet;
        private string _dataRange = "";
        /// <summary>
        /// The time difference is taken once, when the object is created, and does not change
        /// unless the setter is called.
        /// </summary>
        private string _NATimeDiff = Utils.GetNATimeDifference();
    }

    /// <summary>
    /// Represents the Metadata file settings.
    /// </summary>
    /// <remarks>Used in Read Options and Field Options.</remarks>
    [XmlType("MetadataSettings", Namespace = "http://schemas.pelvera.com/SPListM2007/metadatasettings/")]
    public class MetadataSettings
    {
        /// <summary>
        /// Indicates how the content type of the folder is set.
        /// </summary>
        [XmlAttribute]
        public ContentTypeOptions FolderContentTypeOption;
        /// <summary>
        /// Indicates how the content type of the file is set.
        /// </summary>
        [XmlAttribute]
        public ContentTypeOptions FileContentTypeOption;
        /// <summary>
        /// Specifies content type of the folder, if <seealso cref="FolderContentTypeOption"/> value is <c>PreDefined</c>.
        /// </summary>
        [XmlAttribute]
        public string FolderContentType = "";
        /// <summary>
        /// Specifies content type of the file, if <seealso cref="FileContentTypeOption"/> value is <c>PreDefined</c>.
        /// </summary>
        [XmlAttribute]
        public string FileContentType = "";

        /// <summary>
        /// Indicates how the folder content approval status should be updated.
        /// </summary>
        [XmlAttribute]
        public ContentApprovalStatusOptions FolderContentApprovalStatus = ContentApprovalStatusOptions.None;
        /// <summary>
        /// Specifies the content approval status column name, if <seealso cref="FolderContentApprovalStatus"/> value is <c>FromSharePoint</c>.
        /// </summary>
        [XmlAttribute]
        public string FolderContentApprovalStatusColumnName = "";
        /// <summary>
        /// Specifies the comment that has to be updated when the <seealso cref="FolderContentApprovalStatus"/> changed.
        /// </summary>
        [XmlAttribute]
        public string FolderContentApprovalStatusComment = "";

        /// <summary>
        /// Indicates how the file content approval status should be updated.
        /// </summary>
        [XmlAttribute]
        public ContentApprovalStatusOptions FileContentApprovalStatus = ContentApprovalStatusOptions.None;
        /// <summary>
        /// Specifies the content approval status column name, if <seealso cref="FileContentApprovalStatus"/> value is <c>FromSharePoint</c>.
        /// </summary>
        [XmlAttribute]
        public string FileContentApprovalStatusColumnName = "";
        /// <summary>
        /// Specifies the comment that has to be updated when the <seealso cref="FileContentApprovalStatus"/> changed.
        /// </summary>
        [XmlAttribute]
        public string FileContentApprovalStatusComment = "";

        /// <summary>
        /// Indicates how the folder approver's comments should be updated.
        /// </summary>
        [XmlAttribute]
        public ApproverCommentOptions FolderApproverCommentsOption;
        /// <summary>
        /// Indicates how the file approver's comments should be updated.
        /// </summary>
        [XmlAttribute]
        public ApproverCommentOptions FileApproverCommentsOption;

        /// <summary>
        /// Indicates whether the Import should update the Folder created date
        /// </summary>
        [XmlAttribute]
        public bool ImportFolderCreatedDate;
        /// <summary>
        /// Options for the <seealso cref="ImportFolderCreatedDate"/> field.
        /// </summary>
        [XmlAttribute]
        public SystemDateUpdateOptions FolderCreatedDateOptions;
        /// <summary>
        /// Specifies the column name present in the Metadata file containing the folder created date for update.
        /// </summary>
        [XmlAttribute]
        public string FolderCreatedDate = "";


        /// <summary>
        /// Indicates whether the Import should update the Folder modified date
        /// </summary>
        [XmlAttribute]
        public bool ImportFolderModifiedDate;
        /// <summary>
        /// Options for the <seealso cref="ImportFolderModifiedDate"/> field.
        /// </summary>
        [XmlAttribute]
        public SystemDateUpdateOptions FolderModifiedDateOptions;
        /// <summary>
        /// Specifies the column name present in Metadata file containing the folder modified date for update.
        /// </summary>
        [XmlAttribute]
        public string FolderModifiedDate = "";

        /// <summary>
        /// Indicates whether the Import should update the File created date
        /// </summary>
        [XmlAttribute]
        public bool ImportFileCreatedDate;
        /// <summary>
        /// Options for the <seealso cref="ImportFileCreatedDate"/> field.
        /// </summary>
        [XmlAttribute]
        public SystemDateUpdateOptions FileCreatedDateOptions;
        /// <summary>
        /// Specifies the column name present in Import Values file containing the file created date for update.
        /// </summary>
        [XmlAttribute]
        public string FileCreatedDate = "";

        /// <summary>
        /// Indicates whether the Import should update the File modified date
        /// </summary>
        [XmlAttribute]
        public bool ImportFileModifiedDate;
        /// <summary>
        /// Options for the <seealso cref="ImportFileModifiedDate"/> field.
        /// </summary>
        [XmlAttribute]
        public SystemDateUpdateOptions FileModifiedDateOptions;
        /// <summary>
        /// Specifies the column name present in Metadata file containing the file modified date for update.
        /// </summary>
        [XmlAttribute]
        public string FileModifiedDate = "";

        /// <summary>
        /// Indicates whether the Import should update the Folder created by
        /// </summary>
        [XmlAttribute]
        public bool ImportFolderCreatedBy;
        /// <summary>
        /// Options for the <seealso cref="ImportFolderCreatedBy"/> field.
        /// </summary>
        [XmlAttribute]
        public SystemUserUpdateOptions FolderCreatedByOptions;
        /// <summary>
        /// Specifies the column name present in Import Values file containing the folder created by for update.
        /// </summary>
        [XmlAttribute]
        public string FolderCreatedBy = "";

        /// <summary>
        /// Indicates whether the Import should update the Folder modified by
        /// </summary>
        [XmlAttribute]
        public bool ImportFolderModifiedBy;
        /// <summary>
        /// Options for the <seealso cref="ImportFolderModifiedBy"/> field.
        /// </summary>
        [XmlAttribute]
        public SystemUserUpdateOptions FolderModifiedByOptions;
        /// <summary>
        /// Specifies the column name present in Metadata file containing the folder modified by for update.
        /// </summary>
        [XmlAttribute]
        public string FolderModifiedBy = "";

        /// <summary>
        /// Indicates whether the Import should update the File created by
        /// </summary>
        [XmlAttribute]
        public bool ImportFileCreatedBy;
        /// <summary>
        /// Options for the <seealso cref="ImportFileCreatedBy"/> field.
        /// </summary>
        [XmlAttribute]
        public SystemUserUpdateOptions FileCreatedByOptions;
        /// <summary>
        /// Specifies the column name present in Metadata file containing the file created by for update.
        /// </summary>
        [XmlAttribute]
        public string FileCreatedBy = "";

        /// <summary>
        /// Indicates whether the Import should update the File modified by
        /// </summary>
        [XmlAttribute]
        public bool ImportFileModifiedBy;
        /// <summary>
        /// Options for the <seealso cref="ImportFileModifiedBy"/> field.
        /// </summary>
        [XmlAttribute]
        public SystemUserUpdateOptions FileModifiedByOptions;
        /// <summary>
        /// Specifies the column name present in Metadata file containing the file modified by for update.
        /// </summary>
        [XmlAttribute]
        public string FileModifiedBy = "";

        /// <summary>
        /// Indicates whether the Import should update the referenced column.
        /// </summary>
        [XmlAttribute]
        public bool ReferenceOption;
        /// <summary>
        /// Specifies the reference column name present in the Metadata file.
        /// </summary>
        [XmlAttribute]
        public string ReferenceColumn = "";
        /// <summary>
        /// Indicates whether the Import should update the action option.
        /// </summary>
        [XmlAttribute]
        public bool StandardActionOption;
        /// <summary>
        /// Indicates whether the mixed action option is used.
        /// </summary>
        [XmlAttribute]
        public bool MixedActionOption;
        /// <summary>
        /// Specifies the action column present in Metadata file.
        /// </summary>
        [XmlAttribute]
        public string ActionColumn = "";
        /// <summary>
        /// Action to be performed on files,if the Metadata file contains empty value under action column.
        /// </summary>
        [XmlAttribute]
        public ItemActionOptions ItemAction = ItemActionOptions.Update;
        /// <summary>
        /// Action to be performed on folders, if the Metadata file contains empty value under action column.
        /// </summary>
        [XmlAttribute]
        public ItemActionOptions FolderAction = ItemActionOptions.CreateNew;

        /// <summary>
        /// Indicates whether the Import should import attachments .
        /// </summary>
        [XmlAttribute]
        public bool AttachmentOption;
        /// <summary>
        /// Specifies the column name containing the attachment paths.
        /// </summary>
        [XmlAttribute]
        public string AttachmentColumn = "";
        /// <summary>
        /// Indicates the user ID query mode used for fetching the user information.
        /// </summary>
        /// <see cref="Pelvera.Office.SharePoint.Remoting.RequestManagement.UserIDQueryType"/>
        [XmlAttribute]
        public Pelvera.Office.SharePoint.Remoting.RequestManagement.UserIDQueryType SystemUserIDQueryType = Pelvera.Office.SharePoint.Remoting.RequestManagement.UserIDQueryType.Automatic;
        /// <summary>
        /// Indicates actions to be performed when there is a mismatch is authentication mode between <see cref="MetadataImporter"/> and <seealso cref="TaskSettings.TargetWeb"/>.
        /// </summary>
        [XmlAttribute]
        public FailSafeActionType SystemUserFailSafeOptions = FailSafeActionType.UseDefault;
        /// <summary>
        /// Specifies the column names present in the Import Values file.
        /// </summary>
        [XmlArray("SharePointColumns")]
        [XmlArrayItem("SharePointColumn")]
        public List<string> Columns = new List<string>();

        /// <summary>
        /// Specifies how the item has to treated if the item contains errors.
        /// </summary>
        [XmlAttribute]
        public bool CountAsError = true;

        /// <summary>
        /// Indicates whether the import proceed with the warnings present  
        /// </summary>
        [XmlAttribute]
        public bool DoesContinueWithWarnings = true;
    }

    /// <summary>
    /// Represents the Rule settings.
    /// </summary>
    /// <remarks>Used in Read Options.</remarks>
    [XmlType("MetadataRuleSettings", Namespace = "http://schemas.pelvera.com/SPListM2007/metadatarulesettings/")]
    public class MetadataRuleSettings
    {
        /// <summary>
        /// Specifies whether to Apply Import option.
        /// </summary>
        [XmlAttribute]
        public bool ApplyImportCondition;
        /// <summary>
        ///Specifies whether to Import Only If All Rules Satisfied or Specify The Sub items to be treated as Errors if the Rule Not Satisfied
        /// </summary>
        [XmlAttribute]
        public bool ImportIfRuleSatisfied;

    }

    /// <summary>
    /// Represents the rule settings.
    /// </summary>
    /// <remarks>Used in Read Options.</remarks>
    [XmlType("DeleteRuleSettings", Namespace = "http://schemas.pelvera.com/SPListM2007/deleterulesettings/")]
    public class DeleteRuleSettings
    {
        /// <summary>
        /// Specifies whether to Apply Import option.
        /// </summary>
        [XmlAttribute]
        public bool ApplyImportCondition;
        /// <summary>
        ///Specifies whether to Import Only If All Rules Satisfied or Specify The Sub items to be treated as Errors if the Rule Not Satisfied
        /// </summary>
        [XmlAttribute]
        public bool ImportIfRuleSatisfied;
    }

    /// <summary>
    /// Represents the rule information.
    /// </summary>
    /// <remarks>Used in Read Options.</remarks>
    [XmlType("MetadataRule", Namespace = "http://schemas.pelvera.com/SPListM2007/rule/")]
    public class UpdateRules
    {
        /// <summary>
        /// The empty strings match the field defaults, so a rule built from XML without these
        /// attributes still has non-null values.
        /// </summary>
        public UpdateRules()
        {
            DisplayRule = "";
            InternalRule = "";
        }

        public UpdateRules(string displayRule, string internalRule)
        {
            DisplayRule = displayRule;
            InternalRule = internalRule;
        }
        /// <summary>
        /// Rule expression.
        /// </summary>
        [XmlAttribute]
        public string DisplayRule = "";
        /// <summary>
        /// Specifies the internal rule.
        /// </summary>
        [XmlAttribute]
        public string InternalRule = "";
        /// <summary>
        /// Represents the sub rules of the rule.
        /// </summary>
        [XmlElement]
        public MetadataSubRules SubRules;
    }

    /// <summary>
    /// Represents the delete rule information.
    /// </summary>
    /// <remarks>Used in Read Options.</remarks>
    [XmlType("DeleteMetadataRule", Namespace = "http://schemas.pelvera.com/SPListM2007/rule/")]
    public class DeleteRules
    {
        public DeleteRules()
        {
            DisplayRule = "";
            InternalRule = "";
        }

        public DeleteRules(string displayRule, string internalRule)
        {
            DisplayRule = displayRule;
            InternalRule = internalRule;
        }
        /// <summary>
        /// Rule expression.
        /// </summary>
        [XmlAttribute]
        public string DisplayRule = "";
        /// <summary>
        /// Specifies the internal rule.
        /// </summary>
        [XmlAttribute]
        public string InternalRule = "";
        /// <summary>
        /// Represents the sub rules of the rule.
        /// </summary>
        [XmlElement]
        public MetadataSubRules SubRules;
    }

    /// <summary>
    /// Represents the sub rule information.
    /// </summary>
    /// <remarks>Used in Read Options.</remarks>
    [XmlType("MetadataSubRule", Namespace = "http://schemas.pelvera.com/SPListM2007/subrule/")]
    public class MetadataSubRules
    {
        /// <summary>
        /// Initializes a new instance of MetadataSubRules
        /// </summary>
        public MetadataSubRules()
        {
            DisplayName = "";
            InternalName = "";
            Operator = "";
            Value = "";
            Type = "";
            Relation = "";
        }

        /// <summary>
        /// Initializes a new instance of <seealso cref="MetadataSubRules"/>
        /// </summary>
        /// <param name="displayName">Specifies the display name</param>
        /// <param name="internalName">Specifies the internal name.</param>
        /// <param name="operator">Specifies the operator.</param>
        /// <param name="value">Specifies the value.</param>
        /// <param name="type">Specifies the type.</param>
        /// <param name="relation">Specifies the relation.</param>
        public MetadataSubRules(string displayName, string internalName, string @operator, string value, string type, string relation)
        {
            DisplayName = displayName;
            InternalName = internalName;
            Operator = @operator;
            Value = value;
            Type = type;
            Relation = relation;
        }

        /// <summary>
        /// Indicates the display name of the rule.
        /// </summary>
        [XmlAttribute]
        public string DisplayName = "";

        /// <summary>
        /// Indicates the expression.
        /// </summary>
        [XmlAttribute]
        public string InternalName = "";

        /// <summary>
        /// Indicates the operator used.
        /// </summary>
        [XmlAttribute]
        public string Operator = "";

        /// <summary>
        /// Indicates the value present.
        /// </summary>
        [XmlAttribute]
        public string Value = "";

        /// <summary>
        /// Indicates the type of the column used.
        /// </summary>
        [XmlAttribute]
        public string Type = "";

        /// <summary>
        /// Indicates the amp, and,and or used to combine rulw.
        /// </summary>
        [XmlAttribute]
        public string Relation = "";
    }
}
