// Moved from SPListM.Updating.Sharepoint.cs (the item's system dates and users),
// SPListMFileFolderUpdation.cs (the request that sends them through the product's service),
// SPListMHandler.cs (the content type), SPListMLibraryUpdator.cs (checked-out files) and
// Updater.Rows.cs (new list items), which the engine lacked.
using System;
using System.Data;
using System.Globalization;
using App.SharePoint.Sync;
using App.VersionHistory;
using Pelvera.SPListM.Updating.Localization;
using Pelvera.SPListM.Updating.Model;
using Pelvera.SPListM.Updating.ProcessManagement;
using Pelvera.SPListM.Updating.SPListMListManagement;

namespace Pelvera.SPListM.Updating
{
    public partial class j8osm
    {
        /// <summary>
        /// The item's system dates and users as the task imports them: files and list items take
        /// the file options, folders the folder options. Created and modified dates go to qPBhn
        /// and fc when their value names its zone (UTC), else to fb and fd (local time); authors
        /// and editors to fp and fq, their user ids to fr and Lg3ShZ.
        /// </summary>
        internal void PrepareSystemValues(bool isFile)
        {
            MetadataSettings metadata = taskSettings.Metadata;
            if (isFile ? metadata.ImportFileCreatedDate : metadata.ImportFolderCreatedDate)
            {
                ReadSystemDate(isFile ? metadata.FileCreatedDateOptions : metadata.FolderCreatedDateOptions, isFile ? metadata.FileCreatedDate : metadata.FolderCreatedDate, KUZEz, ref qPBhn, ref fb);
            }
            if (isFile ? metadata.ImportFileModifiedDate : metadata.ImportFolderModifiedDate)
            {
                ReadSystemDate(isFile ? metadata.FileModifiedDateOptions : metadata.FolderModifiedDateOptions, isFile ? metadata.FileModifiedDate : metadata.FolderModifiedDate, fe, ref fc, ref fd);
            }
            if (isFile ? metadata.ImportFileCreatedBy : metadata.ImportFolderCreatedBy)
            {
                ReadSystemUser(isFile ? metadata.FileCreatedByOptions : metadata.FolderCreatedByOptions, isFile ? metadata.FileCreatedBy : metadata.FolderCreatedBy, ff, Strings.Default.CreatedByNotFound(), ref fp, ref fr);
            }
            if (isFile ? metadata.ImportFileModifiedBy : metadata.ImportFolderModifiedBy)
            {
                ReadSystemUser(isFile ? metadata.FileModifiedByOptions : metadata.FolderModifiedByOptions, isFile ? metadata.FileModifiedBy : metadata.FolderModifiedBy, Rvpqe, Strings.Default.ModifiedByNotFound(), ref fq, ref Lg3ShZ);
            }
        }

        /// <summary>
        /// One date: none (DateTime.MinValue: the service stamps the time of the update), the
        /// task's value, the value of the row's column (read in the metadata file's date and time
        /// format when it has one), or the item's own (UseValueInLastVersion). SharePointColumn
        /// leaves it as it is. A date read from the row or given by the task that can't be parsed
        /// is reported.
        /// </summary>
        private void ReadSystemDate(SystemDateUpdateOptions option, string setting, DateTime itemDate, ref DateTime utcDate, ref DateTime localDate)
        {
            string value = "";
            DateTime date;
            switch (option)
            {
                case SystemDateUpdateOptions.None:
                    utcDate = localDate = DateTime.MinValue;
                    return;
                case SystemDateUpdateOptions.UseValueInLastVersion:
                    utcDate = DateTime.MinValue;
                    localDate = itemDate;
                    return;
                case SystemDateUpdateOptions.UseSpecifiedValue:
                    value = setting;
                    break;
                case SystemDateUpdateOptions.MetadataFileColumn:
                    utcDate = localDate = DateTime.MinValue;
                    if (metadataRow == null)
                    {
                        return;
                    }
                    value = metadataRow[setting].ToString();
                    break;
                default:
                    return;
            }
            string dateTimeFormat = string.Concat(taskSettings.Lookup.DateFormat, Strings.Default.Space(), taskSettings.Lookup.TimeFormat);
            try
            {
                if (option == SystemDateUpdateOptions.MetadataFileColumn && dateTimeFormat.Trim() != "")
                {
                    date = DateTime.ParseExact(value, dateTimeFormat.Trim(), CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
                }
                else
                {
                    date = DateTime.Parse(value, CultureInfo.CurrentCulture, DateTimeStyles.AdjustToUniversal);
                }
                // if TimeZoneInfo is MinValue (the value names no zone) then we treat the date
                // and time value in source file as local date time.
                utcDate = date.Kind == DateTimeKind.Utc ? date : DateTime.MinValue;
                localDate = date.Kind == DateTimeKind.Utc ? DateTime.MinValue : date;
            }
            catch (Exception ex)
            {
                utcDate = localDate = DateTime.MinValue;
                // A failure is reported with the item, that of a metadata column with its name.
                if (option == SystemDateUpdateOptions.MetadataFileColumn)
                {
                    mappingMessage = JoinMessage(mappingMessage, string.Concat(Strings.Default.ItemErrorPrefix(), setting, Strings.Default.ColumnErrorSeparator(), ex.Message, Strings.Default.Space(), App.Text.TextEncoder.FormatValue(value)));
                }
                else
                {
                    mappingMessage = JoinMessage(mappingMessage, string.Concat(Strings.Default.DateParseErrorPrefix(), ex.Message, Strings.Default.DateParseErrorValueLabel(), value, Strings.Default.DateParseErrorSuffix()));
                }
                ubryP = true;
            }
        }

        /// <summary>
        /// One user: none (the service takes the current user), the task's login, the login in the
        /// row's column, or the item's own; SharePointColumn leaves it unread. Its id is resolved
        /// as the task's user query type says; a login that names no user is reported.
        /// </summary>
        private void ReadSystemUser(SystemUserUpdateOptions option, string setting, string itemUser, string notFound, ref string user, ref string userId)
        {
            switch (option)
            {
                case SystemUserUpdateOptions.None:
                    user = userId = "";
                    return;
                case SystemUserUpdateOptions.UseSpecifiedValue:
                    user = setting;
                    break;
                case SystemUserUpdateOptions.MetadataFileColumn:
                    // With no metadata row the user keeps its earlier value and no error is recorded.
                    if (metadataRow == null)
                    {
                        return;
                    }
                    user = metadataRow[setting].ToString();
                    break;
                case SystemUserUpdateOptions.UseValueInLastVersion:
                    user = itemUser;
                    break;
                default:
                    return;
            }
            userId = targetList.Context.ResolveUserId(user, taskSettings.Metadata.SystemUserIDQueryType);
            int id;
            if (!int.TryParse(userId, out id) || id <= 0)
            {
                userId = "";
                mappingMessage = JoinMessage(mappingMessage, notFound + App.Text.TextEncoder.FormatValue(user));
                ubryP = true;
            }
        }

        /// <summary>
        /// The request for the product's service: a folder's approval status, the dates the task
        /// imports (each as UTC when its value named its zone, else as local time) and the users
        /// when either was read. UpdateNone when there is nothing to send.
        /// </summary>
        internal SPMetadataUpdateDetails SystemMetadata(bool isFile)
        {
            MetadataSettings metadata = taskSettings.Metadata;
            SPMetadataUpdateDetails updateDetails = new SPMetadataUpdateDetails();
            // Start from UpdateNone and OR in each kind below.
            updateDetails.UpdateType = SPMetadataUpdateType.UpdateNone;
            updateDetails.SuppressVersion = taskSettings.FileOptions.VersionSuppressRequired;

            // A file's approval goes with its check-in (FinalizeFileItem).
            if (!isFile && metadata.FolderContentApprovalStatus != ContentApprovalStatusOptions.None && itg8QZ == "")
            {
                updateDetails.UpdateType |= SPMetadataUpdateType.UpdateApprovalStatus;
                updateDetails.ApprovalStatusType = fw;
                updateDetails.Comment = fx;
            }

            bool importCreated = isFile ? metadata.ImportFileCreatedDate : metadata.ImportFolderCreatedDate;
            bool importModified = isFile ? metadata.ImportFileModifiedDate : metadata.ImportFolderModifiedDate;
            if (importCreated || importModified)
            {
                updateDetails.UpdateType |= SPMetadataUpdateType.UpdateSystemDates;
                if (importCreated)
                {
                    updateDetails.SystemDateUpdateType |= SPSystemDateUpdateType.UpdateCreated;
                    // When the zone value is DateTime.MinValue, the local value is sent and marked
                    // Local. Otherwise the zone value is sent and marked Utc.
                    if (qPBhn.CompareTo(DateTime.MinValue) == 0)
                    {
                        updateDetails.CreatedKind = SPSystemDateTimeKind.Local;
                        updateDetails.Created = fb;
                    }
                    else
                    {
                        updateDetails.CreatedKind = SPSystemDateTimeKind.Utc;
                        updateDetails.Created = qPBhn;
                    }
                }
                if (importModified)
                {
                    updateDetails.SystemDateUpdateType |= SPSystemDateUpdateType.UpdateLastModified;
                    if (fc.CompareTo(DateTime.MinValue) == 0)
                    {
                        updateDetails.ModifiedKind = SPSystemDateTimeKind.Local;
                        updateDetails.Modified = fd;
                    }
                    else
                    {
                        updateDetails.ModifiedKind = SPSystemDateTimeKind.Utc;
                        updateDetails.Modified = fc;
                    }
                }
            }

            // Users are updated when either user was read (it differs from the unread value).
            if (fp != c.s.vf() || fq != c.s.vf())
            {
                updateDetails.UpdateType |= SPMetadataUpdateType.UpdateSystemUsers;
                bool importCreatedBy = isFile ? metadata.ImportFileCreatedBy : metadata.ImportFolderCreatedBy;
                bool importModifiedBy = isFile ? metadata.ImportFileModifiedBy : metadata.ImportFolderModifiedBy;
                if (importCreatedBy && importModifiedBy)
                {
                    updateDetails.SystemUserUpdateType = SPSystemUserUpdateType.UpdateCreatedBy | SPSystemUserUpdateType.UpdateLastModifiedBy;
                }
                else if (importCreatedBy)
                {
                    updateDetails.SystemUserUpdateType = SPSystemUserUpdateType.UpdateCreatedBy;
                }
                else
                {
                    updateDetails.SystemUserUpdateType = SPSystemUserUpdateType.UpdateLastModifiedBy;
                }
                updateDetails.CreatedBy = fr;
                updateDetails.ModifiedBy = Lg3ShZ;
            }
            return updateDetails;
        }

        /// <summary>
        /// Sets the content type the task names for the item, or the one its row's column names
        /// (UseDefault keeps the item's own). An unknown name, or in a library a type not for
        /// this kind of item (files take document types, folders any other), marks the item (valuesMissing)
        /// with the reason. Each name is recorded with its source for the parameter file.
        /// </summary>
        internal void SetContentType(IRemoteObject item, bool isFile)
        {
            ContentTypeOptions option = isFile ? taskSettings.Metadata.FileContentTypeOption : taskSettings.Metadata.FolderContentTypeOption;
            string setting = isFile ? taskSettings.Metadata.FileContentType : taskSettings.Metadata.FolderContentType;
            string sErrorMessage = string.Empty;
            string sContentTypeName = option == ContentTypeOptions.Specified ? setting : option == ContentTypeOptions.FromMetadata && metadataRow != null ? metadataRow[setting].ToString() : null;
            if (sContentTypeName == null)
            {
                return;
            }
            try
            {
                // The first source recorded for a content type name is kept for the whole run.
                if (!eb.zDm7vZ.ContainsKey(sContentTypeName))
                {
                    eb.zDm7vZ.Add(sContentTypeName, option == ContentTypeOptions.Specified ? ContentTypeSource.Specific : ContentTypeSource.LookupFile);
                }
                ListItemData oSPContentType = targetList.ContentTypes[sContentTypeName];
                if (oSPContentType == null)
                {
                    sErrorMessage = string.Format(ms.ReadLocalizedText(isFile ? "SPLISTMHANDLER_FILE_CONTENTTYPE_NOTFOUND" : "SPLISTMHANDLER_FOLDER_CONTENTTYPE_NOTFOUND"), sContentTypeName);
                }
                else if (targetList.BaseType == 1 && oSPContentType.Id.StartsWith(Strings.Default.DocumentContentTypePrefix(), StringComparison.InvariantCultureIgnoreCase) != isFile)
                {
                    sErrorMessage = string.Format(ms.ReadLocalizedText(isFile ? "SPLISTMHANDLER_CONTENTTYPE_FILENOTAVAILABLE" : "SPLISTMHANDLER_CONTENTTYPE_FOLDERNOTAVAILABLE"), sContentTypeName);
                }
                else
                {
                    uqd8VZ(item, Resources.RS_ExcludedDestinationColumn6, oSPContentType.Name);
                    uqd8VZ(item, Resources.RS_ExcludedDestinationColumn7, oSPContentType.Id);
                }
            }
            catch (Exception e1)
            {
                Logging.LogManager.GetInstance().WriteToLog(GlobalConstants.EXCEPTIONCATEGORY, UpdatingMessageConstants.SPLISTMHANDLER_SETCONTENTTYPE, e1.Message);
            }
            if (sErrorMessage != string.Empty)
            {
                valuesMissing = true;
                mappingMessage = JoinMessage(mappingMessage, UpdatingMessageConstants.SPLISTMHANDLER_CONTENTTYPEDETAIL + sErrorMessage);
                ubryP = true;
            }
        }

        /// <summary>
        /// A file checked out when the task keeps versions (CreateNewVersion) is left as it is
        /// (status 2, counted as skipped), checked in first, or has its check-out overwritten, as
        /// the file options say; false when it is not to be updated (a failed check-in: -4).
        /// </summary>
        internal bool CheckExistingFile(RemoteDocument file)
        {
            if (taskSettings.FileOptions.Option != Model.FileOptions.ExistingFileSettingsOptions.CreateNewVersion || string.IsNullOrEmpty(file.CheckedOutTo))
            {
                return true;
            }
            bool checkedIn;
            switch (taskSettings.FileOptions.UserCheckedOutAction)
            {
                case Model.FileOptions.CheckedOutUserOptions.LeaveAsIs:
                    recordStatus = 2;
                    recordText = Messages.CheckedOutFileSkipped();
                    itemsSkipped++;
                    return false;
                case Model.FileOptions.CheckedOutUserOptions.CheckIn:
                    checkedIn = ApplyMetadataWithFallback(file);
                    recordText = Messages.FileCheckedIn();
                    break;
                default:
                    checkedIn = SubmitItem(file);
                    recordText = Messages.CheckedOutFileOverwritten();
                    break;
            }
            if (!checkedIn)
            {
                recordStatus = -4;
                recordText = Messages.CheckInFailed();
                return false;
            }
            file.ResetStatus();
            return true;
        }

        /// <summary>
        /// A row whose target names nothing, in a list that is not a library, becomes a new item
        /// with the row's values: 006's Update sends the new-item command for an item that does
        /// not exist. One record: 1, or -800 with the reason.
        /// </summary>
        private void CreateNewItem(DataRow row)
        {
            var flag = false;
            var text = string.Empty;
            try
            {
                recordTime = DateTime.Now;
                recordOperation = Message.ACTION_CREATE;
                RemoteObject2 targetData = targetList.CreateItemEntry(recordUrl.Substring(recordUrl.LastIndexOf('/') + 1), recordUrl);
                recordDetails = MapMetadataRow(targetData, row, out valuesMissing, true);
                flag = !valuesMissing && targetData.Update();
            }
            catch (Exception ex)
            {
                flag = false;
                text = ex.Message;
                Logging.LogManager.GetInstance().WriteToLog(Message.UPDATER_SOURCE, Message.ACTION_CREATE, recordUrl, ex.Message);
            }
            finally
            {
                if (!flag)
                {
                    recordStatus = -800;
                    recordText = Message.CREATE_FAILED;
                    recordDetails = JoinMessage(recordDetails, text);
                }
                else
                {
                    recordStatus = 1;
                    itemsUpdated++;
                    recordText = Message.LOG_STATUS_SUCCESS;
                    App.Core.EvalRestrictor.ConsumeImport();
                }
                WriteRecord();
                ReportProgress();
            }
        }
    }
}
