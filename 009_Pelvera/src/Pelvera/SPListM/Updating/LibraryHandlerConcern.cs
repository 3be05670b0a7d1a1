/*
 * Records what an update run does: per-item outcomes go to delimited text logs, and library
 * settings and run statistics are kept in two DataSets that are rewritten as XML files.
 * CreateTaskActivityPersistance sets the folders and opens the task, failure and failure-detail
 * writers, and InitializeLibrarySettings and InitializeOperationResultSchema create the DataSets
 * and cache their tables. These must run before the logging and relation methods, and
 * CloseTaskActivityPersistance releases the writers and result objects at the end. Each item's
 * fields are set on shared instance state, then LogTaskProcessResultActivity writes them, counts
 * failures, updates failed-attempt tracking and refreshes the statistics XML. Progress and user
 * identity are reported through the current TaskRunner.
 */
using System;
using System.Data;
using System.IO;
using System.Text;
using System.Xml;
using System.Web;
using App.Core;
using App.SharePoint.Sync;
using Logging;
using Pelvera.Office.SharePoint.Remoting;
using Pelvera.Office.SharePoint.Remoting.ListManagement;
using Pelvera.SPListM.Updating.Schema;
using App.VersionHistory;

namespace Pelvera.SPListM.Updating
{
    public partial class Updater
    {
        /// <summary>
        /// Event source through which progress and task status are raised by UpdateCopyStatus and
        /// IdentifyCommandLineExecutionResults.
        /// </summary>
        public TaskRunner TaskRunnerEventSource
        {
            get { return currentTaskRunnerEventSource; }
        }

        /// <summary>
        /// Result DataSet created by InitializeOperationResultSchema; it is null before that call
        /// and again after CloseTaskActivityPersistance.
        /// </summary>
        public ExportProcessResult ExportResult
        {
            get { return exportProcessResult; }
        }
        
        /// <summary>
        /// Returns true only when all three writers were opened. On an exception it logs the
        /// message and returns false, and any writer opened before the failure stays assigned.
        /// </summary>
        public bool CreateTaskActivityPersistance(string activityLogPath)
        {
            bool RetVal = false;
            try
            {
                // The tasks folder holds the three text logs, while the library folder receives
                // the XML files written by LogLibrarySettingsActivity and
                // ProcessDestinationinformation. Only the tasks folder is created here.
                detailedActivityPath = activityLogPath + StringTable.TasksFolderSuffix();
                summaryActivityPath = activityLogPath + StringTable.LibraryFolderSuffix();
                logsFolder = activityLogPath;

                if (!Directory.Exists(detailedActivityPath))
                {
                    Directory.CreateDirectory(detailedActivityPath);
                }

                // An empty configured separator falls back to the default so that header and
                // record columns still split. The same fallback is repeated in each writer method.
                string separator = DelimiterSettings.GetFieldSeparator();
                if (separator == string.Empty)
                    separator = StringTable.DefaultSeparator();

                //task
                taskStreamWriter = new StreamWriter(detailedActivityPath + StringTable.TasksFileName(), false, Encoding.Unicode);
                // The header lists eight columns in the order the TaskRecordFormat arguments are
                // later supplied, so changing one requires changing the other.
                taskStreamWriter.WriteLine(TextFormatter.ToText(StringTable.TaskHeaderField1()) + separator + TextFormatter.ToText(StringTable.TaskHeaderField2()) + separator
        + TextFormatter.ToText(StringTable.TaskHeaderField3()) + separator + TextFormatter.ToText(StringTable.TaskHeaderField4()) + separator
        + TextFormatter.ToText(StringTable.GuidColumnName()) + separator + TextFormatter.ToText(StringTable.TaskHeaderField6()) + separator
        + TextFormatter.ToText(StringTable.TaskHeaderField7()) + separator + TextFormatter.ToText(StringTable.TaskHeaderField8()));
                taskStreamWriter.Flush();

                //task failure
                failureStreamWriter = new StreamWriter(detailedActivityPath + StringTable.FailuresFileName(), false, Encoding.Unicode);
                failureStreamWriter.WriteLine(TextFormatter.ToText(StringTable.TaskHeaderField1()) + separator + TextFormatter.ToText(StringTable.TaskHeaderField2()) + separator
        + TextFormatter.ToText(StringTable.TaskHeaderField3()) + separator + TextFormatter.ToText(StringTable.TaskHeaderField4()) + separator
        + TextFormatter.ToText(StringTable.GuidColumnName()) + separator + TextFormatter.ToText(StringTable.TaskHeaderField6()) + separator
        + TextFormatter.ToText(StringTable.TaskHeaderField7()) + separator + TextFormatter.ToText(StringTable.TaskHeaderField8()));
                failureStreamWriter.Flush();

                // No header is written yet, because its columns depend on the first DataRow passed
                // to ExportLogTaskProcessResultActivity, which writes it when this flag is set.
                failureDetailsStreamWriter = new StreamWriter(detailedActivityPath + StringTable.FailureDetailsFileName(), false, Encoding.Unicode);
                failureDetailsFirstTime = true;
                failureDetailsStreamWriter.Flush();

                RetVal = true;
            }
            catch (Exception ex)
            {
                RetVal = false;
                LogManager.GetInstance().WriteToLog(StringTable.TaskLogSource(), StringTable.CreateTaskActivityLocation(), ex.Message);
            }

            return RetVal;
        }
        
        /// <summary>
        /// Requires a successful CreateTaskActivityPersistance and InitializeOperationResultSchema,
        /// since every writer and both result objects are dereferenced without null checks. Once
        /// the writers are nulled, the logging methods see null and write nothing.
        /// </summary>
        public bool CloseTaskActivityPersistance()
        {
            taskStreamWriter.Flush(); taskStreamWriter.Close(); taskStreamWriter.Dispose(); taskStreamWriter = null;
            failureStreamWriter.Flush(); failureStreamWriter.Close(); failureStreamWriter.Dispose(); failureStreamWriter = null;
            failureDetailsStreamWriter.Flush(); failureDetailsStreamWriter.Close(); failureDetailsStreamWriter.Dispose(); failureDetailsStreamWriter = null;

            // Clearing the cached row makes the next ProcessDestinationinformation call add a new
            // statistics row instead of overwriting one.
            currentListProcessStatisticsRow = null;

            listProcessStatisticsBS.Dispose(); listProcessStatisticsBS = null;
            exportProcessResult.Dispose(); exportProcessResult = null;
            return true;
        }
        
        /// <summary>
        /// Returns false only when the destination status equals the source status and at least
        /// 1000 failed attempts have been counted. In every other case it returns true.
        /// </summary>
        public bool SkipAfterFailedAttempts
        {
            get
            {
                if (destinationModifiedStatusId == sourceModifiedStatusId)
                {
                    if (thresholdSkipAfterFailedAttempts >= 1000)
                        return false;
                    else
                        return true;
                }
                return true;
            }
        }

        /// <summary>
        /// Tracks repeated failures with the same status. When the source status is one of the
        /// configured error numbers, matches the last recorded status and CountAsError is set, the
        /// counter goes up. Otherwise the counter restarts at zero and the source status becomes
        /// the recorded one. For example, error 12 seen three times in a row gives a count of 2,
        /// and the first time only records 12.
        /// </summary>
        public void FailedAttemptDetailsOfCurrentItem()
        {
            try
            {
                if (settings.ErrorNumbers.Contains(sourceModifiedStatusId))
                {
                    if (destinationModifiedStatusId == sourceModifiedStatusId && settings.Metadata.CountAsError)
                        thresholdSkipAfterFailedAttempts++;
                    else
                    {
                        thresholdSkipAfterFailedAttempts = 0;
                        destinationModifiedStatusId = sourceModifiedStatusId;
                    }
                }
                else
                {
                    thresholdSkipAfterFailedAttempts = 0;
                    destinationModifiedStatusId = sourceModifiedStatusId;
                }
            }
            catch (Exception e)
            {
                LogManager.GetInstance().WriteToLog(StringTable.TaskLogSource(), StringTable.FailedAttemptLocation(), e.Message);
            }
        }
        
        /// <summary>
        /// Returns isLogClosed unchanged; this property only reads it.
        /// </summary>
        public bool HasLogBeenClosed
        {
            get
            {
                return isLogClosed;
            }
        }
        
        /// <summary>
        /// Size against which CurrentDocumentFileSize is turned into a percentage. A value of zero
        /// or less makes every file report 100.
        /// </summary>
        public double LargeDocumentSize
        {
            get
            {
                return tLargeDocumentSize;
            }
            set
            {
                tLargeDocumentSize = value;
            }
        }

        /// <summary>
        /// Setting the size also recomputes currentProcessingCompletion, which UpdateCopyStatus
        /// later reports.
        /// </summary>
        public double CurrentDocumentFileSize
        {
            get
            {
                return cDocumentFileSize;
            }
            set
            {
                cDocumentFileSize = value;
                try
                {
                    // The ratio is rounded to two decimals before scaling. For example, 250 of
                    // 1000 gives 0.25, then 25. A size above the limit, a negative size or a
                    // non-positive limit gives 100.
                    if (cDocumentFileSize >= 0 && cDocumentFileSize <= LargeDocumentSize && LargeDocumentSize > 0)
                        currentProcessingCompletion = (int)(Math.Round((double)(cDocumentFileSize / LargeDocumentSize), 2) * 100);
                    else
                        currentProcessingCompletion = 100;
                }
                catch (Exception)
                {
                    currentProcessingCompletion = 0;
                }
            }
        }
        
        /// <summary>
        /// Writes the current item's record to the task log and then handles failure counting and
        /// statistics. Callers must set processedTime, sourceFileName, sourceReference,
        /// sourceModifiedStatusId, remarks, containerName and createdBy beforehand. Nothing happens
        /// when the task writer is null, for example after CloseTaskActivityPersistance.
        /// </summary>
        private void LogTaskProcessResultActivity()
        {
            try
            {
                string separator = DelimiterSettings.GetFieldSeparator();
                if (separator == string.Empty)
                    separator = StringTable.DefaultSeparator();

                if (taskStreamWriter != null)
                {
                    taskStreamWriter.WriteLine(StringTable.TaskRecordFormat(), separator, TextFormatter.ToText(processedTime), TextFormatter.ToText(sourceFileName), TextFormatter.ToText(sourceReference),
                                               TextFormatter.ToText(sourceModifiedStatusId), TextFormatter.ToText(taskAbondonedReasonForCurrentItem), TextFormatter.ToText(currentRemarks),
                                               TextFormatter.ToText(containerName), TextFormatter.ToText(createdBy)); taskStreamWriter.Flush();
                    // An item counts as failed when its status id is negative or an abandon reason
                    // was recorded. ReportOfExportResult sets -5 and so always lands here.
                    if ((sourceModifiedStatusId < 0 || taskAbondonedReasonForCurrentItem != string.Empty))
                    {
                        libraryFailureCount++;
                        taskFailureCount++;
                        // The failure record is written before currentRemarks is replaced below,
                        // so the failure log keeps the item's own remarks.
                        // ProcessCompletionInformation then stores the incremented
                        // taskFailureCount.
                        LogFailureTaskProcessResultActivity(); ProcessCompletionInformation(); FailedAttemptDetailsOfCurrentItem();
                    }
                    
                    // The status and completed remarks written here describe the library-level
                    // statistics row that ProcessDestinationinformation updates next, not the
                    // item.
                    sourceProcessingStatus = UpdateResult.Incomplete;
                    currentRemarks = StringTable.CompletedRemarks();

                    // Remarks and abandon reason are cleared afterwards so that the next item does
                    // not inherit them and get counted as failed.
                    ProcessDestinationinformation(); currentRemarks = string.Empty;
                    taskAbondonedReasonForCurrentItem = string.Empty;
                }
            }
            catch (Exception e)
            {
                LogManager.GetInstance().WriteToLog(StringTable.TaskLogSource(), StringTable.LogTaskResultLocation(), e.Message);
            }
            
        }
        
        /// <summary>
        /// Duplicates the task record into the failure log with the same format and fields. It is
        /// called only from LogTaskProcessResultActivity, on the failure branch.
        /// </summary>
        private void LogFailureTaskProcessResultActivity()
        {
            try
            {
                string separator = DelimiterSettings.GetFieldSeparator();
                if (separator == string.Empty)
                    separator = StringTable.DefaultSeparator();

                if (failureStreamWriter != null)
                {
                    failureStreamWriter.WriteLine(StringTable.TaskRecordFormat(), separator, TextFormatter.ToText(processedTime), TextFormatter.ToText(sourceFileName), TextFormatter.ToText(sourceReference),
                                                  TextFormatter.ToText(sourceModifiedStatusId), TextFormatter.ToText(taskAbondonedReasonForCurrentItem), TextFormatter.ToText(currentRemarks),
                                                  TextFormatter.ToText(containerName), TextFormatter.ToText(createdBy)); failureStreamWriter.Flush();                    
                }
            }
            catch (Exception e)
            {
                LogManager.GetInstance().WriteToLog(StringTable.TaskLogSource(), StringTable.LogFailureResultLocation(), e.Message);
            }
        }
        

        /// <summary>
        /// Writes one row of the row's table values followed by the given GUID value. Each value is
        /// followed by the separator, and the GUID closes the line.
        /// </summary>
        private void ExportLogTaskProcessResultActivity(DataRow dataRow, string guidRowValue)
        {
            try
            {
                string separator = DelimiterSettings.GetFieldSeparator();
                if (separator == string.Empty)
                    separator = StringTable.DefaultSeparator();

                if(failureDetailsStreamWriter != null && dataRow != null)
                {
                    // The header is taken from the first row's table and written once per open
                    // writer. Rows from a table with other columns still follow that first header.
                    if(failureDetailsFirstTime)
                    {
                        foreach (DataColumn col in dataRow.Table.Columns)
                            failureDetailsStreamWriter.Write(TextFormatter.ToText(col.ColumnName) + separator);
                        
                        failureDetailsStreamWriter.WriteLine(TextFormatter.ToText(StringTable.GuidColumnName()));
                        failureDetailsFirstTime = false;
                    }
                    foreach (DataColumn col in dataRow.Table.Columns)
                        failureDetailsStreamWriter.Write(TextFormatter.ToText(dataRow[col]) + separator);
                    
                    failureDetailsStreamWriter.WriteLine(TextFormatter.ToText(guidRowValue));
                    failureDetailsStreamWriter.Flush();
                }                
            }
            catch (Exception e)
            {
                LogManager.GetInstance().WriteToLog(StringTable.TaskLogSource(), StringTable.LogFailureDetailsLocation(), e.Message);                
            }
        }
        
        /// <summary>
        /// Zeros the per-library counters and restamps processedTime. taskFailureCount is not
        /// reset, so it keeps counting across libraries for the whole task, while
        /// libraryFailureCount starts again.
        /// </summary>
        private void ResetStatisticswithCurrentProcess()
        {
            totalCount = 0d;
            processedCount = 0d;
            filteredItems = 0;
            nonfilteredItems = 0;
            nonfiltereditemswithMaxlimit = 0;
            libraryUptodate = 0;
            contentTypeAdded = 0; 
            contentTypeFailures = 0;
            fieldsAdded = 0;
            fieldsFailures = 0;
            ctypeAdded = 0;
            ctypeFailures = 0;
            externalContentTypeAdded = 0;
            libraryFailureCount = 0;
            sourceProcessingStatus = UpdateResult.Incomplete;
            taskAbondonedReasonForCurrentItem = "";
            currentRemarks = "";
            processedTime = System.DateTime.Now;
        }
        
        /// <summary>
        /// Raises the progress event with the file percentage and an overall percentage. The
        /// overall value is only recomputed for big-file copy requests; otherwise the last computed
        /// value is sent again.
        /// </summary>
        private void UpdateCopyStatus()
        {
            string itemPath = System.String.Empty;
            try
            {
                if (isCopyBigFileListRequest)
                {
                        // Completed files count whole and the current file counts fractionally.
                        // For example, filepercentage 10, IncludedCount 3, current 50 and
                        // maxValueofloop 5 give 30 + 10 = 40, which is truncated to an int when
                        // raised.
                        overallProcessingCompletion = filepercentage * IncludedCount + (double)currentProcessingCompletion / (double)maxValueofloop;
                }
                itemPath = sharePointPath;
                
                currentTaskRunnerEventSource.RaiseActivityLoggedWithFullDetails(operationName, itemPath, sourceFileName, currentProcessingCompletion, (int)overallProcessingCompletion);
            }
            catch (Exception e)
            {
                LogManager.GetInstance().WriteToLog(StringTable.TaskLogSource(), StringTable.ProgressLocation(), e.Message);
            }
        }
        
        /// <summary>
        /// Fills containerName and createdBy for the current item from whichever remote type it is.
        /// Both are reset first, so a null item or a failure leaves them empty.
        /// </summary>
        private void GetLibraryProcessDetails(IRemoteObject meta)
        {
            if (meta != null)
            {
                try
                {
                    containerName = System.String.Empty; createdBy = System.String.Empty;

                    // The check matches the exact type, so subclasses of RemoteObject, RemoteDocument
                    // or RemoteObject2 match no branch and leave both values empty.
                    if (typeof(RemoteObject).Equals(meta.GetType()))
                    {
                        RemoteObject folder = meta as RemoteObject;
                        // The list's root folder is reported as the list itself: its URL as
                        // container, its owner as creator, and its version as sourceReference.
                        // This is the only branch that changes sourceReference.
                        if (folder.Equals(coInformation.RootFolder))
                        {
                            containerName = coInformation.Context.Url;
                            createdBy = coInformation.Owner;
                            sourceReference = coInformation.Version.ToString();
                        }
                        else
                        {
                            containerName = folder.Context.Name;
                            // A configured creator column in fieldTrimed is tried first. When it
                            // is blank, missing or empty on the item, the folder's author name is
                            // used.
                            if (!string.IsNullOrEmpty(fieldTrimed.Trim()))
                                createdBy = folder.Values != null && folder.Values[fieldTrimed] != null ? folder.Values[fieldTrimed].ToString() : System.String.Empty;
                            if (string.IsNullOrEmpty(createdBy))
                                createdBy = folder.AuthorName;
                        }
                    }
                    else if (typeof(RemoteDocument).Equals(meta.GetType()))
                    {
                        RemoteDocument document = meta as RemoteDocument;
                        // Documents follow the same rule: the configured column first, then the
                        // document author.
                        containerName = document.List.Name;
                        if (!string.IsNullOrEmpty(fieldTrimed.Trim()))
                            createdBy = document.Metadata != null && document.Metadata[fieldTrimed] != null ? document.Metadata[fieldTrimed].ToString() : System.String.Empty;
                        if (string.IsNullOrEmpty(createdBy))
                            createdBy = document.Author;
                    }
                    else if (typeof(RemoteObject2).Equals(meta.GetType()))
                    {
                        RemoteObject2 listItem = meta as RemoteObject2;
                        // List items fall back to the value of the created-by column.
                        // Convert.ToString turns a null value into an empty string.
                        containerName = listItem.ParentList.Name;
                        if (!string.IsNullOrEmpty(fieldTrimed.Trim()))
                            createdBy = listItem.Fields != null && listItem.Fields[fieldTrimed] != null ? listItem.Fields[fieldTrimed].ToString() : System.String.Empty;
                        if (string.IsNullOrEmpty(createdBy))
                            createdBy = System.Convert.ToString(listItem[StringTable.CreatedByColumn()]);
                    }
                }
                catch (Exception e)
                {
                    LogManager.GetInstance().WriteToLog(StringTable.ProcessLogSource(), StringTable.ItemDetailsLocation(), e.Message, fieldTrimed);
                }
            } 
            else
            {
                LogManager.GetInstance().WriteToLog(StringTable.ProcessLogSource(), StringTable.ItemDetailsLocation(), StringTable.NoItemMessage());
                containerName = System.String.Empty; createdBy = System.String.Empty;
            }
        }
        
        /// <summary>
        /// Settings DataSet that UpdateExportLibraryRelation and AddLibraryRelation fill and that
        /// LogLibrarySettingsActivity writes out.
        /// </summary>
        public LibrarySettings GetLibrarySettings
        {
            get
            {
                return librarySettings;
            }
        }
        
        /// <summary>
        /// Creates a new settings DataSet and caches its tables in fields. Any previously recorded
        /// relations are discarded, and the relation methods depend on this having run.
        /// </summary>
        private void InitializeLibrarySettings()
        {
            librarySettings = new LibrarySettings();
            exportLibraryRow = librarySettings.ExportLibraryPair;
            libraryRow = librarySettings.Library;
            associatedFieldRow = librarySettings.AssociatedField;
            contentTypeRow = librarySettings.ContentType;
            selectedColumnRow = librarySettings.LibraryColumn;
            externalContentTypeRow = librarySettings.ExternalContentType;
        }
        
        /// <summary>
        /// Builds a synthetic failure entry for a library column and logs it through the normal
        /// path. The status -5 makes LogTaskProcessResultActivity count it as a failure and copy it
        /// to the failure log.
        /// </summary>
        private void ReportOfExportResult(string libraryName, string columnName, string remarks)
        {
            sourceModifiedStatusId = -5;
            processedTime = DateTime.Now;
            operationType = StringTable.ExportFailureOperation();
            sourceFileName = libraryName;
            sourceReference = "";
            taskAbondonedReasonForCurrentItem = "";
            // Empty remarks mean an unmapped column, so the default message is formatted with the
            // column name.
            if (remarks == string.Empty)
                currentRemarks = System.String.Format(StringTable.ExportFailureFormat(), columnName);
            else
                currentRemarks = remarks;
            
            LogTaskProcessResultActivity();
        }
        
        /// <summary>
        /// Records a destination library in the settings DataSet. Rows are looked up by library
        /// name, so the library relation and associated fields are only built the first time a name
        /// is seen. Later calls only refresh the remarks and add external content type rows.
        /// </summary>
        private void UpdateExportLibraryRelation(SharePointList coInformation)
        {
            LibrarySettings.ExportLibraryPairRow expRow = null;
            try
            {
                object[] id = {coInformation.Name};
                // Rows.Find with a one-element key array requires the pair table's primary key to
                // be the library name.
                expRow = exportLibraryRow.Rows.Find(id) as LibrarySettings.ExportLibraryPairRow; 
                
                if (expRow == null)
                {
                    expRow = exportLibraryRow.AddExportLibraryPairRow(coInformation.Name, currentRemarks);

                    //add library relation
                    AddLibraryRelation(coInformation);
                    
                    if (associatedFieldSourceList != null)
                    {
                        SharePointField newColumn = null;
                        // Each source column is mapped to a destination field. Mapped columns
                        // store the field's internal name, required flag and base-type flag.
                        // Unmapped columns are reported and stored with empty values and the flag
                        // false.
                        foreach (DataColumn col in associatedFieldSourceList.lzLcFZ.Keys)
                        {
                            newColumn = null;
                            try
                            {
                                newColumn = associatedFieldSourceList.lzLcFZ[col];
                                if (newColumn != null)
                                    associatedFieldRow.AddAssociatedFieldRow(expRow, col.ColumnName, StringTable.AssociatedFieldFlag(), newColumn.InternalName,
                                                                             newColumn.Required.ToString(), true, newColumn.FromBaseType, 1);
                                else
                                {
                                    // Content type, content type id and created-by columns are
                                    // skipped without a report or row when they have no
                                    // destination field.
                                    if (string.Compare(StringTable.ContentTypeColumn(), col.ColumnName, true, System.Globalization.CultureInfo.InvariantCulture) == 0 ||
                                        string.Compare(StringTable.ContentTypeIdColumn(), col.ColumnName, true, System.Globalization.CultureInfo.InvariantCulture) == 0 ||
                                        string.Compare(StringTable.CreatedByColumn(), col.ColumnName, true, System.Globalization.CultureInfo.InvariantCulture) == 0)
                                        continue;
                                    
                                    ReportOfExportResult(coInformation.Name, col.ColumnName, String.Empty);
                                    
                                    associatedFieldRow.AddAssociatedFieldRow(expRow, col.ColumnName, StringTable.AssociatedFieldFlag(), String.Empty, String.Empty, false, false, 1);
                                }
                                                                    
                            }
                            catch (Exception e)
                            {
                                LogManager.GetInstance().WriteToLog(StringTable.LibraryLogSource(), StringTable.LibraryRelationLocation(), e.Message);
                            }
                            finally
                            {
                                // Changes are accepted per column, so rows added before a failing
                                // column stay committed.
                                associatedFieldRow.AcceptChanges();
                            }
                        }
                        
                    }
                }
                
                if (expRow != null)
                {
                    expRow.Remarks = currentRemarks;
                    expRow.AcceptChanges();
                    
                    if (associatedFieldSourceList != null)
                    {
                      // Content type sources are added on every call for an existing pair as well,
                      // one row per key with the enum stored as its integer value.
                      foreach (System.Collections.Generic.KeyValuePair<string, ProcessManagement.ContentTypeSource> pair in associatedFieldSourceList.zDm7vZ)
                          externalContentTypeRow.AddExternalContentTypeRow(expRow, pair.Key, (int)pair.Value);
                    }
                    
                    externalContentTypeRow.AcceptChanges();
                }              
            }
            catch (Exception e)
            {
                LogManager.GetInstance().WriteToLog(StringTable.LibraryLogSource(), StringTable.LibraryRelationLocation(), e.Message);
            }
            finally
            {
                // Runs even after an exception, so a partly built pair row is still committed.
                exportLibraryRow.AcceptChanges();
                expRow = null;
            }
        }
        
        /// <summary>
        /// Adds a library row with its content types and visible columns only when no row with this
        /// list name exists. A second call for the same list changes nothing.
        /// </summary>
        private void AddLibraryRelation(SharePointList coInformation)
        {
            LibrarySettings.LibraryRow libraryRow = null;
            try
            {
                object[] id = {coInformation.Name};
                libraryRow = this.libraryRow.Rows.Find(id) as LibrarySettings.LibraryRow;
                if (libraryRow == null)
                {
                    libraryRow = this.libraryRow.AddLibraryRow(coInformation.Name, coInformation.Title,
                                                               coInformation.Description, coInformation.GetTemplateName(coInformation.TemplateType), coInformation.ServerPath,
                                                               coInformation.BaseType.ToString(), coInformation.EnableVersioning, AddNodeAsFirstChild);
                    //add content type
                    bool isFirstOne = true;
                    // The first content type in the list's order is stored with the flag true and
                    // every later one with false.
                    foreach (ListItemData ctypeinformation in coInformation.ContentTypes)
                    {
                        contentTypeRow.AddContentTypeRow(libraryRow, ctypeinformation.Name, isFirstOne);
                        isFirstOne = false;
                    }
                                        
                    foreach (SharePointField column in coInformation.Fields)
                    {
                        // Hidden fields are left out of the stored column set.
                        if(!column.Hidden)
                           selectedColumnRow.AddLibraryColumnRow(libraryRow, column.InternalName, column.Required.ToString(), true, column.FromBaseType);
                    }
                }                          
            }
            catch (Exception e)
            {
                // The list name is logged with the error, so the failing library can be
                // identified.
                LogManager.GetInstance().WriteToLog(StringTable.LibraryLogSource(), StringTable.LibraryRelationLocation(), coInformation.Name, e.Message);
            }
            finally
            {
                this.libraryRow.AcceptChanges();
                contentTypeRow.AcceptChanges();
                libraryRow = null;
            }
        }
        
        /// <summary>
        /// Overwrites the parameter file with the whole settings DataSet as XML on each call. It
        /// needs summaryActivityPath from CreateTaskActivityPersistance, and that folder is not
        /// created in this method.
        /// </summary>
        private void LogLibrarySettingsActivity()
        {
            System.Xml.XmlTextWriter xtw = null;
            try
            {
                xtw = new System.Xml.XmlTextWriter(summaryActivityPath + StringTable.ParameterFileName(), System.Text.Encoding.Unicode);
                librarySettings.WriteXml(xtw);
            }
            catch (Exception e)
            {
                LogManager.GetInstance().WriteToLog(StringTable.SettingsLogSource(), StringTable.LibrarySettingsLocation(), e.Message);
            }
            finally
            {
                if (xtw != null)
                {
                    xtw.Flush(); xtw.Close(); xtw = null;
                }
            }                    
        }
        
        /// <summary>
        /// Creates the result DataSet and caches its task-details and list-statistics tables. The
        /// other statistics methods and CloseTaskActivityPersistance use these cached tables.
        /// </summary>
        private void InitializeOperationResultSchema()
        {
            exportProcessResult = new ExportProcessResult();
            currentTaskProcessDetailsRow = exportProcessResult.TaskProcessDetails;
            listProcessStatisticsBS = exportProcessResult.ListProcessStatistics;
        }
        
        /// <summary>
        /// Keeps a single task-details row for the run: it is added on the first failure and
        /// overwritten in place afterwards. The value order must match the table's column order.
        /// </summary>
        private void ProcessCompletionInformation()
        {
          try
          {
            if(currentProcessStatisticsRow == null)
                currentProcessStatisticsRow = currentTaskProcessDetailsRow.AddTaskProcessDetailsRow(taskIdentifier, taskActivityStatusDispTime, taskActivityStatusDispTimeDuration, taskFailureCount, remoteUser);
            else
                currentProcessStatisticsRow.ItemArray = new object[] {taskIdentifier, taskActivityStatusDispTime, taskActivityStatusDispTimeDuration, taskFailureCount, remoteUser};
            
            currentTaskProcessDetailsRow.AcceptChanges();
          }
          catch (Exception e)
          {
              LogManager.GetInstance().WriteToLog(StringTable.ProcessLogSource(), StringTable.TaskDetailsLocation(), e.Message);
          }
        }
        
        /// <summary>
        /// Updates the list-statistics row for the current destination library, then rewrites the
        /// statistics XML file with the whole result DataSet.
        /// </summary>
        private void ProcessDestinationinformation()
        {
            string destinationLibrary = string.Empty;
            try
            {
                if(coInformation != null)
                    destinationLibrary = coInformation.Name;
                else
                    destinationLibrary = "";
                
                // A new row starts whenever the destination name differs from the last one,
                // ignoring case. For example, "Docs" then "docs" share one row, and a following
                // "Images" adds a second.
                if (currentListProcessStatisticsRow == null ||
                    String.Compare(destinationLibrary, processedDestinationLibraryName, true) != 0)
                {
                    currentListProcessStatisticsRow = listProcessStatisticsBS.AddListProcessStatisticsRow(taskId.ToString(), sharePointPath, sourceFileName, destinationLibrary, (int)totalCount,
                                                                                                          (int)processedCount,
                                                                                                          filteredItems, nonfilteredItems, nonfiltereditemswithMaxlimit, libraryUptodate,
                                                                                                          contentTypeAdded, contentTypeFailures, fieldsAdded, fieldsFailures,
                                                                                                          libraryFailureCount, currentRemarks, (int)sourceProcessingStatus, ctypeAdded, ctypeFailures, externalContentTypeAdded);
                    processedSharePointPath = sharePointPath; processedDestinationLibraryName = destinationLibrary;
                }
                else
                    currentListProcessStatisticsRow.ItemArray = new object[] { taskId, sharePointPath, sourceFileName, destinationLibrary, totalCount, processedCount, 
                                                                                filteredItems, nonfilteredItems, nonfiltereditemswithMaxlimit, libraryUptodate, contentTypeAdded,
                                                                                contentTypeFailures, fieldsAdded, fieldsFailures, libraryFailureCount, currentRemarks, sourceProcessingStatus,
                                                                                ctypeAdded, ctypeFailures, externalContentTypeAdded };
                
                listProcessStatisticsBS.AcceptChanges();
                System.Xml.XmlTextWriter xtw = null;
                try
                {
                    // The file is rewritten from scratch on each call, so it always reflects the
                    // latest counters for every library row.
                    xtw = new System.Xml.XmlTextWriter(summaryActivityPath + StringTable.StatisticsFileName(), System.Text.Encoding.Unicode);
                    exportProcessResult.WriteXml(xtw);
                }
                catch (Exception e)
                {
                    LogManager.GetInstance().WriteToLog(StringTable.SettingsLogSource(), StringTable.StatisticsLocation(), e.Message);
                }
                finally
                {
                    if (xtw != null)
                    {
                        xtw.Flush(); xtw.Close(); xtw = null;
                    }
                }              
            }
            catch (Exception e)
            {
                LogManager.GetInstance().WriteToLog(StringTable.ProcessLogSource(), StringTable.StatisticsLocation(), e.Message);
            }
        }
        
        /// <summary>
        /// Resolves the user name stored with task details and announces it through the task
        /// runner.
        /// </summary>
        private void IdentifyCommandLineExecutionResults()
        {
            // The domain-qualified login is set first, so it remains the stored name if looking up
            // the display name throws.
            remoteUser = Environment.UserDomainName + StringTable.DomainSeparator() + Environment.UserName;
            try
            {
                LogManager.GetInstance().WriteToLog(StringTable.LibraryLogSource(), StringTable.UserIdentityLocation(), StringTable.CurrentUserMessage(), remoteUser);
                // The display name replaces the login name only when getDisplayName returns
                // without throwing.
                remoteUser = getDisplayName(userCredential);
                LogManager.GetInstance().WriteToLog(StringTable.LibraryLogSource(), StringTable.UserIdentityLocation(), StringTable.OriginalUserMessage(), remoteUser);
            }
            catch (Exception e)
            {
                LogManager.GetInstance().WriteToLog(StringTable.ProcessLogSource(), StringTable.UserStatusLocation(), e.Message);
            }
            finally
            {
                try
                {
                    // The status event is raised from finally, so it fires with whichever name was
                    // resolved, even after a lookup failure. A failure to raise it is caught and
                    // logged separately.
                    currentTaskRunnerEventSource.RaiseTaskStatusChanged(remoteUser, StringTable.SaveStatus());
                }
                catch(Exception e)
                {
                    LogManager.GetInstance().WriteToLog(StringTable.ProcessLogSource(), StringTable.UserStatusLocation(), StringTable.StatusUpdateFailedMessage(), e.Message);
                }
            }
        }
        
    }
}
