/*
 * Walks remote folders and list items by sending collector requests through requestClient, and
 * resolves group, audience, distribution-list and BDC values before writing them onto items. The
 * scan methods gr, gs and gt each set recordOperation and recordUrl, report progress, then run a
 * CollectListItemWithXmlResult request whose collector receives this engine, the item and the
 * progress value; any exception is logged with the item URL and not rethrown. gv resolves a
 * multi-value string in three stages: SharePoint groups, then audiences from the map gu builds in
 * dv, then distribution lists from productService. gx, gw and oBEHl turn a BDC value into an
 * identifier and LOB system details, cached in dw, and uBzz8Z writes them through uqd8VZ. The
 * constructor sets defaults, and the two overrides prepare progress and row counts before items
 * are processed.
 */
using Pelvera.SPListM.Updating.BdcResolveManagement;

namespace Pelvera.SPListM.Updating
{
	public partial class j8osm : d, IUpdateEngine
	{
        /// <summary>
        /// Scans one item or folder with a ListItemScanCollector. It returns without a request when
        /// canContinue is false, or when folder-structure-only mode is on and nZeH5 is false.
        /// </summary>
        internal void gr(App.VersionHistory.RemoteObject item, double progress)
        {
            if (taskSettings.FolderOptions.UpdateFolderStructureOnly && !nZeH5)
            {
                return;
            }
            if (!canContinue)
            {
                return;
            }
            j8osm.ListItemScanCollector request = null;
            // recordOperation and recordUrl are set before ReportProgress runs, so they already describe this folder when it is
            // called.
            recordOperation = c.s.agw();
            recordUrl = item.FullUrl;
            ReportProgress();
            try
            {
                request = new j8osm.ListItemScanCollector(this, item, progress);
                // Both catch blocks write to the log under agy(), with the item URL as the second
                // argument. The SoapException block comes first, so SOAP faults log their
                // Detail.Value instead of the exception message.
                requestClient.ExecuteRequest(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectListItemWithXmlResult, request, false);
            }
            catch (System.Web.Services.Protocols.SoapException soapException)
            {
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.agy(), new System.Object[2] { soapException.Detail.Value, item.FullUrl });
            }
            catch (System.Exception exception)
            {
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.agy(), new System.Object[2] { exception.Message, item.FullUrl });
            }
            finally
            {
                request = null;
            }
        }
        /// <summary>
        /// Returns true whenever canContinue is false or the request fails. The result comes from the
        /// request only when it completes.
        /// </summary>
        internal bool gs(App.VersionHistory.RemoteObject item, double progress)
        {
            bool result = true;
            if (!canContinue)
            {
                return result;
            }
            j8osm.k request = null;
            recordOperation = c.s.agw();
            recordUrl = item.FullUrl;
            ReportProgress();
            try
            {
                request = new j8osm.k(this, item, progress);
                requestClient.ExecuteRequest(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectListItemWithXmlResult, request, false);
                result = request.UpdateCompleted;
            }
            catch (System.Web.Services.Protocols.SoapException soapException)
            {
                result = true;
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.agx(), new System.Object[2] { soapException.Detail.Value, item.FullUrl });
            }
            catch (System.Exception exception)
            {
                result = true;
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.agx(), new System.Object[2] { exception.Message, item.FullUrl });
            }
            finally
            {
                request = null;
            }
            return result;
        }
        /// <summary>
        /// Scans a folder with a ListFolderCollector and passes flag to the collector unchanged.
        /// Unlike gr, it has no check for folder-structure-only mode, and it records agu() as the
        /// operation and logs under agv().
        /// </summary>
        internal void gt(App.VersionHistory.RemoteObject item, double progress, bool flag)
        {
            if (!canContinue)
            {
                return;
            }
            j8osm.ListFolderCollector request = null;
            recordOperation = c.s.agu();
            recordUrl = item.FullUrl;
            ReportProgress();
            try
            {
                request = new j8osm.ListFolderCollector(this, item, progress, flag);
                requestClient.ExecuteRequest(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectListItemWithXmlResult, request, false);
            }
            catch (System.Web.Services.Protocols.SoapException soapException)
            {
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.agv(), new System.Object[2] { soapException.Detail.Value, item.FullUrl });
            }
            catch (System.Exception exception)
            {
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.agv(), new System.Object[2] { exception.Message, item.FullUrl });
            }
            finally
            {
                request = null;
            }
        }
        /// <summary>
        /// Returns the dv dictionary itself, so callers see whatever gu last built. This is null
        /// until gu has assigned it.
        /// </summary>
        public System.Collections.Generic.Dictionary<string, Pelvera.SPListM.Updating.SPListMListManagement.SPGlobalAudience> yUDCxZ
        {
            get
            {
                return dv;
            }
        }
        internal void gu()
        {
            // The audience map is built only when productService is present and aqv is set. Otherwise dv keeps
            // its earlier value, which may be null, and gv then skips the audience stage.
            if (productService == null || !productService.HasPermission)
            {
                return;
            }
            // dv is replaced by an empty dictionary before the service is called. If
            // GetGlobalAudiences throws, dv stays empty but not null, so gv still runs its
            // audience stage and matches nothing.
            dv = new System.Collections.Generic.Dictionary<string, Pelvera.SPListM.Updating.SPListMListManagement.SPGlobalAudience>();
            Pelvera.SPListM.Updating.SPListMListManagement.SPGlobalAudience[] audiences;
            try
            {
                audiences = null;
                audiences = productService.GetGlobalAudiences();
                if (audiences != null)
                {
                    foreach (Pelvera.SPListM.Updating.SPListMListManagement.SPGlobalAudience audience in audiences)
                    {
                        // Keys are lower-cased with the invariant culture, matching how gv lowers
                        // entries. Two names that differ only in case make Add throw; the catch
                        // below then stops the loop, and the audiences added so far are kept.
                        dv.Add(audience.AudienceName.ToLowerInvariant(), audience);
                    }
                }
            }
            catch (System.Exception exception)
            {
                string message = c.s.ags() + targetList.Context.Url + c.s.ul();
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.agt(), new System.Object[2] { message, exception.Message });
            }
        }
        /// <summary>
        /// Splits values into entries and tries each entry first as a SharePoint group, then as an
        /// audience, then as a distribution list. Each stage works only on entries still in
        /// pending. For "A;B;C" where only A resolves as a group and only B as an audience, C is
        /// returned, and resolvedValues is B's id + agq() + agq() + "A" + agl().
        /// </summary>
        internal string gv(string values, out string resolvedValues)
        {
            string result = string.Empty;
            string sharePointGroups = string.Empty;
            string distributionLists = string.Empty;
            string audienceIds = string.Empty;
            System.Collections.Generic.List<string> pending = new System.Collections.Generic.List<string>();
            System.Collections.Generic.List<string> unresolved = new System.Collections.Generic.List<string>();
            try
            {
                // Values that begin and end with xe() are parsed as an array. Anything else is
                // split on ';'. A null values throws inside this try, so pending stays empty and
                // the method returns an empty string, with only the two agq() separators in
                // resolvedValues.
                if (values.StartsWith(c.s.xe()) && values.EndsWith(c.s.xe()))
                {
                    pending.AddRange(App.Text.EncodingHelpers.ParseArray(values));
                }
                else
                {
                    // Split keeps empty pieces, such as the one after a trailing ';'. Each stage
                    // skips blank entries, so they stay in pending but never reach unresolved.
                    pending.AddRange(values.Split(new char[] { ';' }));
                }
            }
            catch (System.Exception exception)
            {
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.agj(), new System.Object[2] { c.s.agk(), exception.Message });
            }
            string[] entries = null;
            try
            {
                // Each stage loops over a snapshot array because pending.Remove inside the loop
                // would otherwise invalidate the list's enumerator.
                entries = pending.ToArray();
                foreach (string entry in entries)
                {
                    string groupValue = c.s.vf();
                    if (entry.Trim() != string.Empty)
                    {
                        // Any return value other than vf() counts as a match. The group id itself
                        // is not kept: the trimmed entry text is appended, followed by agl().
                        groupValue = targetList.Context.ResolveGroupId(entry.Trim());
                        if (groupValue != c.s.vf())
                        {
                            pending.Remove(entry);
                            sharePointGroups = sharePointGroups + entry.Trim() + c.s.agl();
                        }
                        else
                        {
                            // unresolved holds the untrimmed entry, and the later stages compare
                            // and remove that same string.
                            unresolved.Add(entry);
                        }
                    }
                }
            }
            catch (System.Exception exception1)
            {
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.agj(), new System.Object[2] { c.s.agm(), exception1.Message });
            }
            entries = null;
            try
            {
                // When gu never built dv, the audience stage is skipped and entries left
                // unresolved by the group stage stay unresolved.
                if (dv != null)
                {
                    entries = pending.ToArray();
                    foreach (string entry in entries)
                    {
                        string audienceId = c.s.vf();
                        if (entry.Trim() != string.Empty)
                        {
                            // The entry is lower-cased and trimmed before lookup. gu lowers
                            // audience names but does not trim them, so names with surrounding
                            // spaces never match.
                            string lower = entry.ToLowerInvariant().Trim();
                            if (dv.ContainsKey(lower))
                            {
                                audienceId = dv[lower].AudienceID;
                            }
                            if (audienceId != c.s.vf())
                            {
                                if (unresolved.Contains(entry))
                                {
                                    unresolved.Remove(entry);
                                }
                                pending.Remove(entry);
                                // Audience ids are joined with agl() between items, whereas group
                                // names get agl() after every name.
                                if (string.IsNullOrEmpty(audienceIds))
                                {
                                    audienceIds = audienceId.Trim();
                                }
                                else
                                {
                                    audienceIds = audienceIds + c.s.agl() + audienceId.Trim();
                                }
                            }
                            else if (!unresolved.Contains(entry))
                            {
                                unresolved.Add(entry);
                            }
                        }
                    }
                }
            }
            catch (System.Exception exception2)
            {
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.agj(), new System.Object[2] { c.s.agn(), exception2.Message });
            }
            entries = null;
            try
            {
                // Distribution lists are looked up only when productService is present and aqv is set;
                // otherwise the remaining entries stay as they were.
                if (productService != null && productService.HasPermission)
                {
                    entries = pending.ToArray();
                    foreach (string entry in entries)
                    {
                        string distributionList = c.s.vf();
                        if (entry.Trim() != string.Empty)
                        {
                            // Any non-empty ADsPath counts as a match.
                            distributionList = productService.GetADsPath(entry.Trim());
                            if (!string.IsNullOrEmpty(distributionList))
                            {
                                if (distributionList.StartsWith(c.s.ago(), System.StringComparison.InvariantCultureIgnoreCase))
                                {
                                    // When the path starts with ago() in any case, its first seven
                                    // characters are dropped before it is stored.
                                    distributionList = distributionList.Substring(7);
                                }
                                if (unresolved.Contains(entry))
                                {
                                    unresolved.Remove(entry);
                                }
                                pending.Remove(entry);
                                if (string.IsNullOrEmpty(distributionLists))
                                {
                                    distributionLists = distributionList.Trim();
                                }
                                else
                                {
                                    // Distribution lists are joined with wr(), a different
                                    // separator from the other two sections.
                                    distributionLists = distributionLists + c.s.wr() + distributionList.Trim();
                                }
                            }
                            else if (!unresolved.Contains(entry))
                            {
                                unresolved.Add(entry);
                            }
                        }
                    }
                }
            }
            catch (System.Exception exception3)
            {
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.agj(), new System.Object[2] { c.s.agp(), exception3.Message });
            }
            entries = null;
            // The three sections always appear in the same order, audiences, distribution lists
            // and groups, each separated by agq(), even when a section is empty.
            if (!string.IsNullOrEmpty(audienceIds))
            {
                result = result + audienceIds;
            }
            result = result + c.s.agq();
            if (!string.IsNullOrEmpty(distributionLists))
            {
                result = result + distributionLists;
            }
            result = result + c.s.agq();
            if (!string.IsNullOrEmpty(sharePointGroups))
            {
                result = result + sharePointGroups;
            }
            resolvedValues = result;
            // Entries that no stage resolved are joined with agr(). An empty list gives an empty
            // string.
            return string.Join(c.s.agr(), unresolved.ToArray());
        }
        /// <summary>
        /// Resolves fieldValue through gx and returns gx's error message. It then writes the
        /// identifier to the item and copies secondary BDC values to their own fields. Write
        /// failures are only logged, so a returned empty message does not prove the writes
        /// succeeded.
        /// </summary>
        internal string uBzz8Z(App.SharePoint.Sync.IRemoteObject listItem, App.VersionHistory.SharePointField field, string fieldValue, out string bdcIdentifier)
        {
            string errorMessage = null;
            string fieldName = null;
            Pelvera.SPListM.Updating.SPListMListManagement.LobSystemDetails lobSystem = null;
            errorMessage = gx(field, fieldValue, out bdcIdentifier, out lobSystem);
            // The incoming value is cleared so that the parameter carries only the value written
            // below. When gx finds no LOB system, nothing is written.
            fieldValue = string.Empty;
            if (lobSystem != null)
            {
                try
                {
                    // The type check compares exact runtime types. Only a RemoteObject2 itself
                    // gets the bare identifier; every other item type, subclasses included, gets
                    // the xw() prefix.
                    if (typeof(App.VersionHistory.RemoteObject2).Equals(listItem.GetType()))
                    {
                        fieldValue = bdcIdentifier;
                    }
                    else
                    {
                        fieldValue = c.s.xw() + bdcIdentifier;
                    }
                    fieldName = field.Reference;
                    // When targetList reports mode 1, the internal field name is converted by
                    // __nf642d4821b67aa20eb580cb8 before it is written.
                    if (targetList != null && targetList.BaseType == 1)
                    {
                        fieldName = App.Text.EncodingHelpers.EncodeFieldName(field.Reference);
                    }
                    uqd8VZ(listItem, fieldName, fieldValue);
                    fieldValue = null;
                    // If SecondaryBdcValues is null, the foreach throws into the outer catch. By
                    // then the main field has already been written.
                    foreach (Pelvera.SPListM.Updating.SPListMListManagement.SecondaryBdcDetails secondary in lobSystem.SecondaryBdcValues)
                    {
                        // A secondary whose name matches field.DisplayTemplate is written to
                        // field.InternalName. It also replaces bdcIdentifier, so the caller
                        // receives the last matching secondary value instead of the resolved
                        // identifier.
                        if (string.Equals(secondary.SecondaryBdcFieldName, field.DisplayTemplate, System.StringComparison.InvariantCultureIgnoreCase))
                        {
                            bdcIdentifier = secondary.SecondaryBdcFieldValue;
                            if (typeof(App.VersionHistory.RemoteObject2).Equals(listItem.GetType()))
                            {
                                fieldValue = bdcIdentifier;
                            }
                            else
                            {
                                fieldValue = c.s.xw() + bdcIdentifier;
                            }
                            uqd8VZ(listItem, field.InternalName, fieldValue);
                        }
                        // The secondary name is URL-encoded before the lookup because it must
                        // match the form of the keys in field.Mappings.
                        string encodedName = System.Web.HttpUtility.UrlEncode(secondary.SecondaryBdcFieldName);
                        if (field.Mappings.ContainsKey(encodedName))
                        {
                            string relatedError = string.Empty;
                            string relatedFieldName = string.Empty;
                            relatedFieldName = field.Mappings[encodedName];
                            if (targetList != null)
                            {
                                foreach (App.VersionHistory.SharePointField otherField in targetList.Fields)
                                {
                                    try
                                    {
                                        // Only the first other list field whose internal name
                                        // matches the mapping receives the value. relatedError
                                        // from PfXV6Z is ignored, and an exception here is logged
                                        // before the loop moves on to the next field.
                                        if (!otherField.Equals(field) && string.Equals(relatedFieldName, otherField.InternalName, System.StringComparison.InvariantCultureIgnoreCase))
                                        {
                                            PfXV6Z(listItem, otherField, secondary.SecondaryBdcFieldValue, out relatedError);
                                            break;
                                        }
                                    }
                                    catch (System.Exception exception)
                                    {
                                        Logging.LogManager.GetInstance().WriteToLog(c.s.afq(), c.s.agh(), new System.Object[2] { c.s.agi(), exception.Message });
                                    }
                                }
                            }
                        }
                    }
                }
                catch (System.Exception exception1)
                {
                    Logging.LogManager.GetInstance().WriteToLog(c.s.afq(), c.s.agh(), exception1.Message);
                }
            }
            return errorMessage;
        }
        /// <summary>
        /// Chooses the setter by exact runtime type. RemoteDocument uses SetProperty, while
        /// RemoteObject and RemoteObject2 use SetQueryParam. Any other type, subclasses included,
        /// is passed over without a write or an error.
        /// </summary>
        internal void uqd8VZ(App.SharePoint.Sync.IRemoteObject listItem, string fieldName, string fieldValue)
        {
            if (typeof(App.VersionHistory.RemoteDocument).Equals(listItem.GetType()))
            {
                App.VersionHistory.RemoteDocument item1 = null;
                item1 = listItem as App.VersionHistory.RemoteDocument;
                item1.SetProperty(fieldName, fieldValue);
                item1 = null;
            }
            else if (typeof(App.VersionHistory.RemoteObject).Equals(listItem.GetType()))
            {
                App.VersionHistory.RemoteObject item2 = null;
                item2 = listItem as App.VersionHistory.RemoteObject;
                item2.SetQueryParam(fieldName, fieldValue);
                item2 = null;
            }
            else if (typeof(App.VersionHistory.RemoteObject2).Equals(listItem.GetType()))
            {
                App.VersionHistory.RemoteObject2 item3 = null;
                item3 = listItem as App.VersionHistory.RemoteObject2;
                item3.SetQueryParam(fieldName, fieldValue);
                item3 = null;
            }
        }
        /// <summary>
        /// Splits a BDC value into an entity name and a primary key, returning false when neither
        /// format applies. Values that start with agc() and contain agd() are cut around the last
        /// agd(), with seven characters skipped on each side. Any other value is split at its first
        /// colon, so "A:B:C" gives entity "A" and key "B:C". gx calls this only for values that
        /// contain a colon.
        /// </summary>
        internal static bool gw(string bdcValue, out string entityName, out string primaryKey)
        {
            bool parsed = false;
            entityName = string.Empty;
            primaryKey = string.Empty;
            if (bdcValue.StartsWith(c.s.agc(), System.StringComparison.InvariantCultureIgnoreCase) && bdcValue.LastIndexOf(c.s.agd(), System.StringComparison.InvariantCultureIgnoreCase) >= 0)
            {
                try
                {
                    int separatorIndex = bdcValue.LastIndexOf(c.s.agd(), System.StringComparison.InvariantCultureIgnoreCase);
                    // If the separator sits before position seven, the key is assigned first and
                    // the entity Substring then throws. The result is false, an empty entity name
                    // and a key that is already set.
                    primaryKey = bdcValue.Substring(separatorIndex + 7);
                    entityName = bdcValue.Substring(7, separatorIndex - 7);
                    parsed = true;
                }
                catch (System.Exception exception)
                {
                    Logging.LogManager.GetInstance().WriteToLog(c.s.afu(), c.s.age(), new System.Object[2] { c.s.agf(), exception.Message });
                }
            }
            else
            {
                try
                {
                    int colonIndex = bdcValue.IndexOf(':');
                    if (colonIndex > -1)
                    {
                        entityName = bdcValue.Substring(0, colonIndex);
                        primaryKey = bdcValue.Substring(colonIndex + 1);
                        parsed = true;
                    }
                }
                catch (System.Exception exception1)
                {
                    Logging.LogManager.GetInstance().WriteToLog(c.s.afu(), c.s.age(), new System.Object[2] { c.s.agg(), exception1.Message });
                }
            }
            return parsed;
        }
        /// <summary>
        /// Returns an error message that is empty on success or for a blank value. The checks run
        /// in order: blank value, then no permission, then a hit in the dw cache, then a service
        /// lookup. dw uses the default comparer, so the raw bdcValue, untrimmed and case-sensitive,
        /// is the cache key.
        /// </summary>
        internal string gx(App.VersionHistory.SharePointField field, string bdcValue, out string identifier, out Pelvera.SPListM.Updating.SPListMListManagement.LobSystemDetails lobSystem)
        {
            string errorMessage = string.Empty;
            identifier = string.Empty;
            lobSystem = null;
            try
            {
                if (bdcValue != null && bdcValue.Trim() != string.Empty)
                {
                    if (productService == null || !productService.HasPermission)
                    {
                        errorMessage = c.s.aga() + field.DisplayName + c.s.aan();
                    }
                    else if (dw != null && dw.ContainsKey(bdcValue))
                    {
                        j8osm.LobSystemInfo cachedEntry = dw[bdcValue];
                        identifier = cachedEntry.kh;
                        lobSystem = cachedEntry.nwvvwZ;
                        Logging.LogManager.GetInstance().WriteToLog(c.s.afu(), c.s.afv(), new System.Object[2] { c.s.afw(), bdcValue });
                    }
                    else
                    {
                        // Values with a colon are parsed into entity and key for the six-argument
                        // lookup. Values without one go whole to the five-argument overload.
                        if (bdcValue.IndexOf(':') >= 0)
                        {
                            string strName;
                            string primaryKey;
                            if (gw(bdcValue, out strName, out primaryKey))
                            {
                                lobSystem = productService.GetBdcFieldDetails(targetList.Context.Url, targetList.Id.ToString(), field.InternalName, strName, primaryKey, out errorMessage);
                            }
                            else
                            {
                                errorMessage = c.s.afx() + field.DisplayName + c.s.aan();
                            }
                        }
                        else
                        {
                            lobSystem = productService.GetBdcFieldDetails(targetList.Context.Url, targetList.Id.ToString(), field.InternalName, bdcValue, out errorMessage);
                        }
                        if (lobSystem != null)
                        {
                            // The identifier is cached even when oBEHl returns an empty string.
                            // Later calls with the same value then reuse the empty identifier
                            // without asking the resolver again.
                            identifier = oBEHl(field, lobSystem.PropertyFieldName, lobSystem.PropertyFieldKey);
                            if (dw == null)
                            {
                                dw = new System.Collections.Generic.Dictionary<string, j8osm.LobSystemInfo>();
                            }
                            if (dw != null && !dw.ContainsKey(bdcValue))
                            {
                                dw.Add(bdcValue, new j8osm.LobSystemInfo(identifier, lobSystem));
                            }
                        }
                        else
                        {
                            // The service's own errorMessage is wrapped between the field display
                            // name and the fixed texts.
                            errorMessage = c.s.afy() + field.DisplayName + c.s.afz() + errorMessage + c.s.yo();
                        }
                    }
                }
            }
            catch (System.Exception exception)
            {
                identifier = string.Empty;
                errorMessage = exception.Message;
                Logging.LogManager.GetInstance().WriteToLog(c.s.afq(), c.s.afv(), new System.Object[2] { c.s.agb(), exception.Message });
            }
            return errorMessage;
        }
        /// <summary>
        /// Returns the encoded property id from productService. The result is empty when the
        /// service is absent, HasPermission is false, or the call throws.
        /// </summary>
        internal string gy(string value)
        {
            string str = string.Empty;
            try
            {
                if (productService != null && productService.HasPermission)
                {
                    str = productService.GetEncodedPropertyID(value);
                }
            }
            catch (System.Exception exception)
            {
                Logging.LogManager.GetInstance().WriteToLog(c.s.afq(), c.s.afs(), new System.Object[2] { c.s.aft(), exception.Message });
            }
            return str;
        }
        /// <summary>
        /// Builds a new resolver for each call, aimed at the list context URL plus afp() and using
        /// the list request manager's credentials. Only UniqueMatch or MultipleMatch produce an
        /// identifier; any other status, or an exception, gives an empty string. The finally block
        /// disposes the resolver on every path.
        /// </summary>
        internal string oBEHl(App.VersionHistory.SharePointField field, string propertyFieldName, string propertyFieldKey)
        {
            BDCFieldsResolver resolver = null;
            ResolveResult resolveResult = null;
            string identifier = string.Empty;
            try
            {
                resolver = new BDCFieldsResolver();
                resolver.Url = targetList.Context.Url + c.s.afp();
                resolver.Credentials = targetList.RequestManager.Credentials;
                resolveResult = resolver.Resolve(field.AdditionalSettings, field.SourcePath, propertyFieldKey, propertyFieldName);
                if (resolveResult.Status == Pelvera.SPListM.Updating.BdcResolveManagement.ResolveStatus.UniqueMatch || resolveResult.Status == Pelvera.SPListM.Updating.BdcResolveManagement.ResolveStatus.MultipleMatch)
                {
                    identifier = resolveResult.Identifier.Value;
                }
            }
            catch (System.Exception exception)
            {
                Logging.LogManager.GetInstance().WriteToLog(c.s.afq(), c.s.afr(), exception.Message);
            }
            finally
            {
                if (resolver != null)
                {
                    resolver.Dispose();
                    resolver = null;
                }
            }
            return identifier;
        }
        /// <summary>
        /// The base constructor receives the site URL, list name and credentials before any field
        /// here is set. itemAction defaults to UpdateOrCreate, which makes CheckSourceFiles return
        /// false unless a setting changes it.
        /// </summary>
        public j8osm(string siteUrl, string listName, System.Net.ICredentials credentials) : base(siteUrl, listName, credentials)
        {
            C2TRfZ = new __n0b908ba614f01a12a4faf90b.mjAlQ();
            TBRI1Z = string.Empty;
            cy = string.Empty;
            dg = "";
            dh = "";
            du = true;
            dx = string.Empty;
            batchFileState = "";
            metadataFileState = "";
            eh = "";
            DHnxq = "";
            Z4Pz7Z = "";
            ruleDisplayText = "";
            el = "";
            em = "";
            en = "";
            aAgrYZ = "";
            VVec4Z = "";
            u0tZSZ = "";
            attachmentPaths = "";
            itemAction = Model.ItemActionOptions.UpdateOrCreate;
            ep = true;
            newItemName = string.Empty;
            rRgYy = string.Empty;
            umLokZ = true;
            YU5yFZ = System.DateTime.Now;
            l1yHZ = System.DateTime.MinValue;
            ez = System.DateTime.Now;
            fa = System.DateTime.MinValue;
            qPBhn = System.DateTime.Now;
            fb = System.DateTime.MinValue;
            fc = System.DateTime.Now;
            fd = System.DateTime.MinValue;
            KUZEz = System.DateTime.Now;
            fe = System.DateTime.MinValue;
            ff = string.Empty;
            WEw05 = string.Empty;
            fg = string.Empty;
            Rvpqe = string.Empty;
            fh = string.Empty;
            fi = c.s.vf();
            fj = c.s.vf();
            eKgRG = string.Empty;
            fk = string.Empty;
            y0wycZ = string.Empty;
            BVbw8 = string.Empty;
            fl = string.Empty;
            t8jNQZ = string.Empty;
            checkInComment = string.Empty;
            fn = string.Empty;
            fo = string.Empty;
            BP2AZ = string.Empty;
            PjDBl = string.Empty;
            qnBPAZ = string.Empty;
            AXP7rZ = string.Empty;
            fp = c.s.vf();
            fq = c.s.vf();
            fr = string.Empty;
            Lg3ShZ = string.Empty;
            fs = string.Empty;
            ft = string.Empty;
            mappingMessage = "";
            fu = "";
            fw = Pelvera.SPListM.Updating.SPListMListManagement.SPContentApprovalStatusType.Pending;
            fx = "";
            itg8QZ = "";
            updateRuleFilter = string.Empty;
            deleteRuleFilter = string.Empty;
            // CreateRuleTable and gm run last, after every field above has its default.
            CreateRuleTable();
            gm();
        }
        /// <summary>
        /// Empty override: calling it has no effect.
        /// </summary>
        internal override void __nbb30a77463b4d9f9b2dba59f()
        {
        }
        /// <summary>
        /// Resets progressPercent to zero, reads the run settings, logs the file states and runs
        /// go. It returns true whenever those calls return without throwing.
        /// </summary>
        internal override bool __n5c1e09783da1c7be7dfb7583()
        {
            progressPercent = 0;
            ReadRunSettings();
            LogFileStates();
            go();
            return true;
        }
        internal override bool CheckSourceFiles()
        {
            // With a metadata file, the lookup comes from the batch file, which also sets rowCount, or
            // from ReadMetadataFile. Without one, both names get sm() and n7MJd runs.
            if (taskSettings.Lookup.MetadataFile != "")
            {
                metadataFileState = "";
                if (taskSettings.IsBatchFileUsedAsLookupFile)
                {
                    ReadMetadataAsBatchFile(out rowCount);
                }
                else
                {
                    ReadMetadataFile();
                }
            }
            else
            {
                metadataFileState = c.s.sm();
                batchFileState = c.s.sm();
                n7MJd();
            }
            // For these two input modes, rowCount is replaced by the UpdateItems total. A -1 that
            // comes with a message throws and ends the check. A -1 without a message goes on,
            // which gives percentPerRow = 1 / -1 * 100 = -100.
            if (taskInputMode == c.s.sb() || taskInputMode == c.s.ack())
            {
                string errorMessage = string.Empty;
                rowCount = taskSettings.UpdateItems.GetTotalRowCount(out errorMessage);
                if (rowCount == -1 && !string.IsNullOrEmpty(errorMessage))
                {
                    throw new System.Exception(errorMessage);
                }
            }
            LogFileStates();
            go();
            W1Lgh();
            // rowIndex starts at -1, before the first row, and the item counters are reset so each
            // run starts fresh.
            rowIndex = -1;
            // Percent per item: for rowCount = 200 this is 0.5. Because the division is double, rowCount = 0
            // gives infinity rather than an exception.
            percentPerRow = 1d / rowCount * 100d;
            itemsTotal = 1;
            itemsDone = 0;
            // Returns false only when the item action is UpdateOrCreate, and true for every other
            // action.
            if (taskSettings.Metadata.ItemAction == Model.ItemActionOptions.UpdateOrCreate)
            {
                return false;
            }
            return true;
        }
    }
}
