namespace Pelvera.SPListM.Updating.Schema {
    using System;

    
    [Serializable()]
	[System.ComponentModel.DesignerCategoryAttribute("code")]
	[System.ComponentModel.ToolboxItem(true)]
	[System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema")]
	[System.Xml.Serialization.XmlRootAttribute("ExportProcessResult")]
	[System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")]
	    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class ExportProcessResult : global::System.Data.DataSet {
        
        private TaskProcessDetailsDataTable tableTaskProcessDetails;
        
        private ListProcessStatisticsDataTable tableListProcessStatistics;
        
        private global::System.Data.SchemaSerializationMode _schemaSerializationMode = global::System.Data.SchemaSerializationMode.IncludeSchema;
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public ExportProcessResult() {
            this.BeginInit();
            this.InitClass();
            System.ComponentModel.CollectionChangeEventHandler schemaChangedHandler = new System.ComponentModel.CollectionChangeEventHandler(this.SchemaChanged);
            base.Tables.CollectionChanged += schemaChangedHandler;
            base.Relations.CollectionChanged += schemaChangedHandler;
            this.EndInit();
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected ExportProcessResult(global::System.Runtime.Serialization.SerializationInfo info, global::System.Runtime.Serialization.StreamingContext context) : 
                base(info, context, false) {
            if ((this.IsBinarySerialized(info, context) == true)) {
                this.InitVars(false);
                System.ComponentModel.CollectionChangeEventHandler schemaChangedHandler1 = new System.ComponentModel.CollectionChangeEventHandler(this.SchemaChanged);
                this.Tables.CollectionChanged += schemaChangedHandler1;
                this.Relations.CollectionChanged += schemaChangedHandler1;
                return;
            }
            string strSchema = ((string)(info.GetValue("XmlSchema", typeof(string))));
            if ((this.DetermineSchemaSerializationMode(info, context) == global::System.Data.SchemaSerializationMode.IncludeSchema)) {
                global::System.Data.DataSet ds = new global::System.Data.DataSet();
                ds.ReadXmlSchema(new global::System.Xml.XmlTextReader(new global::System.IO.StringReader(strSchema)));
                if ((ds.Tables["TaskProcessDetails"] != null)) {
                    base.Tables.Add(new TaskProcessDetailsDataTable(ds.Tables["TaskProcessDetails"]));
                }
                if ((ds.Tables["ListProcessStatistics"] != null)) {
                    base.Tables.Add(new ListProcessStatisticsDataTable(ds.Tables["ListProcessStatistics"]));
                }
                this.DataSetName = ds.DataSetName;
                this.Prefix = ds.Prefix;
                this.Namespace = ds.Namespace;
                this.Locale = ds.Locale;
                this.CaseSensitive = ds.CaseSensitive;
                this.EnforceConstraints = ds.EnforceConstraints;
                this.Merge(ds, false, global::System.Data.MissingSchemaAction.Add);
                this.InitVars();
            }
            else {
                this.ReadXmlSchema(new global::System.Xml.XmlTextReader(new global::System.IO.StringReader(strSchema)));
            }
            this.GetSerializationData(info, context);
            System.ComponentModel.CollectionChangeEventHandler schemaChangedHandler = new System.ComponentModel.CollectionChangeEventHandler(this.SchemaChanged);
            base.Tables.CollectionChanged += schemaChangedHandler;
            this.Relations.CollectionChanged += schemaChangedHandler;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.Browsable(false)]
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Content)]
        public TaskProcessDetailsDataTable TaskProcessDetails {
            get {
                return this.tableTaskProcessDetails;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.Browsable(false)]
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Content)]
        public ListProcessStatisticsDataTable ListProcessStatistics {
            get {
                return this.tableListProcessStatistics;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.Browsable(true)]
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Visible)]
        public override global::System.Data.SchemaSerializationMode SchemaSerializationMode {
            get {
                return this._schemaSerializationMode;
            }
            set {
                this._schemaSerializationMode = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public new global::System.Data.DataTableCollection Tables {
            get {
                return base.Tables;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.DesignerSerializationVisibility(global::System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        public new global::System.Data.DataRelationCollection Relations {
            get {
                return base.Relations;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void InitializeDerivedDataSet() {
            this.BeginInit();
            this.InitClass();
            this.EndInit();
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override global::System.Data.DataSet Clone() {
            ExportProcessResult cln = ((ExportProcessResult)(base.Clone()));
            cln.InitVars();
            cln.SchemaSerializationMode = this.SchemaSerializationMode;
            return cln;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override bool ShouldSerializeTables() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override bool ShouldSerializeRelations() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void ReadXmlSerializable(global::System.Xml.XmlReader reader) {
            if ((this.DetermineSchemaSerializationMode(reader) == global::System.Data.SchemaSerializationMode.IncludeSchema)) {
                this.Reset();
                global::System.Data.DataSet ds = new global::System.Data.DataSet();
                ds.ReadXml(reader);
                if ((ds.Tables["TaskProcessDetails"] != null)) {
                    base.Tables.Add(new TaskProcessDetailsDataTable(ds.Tables["TaskProcessDetails"]));
                }
                if ((ds.Tables["ListProcessStatistics"] != null)) {
                    base.Tables.Add(new ListProcessStatisticsDataTable(ds.Tables["ListProcessStatistics"]));
                }
                this.DataSetName = ds.DataSetName;
                this.Prefix = ds.Prefix;
                this.Namespace = ds.Namespace;
                this.Locale = ds.Locale;
                this.CaseSensitive = ds.CaseSensitive;
                this.EnforceConstraints = ds.EnforceConstraints;
                this.Merge(ds, false, global::System.Data.MissingSchemaAction.Add);
                this.InitVars();
            }
            else {
                this.ReadXml(reader);
                this.InitVars();
            }
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override global::System.Xml.Schema.XmlSchema GetSchemaSerializable() {
            global::System.IO.MemoryStream stream = new global::System.IO.MemoryStream();
            this.WriteXmlSchema(new global::System.Xml.XmlTextWriter(stream, null));
            stream.Position = 0;
            return global::System.Xml.Schema.XmlSchema.Read(new global::System.Xml.XmlTextReader(stream), null);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        internal void InitVars() {
            this.InitVars(true);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        internal void InitVars(bool initTable) {
            this.tableTaskProcessDetails = ((TaskProcessDetailsDataTable)(base.Tables["TaskProcessDetails"]));
            if ((initTable == true)) {
                if ((this.tableTaskProcessDetails != null)) {
                    this.tableTaskProcessDetails.InitVars();
                }
            }
            this.tableListProcessStatistics = ((ListProcessStatisticsDataTable)(base.Tables["ListProcessStatistics"]));
            if ((initTable == true)) {
                if ((this.tableListProcessStatistics != null)) {
                    this.tableListProcessStatistics.InitVars();
                }
            }
        }
            
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void InitClass() {
            this.DataSetName = "ExportProcessResult";
            this.Prefix = "";
            this.Namespace = "http://sharepoint.pelvera.example/listm/service/schema/exportprocessresult";
            this.EnforceConstraints = true;
            this.SchemaSerializationMode = global::System.Data.SchemaSerializationMode.IncludeSchema;
            this.tableTaskProcessDetails = new TaskProcessDetailsDataTable();
            base.Tables.Add(this.tableTaskProcessDetails);
            this.tableListProcessStatistics = new ListProcessStatisticsDataTable();
            base.Tables.Add(this.tableListProcessStatistics);
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializeTaskProcessDetails() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private bool ShouldSerializeListProcessStatistics() {
            return false;
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void SchemaChanged(object sender, System.ComponentModel.CollectionChangeEventArgs e) {
            if ((e.Action == System.ComponentModel.CollectionChangeAction.Remove)) {
                this.InitVars();
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public static global::System.Xml.Schema.XmlSchemaComplexType GetTypedDataSetSchema(global::System.Xml.Schema.XmlSchemaSet xs) {
            ExportProcessResult ds = new ExportProcessResult();
            global::System.Xml.Schema.XmlSchemaComplexType type = new global::System.Xml.Schema.XmlSchemaComplexType();
            global::System.Xml.Schema.XmlSchemaSequence sequence = new global::System.Xml.Schema.XmlSchemaSequence();
            xs.Add(ds.GetSchemaSerializable());
            global::System.Xml.Schema.XmlSchemaAny any = new global::System.Xml.Schema.XmlSchemaAny();
            any.Namespace = ds.Namespace;
            sequence.Items.Add(any);
            type.Particle = sequence;
            return type;
        }
        [global::System.Serializable()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        [global::System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")]
        public class ListProcessStatisticsDataTable : global::System.Data.DataTable, global::System.Collections.IEnumerable {
            
            private global::System.Data.DataColumn columnSourceIndex;
            
            private global::System.Data.DataColumn columnSource;
            
            private global::System.Data.DataColumn columnDestination;
            
            private global::System.Data.DataColumn columnDestinationLibrary;
            
            private global::System.Data.DataColumn columnTotalSize;
            
            private global::System.Data.DataColumn columnExportedSize;
            
            private global::System.Data.DataColumn columnTotalFiles;
            
            private global::System.Data.DataColumn columnFilesExported;
            
            private global::System.Data.DataColumn columnTotalFileVersions;
            
            private global::System.Data.DataColumn columnFileVersionsExported;
            
            private global::System.Data.DataColumn columnTotalFolders;
            
            private global::System.Data.DataColumn columnFoldersCreated;
            
            private global::System.Data.DataColumn columnFilesOverwritten;
            
            private global::System.Data.DataColumn columnFilesIgnored;
            
            private global::System.Data.DataColumn columnTotalErrors;
            
            private global::System.Data.DataColumn columnRemarks;
            
            private global::System.Data.DataColumn columnExportResult;
            
            private global::System.Data.DataColumn columnFilesCreated;
            
            private global::System.Data.DataColumn columnFilesDeleted;
            
            private global::System.Data.DataColumn columnFoldersDeleted;

            public override void EndInit() {
                try {
                    this.SourceIndexColumn.ColumnMapping = global::System.Data.MappingType.Attribute;
                    this.SourceColumn.ColumnMapping = global::System.Data.MappingType.Attribute;
                    this.DestinationColumn.ColumnMapping = global::System.Data.MappingType.Attribute;
                    this.DestinationLibraryColumn.ColumnMapping = global::System.Data.MappingType.Attribute;
                    this.RemarksColumn.ColumnMapping = global::System.Data.MappingType.Attribute;
                    this.ExportResultColumn.ColumnMapping = global::System.Data.MappingType.Attribute;
                }
                catch ( Exception e ) {
                    global::Logging.LogManager.GetInstance
                    ().WriteToLog( "Pelvera.SPListM.Updating.Schema" , "ListProcessStatisticsDataTable" ,
                     e.Message );
                } finally {
                    base.EndInit( );
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public ListProcessStatisticsDataTable() {
                this.TableName = "ListProcessStatistics";
                this.BeginInit();
                this.InitClass();
                this.EndInit();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal ListProcessStatisticsDataTable(global::System.Data.DataTable table) {
                this.TableName = table.TableName;
                if ((table.CaseSensitive != table.DataSet.CaseSensitive)) {
                    this.CaseSensitive = table.CaseSensitive;
                }
                if ((table.Locale.ToString() != table.DataSet.Locale.ToString())) {
                    this.Locale = table.Locale;
                }
                if ((table.Namespace != table.DataSet.Namespace)) {
                    this.Namespace = table.Namespace;
                }
                this.Prefix = table.Prefix;
                this.MinimumCapacity = table.MinimumCapacity;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected ListProcessStatisticsDataTable(global::System.Runtime.Serialization.SerializationInfo info, global::System.Runtime.Serialization.StreamingContext context) : 
                    base(info, context) {
                this.InitVars();
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn SourceIndexColumn {
                get {
                    return this.columnSourceIndex;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn SourceColumn {
                get {
                    return this.columnSource;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn DestinationColumn {
                get {
                    return this.columnDestination;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn DestinationLibraryColumn {
                get {
                    return this.columnDestinationLibrary;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn TotalSizeColumn {
                get {
                    return this.columnTotalSize;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn ExportedSizeColumn {
                get {
                    return this.columnExportedSize;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn TotalFilesColumn {
                get {
                    return this.columnTotalFiles;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn FilesExportedColumn {
                get {
                    return this.columnFilesExported;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn TotalFileVersionsColumn {
                get {
                    return this.columnTotalFileVersions;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn FileVersionsExportedColumn {
                get {
                    return this.columnFileVersionsExported;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn TotalFoldersColumn {
                get {
                    return this.columnTotalFolders;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn FoldersCreatedColumn {
                get {
                    return this.columnFoldersCreated;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn FilesOverwrittenColumn {
                get {
                    return this.columnFilesOverwritten;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn FilesIgnoredColumn {
                get {
                    return this.columnFilesIgnored;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn TotalErrorsColumn {
                get {
                    return this.columnTotalErrors;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn RemarksColumn {
                get {
                    return this.columnRemarks;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn ExportResultColumn {
                get {
                    return this.columnExportResult;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn FilesCreatedColumn {
                get {
                    return this.columnFilesCreated;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn FilesDeletedColumn {
                get {
                    return this.columnFilesDeleted;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn FoldersDeletedColumn {
                get {
                    return this.columnFoldersDeleted;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.ComponentModel.Browsable(false)]
            public int Count {
                get {
                    return this.Rows.Count;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public ListProcessStatisticsRow this[int index] {
                get {
                    return ((ListProcessStatisticsRow)(this.Rows[index]));
                }
            }
            
            public event ListProcessStatisticsRowChangeEventHandler ListProcessStatisticsRowChanging;
            
            public event ListProcessStatisticsRowChangeEventHandler ListProcessStatisticsRowChanged;
            
            public event ListProcessStatisticsRowChangeEventHandler ListProcessStatisticsRowDeleting;
            
            public event ListProcessStatisticsRowChangeEventHandler ListProcessStatisticsRowDeleted;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void AddListProcessStatisticsRow(ListProcessStatisticsRow row) {
                this.Rows.Add(row);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public ListProcessStatisticsRow AddListProcessStatisticsRow(string SourceIndex, string Source, string Destination, string DestinationLibrary, int TotalSize, int ExportedSize, int TotalFiles, int FilesExported, int TotalFileVersions, int FileVersionsExported, int TotalFolders, int FoldersCreated, int FilesOverwritten, int FilesIgnored, int TotalErrors, string Remarks, int ExportResult, int FilesCreated, int FilesDeleted, int FoldersDeleted) {
                ListProcessStatisticsRow rowListProcessStatisticsRow = ((ListProcessStatisticsRow)(this.NewRow()));
                rowListProcessStatisticsRow.ItemArray = new object[] {
                        SourceIndex,
                        Source,
                        Destination,
                        DestinationLibrary,
                        TotalSize,
                        ExportedSize,
                        TotalFiles,
                        FilesExported,
                        TotalFileVersions,
                        FileVersionsExported,
                        TotalFolders,
                        FoldersCreated,
                        FilesOverwritten,
                        FilesIgnored,
                        TotalErrors,
                        Remarks,
                        ExportResult,
                        FilesCreated,
                        FilesDeleted,
                        FoldersDeleted};
                this.Rows.Add(rowListProcessStatisticsRow);
                return rowListProcessStatisticsRow;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public virtual global::System.Collections.IEnumerator GetEnumerator() {
                return this.Rows.GetEnumerator();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public override global::System.Data.DataTable Clone() {
                ListProcessStatisticsDataTable cln = ((ListProcessStatisticsDataTable)(base.Clone()));
                cln.InitVars();
                return cln;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override global::System.Data.DataTable CreateInstance() {
                return new ListProcessStatisticsDataTable();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal void InitVars() {
                this.columnSourceIndex = base.Columns["SourceIndex"];
                this.columnSource = base.Columns["Source"];
                this.columnDestination = base.Columns["Destination"];
                this.columnDestinationLibrary = base.Columns["DestinationLibrary"];
                this.columnTotalSize = base.Columns["TotalSize"];
                this.columnExportedSize = base.Columns["ExportedSize"];
                this.columnTotalFiles = base.Columns["TotalFiles"];
                this.columnFilesExported = base.Columns["FilesExported"];
                this.columnTotalFileVersions = base.Columns["TotalFileVersions"];
                this.columnFileVersionsExported = base.Columns["FileVersionsExported"];
                this.columnTotalFolders = base.Columns["TotalFolders"];
                this.columnFoldersCreated = base.Columns["FoldersCreated"];
                this.columnFilesOverwritten = base.Columns["FilesOverwritten"];
                this.columnFilesIgnored = base.Columns["FilesIgnored"];
                this.columnTotalErrors = base.Columns["TotalErrors"];
                this.columnRemarks = base.Columns["Remarks"];
                this.columnExportResult = base.Columns["ExportResult"];
                this.columnFilesCreated = base.Columns["FilesCreated"];
                this.columnFilesDeleted = base.Columns["FilesDeleted"];
                this.columnFoldersDeleted = base.Columns["FoldersDeleted"];
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            private void InitClass() {
                this.columnSourceIndex = new global::System.Data.DataColumn("SourceIndex", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnSourceIndex);
                this.columnSource = new global::System.Data.DataColumn("Source", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnSource);
                this.columnDestination = new global::System.Data.DataColumn("Destination", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnDestination);
                this.columnDestinationLibrary = new global::System.Data.DataColumn("DestinationLibrary", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnDestinationLibrary);
                this.columnTotalSize = new global::System.Data.DataColumn("TotalSize", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnTotalSize);
                this.columnExportedSize = new global::System.Data.DataColumn("ExportedSize", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnExportedSize);
                this.columnTotalFiles = new global::System.Data.DataColumn("TotalFiles", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnTotalFiles);
                this.columnFilesExported = new global::System.Data.DataColumn("FilesExported", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnFilesExported);
                this.columnTotalFileVersions = new global::System.Data.DataColumn("TotalFileVersions", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnTotalFileVersions);
                this.columnFileVersionsExported = new global::System.Data.DataColumn("FileVersionsExported", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnFileVersionsExported);
                this.columnTotalFolders = new global::System.Data.DataColumn("TotalFolders", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnTotalFolders);
                this.columnFoldersCreated = new global::System.Data.DataColumn("FoldersCreated", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnFoldersCreated);
                this.columnFilesOverwritten = new global::System.Data.DataColumn("FilesOverwritten", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnFilesOverwritten);
                this.columnFilesIgnored = new global::System.Data.DataColumn("FilesIgnored", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnFilesIgnored);
                this.columnTotalErrors = new global::System.Data.DataColumn("TotalErrors", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnTotalErrors);
                this.columnRemarks = new global::System.Data.DataColumn("Remarks", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnRemarks);
                this.columnExportResult = new global::System.Data.DataColumn("ExportResult", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnExportResult);
                this.columnFilesCreated = new global::System.Data.DataColumn("FilesCreated", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnFilesCreated);
                this.columnFilesDeleted = new global::System.Data.DataColumn("FilesDeleted", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnFilesDeleted);
                this.columnFoldersDeleted = new global::System.Data.DataColumn("FoldersDeleted", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnFoldersDeleted);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public ListProcessStatisticsRow NewListProcessStatisticsRow() {
                return ((ListProcessStatisticsRow)(this.NewRow()));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override global::System.Data.DataRow NewRowFromBuilder(global::System.Data.DataRowBuilder builder) {
                return new ListProcessStatisticsRow(builder);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override global::System.Type GetRowType() {
                return typeof(ListProcessStatisticsRow);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowChanged(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowChanged(e);
                if ((this.ListProcessStatisticsRowChanged != null)) {
                    this.ListProcessStatisticsRowChanged(this, new ListProcessStatisticsRowChangeEvent(((ListProcessStatisticsRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowChanging(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowChanging(e);
                if ((this.ListProcessStatisticsRowChanging != null)) {
                    this.ListProcessStatisticsRowChanging(this, new ListProcessStatisticsRowChangeEvent(((ListProcessStatisticsRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowDeleted(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowDeleted(e);
                if ((this.ListProcessStatisticsRowDeleted != null)) {
                    this.ListProcessStatisticsRowDeleted(this, new ListProcessStatisticsRowChangeEvent(((ListProcessStatisticsRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowDeleting(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowDeleting(e);
                if ((this.ListProcessStatisticsRowDeleting != null)) {
                    this.ListProcessStatisticsRowDeleting(this, new ListProcessStatisticsRowChangeEvent(((ListProcessStatisticsRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void RemoveListProcessStatisticsRow(ListProcessStatisticsRow row) {
                this.Rows.Remove(row);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public static global::System.Xml.Schema.XmlSchemaComplexType GetTypedTableSchema(global::System.Xml.Schema.XmlSchemaSet xs) {
                global::System.Xml.Schema.XmlSchemaComplexType type = new global::System.Xml.Schema.XmlSchemaComplexType();
                global::System.Xml.Schema.XmlSchemaSequence sequence = new global::System.Xml.Schema.XmlSchemaSequence();
                ExportProcessResult ds = new ExportProcessResult();
                xs.Add(ds.GetSchemaSerializable());
                global::System.Xml.Schema.XmlSchemaAny any = new global::System.Xml.Schema.XmlSchemaAny();
                any.Namespace = "http://www.w3.org/2001/XMLSchema";
                any.MinOccurs = new decimal(0);
                any.MaxOccurs = decimal.MaxValue;
                any.ProcessContents = global::System.Xml.Schema.XmlSchemaContentProcessing.Lax;
                sequence.Items.Add(any);
                global::System.Xml.Schema.XmlSchemaAny any1 = new global::System.Xml.Schema.XmlSchemaAny();
                any1.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1";
                any1.MinOccurs = new decimal(1);
                any1.ProcessContents = global::System.Xml.Schema.XmlSchemaContentProcessing.Lax;
                sequence.Items.Add(any1);
                global::System.Xml.Schema.XmlSchemaAttribute attribute1 = new global::System.Xml.Schema.XmlSchemaAttribute();
                attribute1.Name = "namespace";
                attribute1.FixedValue = ds.Namespace;
                type.Attributes.Add(attribute1);
                global::System.Xml.Schema.XmlSchemaAttribute attribute2 = new global::System.Xml.Schema.XmlSchemaAttribute();
                attribute2.Name = "tableTypeName";
                attribute2.FixedValue = "ListProcessStatisticsDataTable";
                type.Attributes.Add(attribute2);
                type.Particle = sequence;
                return type;
            }
        }
        
        [global::System.Serializable()]
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        [global::System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")]
        public class TaskProcessDetailsDataTable : global::System.Data.DataTable, global::System.Collections.IEnumerable {
            
            private global::System.Data.DataColumn columnDoesBatchFileExist;
            
            private global::System.Data.DataColumn columnDoesMetadataFileExist;
            
            private global::System.Data.DataColumn columnDoesContainExtractionError;
            
            private global::System.Data.DataColumn columnTotalTaskErrorCount;
            
            private global::System.Data.DataColumn columnSourceDomainUserName;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public TaskProcessDetailsDataTable() {
                this.TableName = "TaskProcessDetails";
                this.BeginInit();
                this.InitClass();
                this.EndInit();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal TaskProcessDetailsDataTable(global::System.Data.DataTable table) {
                this.TableName = table.TableName;
                if ((table.CaseSensitive != table.DataSet.CaseSensitive)) {
                    this.CaseSensitive = table.CaseSensitive;
                }
                if ((table.Locale.ToString() != table.DataSet.Locale.ToString())) {
                    this.Locale = table.Locale;
                }
                if ((table.Namespace != table.DataSet.Namespace)) {
                    this.Namespace = table.Namespace;
                }
                this.Prefix = table.Prefix;
                this.MinimumCapacity = table.MinimumCapacity;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected TaskProcessDetailsDataTable(global::System.Runtime.Serialization.SerializationInfo info, global::System.Runtime.Serialization.StreamingContext context) : 
                    base(info, context) {
                this.InitVars();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn DoesBatchFileExistColumn {
                get {
                    return this.columnDoesBatchFileExist;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn DoesMetadataFileExistColumn {
                get {
                    return this.columnDoesMetadataFileExist;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn DoesContainExtractionErrorColumn {
                get {
                    return this.columnDoesContainExtractionError;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn TotalTaskErrorCountColumn {
                get {
                    return this.columnTotalTaskErrorCount;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataColumn SourceDomainUserNameColumn {
                get {
                    return this.columnSourceDomainUserName;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            [global::System.ComponentModel.Browsable(false)]
            public int Count {
                get {
                    return this.Rows.Count;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public TaskProcessDetailsRow this[int index] {
                get {
                    return ((TaskProcessDetailsRow)(this.Rows[index]));
                }
            }
            
            public event TaskProcessDetailsRowChangeEventHandler TaskProcessDetailsRowChanging;
            
            public event TaskProcessDetailsRowChangeEventHandler TaskProcessDetailsRowChanged;
            
            public event TaskProcessDetailsRowChangeEventHandler TaskProcessDetailsRowDeleting;
            
            public event TaskProcessDetailsRowChangeEventHandler TaskProcessDetailsRowDeleted;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void AddTaskProcessDetailsRow(TaskProcessDetailsRow row) {
                this.Rows.Add(row);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public TaskProcessDetailsRow AddTaskProcessDetailsRow(string DoesBatchFileExist, string DoesMetadataFileExist, bool DoesContainExtractionError, int TotalTaskErrorCount, string SourceDomainUserName) {
                TaskProcessDetailsRow rowTaskProcessDetailsRow = ((TaskProcessDetailsRow)(this.NewRow()));
                rowTaskProcessDetailsRow.ItemArray = new object[] {
                        DoesBatchFileExist,
                        DoesMetadataFileExist,
                        DoesContainExtractionError,
                        TotalTaskErrorCount,
                        SourceDomainUserName};
                this.Rows.Add(rowTaskProcessDetailsRow);
                return rowTaskProcessDetailsRow;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public virtual global::System.Collections.IEnumerator GetEnumerator() {
                return this.Rows.GetEnumerator();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public override global::System.Data.DataTable Clone() {
                TaskProcessDetailsDataTable cln = ((TaskProcessDetailsDataTable)(base.Clone()));
                cln.InitVars();
                return cln;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override global::System.Data.DataTable CreateInstance() {
                return new TaskProcessDetailsDataTable();
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal void InitVars() {
                this.columnDoesBatchFileExist = base.Columns["DoesBatchFileExist"];
                this.columnDoesMetadataFileExist = base.Columns["DoesMetadataFileExist"];
                this.columnDoesContainExtractionError = base.Columns["DoesContainExtractionError"];
                this.columnTotalTaskErrorCount = base.Columns["TotalTaskErrorCount"];
                this.columnSourceDomainUserName = base.Columns["SourceDomainUserName"];
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            private void InitClass() {
                this.columnDoesBatchFileExist = new global::System.Data.DataColumn("DoesBatchFileExist", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnDoesBatchFileExist);
                this.columnDoesMetadataFileExist = new global::System.Data.DataColumn("DoesMetadataFileExist", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnDoesMetadataFileExist);
                this.columnDoesContainExtractionError = new global::System.Data.DataColumn("DoesContainExtractionError", typeof(bool), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnDoesContainExtractionError);
                this.columnTotalTaskErrorCount = new global::System.Data.DataColumn("TotalTaskErrorCount", typeof(int), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnTotalTaskErrorCount);
                this.columnSourceDomainUserName = new global::System.Data.DataColumn("SourceDomainUserName", typeof(string), null, global::System.Data.MappingType.Element);
                base.Columns.Add(this.columnSourceDomainUserName);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public TaskProcessDetailsRow NewTaskProcessDetailsRow() {
                return ((TaskProcessDetailsRow)(this.NewRow()));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override global::System.Data.DataRow NewRowFromBuilder(global::System.Data.DataRowBuilder builder) {
                return new TaskProcessDetailsRow(builder);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override global::System.Type GetRowType() {
                return typeof(TaskProcessDetailsRow);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowChanged(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowChanged(e);
                if ((this.TaskProcessDetailsRowChanged != null)) {
                    this.TaskProcessDetailsRowChanged(this, new TaskProcessDetailsRowChangeEvent(((TaskProcessDetailsRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowChanging(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowChanging(e);
                if ((this.TaskProcessDetailsRowChanging != null)) {
                    this.TaskProcessDetailsRowChanging(this, new TaskProcessDetailsRowChangeEvent(((TaskProcessDetailsRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowDeleted(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowDeleted(e);
                if ((this.TaskProcessDetailsRowDeleted != null)) {
                    this.TaskProcessDetailsRowDeleted(this, new TaskProcessDetailsRowChangeEvent(((TaskProcessDetailsRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            protected override void OnRowDeleting(global::System.Data.DataRowChangeEventArgs e) {
                base.OnRowDeleting(e);
                if ((this.TaskProcessDetailsRowDeleting != null)) {
                    this.TaskProcessDetailsRowDeleting(this, new TaskProcessDetailsRowChangeEvent(((TaskProcessDetailsRow)(e.Row)), e.Action));
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void RemoveTaskProcessDetailsRow(TaskProcessDetailsRow row) {
                this.Rows.Remove(row);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public static global::System.Xml.Schema.XmlSchemaComplexType GetTypedTableSchema(global::System.Xml.Schema.XmlSchemaSet xs) {
                global::System.Xml.Schema.XmlSchemaComplexType type = new global::System.Xml.Schema.XmlSchemaComplexType();
                global::System.Xml.Schema.XmlSchemaSequence sequence = new global::System.Xml.Schema.XmlSchemaSequence();
                ExportProcessResult ds = new ExportProcessResult();
                xs.Add(ds.GetSchemaSerializable());
                global::System.Xml.Schema.XmlSchemaAny any = new global::System.Xml.Schema.XmlSchemaAny();
                any.Namespace = "http://www.w3.org/2001/XMLSchema";
                any.MinOccurs = new decimal(0);
                any.MaxOccurs = decimal.MaxValue;
                any.ProcessContents = global::System.Xml.Schema.XmlSchemaContentProcessing.Lax;
                sequence.Items.Add(any);
                global::System.Xml.Schema.XmlSchemaAny any1 = new global::System.Xml.Schema.XmlSchemaAny();
                any1.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1";
                any1.MinOccurs = new decimal(1);
                any1.ProcessContents = global::System.Xml.Schema.XmlSchemaContentProcessing.Lax;
                sequence.Items.Add(any1);
                global::System.Xml.Schema.XmlSchemaAttribute attribute1 = new global::System.Xml.Schema.XmlSchemaAttribute();
                attribute1.Name = "namespace";
                attribute1.FixedValue = ds.Namespace;
                type.Attributes.Add(attribute1);
                global::System.Xml.Schema.XmlSchemaAttribute attribute2 = new global::System.Xml.Schema.XmlSchemaAttribute();
                attribute2.Name = "tableTypeName";
                attribute2.FixedValue = "TaskProcessDetailsDataTable";
                type.Attributes.Add(attribute2);
                type.Particle = sequence;
                return type;
            }
        }
        
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class ListProcessStatisticsRow : global::System.Data.DataRow {
            
            private ListProcessStatisticsDataTable tableListProcessStatistics;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal ListProcessStatisticsRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tableListProcessStatistics = ((ListProcessStatisticsDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string SourceIndex {
                get {
                    try {
                        return ((string)(this[this.tableListProcessStatistics.SourceIndexColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'SourceIndex\' in table \'ListProcessStatistics\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.SourceIndexColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Source {
                get {
                    try {
                        return ((string)(this[this.tableListProcessStatistics.SourceColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'Source\' in table \'ListProcessStatistics\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.SourceColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Destination {
                get {
                    try {
                        return ((string)(this[this.tableListProcessStatistics.DestinationColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'Destination\' in table \'ListProcessStatistics\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.DestinationColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string DestinationLibrary {
                get {
                    try {
                        return ((string)(this[this.tableListProcessStatistics.DestinationLibraryColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'DestinationLibrary\' in table \'ListProcessStatistics\' is DBN" +
                                "ull.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.DestinationLibraryColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int TotalSize {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.TotalSizeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'TotalSize\' in table \'ListProcessStatistics\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.TotalSizeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ExportedSize {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.ExportedSizeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'ExportedSize\' in table \'ListProcessStatistics\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.ExportedSizeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int TotalFiles {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.TotalFilesColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'TotalFiles\' in table \'ListProcessStatistics\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.TotalFilesColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int FilesExported {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.FilesExportedColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'FilesExported\' in table \'ListProcessStatistics\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.FilesExportedColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int TotalFileVersions {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.TotalFileVersionsColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'TotalFileVersions\' in table \'ListProcessStatistics\' is D" +
                                "BNull.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.TotalFileVersionsColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int FileVersionsExported {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.FileVersionsExportedColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'FileVersionsExported\' in table \'ListProcessStatistics\' is" +
                                " DBNull.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.FileVersionsExportedColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int TotalFolders {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.TotalFoldersColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'TotalFolders\' in table \'ListProcessStatistics\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.TotalFoldersColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int FoldersCreated {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.FoldersCreatedColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'FoldersCreated\' in table \'ListProcessStatistics\' is DBNul" +
                                "l.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.FoldersCreatedColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int FilesOverwritten {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.FilesOverwrittenColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'FilesOverwritten\' in table \'ListProcessStatistics\' is DB" +
                                "Null.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.FilesOverwrittenColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int FilesIgnored {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.FilesIgnoredColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'FilesIgnored\' in table \'ListProcessStatistics\' is DBNul" +
                                "l.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.FilesIgnoredColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int TotalErrors {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.TotalErrorsColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'TotalErrors\' in table \'ListProcessStatistics\' is DBNull" +
                                ".", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.TotalErrorsColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Remarks {
                get {
                    try {
                        return ((string)(this[this.tableListProcessStatistics.RemarksColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'Remarks\' in table \'ListProcessStatistics\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.RemarksColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ExportResult {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.ExportResultColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'ExportResult\' in table \'ListProcessStatistics\' is DBNull" +
                                ".", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.ExportResultColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int FilesCreated {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.FilesCreatedColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'FilesCreated\' in table \'ListProcessStatistics\' is DBNul" +
                                "l.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.FilesCreatedColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int FilesDeleted {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.FilesDeletedColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'FilesDeleted\' in table \'ListProcessStatistics\' is DBNull" +
                                ".", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.FilesDeletedColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int FoldersDeleted {
                get {
                    try {
                        return ((int)(this[this.tableListProcessStatistics.FoldersDeletedColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'FoldersDeleted\' in table \'ListProcessStatistics\' is DBNu" +
                                "ll.", e);
                    }
                }
                set {
                    this[this.tableListProcessStatistics.FoldersDeletedColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsSourceIndexNull() {
                return this.IsNull(this.tableListProcessStatistics.SourceIndexColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetSourceIndexNull() {
                this[this.tableListProcessStatistics.SourceIndexColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsSourceNull() {
                return this.IsNull(this.tableListProcessStatistics.SourceColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetSourceNull() {
                this[this.tableListProcessStatistics.SourceColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDestinationNull() {
                return this.IsNull(this.tableListProcessStatistics.DestinationColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDestinationNull() {
                this[this.tableListProcessStatistics.DestinationColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDestinationLibraryNull() {
                return this.IsNull(this.tableListProcessStatistics.DestinationLibraryColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDestinationLibraryNull() {
                this[this.tableListProcessStatistics.DestinationLibraryColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTotalSizeNull() {
                return this.IsNull(this.tableListProcessStatistics.TotalSizeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTotalSizeNull() {
                this[this.tableListProcessStatistics.TotalSizeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsExportedSizeNull() {
                return this.IsNull(this.tableListProcessStatistics.ExportedSizeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetExportedSizeNull() {
                this[this.tableListProcessStatistics.ExportedSizeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTotalFilesNull() {
                return this.IsNull(this.tableListProcessStatistics.TotalFilesColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTotalFilesNull() {
                this[this.tableListProcessStatistics.TotalFilesColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFilesExportedNull() {
                return this.IsNull(this.tableListProcessStatistics.FilesExportedColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFilesExportedNull() {
                this[this.tableListProcessStatistics.FilesExportedColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTotalFileVersionsNull() {
                return this.IsNull(this.tableListProcessStatistics.TotalFileVersionsColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTotalFileVersionsNull() {
                this[this.tableListProcessStatistics.TotalFileVersionsColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFileVersionsExportedNull() {
                return this.IsNull(this.tableListProcessStatistics.FileVersionsExportedColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFileVersionsExportedNull() {
                this[this.tableListProcessStatistics.FileVersionsExportedColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTotalFoldersNull() {
                return this.IsNull(this.tableListProcessStatistics.TotalFoldersColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTotalFoldersNull() {
                this[this.tableListProcessStatistics.TotalFoldersColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFoldersCreatedNull() {
                return this.IsNull(this.tableListProcessStatistics.FoldersCreatedColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFoldersCreatedNull() {
                this[this.tableListProcessStatistics.FoldersCreatedColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFilesOverwrittenNull() {
                return this.IsNull(this.tableListProcessStatistics.FilesOverwrittenColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFilesOverwrittenNull() {
                this[this.tableListProcessStatistics.FilesOverwrittenColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFilesIgnoredNull() {
                return this.IsNull(this.tableListProcessStatistics.FilesIgnoredColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFilesIgnoredNull() {
                this[this.tableListProcessStatistics.FilesIgnoredColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTotalErrorsNull() {
                return this.IsNull(this.tableListProcessStatistics.TotalErrorsColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTotalErrorsNull() {
                this[this.tableListProcessStatistics.TotalErrorsColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsRemarksNull() {
                return this.IsNull(this.tableListProcessStatistics.RemarksColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetRemarksNull() {
                this[this.tableListProcessStatistics.RemarksColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsExportResultNull() {
                return this.IsNull(this.tableListProcessStatistics.ExportResultColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetExportResultNull() {
                this[this.tableListProcessStatistics.ExportResultColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFilesCreatedNull() {
                return this.IsNull(this.tableListProcessStatistics.FilesCreatedColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFilesCreatedNull() {
                this[this.tableListProcessStatistics.FilesCreatedColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFilesDeletedNull() {
                return this.IsNull(this.tableListProcessStatistics.FilesDeletedColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFilesDeletedNull() {
                this[this.tableListProcessStatistics.FilesDeletedColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFoldersDeletedNull() {
                return this.IsNull(this.tableListProcessStatistics.FoldersDeletedColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFoldersDeletedNull() {
                this[this.tableListProcessStatistics.FoldersDeletedColumn] = global::System.Convert.DBNull;
            }
        }
        
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class TaskProcessDetailsRow : global::System.Data.DataRow {
            
            private TaskProcessDetailsDataTable tableTaskProcessDetails;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal TaskProcessDetailsRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                this.tableTaskProcessDetails = ((TaskProcessDetailsDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string DoesBatchFileExist {
                get {
                    if ((this.IsDoesBatchFileExistNull() == true)) {
                        return string.Empty;
                    }
                    return ((string)(this[this.tableTaskProcessDetails.DoesBatchFileExistColumn]));
                }
                set {
                    this[this.tableTaskProcessDetails.DoesBatchFileExistColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string DoesMetadataFileExist {
                get {
                    if ((this.IsDoesMetadataFileExistNull() == true)) {
                        return string.Empty;
                    }
                    return ((string)(this[this.tableTaskProcessDetails.DoesMetadataFileExistColumn]));
                }
                set {
                    this[this.tableTaskProcessDetails.DoesMetadataFileExistColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool DoesContainExtractionError {
                get {
                    try {
                        return ((bool)(this[this.tableTaskProcessDetails.DoesContainExtractionErrorColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'DoesContainExtractionError\' in table \'TaskProcessDetails\' is" +
                                " DBNull.", e);
                    }
                }
                set {
                    this[this.tableTaskProcessDetails.DoesContainExtractionErrorColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int TotalTaskErrorCount {
                get {
                    try {
                        return ((int)(this[this.tableTaskProcessDetails.TotalTaskErrorCountColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("Value for column \'TotalTaskErrorCount\' in table \'TaskProcessDetails\' is DBNu" +
                                "ll.", e);
                    }
                }
                set {
                    this[this.tableTaskProcessDetails.TotalTaskErrorCountColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string SourceDomainUserName {
                get {
                    if ((this.IsSourceDomainUserNameNull() == true)) {
                        return string.Empty;
                    }
                    return ((string)(this[this.tableTaskProcessDetails.SourceDomainUserNameColumn]));
                }
                set {
                    this[this.tableTaskProcessDetails.SourceDomainUserNameColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDoesBatchFileExistNull() {
                return this.IsNull(this.tableTaskProcessDetails.DoesBatchFileExistColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDoesBatchFileExistNull() {
                this[this.tableTaskProcessDetails.DoesBatchFileExistColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDoesMetadataFileExistNull() {
                return this.IsNull(this.tableTaskProcessDetails.DoesMetadataFileExistColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDoesMetadataFileExistNull() {
                this[this.tableTaskProcessDetails.DoesMetadataFileExistColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDoesContainExtractionErrorNull() {
                return this.IsNull(this.tableTaskProcessDetails.DoesContainExtractionErrorColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDoesContainExtractionErrorNull() {
                this[this.tableTaskProcessDetails.DoesContainExtractionErrorColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTotalTaskErrorCountNull() {
                return this.IsNull(this.tableTaskProcessDetails.TotalTaskErrorCountColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTotalTaskErrorCountNull() {
                this[this.tableTaskProcessDetails.TotalTaskErrorCountColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsSourceDomainUserNameNull() {
                return this.IsNull(this.tableTaskProcessDetails.SourceDomainUserNameColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetSourceDomainUserNameNull() {
                this[this.tableTaskProcessDetails.SourceDomainUserNameColumn] = global::System.Convert.DBNull;
            }
        }
        
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class TaskProcessDetailsRowChangeEvent : global::System.EventArgs {
            
            private TaskProcessDetailsRow eventRow;
            
            private global::System.Data.DataRowAction eventAction;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public TaskProcessDetailsRowChangeEvent(TaskProcessDetailsRow row, global::System.Data.DataRowAction action) {
                this.eventRow = row;
                this.eventAction = action;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public TaskProcessDetailsRow Row {
                get {
                    return this.eventRow;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataRowAction Action {
                get {
                    return this.eventAction;
                }
            }
        }
        
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class ListProcessStatisticsRowChangeEvent : global::System.EventArgs {
            
            private ListProcessStatisticsRow eventRow;
            
            private global::System.Data.DataRowAction eventAction;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public ListProcessStatisticsRowChangeEvent(ListProcessStatisticsRow row, global::System.Data.DataRowAction action) {
                this.eventRow = row;
                this.eventAction = action;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public ListProcessStatisticsRow Row {
                get {
                    return this.eventRow;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::System.Data.DataRowAction Action {
                get {
                    return this.eventAction;
                }
            }
        }
        
        public delegate void ListProcessStatisticsRowChangeEventHandler(object sender, ListProcessStatisticsRowChangeEvent e);
        
        public delegate void TaskProcessDetailsRowChangeEventHandler(object sender, TaskProcessDetailsRowChangeEvent e);
    }
}

#pragma warning restore 1591
