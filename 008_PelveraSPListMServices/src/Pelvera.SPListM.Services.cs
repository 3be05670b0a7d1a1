/*
 * Runs an ASMX SOAP service that lets an authenticated client rewrite the system metadata of
 * SharePoint items: created and modified dates, author, editor and approval status. It also sets
 * item fields, adds or removes attachments, overwrites a check-in, and reads audiences, directory
 * paths and Business Data Catalog records. A client first calls Verify with a service header
 * carrying a parity string and a version; on success the response header carries a ticket, which
 * later updater and fetcher headers must repeat. The update methods go through IsAuthorizedUpdate
 * or IsAuthorizedListItemUpdate, and GetADsPath, GetGlobalAudiences, GetBdcFilters and
 * GetLobRecordByID go through IsAuthorizedFetch; these either return true or throw a
 * SoapException. Metadata writes choose among Update, SystemUpdate and UpdateOverwriteVersion, and
 * some paths save twice so that the requested system values are written again after a normal
 * Update.
 */
namespace Pelvera.SPListM.Services
{
    using Microsoft.Office.Server.ApplicationRegistry.Infrastructure;
    using Microsoft.Office.Server.ApplicationRegistry.MetadataModel;
    using Microsoft.Office.Server.ApplicationRegistry.Runtime;
    using Microsoft.Office.Server.Audience;
    using Microsoft.SharePoint;
    using Resources;
    using System;
    using System.Collections.Generic;
    using System.Security.Cryptography;
    using System.Text;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml;
    using System.Xml.Serialization;
    using BusinessDataField = Microsoft.SharePoint.Portal.WebControls.BusinessDataField;

    /// <summary>
    /// Binds the service to WS-I Basic Profile 1.1 under the SharePoint SOAP namespace. ASMX
    /// creates a new instance for each request, so the three header fields below hold only the
    /// current call's headers.
    /// </summary>
    [System.Web.Services.WebServiceBindingAttribute(ConformsTo=WsiProfiles.BasicProfile1_1)]
    [WebService(Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
    public class SPMetadataUpdaterService: WebService
    {
        /// <summary>
        /// Filled from the SOAP header named in a method's SoapHeader attribute. Only Verify binds
        /// it, and because it is InOut, the ServiceTicket written during the call goes back to the
        /// client in the response.
        /// </summary>
        public SPServiceHeader ServiceHeader;
        /// <summary>
        /// Inbound header bound by every update, attachment and check-in method. It holds the
        /// ticket, request token and request parity that IsAuthorizedUpdate checks, and is null
        /// when the client sent no such header.
        /// </summary>
        public SPMetadataUpdaterHeader UpdaterHeader;
        /// <summary>
        /// Inbound header for the lookup methods; IsAuthorizedFetch reads its ticket and
        /// FetchRequestParity, and no request code is taken from it.
        /// </summary>
        public SPMetadataFetcherHeader FetcherHeader;

        public SPMetadataUpdaterService()
        {
        }

        #region SPMetadataUpdaterService
        /// <summary>
        /// Returns true and puts a new ticket into the response header only when three checks pass:
        /// the header's parity decodes to the expected text, its version equals ServiceVersionText,
        /// and SPContext yields a current web. A null or failing parity and a wrong version throw
        /// client faults, while a missing web returns false with an empty ticket.
        /// </summary>
        [WebMethod]
        [SoapHeader("ServiceHeader", Direction=SoapHeaderDirection.InOut)]
        public System.Boolean Verify()
        {
            SPWeb web = null;
            System.Boolean verified = false;
            if (ServiceHeader != null) {
                // Clears any ticket the client sent, so a call that ends in false never echoes one
                // back through the InOut header.
                ServiceHeader.ServiceTicket = "";
                if (ServiceHeader.ServiceParity != null && this.IsValidServiceParity(ServiceHeader.ServiceParity)) {
                    // A missing version counts as a mismatch. This case raises a
                    // SoapHeaderException, whereas the parity and missing-header cases raise a
                    // plain SoapException.
                    if (ServiceHeader.ServiceVersion == null || ServiceHeader.ServiceVersion != EmbeddedText.ServiceVersionText()) {
                        throw (new SoapHeaderException(EmbeddedText.InvalidVersionMessage(), SoapException.ClientFaultCode));
                    }
                    else {
                        // Any failure reading SPContext.Current.Web, such as a request without a
                        // SharePoint context, is caught and yields false instead of a fault.
                        try {
                            web = SPContext.Current.Web;
                            if (web != null) {
                                verified = true;
                            }
                            else {
                                verified = false;
                            }
                        }
                        catch {
                            verified = false;
                        }
                        finally {
                            web = null;
                        }
                        // The ticket is generated only after the web check succeeds, so a caller
                        // without a site context receives false and the empty ticket set above.
                        if (verified) {
                            ServiceHeader.ServiceTicket = this.CreateServiceTicket();
                        }
                    }
                }
                else {
                    throw (new SoapException(EmbeddedText.InvalidParityMessage(), SoapException.ClientFaultCode));
                }
            }
            else {
                ServiceHeader = new SPServiceHeader();
                ServiceHeader.ServiceTicket = "";
                ServiceHeader.ServiceParity = "";
                ServiceHeader.ServiceVersion = "";
                throw (new SoapException(EmbeddedText.MissingHeaderMessage(), SoapException.ClientFaultCode));
            }
            return verified;
        }

        #endregion
        #region SPMetadataUpdaterService
        /// <summary>
        /// Rewrites the system dates, users and approval status of the file or folder at itemUrl,
        /// as chosen by the flags in details. The token's request code must equal the whole
        /// UpdateType value; for example, UpdateSystemDates plus UpdateApprovalStatus needs code
        /// 2+16=18, and the range 1 to 31 spans every combination of the five flags. Three paths
        /// follow: folders, files whose users are rewritten, and the remaining non-folder updates.
        /// </summary>
        [SoapHeader("UpdaterHeader", Direction=SoapHeaderDirection.In)]
        [WebMethod]
        public void UpdateSystemMetadata(System.String itemUrl, SPMetadataUpdaterService.SPMetadataUpdateDetails details)
        {
            SPWeb web = SPContext.Current.Web;
            SPFile file = null;
            SPFolder folder = null;
            SPListItem item = null;
            SPRegionalSettings regionalSettings = null;
            SPTimeZone timeZone = null;
            // IsAuthorizedUpdate never returns false; it throws. A null web therefore skips the
            // whole update without a fault.
            if (this.IsAuthorizedUpdate((System.Int32)details.UpdateType, 1, 31) && web != null) {
                // Dates marked as UTC are converted here into the web's regional time zone and
                // written back into details, so all three paths below read local values.
                // CreatedKind and ModifiedKind default to Utc, so a client that omits them gets
                // the conversion; Local, Unspecified and ListItem values are stored as sent.
                if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates) {
                    regionalSettings = web.RegionalSettings;
                    timeZone = regionalSettings.TimeZone;
                    if (details.CreatedKind == SPMetadataUpdaterService.SPSystemDateTimeKind.Utc && (details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) {
                        try {
                            // DateTime.MinValue is the value left when the client omits the
                            // attribute, and it means the server's current time, which is already
                            // local and is not converted. A conversion that throws also falls back
                            // to the current time instead of failing the call.
                            details.Created = (details.Created.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : timeZone.UTCToLocalTime(details.Created);
                        }
                        catch {
                            details.Created = System.DateTime.Now;
                        }
                    }
                    if (details.ModifiedKind == SPMetadataUpdaterService.SPSystemDateTimeKind.Utc && (details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) {
                        try {
                            details.Modified = (details.Modified.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : timeZone.UTCToLocalTime(details.Modified);
                        }
                        catch {
                            details.Modified = System.DateTime.Now;
                        }
                    }
                }
                // These are declared without values because each path assigns its own defaults.
                // The folder path keeps them so that its default approval branch can write the
                // same values again after its Update call.
                SPUser createdBy;
                SPUser modifiedBy;
                System.DateTime createdDate;
                System.DateTime modifiedDate;
                System.Int32 createdById;
                System.Int32 modifiedById;
                System.Boolean updated;
                // Folder path: the item comes from the folder at itemUrl. Dates and users are
                // written and saved with UpdateOverwriteVersion before the approval status is
                // touched.
                if (details.IsFolder) {
                    createdBy = web.CurrentUser;
                    modifiedBy = web.CurrentUser;
                    createdDate = System.DateTime.Now;
                    modifiedDate = System.DateTime.Now;
                    createdById = -1;
                    modifiedById = -1;
                    updated = false;
                    // If GetFolder returns null, item stays null and any later use of it throws.
                    folder = web.GetFolder(itemUrl);
                    if (folder != null) {
                        item = folder.Item;
                    }
                    if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates) {
                        try {
                            if ((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) {
                                // The stored value is kept in createdDate because the default
                                // approval branch writes it again after Update; modifiedDate below
                                // is kept for the same reason.
                                createdDate = (details.Created.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : details.Created;
                                item[EmbeddedText.CreatedFieldName()] = createdDate;
                                updated = true;
                            }
                            if ((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) {
                                modifiedDate = (details.Modified.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : details.Modified;
                                item[EmbeddedText.ModifiedFieldName()] = modifiedDate;
                                updated = true;
                            }
                        }
                        catch (System.Exception e) {
                            throw (new SoapException(EmbeddedText.DateUpdateErrorPrefix() + e.Message, SoapException.ClientFaultCode));
                        }
                    }
                    if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemUsers) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemUsers) {
                        try {
                            // User resolution never fails the folder update. A null, non-numeric
                            // or unknown ID, or any lookup error, falls back to the calling user,
                            // and finally writes the Author field whatever happened. For example,
                            // CreatedBy "17" resolves user 17 from AllUsers, while "abc" parses to
                            // -1 and gives CurrentUser.
                            if ((details.SystemUserUpdateType & SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateCreatedBy) == SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateCreatedBy) {
                                try {
                                    if ((details.SystemUserUpdateType & SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateCreatedBy) == SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateCreatedBy) {
                                        if (details.CreatedBy != null) {
                                            this.ParseUserId(details.CreatedBy, out createdById);
                                        }
                                        if (createdById != -1) {
                                            createdBy = web.AllUsers.GetByID(createdById);
                                        } else {
                                            createdBy = web.CurrentUser;
                                        } }
                                    else {
                                        createdBy = web.CurrentUser;
                                    } }
                                catch {
                                    createdBy = web.CurrentUser;
                                }
                                finally {
                                    item[EmbeddedText.AuthorFieldName()] = createdBy;
                                    updated = true;
                                }
                            }
                            // Same fallback rules for the editor, which finally writes to the
                            // Editor field even when the lookup failed.
                            if ((details.SystemUserUpdateType & SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) == SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) {
                                try {
                                    if ((details.SystemUserUpdateType & SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) == SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) {
                                        if (details.ModifiedBy != null) {
                                            this.ParseUserId(details.ModifiedBy, out modifiedById);
                                        }
                                        if (modifiedById != -1) {
                                            modifiedBy = web.AllUsers.GetByID(modifiedById);
                                        } else {
                                            modifiedBy = web.CurrentUser;
                                        } }
                                    else {
                                        modifiedBy = web.CurrentUser;
                                    } }
                                catch {
                                    modifiedBy = web.CurrentUser;
                                }
                                finally {
                                    item[EmbeddedText.EditorFieldName()] = modifiedBy;
                                    updated = true;
                                }
                            }
                        }
                        catch (System.Exception e) {
                            throw (new SoapException(EmbeddedText.UserUpdateErrorPrefix() + e.Message, SoapException.ClientFaultCode));
                        }
                    }
                    // Saves dates and users in the current version without adding one. The save is
                    // skipped when neither flag wrote anything, so an approval-only change starts
                    // from the stored item.
                    if (updated) {
                        item.UpdateOverwriteVersion();
                    }
                    // Approval values are cast straight to SPModerationStatusType, so the numbers
                    // of SPContentApprovalStatusType must match SharePoint's.
                    if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateApprovalStatus) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateApprovalStatus) {
                        switch (details.ApprovalStatusType) {
                            // For Pending and Scheduled, SystemUpdate stores the moderation change
                            // without a new version if dates or users were saved above; otherwise
                            // a normal Update is used.
                            case SPMetadataUpdaterService.SPContentApprovalStatusType.Pending: case SPMetadataUpdaterService.SPContentApprovalStatusType.Scheduled: if (item.ModerationInformation != null) {
                                    item.ModerationInformation.Comment = details.Comment;
                                    item.ModerationInformation.Status = (SPModerationStatusType) details.ApprovalStatusType;
                                    if (updated) {
                                        item.SystemUpdate();
                                    } else  {
                                        item.Update();
                                    } }

                                break;
                            // Approved, Denied and Draft are saved with a normal Update first. The
                            // remembered dates and users are then written again and stored with
                            // SystemUpdate, so the last save carries the requested system values.
                            default:
                                if (item.ModerationInformation != null) {
                                    item.ModerationInformation.Comment = details.Comment;
                                    item.ModerationInformation.Status = (SPModerationStatusType) details.ApprovalStatusType;
                                    item.Update();
                                }
                                // Reset so that the second save runs only if something is written
                                // back. With neither dates nor users flagged, the item ends after
                                // the first Update.
                                updated = false;
                                if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates) {
                                    if ((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) {
                                        item[EmbeddedText.CreatedFieldName()] = createdDate;
                                        updated = true;
                                    }
                                    if ((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) {
                                        item[EmbeddedText.ModifiedFieldName()] = modifiedDate;
                                        updated = true;
                                    }
                                }
                                // Both Author and Editor are written whenever UpdateSystemUsers is
                                // set, using the remembered users. A user not selected in
                                // SystemUserUpdateType is therefore written as the calling user
                                // from the defaults.
                                if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemUsers) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemUsers) {
                                    try {
                                        item[EmbeddedText.AuthorFieldName()] = createdBy;
                                        item[EmbeddedText.EditorFieldName()] = modifiedBy;
                                        updated = true;
                                    }
                                    catch (System.Exception e) {
                                        throw (new SoapException(EmbeddedText.UserUpdateErrorPrefix() + e.Message, SoapException.ClientFaultCode));
                                    }
                                }
                                if (updated) {
                                    // The comment is assigned again so that the moderation comment
                                    // is part of the final SystemUpdate.
                                    if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateApprovalStatus) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateApprovalStatus && item.ModerationInformation != null) {
                                        item.ModerationInformation.Comment = details.Comment;
                                    }
                                    item.SystemUpdate(); } break; } } }
                else if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemUsers) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemUsers && details.IsFolder == false) {
                    // Both users default to the caller, and a parsed ID replaces one only when its
                    // flag is set. An unselected user is therefore written as the caller when both
                    // fields are written below.
                    createdBy = web.CurrentUser;
                    modifiedBy = web.CurrentUser;
                    createdById = -1;
                    modifiedById = -1;
                    try {
                        if ((details.SystemUserUpdateType & SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateCreatedBy) == SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateCreatedBy) {
                            if (details.CreatedBy != null) {
                                this.ParseUserId(details.CreatedBy, out createdById);
                            }
                            if (createdById != -1) {
                                createdBy = web.AllUsers.GetByID(createdById);
                            }
                        }
                        if ((details.SystemUserUpdateType & SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) == SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) {
                            if (details.ModifiedBy != null) {
                                this.ParseUserId(details.ModifiedBy, out modifiedById);
                            }
                            if (modifiedById != -1) {
                                modifiedBy = web.AllUsers.GetByID(modifiedById);
                            }
                        }
                        // The file is fetched only after both users resolve, so a bad ID fails
                        // before anything on the item changes.
                        file = web.GetFile(itemUrl);
                        item = file.Item;
                        if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates) {
                            if ((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) {
                                item[EmbeddedText.CreatedFieldName()] = (details.Created.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : details.Created;
                            }
                            if ((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) {
                                item[EmbeddedText.ModifiedFieldName()] = (details.Modified.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : details.Modified;
                            }
                        }
                        item[EmbeddedText.AuthorFieldName()] = createdBy;
                        item[EmbeddedText.EditorFieldName()] = modifiedBy;
                        // Dates and users go into the current version. The approval status, when
                        // flagged, is applied afterwards with SystemUpdate instead of Update.
                        item.UpdateOverwriteVersion();
                        if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateApprovalStatus) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateApprovalStatus && item.ModerationInformation != null) {
                            item.ModerationInformation.Comment = details.Comment;
                            item.ModerationInformation.Status = (SPModerationStatusType) details.ApprovalStatusType;
                            item.SystemUpdate();
                        }
                    }
                    catch (System.Exception e) {
                        throw (new SoapException(EmbeddedText.UserUpdateErrorPrefix() + e.Message, SoapException.ClientFaultCode));
                    }
                }
                else {
                    // Remaining case: not a folder and no UpdateSystemUsers flag. The author is
                    // never written here, and the editor changes only when both PersistSystemUsers
                    // and UpdateLastModifiedBy are set.
                    try {
                        if (details.IsFolder) {
                            folder = web.GetFolder(itemUrl);
                            if (folder != null) {
                                item = folder.Item;
                            } }
                        else  {
                            // Falls back to GetListItem when GetFile returns null, so an item that
                            // is not a file can still be reached by its URL.
                            file = web.GetFile(itemUrl);
                            if (file != null) {
                                item = file.Item;
                            }
                            else  {
                                item = web.GetListItem(itemUrl);
                            } }
                        // A null item ends the call with no change and no fault.
                        if (item != null) {
                            // Approval plus dates. For example, UpdateType 18 (2+16) takes this
                            // branch, 16 alone takes the next one, and 2 alone takes the last one.
                            if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateApprovalStatus) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateApprovalStatus && (details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates && details.IsFolder == false) {
                                modifiedById = -1;
                                modifiedBy = web.CurrentUser;
                                // The editor is resolved only when PersistSystemUsers (8) and
                                // UpdateLastModifiedBy are both set. Otherwise, or when the ID
                                // does not parse, modifiedById stays -1 and Editor is left alone.
                                // An unknown numeric ID throws from GetByID and fails the call.
                                if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.PersistSystemUsers) == SPMetadataUpdaterService.SPMetadataUpdateType.PersistSystemUsers && (details.SystemUserUpdateType & SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) == SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) {
                                    if (details.ModifiedBy != null) {
                                        this.ParseUserId(details.ModifiedBy, out modifiedById);
                                    }
                                    if (modifiedById != -1) {
                                        modifiedBy = web.AllUsers.GetByID(modifiedById);
                                    }
                                }
                                switch (details.ApprovalStatusType) {
                                    // Pending, Draft and Scheduled: dates and the editor are saved
                                    // in place first, and the moderation change then goes in with
                                    // SystemUpdate. Unlike the folder path, Draft belongs to this
                                    // group here.
                                    case SPMetadataUpdaterService.SPContentApprovalStatusType.Pending: case SPMetadataUpdaterService.SPContentApprovalStatusType.Draft: case SPMetadataUpdaterService.SPContentApprovalStatusType.Scheduled: if ((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) {
                                            item[EmbeddedText.CreatedFieldName()] = (details.Created.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : details.Created;
                                        }
                                        if ((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) {
                                            item[EmbeddedText.ModifiedFieldName()] = (details.Modified.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : details.Modified;
                                        }
                                        if (modifiedById != -1) {
                                            item[EmbeddedText.EditorFieldName()] = modifiedBy;
                                        }
                                        item.UpdateOverwriteVersion();
                                        if (item.ModerationInformation != null) {
                                            item.ModerationInformation.Comment = details.Comment;
                                            item.ModerationInformation.Status = (SPModerationStatusType) details.ApprovalStatusType;
                                            item.SystemUpdate();
                                        }

                                        break;
                                    // Approved and Denied: after an optional in-place editor save,
                                    // the moderation change is saved with Update only when the
                                    // status actually differs. Dates and the editor are then
                                    // written again and stored with SystemUpdate, so repeating the
                                    // same status does not run a normal Update.
                                    default:
                                        if (modifiedById != -1) {
                                            item[EmbeddedText.EditorFieldName()] = modifiedBy;
                                            item.UpdateOverwriteVersion();
                                        }
                                        if (item.ModerationInformation != null && item.ModerationInformation.Status != (SPModerationStatusType) details.ApprovalStatusType) {
                                            item.ModerationInformation.Comment = details.Comment;
                                            item.ModerationInformation.Status = (SPModerationStatusType) details.ApprovalStatusType;
                                            item.Update();
                                        }
                                        if ((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) {
                                            item[EmbeddedText.CreatedFieldName()] = (details.Created.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : details.Created;
                                        }
                                        if ((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) {
                                            item[EmbeddedText.ModifiedFieldName()] = (details.Modified.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : details.Modified;
                                        }
                                        if (modifiedById != -1) {
                                            item[EmbeddedText.EditorFieldName()] = modifiedBy;
                                        }
                                        if (item.ModerationInformation != null) {
                                            item.ModerationInformation.Comment = details.Comment;
                                        }
                                        item.SystemUpdate();
                                        break;
                                } }
                            else  {
                                // Approval without dates. The editor is parsed only under the same
                                // PersistSystemUsers and UpdateLastModifiedBy rule as above.
                                if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateApprovalStatus) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateApprovalStatus) {
                                    modifiedById = -1;
                                    modifiedBy = web.CurrentUser;
                                    if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.PersistSystemUsers) == SPMetadataUpdaterService.SPMetadataUpdateType.PersistSystemUsers && (details.SystemUserUpdateType & SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) == SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy && details.IsFolder == false) {
                                        if (details.ModifiedBy != null) {
                                            this.ParseUserId(details.ModifiedBy, out modifiedById);
                                        }
                                    }
                                    // Without a resolved editor, only the moderation fields
                                    // change, and they are saved with a normal Update in the else
                                    // branch below.
                                    if (modifiedById != -1) {
                                        modifiedBy = web.AllUsers.GetByID(modifiedById);
                                        // Pending and Scheduled save the editor in place and then
                                        // apply moderation with SystemUpdate. Draft, Approved and
                                        // Denied fall to the default case: it saves the editor,
                                        // applies moderation with Update only when the status
                                        // changes, then writes the editor and comment again and
                                        // finishes with SystemUpdate.
                                        switch (details.ApprovalStatusType) {
                                            case SPMetadataUpdaterService.SPContentApprovalStatusType.Pending: case SPMetadataUpdaterService.SPContentApprovalStatusType.Scheduled: item[EmbeddedText.EditorFieldName()] = modifiedBy;
                                                item.UpdateOverwriteVersion();
                                                if (item.ModerationInformation != null) {
                                                    item.ModerationInformation.Comment = details.Comment;
                                                    item.ModerationInformation.Status = (SPModerationStatusType) details.ApprovalStatusType;
                                                    item.SystemUpdate();
                                                }

                                                break;
                                            default:
                                                item[EmbeddedText.EditorFieldName()] = modifiedBy;
                                                item.UpdateOverwriteVersion();
                                                if (item.ModerationInformation != null && item.ModerationInformation.Status != (SPModerationStatusType) details.ApprovalStatusType) {
                                                    item.ModerationInformation.Comment = details.Comment;
                                                    item.ModerationInformation.Status = (SPModerationStatusType) details.ApprovalStatusType;
                                                    item.Update();
                                                }
                                                item[EmbeddedText.EditorFieldName()] = modifiedBy;
                                                if (item.ModerationInformation != null) {
                                                    item.ModerationInformation.Comment = details.Comment;
                                                }
                                                item.SystemUpdate(); break; } }
                                    else  {
                                        if (item.ModerationInformation != null) {
                                            item.ModerationInformation.Comment = details.Comment;
                                            item.ModerationInformation.Status = (SPModerationStatusType) details.ApprovalStatusType;
                                            item.Update();
                                        }
                                    } }
                                else {
                                    // No approval flag but dates flagged: the item is saved in
                                    // place with UpdateOverwriteVersion whether or not an editor
                                    // resolved.
                                    if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates && details.IsFolder == false) {
                                        modifiedById = -1;
                                        modifiedBy = web.CurrentUser;
                                        // All of these conditions must hold, including a non-null
                                        // ModifiedBy, before the ID is parsed; otherwise only the
                                        // dates change.
                                        if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.PersistSystemUsers) == SPMetadataUpdaterService.SPMetadataUpdateType.PersistSystemUsers && (details.SystemUserUpdateType & SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) == SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy && details.IsFolder == false && details.ModifiedBy != null) {
                                            this.ParseUserId(details.ModifiedBy, out modifiedById);
                                        }
                                        if ((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) {
                                            item[EmbeddedText.CreatedFieldName()] = (details.Created.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : details.Created;
                                        }
                                        if ((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) {
                                            item[EmbeddedText.ModifiedFieldName()] = (details.Modified.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : details.Modified;
                                        }
                                        if (modifiedById != -1) {
                                            modifiedBy = web.AllUsers.GetByID(modifiedById);

                                            item[EmbeddedText.EditorFieldName()] = modifiedBy;
                                        }
                                        item.UpdateOverwriteVersion(); }
                                    else  {
                                        // Neither approval nor dates: the only possible change is
                                        // the editor, saved in place when it resolves; otherwise
                                        // nothing is written.
                                        if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.PersistSystemUsers) == SPMetadataUpdaterService.SPMetadataUpdateType.PersistSystemUsers && (details.SystemUserUpdateType & SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) == SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy && details.IsFolder == false) {
                                            modifiedById = -1;
                                            modifiedBy = web.CurrentUser;
                                            if (details.ModifiedBy != null) {
                                                this.ParseUserId(details.ModifiedBy, out modifiedById);
                                            }
                                            if (modifiedById != -1) {
                                                modifiedBy = web.AllUsers.GetByID(modifiedById);
                                                item[EmbeddedText.EditorFieldName()] = modifiedBy;
                                                item.UpdateOverwriteVersion();
                                            }
                                        }
                                    }
                                } } } }
                    catch (System.Exception e) {
                        // Every failure on this path, including item and user lookups, becomes a
                        // client fault with the system-metadata prefix.
                        throw (new SoapException(EmbeddedText.SystemMetadataErrorPrefix() + e.Message, SoapException.ClientFaultCode));
                    }
                    finally {
                        file = null;
                        item = null;
                    }
                }
            }
        }
        #endregion
        #region SPMetadataUpdaterService
        /// <summary>
        /// Sets item fields from updateXml. Each descendant element with the field tag name gives
        /// the field name in its name attribute and the value as its inner text, assigned as a
        /// string. A null updateXml or an item not found by URL does nothing, and with no matching
        /// elements the item is still saved. doesVersionSupressRequired picks SystemUpdate over
        /// Update.
        /// </summary>
        [SoapHeader("UpdaterHeader", Direction=SoapHeaderDirection.In)]
        [WebMethod]
        public void UpdateListItem(System.String itemUrl, System.Boolean doesVersionSupressRequired, XmlElement updateXml)
        {
            SPWeb web = SPContext.Current.Web;
            // IsAuthorizedListItemUpdate throws instead of returning false, so this condition only
            // adds the null check on updateXml.
            if (this.IsAuthorizedListItemUpdate() && updateXml != null) {
                SPListItem listItem = null;
                try {
                    listItem = web.GetListItem(itemUrl);
                    if (listItem != null) {
                        XmlNodeList fieldNodes = updateXml.GetElementsByTagName(EmbeddedText.FieldElementTagName());
                        if (fieldNodes != null) {
                            foreach (XmlNode fieldNode in fieldNodes) {
                                // An element without the name attribute makes the attribute lookup
                                // null and throws, which ends the call before either save and
                                // comes back as a list-item fault.
                                listItem[fieldNode.Attributes[EmbeddedText.FieldNameAttribute()].Value] = fieldNode.InnerText;
                            }
                            if (doesVersionSupressRequired) {
                                listItem.SystemUpdate();
                            } else {
                                listItem.Update();
                            }
                        }
                    }
                }
                catch (System.Exception e) {
                    throw (new SoapException(EmbeddedText.ListItemUpdateErrorPrefix() + e.Message, SoapException.ClientFaultCode));
                }
                finally {
                    listItem = null;
                }
            }
        }

        #endregion
        #region SPMetadataUpdaterService
        /// <summary>
        /// Adds a named attachment to the list item at itemUrl and saves with SystemUpdate. A
        /// missing item or attachment collection does nothing, and other errors are rethrown as
        /// client faults carrying only their message.
        /// </summary>
        [SoapHeader("UpdaterHeader", Direction=SoapHeaderDirection.In)]
        [WebMethod]
        public void AddAttachment(System.String itemUrl, System.String fileName, System.Byte[] content)
        {
            SPWeb web = SPContext.Current.Web;
            SPListItem listItem = null;
            SPAttachmentCollection attachments = null;
            if (this.IsAuthorizedListItemUpdate() && web != null) {
                try {
                    listItem = web.GetListItem(itemUrl);
                    if (listItem != null) {
                        attachments = listItem.Attachments;
                        if (attachments != null) {
                            attachments.Add(fileName, content);
                            listItem.SystemUpdate();
                        }
                    }
                }
                catch (System.Exception e) {
                    throw (new SoapException(e.Message, SoapException.ClientFaultCode));
                }
            }
        }

        /// <summary>
        /// Counterpart of AddAttachment: deletes the named attachment and saves with SystemUpdate.
        /// Errors become client faults carrying only the original message.
        /// </summary>
        [SoapHeader("UpdaterHeader", Direction=SoapHeaderDirection.In)]
        [WebMethod]
        public void RemoveAttachment(System.String itemUrl, System.String fileName)
        {
            SPWeb web = SPContext.Current.Web;
            SPListItem listItem = null;
            SPAttachmentCollection attachments = null;
            if (this.IsAuthorizedListItemUpdate() && web != null) {
                try {
                    listItem = web.GetListItem(itemUrl);
                    if (listItem != null) {
                        attachments = listItem.Attachments;
                        if (attachments != null) {
                            attachments.Delete(fileName);
                            listItem.SystemUpdate();
                        }
                    }
                }
                catch (System.Exception e) {
                    throw (new SoapException(e.Message, SoapException.ClientFaultCode));
                }
            }
        }

        #endregion
        #region SPMetadataUpdaterService
        /// <summary>
        /// List-item variant: reaches any item by URL through GetListItem, applies the same date
        /// conversion and user fallbacks as the folder path, and saves once at the end.
        /// SuppressVersion chooses the save. When false, Update is used; when true, SystemUpdate is
        /// used if UpdateType is exactly UpdateNone (1), and UpdateOverwriteVersion otherwise. For
        /// example, SuppressVersion with UpdateType 6 overwrites the current version.
        /// </summary>
        [SoapHeader("UpdaterHeader", Direction=SoapHeaderDirection.In)]
        [WebMethod]
        public void UpdateListItemSystemMetadata(System.String itemUrl, SPMetadataUpdaterService.SPMetadataUpdateDetails details)
        {
            SPWeb web = SPContext.Current.Web;
            SPList list = null;
            SPListItem listItem = null;
            SPRegionalSettings regionalSettings = null;
            SPTimeZone timeZone = null;
            // Same authorization rule as UpdateSystemMetadata: the token's request code must equal
            // UpdateType, within 1 to 31.
            if ((this.IsAuthorizedUpdate(((System.Int32) details.UpdateType), 1, 31)) && (web != null)) {
                if ((((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates)) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates)) {
                    regionalSettings = web.RegionalSettings;
                    timeZone = regionalSettings.TimeZone;
                    if (((details.CreatedKind == SPMetadataUpdaterService.SPSystemDateTimeKind.Utc)) && (((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated)) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated)) {
                        try {
                            details.Created = (details.Created.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : timeZone.UTCToLocalTime(details.Created);
                        } catch {
                            details.Created = System.DateTime.Now;
                        }
                    }
                    if (((details.ModifiedKind == SPMetadataUpdaterService.SPSystemDateTimeKind.Utc)) && (((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified)) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified)) {
                        try {
                            details.Modified = (details.Modified.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : timeZone.UTCToLocalTime(details.Modified);
                        } catch {
                            details.Modified = System.DateTime.Now;
                        }
                    }
                }
                try {
                    listItem = web.GetListItem(itemUrl);
                    if (listItem != null) {
                        list = listItem.ParentList;
                        SPUser createdBy = web.CurrentUser;
                        SPUser modifiedBy = web.CurrentUser;
                        System.DateTime createdDate = System.DateTime.Now;
                        System.DateTime modifiedDate = System.DateTime.Now;
                        System.Int32 createdById = -1;
                        System.Int32 modifiedById = -1;
                        System.Boolean updated = false;
                        // Runs only for items without moderation data in lists without moderation,
                        // and only with SuppressVersion. The version field is set to 3 and saved
                        // with SystemUpdate, any error is ignored, and the field is then set to 0
                        // in memory. Setting updated guarantees the final save runs and stores
                        // that 0.
                        if ((((details.SuppressVersion) == true) && (listItem.ModerationInformation == null)) && ((list.EnableModeration) == false)) {
                            try {
                                listItem[EmbeddedText.CurrentVersionFieldName()] = 3;
                                listItem.SystemUpdate();
                            } catch {
                            } finally {
                                listItem[EmbeddedText.CurrentVersionFieldName()] = 0;
                                updated = true;
                            }
                        }
                        // From here each flagged write changes only the in-memory item; nothing
                        // more is stored until the single save at the end, so a fault below leaves
                        // these writes unsaved.
                        if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemDates) {
                            try {
                                if ((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateCreated) {
                                    createdDate = (details.Created.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : details.Created;
                                    listItem[EmbeddedText.CreatedFieldName()] = createdDate;
                                    updated = true;
                                }
                                if ((details.SystemDateUpdateType & SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) == SPMetadataUpdaterService.SPSystemDateUpdateType.UpdateLastModified) {
                                    modifiedDate = (details.Modified.CompareTo(System.DateTime.MinValue) == 0) ? System.DateTime.Now : details.Modified;
                                    listItem[EmbeddedText.ModifiedFieldName()] = modifiedDate;
                                    updated = true;
                                }
                            } catch (System.Exception e) {
                                throw (new SoapException(EmbeddedText.DateUpdateErrorPrefix() + e.Message, SoapException.ClientFaultCode));
                            }
                        }
                        if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemUsers) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateSystemUsers) {
                            try {
                                // As on the folder path, an unparsable or unknown user ID, or a
                                // lookup error, falls back to the caller, and finally writes the
                                // field regardless.
                                if ((details.SystemUserUpdateType & SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateCreatedBy) == SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateCreatedBy) {
                                    try {
                                        if ((details.SystemUserUpdateType & SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateCreatedBy) == SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateCreatedBy) {
                                            if (details.CreatedBy != null) {
                                                this.ParseUserId(details.CreatedBy, out createdById);
                                            }
                                            if (createdById != -1) {
                                                createdBy = web.AllUsers.GetByID(createdById);
                                            } else {
                                                createdBy = web.CurrentUser;
                                            }
                                        } else {
                                            createdBy = web.CurrentUser;
                                        }
                                    } catch {
                                        createdBy = web.CurrentUser;
                                    } finally {
                                        listItem[EmbeddedText.AuthorFieldName()] = createdBy;
                                        updated = true;
                                    }
                                }
                                if ((details.SystemUserUpdateType & SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) == SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) {
                                    try {
                                        if ((details.SystemUserUpdateType & SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) == SPMetadataUpdaterService.SPSystemUserUpdateType.UpdateLastModifiedBy) {
                                            if (details.ModifiedBy != null) {
                                                this.ParseUserId(details.ModifiedBy, out modifiedById);
                                            }
                                            if (modifiedById != -1) {
                                                modifiedBy = web.AllUsers.GetByID(modifiedById);
                                            } else {
                                                modifiedBy = web.CurrentUser;
                                            }
                                        } else {
                                            modifiedBy = web.CurrentUser;
                                        }
                                    } catch {
                                        modifiedBy = web.CurrentUser;
                                    } finally {
                                        listItem[EmbeddedText.EditorFieldName()] = modifiedBy;
                                        updated = true;
                                    }
                                }
                            } catch (System.Exception e) {
                                throw (new SoapException(EmbeddedText.UserUpdateErrorPrefix() + e.Message, SoapException.ClientFaultCode));
                            }
                        }
                        // With the approval flag and moderation data present, the status and
                        // comment are replaced. Without moderation data the flag changes nothing
                        // and does not set updated.
                        if ((details.UpdateType & SPMetadataUpdaterService.SPMetadataUpdateType.UpdateApprovalStatus) == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateApprovalStatus) {
                            if (listItem.ModerationInformation != null) {
                                listItem.ModerationInformation.Comment = details.Comment;
                                listItem.ModerationInformation.Status = (SPModerationStatusType) details.ApprovalStatusType;
                                updated = true;
                            }
                        } else if ((list.EnableModeration == true) && (details.SuppressVersion)) {
                            try {
                                if (listItem.ModerationInformation != null) {
                                    SPModerationStatusType status = listItem.ModerationInformation.Status;
                                    string comment = listItem.ModerationInformation.Comment;
                                    listItem.ModerationInformation.Comment = comment;
                                    listItem.ModerationInformation.Status = status;
                                    updated = true;
                                }
                            } catch { }
                        }
                        // Nothing is saved when no step set updated; for example, UpdateType 1 on
                        // an item in an unmoderated list without SuppressVersion leaves the item
                        // untouched.
                        if (updated) {
                            if (details.SuppressVersion == false) {
                                listItem.Update();
                            } else if (details.UpdateType == SPMetadataUpdaterService.SPMetadataUpdateType.UpdateNone) {
                                listItem.SystemUpdate();
                            } else {
                                listItem.UpdateOverwriteVersion();
                            }
                        }
                    }
                } catch (System.Exception e) {
                    throw (new SoapException(EmbeddedText.ListItemMetadataErrorPrefix() + e.Message, SoapException.ClientFaultCode));
                } finally {
                    list = null;
                    listItem = null;
                }
            }
        }

        #endregion
        #region SPMetadataUpdaterService
        /// <summary>
        /// Looks up a directory property for an account. It builds a query by placing accountName
        /// between the embedded prefix and suffix, asks AudienceManager.SGetADsProp for the
        /// embedded property name, and returns the first value. No values give an empty string, and
        /// lookup errors become faults with the ADs path prefix.
        /// </summary>
        [WebMethod]
        [SoapHeader("FetcherHeader", Direction=SoapHeaderDirection.In)]
        public System.String GetADsPath(System.String accountName)
        {
            System.String path = System.String.Empty;
            if (this.IsAuthorizedFetch()) {
                try {
                    System.String query = EmbeddedText.AdsQueryPrefix() + accountName + EmbeddedText.AdsQuerySuffix();
                    System.String propertyName = EmbeddedText.AdsPropertyName();
                    // An empty array is passed by reference to SGetADsProp; its content afterwards
                    // is not read.
                    System.String[] properties = {};
                    System.Collections.ArrayList values = AudienceManager.SGetADsProp(query, propertyName, ref properties);
                    if (values != null && values.Count > 0) {
                        path = ((System.String) values[0]);
                    }
                }
                catch (System.Exception e) {
                    throw (new SoapException(EmbeddedText.AdsPathErrorPrefix() + e.Message, SoapException.ClientFaultCode));
                }
            }
            return path;
        }

        /// <summary>
        /// Lists every audience in the AudienceManager as name and ID-string pairs. An audience
        /// whose entry cannot be built is skipped without notice, while a failure opening or
        /// enumerating the collection becomes a fault.
        /// </summary>
        [WebMethod]
        [SoapHeader("FetcherHeader", Direction=SoapHeaderDirection.In)]
        public System.Collections.Generic.List<SPMetadataUpdaterService.SPGlobalAudience> GetGlobalAudiences()
        {
            System.Collections.Generic.List<SPMetadataUpdaterService.SPGlobalAudience> audiences = new System.Collections.Generic.List<SPMetadataUpdaterService.SPGlobalAudience>();
            if (this.IsAuthorizedFetch()) {
                try {
                    AudienceManager manager = new AudienceManager();
                    AudienceCollection collection = manager.Audiences;
                    foreach (Audience audience in collection) {
                        try {
                            audiences.Add(new SPMetadataUpdaterService.SPGlobalAudience(audience.AudienceName, audience.AudienceID.ToString()));
                        } catch {
                        }
                    }
                }
                catch (System.Exception e) {
                    throw (new SoapException(EmbeddedText.AudienceErrorPrefix() + e.Message, SoapException.ClientFaultCode));
                }
            }
            return audiences;
        }

        /// <summary>
        /// Checks in the checked-out file at itemUrl with SharePoint's OverwriteCheckIn type and
        /// the given comment. Returns true after a check-in, and false only when no SharePoint web
        /// is current. A file that is not checked out, an unknown file and an authorization failure
        /// all throw; the whole body, including the authorization call, sits in the try, so each of
        /// these is rewrapped as a client fault with the same message.
        /// </summary>
        [WebMethod]
        [SoapHeader("UpdaterHeader", Direction=SoapHeaderDirection.In)]
        public System.Boolean OverwriteCheckIn(System.String itemUrl, System.String comments)
        {
            System.Boolean checkedIn = false;
            SPWeb web = SPContext.Current.Web;
            SPFile file = null;
            try {
                if (this.IsAuthorizedListItemUpdate() && web != null) {
                    file = web.GetFile(itemUrl);
                    if (file != null) {
                        if (file.CheckOutStatus != SPFile.SPCheckOutStatus.None) {
                            file.CheckIn(comments, SPCheckinType.OverwriteCheckIn);
                            checkedIn = true;
                        }
                        else {
                            throw (new SoapException(EmbeddedText.FileNotCheckedOutMessage(), SoapException.ClientFaultCode));
                        }
                    }
                    else {
                        throw (new SoapException(EmbeddedText.FileNotFoundMessage(), SoapException.ClientFaultCode));
                    }
                }
            }
            catch (System.Exception e) {
                throw (new SoapException(e.Message, SoapException.ClientFaultCode));
            }
            finally {
                web = null;
                file = null;
            }
            return checkedIn;
        }

        /// <summary>
        /// Wraps propertyID as a single identifier value and encodes it with the Business Data
        /// Catalog encoder. GetLobRecordByID compares its own re-encoding of a found record's key
        /// against strings in this form.
        /// </summary>
        [WebMethod]
        [SoapHeader("FetcherHeader", Direction=SoapHeaderDirection.In)]
        public System.String GetEncodedPropertyID(System.String propertyID)
        {
            return EntityInstanceIdEncoder.EncodeEntityInstanceId(new Object[] { propertyID });
        }

        /// <summary>
        /// Returns the finder filter names of the catalog entity behind a business data column. The
        /// column is found by site URL, list GUID and internal field name, and its system instance
        /// and entity names then select the entity from the application registry. A missing
        /// instance or entity gives an empty list without a fault. Errors are kept in error and
        /// thrown only after the site and web are disposed, a later error replacing an earlier one.
        /// </summary>
        [WebMethod]
        [SoapHeader("FetcherHeader", Direction=SoapHeaderDirection.In)]
        public System.Collections.Generic.List<System.String> GetBdcFilters(System.String url, System.Guid listGuid, System.String fieldName)
        {
            System.Collections.Generic.List<System.String> filters = new System.Collections.Generic.List<System.String>();
            System.String error = String.Empty;
            if (!this.IsAuthorizedFetch()) {
                return filters;
            }
            using (SPSite site = new SPSite(url)) {
                try {
                    using (SPWeb web = site.OpenWeb()) {
                        try {
                            SPList list = web.Lists[listGuid];
                            SPField field = list.Fields.GetFieldByInternalName(fieldName);
                            // A column that is not a business data field makes this cast throw,
                            // and the catch below turns that into the stored error message.
                            BusinessDataField dataField = ((BusinessDataField) field);
                            NamedLobSystemInstanceDictionary instances = null;
                            LobSystemInstance instance = null;
                            Entity entity = null;
                            try {
                                // A lookup error here is stored but processing continues: entity
                                // stays null, so no filters are added, and the stored message is
                                // thrown at the end.
                                instances = ApplicationRegistry.GetLobSystemInstances();
                                // The casts to Dictionary reach Count and ContainsKey on the
                                // registry's named collections. An unknown instance name leaves
                                // instance null, and an unknown entity name leaves entity null.
                                if (instances != null && ((Dictionary<System.String, LobSystemInstance>) instances).Count > 0 && ((Dictionary<System.String, LobSystemInstance>) instances).ContainsKey(dataField.SystemInstanceName)) {
                                    instance = instances[dataField.SystemInstanceName];
                                    if (instance != null) {
                                        NamedEntityDictionary entities = instance.GetEntities();
                                        if (entities != null && ((Dictionary<System.String, Entity>) entities).ContainsKey(dataField.EntityName)) {
                                            entity = entities[dataField.EntityName];
                                        }
                                    }
                                }
                            } catch (System.Exception e) {
                                error = e.Message;
                            }
                            FilterCollection finderFilters = null;
                            if (entity != null) {
                                finderFilters = entity.GetFinderFilters();
                                if (finderFilters != null && ((List<FilterBase>) finderFilters).Count > 0) {
                                    foreach (FilterBase filter in ((List<FilterBase>) finderFilters)) {
                                        filters.Add(filter.Name);
                                    }
                                }
                            }
                        } catch (System.Exception e) {
                            error = EmbeddedText.TextAt2398Len60() + e.Message + EmbeddedText.TextAt970Len2();
                        }
                    }
                } catch (System.Exception e) {
                    error = EmbeddedText.TextAt1086Len68() + e.Message + EmbeddedText.TextAt970Len2();
                }
            }
            // Thrown outside the using blocks, so SPSite and SPWeb are already disposed when the
            // fault leaves the method.
            if (!System.String.IsNullOrEmpty(error)) {
                throw (new SoapException(error, SoapException.ClientFaultCode));
            }
            return filters;
        }

        /// <summary>
        /// Fetches one catalog record for a business data column by its encoded identifier. It
        /// returns the first identifier's name, the key as raw and encoded text, and the formatted
        /// values of the specific finder view. The column and entity are found as in GetBdcFilters,
        /// and when the instance or entity is not found the result is null with no fault.
        /// </summary>
        [WebMethod]
        [SoapHeader("FetcherHeader", Direction=SoapHeaderDirection.In)]
        public SPMetadataUpdaterService.LobSystemDetails GetLobRecordByID(System.String url, System.Guid listGuid, System.String fieldName, System.String encodedIdentifier)
        {
            SPMetadataUpdaterService.LobSystemDetails lobDetails = null;
            System.String error = String.Empty;
            if (!this.IsAuthorizedFetch()) {
                return lobDetails;
            }
            // This outer catch sees only errors that escape the inner handlers, such as SPSite
            // failing for the given URL, and rethrows them with the bare message.
            try {
                using (SPSite site = new SPSite(url)) {
                    try {
                        using (SPWeb web = site.OpenWeb()) {
                            try {
                                SPList list = web.Lists[listGuid];
                                SPField field = list.Fields.GetFieldByInternalName(fieldName);
                                BusinessDataField dataField = ((BusinessDataField) field);
                                NamedLobSystemInstanceDictionary instances = null;
                                LobSystemInstance instance = null;
                                Entity entity = null;
                                try {
                                    instances = ApplicationRegistry.GetLobSystemInstances();
                                    if (instances != null && ((Dictionary<System.String, LobSystemInstance>) instances).Count > 0 && ((Dictionary<System.String, LobSystemInstance>) instances).ContainsKey(dataField.SystemInstanceName)) {
                                        instance = instances[dataField.SystemInstanceName];
                                        if (instance != null) {
                                            NamedEntityDictionary entities = instance.GetEntities();
                                            if (entities != null && ((Dictionary<System.String, Entity>) entities).ContainsKey(dataField.EntityName)) {
                                                entity = entities[dataField.EntityName];
                                            }
                                        }
                                    }
                                } catch (System.Exception e) {
                                    error = e.Message;
                                }
                                if (entity != null) {
                                    IEntityInstance entityInstance = null;
                                    try {
                                        // Decodes the client's string back into identifier values
                                        // and asks the entity's specific finder for that record in
                                        // the resolved system instance. If decoding or the finder
                                        // fails, entityInstance stays null and the not-found
                                        // branch below overwrites the message recorded here.
                                        System.Object[] identifierValues = EntityInstanceIdEncoder.DecodeEntityInstanceId(encodedIdentifier);
                                        entityInstance = entity.FindSpecific(identifierValues, instance);
                                    } catch (System.Exception e) {
                                        error = EmbeddedText.TextAt1736Len76() + e.Message + EmbeddedText.TextAt970Len2();
                                    }
                                    if (entityInstance != null) {
                                        IList<Identifier> identifiers = entityInstance.Entity.GetIdentifiers();
                                        // Only the first identifier is used. For an entity keyed
                                        // by a single value 42, the key becomes "42" and is
                                        // encoded again from the object value. For a composite key
                                        // the re-encoding covers one part, so it need not match
                                        // the input, and the result is the identifier-count error.
                                        Identifier identifier = ((List<Identifier>) identifiers)[0];
                                        lobDetails = new SPMetadataUpdaterService.LobSystemDetails();
                                        lobDetails.PropertyFieldName = identifier.Name;

                                        lobDetails.PropertyFieldKey = entityInstance[identifier.Name].ToString();
                                        lobDetails.EncodedPropertyFieldKey = EntityInstanceIdEncoder.EncodeEntityInstanceId(new Object[] { entityInstance[identifier.Name] });
                                        // The comparison ignores case, and the secondary values
                                        // are filled only when the re-encoded key matches the
                                        // string the client sent.
                                        if (String.Equals(lobDetails.EncodedPropertyFieldKey, encodedIdentifier, StringComparison.InvariantCultureIgnoreCase) == true) {
                                            foreach (Field viewField in (((List<Field>) entity.GetSpecificFinderView().Fields))) {
                                                try {
                                                    // A view field that cannot be formatted is skipped;
                                                    // the other fields are still returned.
                                                    lobDetails.SecondaryBdcValues.Add(new SPMetadataUpdaterService.SecondaryBdcDetails(viewField.Name, Convert.ToString(entityInstance.GetFormatted(viewField))));
                                                } catch {
                                                }
                                            }
                                        }
                                        else {
                                            // On a mismatch lobDetails is already built, but the
                                            // stored error is thrown at the end, so the caller
                                            // receives a fault instead of the partial result.
                                            error = EmbeddedText.TextAt380Len56() + entityInstance.Entity.GetIdentifierCount().ToString();
                                        }
                                    }
                                    else {
                                        error = EmbeddedText.TextAt2780Len112();
                                    }
                                }
                            }
                            catch (System.Exception e) {
                                error = EmbeddedText.TextAt0Len68() + e.Message + EmbeddedText.TextAt970Len2();
                            }
                        }
                    }
                    catch (System.Exception e) {
                        error = EmbeddedText.TextAt1086Len68() + e.Message + EmbeddedText.TextAt970Len2();
                    }
                }
            }
            catch (System.Exception e) {
                throw (new SoapException(e.Message, SoapException.ClientFaultCode));
            }
            // Thrown after the site and web are disposed; any stored message takes precedence over
            // a partly filled result.
            if (!System.String.IsNullOrEmpty(error)) {
                throw (new SoapException(error, SoapException.ClientFaultCode));
            }
            return lobDetails;
        }
        #endregion
        #region SPMetadataUpdaterService
        /// <summary>
        /// Builds a ticket GUID from 16 random bytes, writing the embedded signature's ASCII bytes
        /// over every second byte from offset 2. Character 0 goes to byte 2, character 1 to byte 4,
        /// and so on up to character 6 at byte 14, so a signature longer than seven characters
        /// would index past the array. IsValidServiceTicket reads bytes 2 to 12 and compares them
        /// with the same text, so a ticket validates only when that text is six ASCII characters.
        /// </summary>
        private System.String CreateServiceTicket()
        {
            Byte[] ticketBytes = new Byte[16];
            Array.Clear(ticketBytes, 0, 16);
            RandomNumberGenerator generator = RandomNumberGenerator.Create();
            generator.GetBytes(ticketBytes);
            String signature = EmbeddedText.TextAt2222Len12();
            Byte[] signatureBytes = Encoding.ASCII.GetBytes(signature);
            Int32 index = 0;
            Int32 position = 2;
            while (index < signatureBytes.Length) {
                ticketBytes[position] = signatureBytes[index];
                index++;
                position += 2;
            }
            // new Guid(byte[]) and ToByteArray use the same byte order, so the validator finds the
            // signature at the offsets written here, even though the string form reorders the
            // first eight bytes.
            Guid ticket = new Guid(ticketBytes);
            return ticket.ToString();
        }

        /// <summary>
        /// Decodes the parity with ParityDecoder and requires String.Compare to return 0 against
        /// the embedded service parity text, a case-sensitive comparison. A decoding failure
        /// becomes a client fault instead of returning false.
        /// </summary>
        private Boolean IsValidServiceParity(String parity)
        {
            String decoded = "";
            try {
                decoded = ParityDecoder.Decode(parity);
            }
            catch (System.Exception e) {
                decoded = "";
                throw (new SoapException(EmbeddedText.TextAt82Len48() + e.Message, SoapException.ClientFaultCode));
            }
            return String.Compare(decoded, EmbeddedText.TextAt3258Len222()) == 0;
        }

        /// <summary>
        /// A string that is not a GUID throws in the constructor and comes back as a ticket fault
        /// instead of returning false. Otherwise bytes 2, 4, 6, 8, 10 and 12 of the GUID's byte
        /// array are read as ASCII, with bytes above 127 becoming '?', and must equal the signature
        /// text.
        /// </summary>
        private Boolean IsValidServiceTicket(String ticket)
        {
            Guid ticketGuid = Guid.Empty;
            String signature = "";
            try {
                ticketGuid = new Guid(ticket);
                Byte[] ticketBytes = ticketGuid.ToByteArray();
                Byte[] signatureBytes = new Byte[6];
                Array.Clear(signatureBytes, 0, 6);
                Int32 position = 2;
                Int32 index = 0;
                while (position <= 12) {
                    signatureBytes[index] = ticketBytes[position];
                    position += 2;
                    index++;
                }
                signature = Encoding.ASCII.GetString(signatureBytes);
            }
            catch (System.Exception e) {
                throw (new SoapException(EmbeddedText.TextAt2234Len48() + e.Message, SoapException.ClientFaultCode));
            }
            return (String.Compare(signature, EmbeddedText.TextAt2222Len12()) == 0);
        }

        /// <summary>
        /// Reads a request code carried inside the token. After XmlConvert.DecodeName turns _xHHHH_
        /// escapes back into characters, the token is taken as ASCII bytes (non-ASCII characters
        /// become 63); the byte at index 2 gives a position, and the byte at that position is the
        /// code. For example, bytes 65, 66, 4, 67, 18 give position 4 and code 18. A null token,
        /// fewer than three bytes, or a position past the end return -1.
        /// </summary>
        private Int32 GetRequestCode(String requestToken)
        {
            Int32 offset = 2;
            Int32 position = -1;
            Int32 code = -1;
            try {
                if (requestToken != null) {
                    Byte[] tokenBytes = Encoding.ASCII.GetBytes(XmlConvert.DecodeName(requestToken));
                    if (offset < tokenBytes.Length) {
                        position = tokenBytes[offset];
                        if (position != -1 && position < tokenBytes.Length) {
                            code = tokenBytes[position];
                        }
                    }
                }
            }
            catch (System.Exception e) {
                throw (new SoapException(EmbeddedText.TextAt1378Len46() + e.Message, SoapException.ClientFaultCode));
            }
            return code;
        }

        /// <summary>
        /// Same decode-and-compare as the service parity, against its own embedded text and with
        /// its own fault prefix; a null parity never reaches here because IsAuthorizedUpdate tests
        /// it first.
        /// </summary>
        private Boolean IsValidRequestParity(String parity)
        {
            String decoded = "";
            try {
                decoded = ParityDecoder.Decode(parity);
            }
            catch (System.Exception e) {
                decoded = "";
                throw (new SoapException(EmbeddedText.TextAt3106Len48() + e.Message, SoapException.ClientFaultCode));
            }
            return (String.Compare(decoded, EmbeddedText.TextAt1812Len216()) == 0);
        }

        /// <summary>
        /// Either returns true or throws a client fault naming the first failed check, in this
        /// order: header present, ticket non-null and valid, request code within minimumCode to
        /// maximumCode, code equal to updateType, and request parity non-null and valid. For
        /// example, UpdateType 6 with a token whose code is 2 passes the range check but fails the
        /// equality check.
        /// </summary>
        private Boolean IsAuthorizedUpdate(Int32 updateType, Int32 minimumCode, Int32 maximumCode)
        {
            if (UpdaterHeader != null) {
                if (UpdaterHeader.ServiceTicket != null && this.IsValidServiceTicket(UpdaterHeader.ServiceTicket)) {
                    Int32 requestCode = this.GetRequestCode(UpdaterHeader.RequestToken);
                    if (requestCode >= minimumCode && requestCode <= maximumCode) {
                        if (requestCode == updateType) {
                            if (UpdaterHeader.RequestParity != null && this.IsValidRequestParity(UpdaterHeader.RequestParity)) {
                                return true;
                            }
                            throw (new SoapException(EmbeddedText.TextAt1682Len54(), SoapException.ClientFaultCode));
                        }
                        throw (new SoapException(EmbeddedText.TextAt2982Len98(), SoapException.ClientFaultCode));
                    }
                    throw (new SoapException(EmbeddedText.TextAt2982Len34(), SoapException.ClientFaultCode));
                }
                throw (new SoapException(EmbeddedText.TextAt2234Len128(), SoapException.ClientFaultCode));
            }
            throw (new SoapException(EmbeddedText.TextAt1638Len44(), SoapException.ClientFaultCode));
        }

        /// <summary>
        /// Returns true or throws, like IsAuthorizedUpdate. With no header, the 0 passed is never
        /// compared, because the missing header is reported first; a token code of -1 also passes
        /// here, since it lies inside the full integer range.
        /// </summary>
        private Boolean IsAuthorizedListItemUpdate()
        {
            // Item and attachment calls carry a fixed token with no update type, and a check-in
            // the last header set, so any request code is taken; the ticket and the parity are
            // checked as for the other updates.
            return this.IsAuthorizedUpdate(UpdaterHeader != null ? this.GetRequestCode(UpdaterHeader.RequestToken) : 0, Int32.MinValue, Int32.MaxValue);
        }

        /// <summary>
        /// Fetch variant of the parity check, compared against the fetch parity text and faulting
        /// with its own prefix on a decoding error.
        /// </summary>
        private Boolean IsValidFetchParity(String parity)
        {
            String decoded = "";
            try {
                decoded = ParityDecoder.Decode(parity);
            }
            catch (System.Exception e) {
                decoded = "";
                throw (new SoapException(EmbeddedText.TextAt3480Len60() + e.Message, SoapException.ClientFaultCode));
            }
            return (String.Compare(decoded, EmbeddedText.TextAt1424Len214()) == 0);
        }

        /// <summary>
        /// Checks the header, then the ticket, then the fetch parity, throwing a distinct fault at
        /// the first failure; it never returns false.
        /// </summary>
        private Boolean IsAuthorizedFetch()
        {
            if (FetcherHeader != null) {
                if (FetcherHeader.ServiceTicket != null && this.IsValidServiceTicket(FetcherHeader.ServiceTicket)) {
                    if (FetcherHeader.FetchRequestParity != null && this.IsValidFetchParity(FetcherHeader.FetchRequestParity)) {
                        return true;
                    }
                    throw (new SoapException(EmbeddedText.TextAt1154Len66(), SoapException.ClientFaultCode));
                }
                throw (new SoapException(EmbeddedText.TextAt2598Len128(), SoapException.ClientFaultCode));
            }
            throw (new SoapException(EmbeddedText.TextAt2136Len44(), SoapException.ClientFaultCode));
        }

        /// <summary>
        /// Turns a numeric string into a user ID, and anything else, including null, empty or
        /// out-of-range text, into -1, which callers treat as "use the current user". A literal
        /// "-1" also yields -1 and is handled the same way.
        /// </summary>
        private void ParseUserId(System.String userId, out System.Int32 id)
        {
            if (!System.Int32.TryParse(userId, out id)) {
                id = -1;
            }
        }
        #endregion
        #region SPMetadataUpdaterService
        /// <summary>
        /// Request body for both system-metadata methods, read by XmlSerializer, with flag sets as
        /// elements and values as attributes. The methods overwrite Created and Modified in place
        /// after time-zone conversion, so after a call the instance holds the converted times.
        /// </summary>
        [Serializable]
        [XmlType(TypeName="SPMetadataUpdateDetails", Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
        public class SPMetadataUpdateDetails
        {
            [XmlElement]
            public SPMetadataUpdaterService.SPMetadataUpdateType UpdateType;
            [XmlElement]
            public SPMetadataUpdaterService.SPSystemDateUpdateType SystemDateUpdateType;
            [XmlElement]
            public SPMetadataUpdaterService.SPSystemUserUpdateType SystemUserUpdateType;
            [XmlElement]
            public SPMetadataUpdaterService.SPContentApprovalStatusType ApprovalStatusType;
            /// <summary>
            /// Left at DateTime.MinValue when the attribute is absent, which the update methods
            /// read as the server's current time.
            /// </summary>
            [XmlAttribute]
            public System.DateTime Created;
            [XmlAttribute]
            public System.DateTime Modified;
            /// <summary>
            /// Parsed as a numeric ID in the web's AllUsers; anything else falls back to the
            /// calling user, or fails the call on the file path of UpdateSystemMetadata when the
            /// number is unknown.
            /// </summary>
            [XmlAttribute]
            public System.String CreatedBy;
            [XmlAttribute]
            public System.String ModifiedBy;
            [XmlAttribute]
            public System.String Comment;
            /// <summary>
            /// Chooses the folder path in UpdateSystemMetadata; UpdateListItemSystemMetadata does
            /// not read it.
            /// </summary>
            [XmlAttribute]
            public System.Boolean IsFolder;
            /// <summary>
            /// Read only by UpdateListItemSystemMetadata, where it enables the version-field step
            /// and chooses between Update and the two in-place saves.
            /// </summary>
            [XmlAttribute]
            public System.Boolean SuppressVersion;
            /// <summary>
            /// Defaults to Utc, so a date sent without a kind is converted from UTC into the web's
            /// time zone; the other kinds skip the conversion.
            /// </summary>
            [XmlAttribute]
            public SPMetadataUpdaterService.SPSystemDateTimeKind CreatedKind = SPMetadataUpdaterService.SPSystemDateTimeKind.Utc;
            [XmlAttribute]
            public SPMetadataUpdaterService.SPSystemDateTimeKind ModifiedKind = SPMetadataUpdaterService.SPSystemDateTimeKind.Utc;

            public SPMetadataUpdateDetails()
            {
            }
        }

        /// <summary>
        /// Result of GetLobRecordByID: the first identifier's name, its key as text and in encoded
        /// form, and the formatted view values.
        /// </summary>
        [Serializable]
        [XmlType(TypeName="LobSystemDetails", Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
        public class LobSystemDetails
        {
            [XmlElement]
            public System.String PropertyFieldName;
            [XmlElement]
            public System.String PropertyFieldKey;
            [XmlElement]
            public System.String EncodedPropertyFieldKey;
            /// <summary>
            /// Created empty so GetLobRecordByID can add to it directly; it serializes as
            /// SecondaryBdcValues with BdcValue items and stays empty when the keys do not match.
            /// </summary>
            [XmlArray("SecondaryBdcValues")]
            [XmlArrayItem("BdcValue")]
            public System.Collections.Generic.List<SPMetadataUpdaterService.SecondaryBdcDetails> SecondaryBdcValues = new System.Collections.Generic.List<SPMetadataUpdaterService.SecondaryBdcDetails>();

            public LobSystemDetails()
            {
            }
        }

        /// <summary>
        /// One formatted field from the specific finder view. XmlSerializer needs the public
        /// parameterless constructor, and the internal one builds the results.
        /// </summary>
        [Serializable]
        [XmlType(TypeName="SecondaryBdcDetails", Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
        public class SecondaryBdcDetails
        {
            [XmlElement]
            public System.String SecondaryBdcFieldName;
            [XmlElement]
            public System.String SecondaryBdcFieldValue;

            public SecondaryBdcDetails()
            {
            }

            internal SecondaryBdcDetails(System.String fieldName, System.String fieldValue)
            {
                SecondaryBdcFieldName = fieldName;
                SecondaryBdcFieldValue = fieldValue;
            }
        }

        /// <summary>
        /// Name and ID-string pair returned by GetGlobalAudiences; the ID is the audience ID's
        /// ToString form.
        /// </summary>
        [Serializable]
        [XmlType(TypeName="SPGlobalAudience", Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
        public class SPGlobalAudience
        {
            [XmlElement]
            public System.String AudienceName;
            [XmlElement]
            public System.String AudienceID;

            public SPGlobalAudience()
            {
            }

            internal SPGlobalAudience(System.String audienceName, System.String audienceID)
            {
                AudienceName = audienceName;
                AudienceID = audienceID;
            }
        }

        /// <summary>
        /// Cast by value to SPModerationStatusType, so these numbers must stay equal to
        /// SharePoint's moderation statuses. Pending and Scheduled, and on the non-folder dates
        /// path also Draft, are saved differently from the other statuses.
        /// </summary>
        [Serializable]
        [XmlType(TypeName="SPContentApprovalStatusType", Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
        public enum SPContentApprovalStatusType : int
        {
            [XmlEnum(Name="Approved")]
            Approved = 0,
            [XmlEnum(Name="Denied")]
            Denied = 1,
            [XmlEnum(Name="Pending")]
            Pending = 2,
            [XmlEnum(Name="Draft")]
            Draft = 3,
            [XmlEnum(Name="Scheduled")]
            Scheduled = 4,
        }

        /// <summary>
        /// Flags: the update methods require the token's request code to equal the combined value,
        /// which is 31 when all five are set. UpdateNone is 1 rather than 0, so it is a real bit,
        /// and UpdateListItemSystemMetadata compares against it with ==, so only the value 1 on its
        /// own selects SystemUpdate.
        /// </summary>
        [Serializable]
        [Flags]
        [XmlType(TypeName="SPMetadataUpdateType", Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
        public enum SPMetadataUpdateType : int
        {
            [XmlEnum(Name="UpdateNone")]
            UpdateNone = 1,
            [XmlEnum(Name="UpdateSystemDates")]
            UpdateSystemDates = 2,
            [XmlEnum(Name="UpdateSystemUsers")]
            UpdateSystemUsers = 4,
            /// <summary>
            /// Read only on the non-folder path without UpdateSystemUsers, where together with
            /// UpdateLastModifiedBy it allows the editor to be changed.
            /// </summary>
            [XmlEnum(Name="PersistSystemUsers")]
            PersistSystemUsers = 8,
            [XmlEnum(Name="UpdateApprovalStatus")]
            UpdateApprovalStatus = 16,
        }

        /// <summary>
        /// Only Utc triggers conversion into the web's time zone; the other kinds store the date as
        /// given.
        /// </summary>
        [Serializable]
        [XmlType(TypeName="SPSystemDateTimeKind", Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
        public enum SPSystemDateTimeKind : int
        {
            [XmlEnum(Name="Unspecified")]
            Unspecified = 0,
            [XmlEnum(Name="Utc")]
            Utc = 1,
            [XmlEnum(Name="Local")]
            Local = 2,
            [XmlEnum(Name="ListItem")]
            ListItem = 3,
        }

        /// <summary>
        /// Selects which of Created and Modified a dates update writes; with neither bit set, the
        /// dates flag writes nothing.
        /// </summary>
        [Serializable]
        [Flags]
        [XmlType(TypeName="SPSystemDateUpdateType", Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
        public enum SPSystemDateUpdateType : int
        {
            [XmlEnum(Name="UpdateCreated")]
            UpdateCreated = 1,
            [XmlEnum(Name="UpdateLastModified")]
            UpdateLastModified = 2,
        }

        /// <summary>
        /// Selects Author, Editor or both for user updates; outside the UpdateSystemUsers paths
        /// only UpdateLastModifiedBy is read.
        /// </summary>
        [Serializable]
        [XmlType(TypeName="SPSystemUserUpdateType", Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
        [Flags]
        public enum SPSystemUserUpdateType : int
        {
            [XmlEnum(Name="UpdateCreatedBy")]
            UpdateCreatedBy = 1,
            [XmlEnum(Name="UpdateLastModifiedBy")]
            UpdateLastModifiedBy = 2,
        }
        #endregion
    }
}
