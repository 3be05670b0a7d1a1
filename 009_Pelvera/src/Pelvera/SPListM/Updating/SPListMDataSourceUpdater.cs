using System;
using System.Data;
using System.Globalization;
namespace Pelvera.SPListM.Updating
{
    public partial class j8osm : d, __n0b908ba614f01a12a4faf90b.C0mct
    {
        bool IsCompatibleType(string valueType, string columnType)
        {
            bool isCompatible = false;
            try
            {
                if (columnType == c.s.tg() || columnType == c.s.th())
                {
                    if (valueType == c.s.tg() || valueType == c.s.th())
                        isCompatible = true;
                }
                else if (columnType == c.s.ti() || columnType == c.s.tj())
                {
                    if (valueType == c.s.ti() || valueType == c.s.tj())
                        isCompatible = true;
                }
                else if (columnType == c.s.sg())
                {
                    if (valueType == c.s.sg())
                        isCompatible = true;
                }
                else if (columnType == c.s.si() || columnType == c.s.sj())
                {
                    if (valueType == c.s.si() || valueType == c.s.sj())
                        isCompatible = true;
                }
                else if (columnType == c.s.tk() || columnType == c.s.tl())
                {
                    if (valueType == c.s.tk() || valueType == c.s.tl())
                        isCompatible = true;
                }
                else
                {
                    isCompatible = true;
                }
            }
            catch (System.Exception ex)
            {
                isCompatible = false;
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.tm(), ex.Message);
            }
            return isCompatible;
        }
        void ClearCurrentRow()
        {
            if (qFzLeZ != null)
            {
                qFzLeZ.Delete();
                qFzLeZ = null;
            }
            if (this.XDP31 != null)
            {
                this.XDP31.Rows.Clear();
            }
        }
        void LoadCurrentRow(DataRow sourceRow)
        {
            if (fy || ZISES)
            {
                try
                {
                    if (this.XDP31 != null)
                    {
                        if (qFzLeZ == null)
                        {
                            qFzLeZ = this.XDP31.NewRow();
                        }
                        if (sourceRow != null)
                        {
                            System.Object[] values = sourceRow.ItemArray;
                            qFzLeZ.ItemArray = values;
                        }
                    }
                }
                catch (System.Exception ex)
                {
                    Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.tf(), ex.Message);
                }
            }
        }
        void FillItemProperties(DateTime createdDate, DateTime modifiedDate, double size, string userName, string firstText, string secondText, string thirdText, string fourthText, string fifthText, string sixthText, string seventhText, bool isAdded)
        {
            DateTime createdLocal = DateTime.MinValue, modifiedLocal = DateTime.MinValue;
            if (fy || ZISES)
            {
                try
                {
                    if (this.XDP31 != null)
                    {
                        if (qFzLeZ == null)
                        {
                            qFzLeZ = this.XDP31.NewRow();
                        }
                        createdLocal = createdDate.AddMinutes((double)(-targetList.TimeZoneId));
                        modifiedLocal = modifiedDate.AddMinutes((double)(-targetList.TimeZoneId));
                        qFzLeZ[c.s.ss()] = (createdLocal.ToShortDateString());
                        qFzLeZ[c.s.st()] = (modifiedLocal.ToShortDateString());
                        qFzLeZ[c.s.su()] = (this.hm(size));
                        qFzLeZ[c.s.sv()] = (System.String.Empty);
                        qFzLeZ[c.s.sw()] = (System.String.Empty);
                        if (isAdded)
                        {
                            qFzLeZ[c.s.sw()] = (userName);
                        }
                        else
                        {
                            qFzLeZ[c.s.sv()] = (userName);
                        }
                        qFzLeZ[c.s.sx()] = (firstText);
                        qFzLeZ[c.s.sy()] = (secondText);
                        qFzLeZ[c.s.sz()] = (fourthText);
                        qFzLeZ[c.s.ta()] = (fifthText);
                        qFzLeZ[c.s.tb()] = (thirdText);
                        qFzLeZ[c.s.tc()] = (sixthText);
                        qFzLeZ[c.s.td()] = (seventhText);
                    }
                }
                catch (System.Exception ex)
                {
                    Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.te(), ex.Message);
                }
            }
        }
        void FillColumnValues(App.VersionHistory.RemoteDocument item)
        {
            DateTime parsedDate = System.DateTime.MinValue;
            if (fy || ZISES)
            {
                try
                {
                    if (this.XDP31 != null)
                    {
                        if (qFzLeZ == null)
                        {
                            qFzLeZ = this.XDP31.NewRow();
                        }
                        foreach (App.VersionHistory.SharePointField column in targetList.Fields)
                        {
                            if (column.IsEditable && column.InternalName != c.s.sf())
                            {
                                if (column.Type == c.s.sg())
                                {
                                    if (DateTime.TryParse(item.Fields[column.InternalName].ToString(), System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal, out parsedDate) == true)
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = (parsedDate.AddMinutes((double)(-1 * targetList.TimeZoneId)).ToShortDateString());
                                    }
                                    else
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = (DateTime.MinValue);
                                    }
                                }
                                else if (column.Type == c.s.si())
                                {
                                    if (string.IsNullOrEmpty(item.Fields[column.InternalName].ToString()) == false)
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = (Convert.ToInt32(double.Parse(item.Fields[column.InternalName].ToString())));
                                    }
                                    else
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = ((int)0);
                                    }
                                }
                                else if (column.Type == c.s.sj())
                                {
                                    if (string.IsNullOrEmpty(item.Fields[column.InternalName].ToString()) == false)
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = (double.Parse(item.Fields[column.InternalName].ToString()));
                                    }
                                    else
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = ((double)0);
                                    }
                                }
                                else if (column.Type == c.s.sk())
                                {
                                    if (string.IsNullOrEmpty(item.Fields[column.InternalName].ToString()) == false)
                                    {
                                        if (item.Fields[column.InternalName].ToString() == c.s.sl())
                                        {
                                            qFzLeZ[column.InternalName + c.s.sh()] = (c.s.sm());
                                        }
                                        else
                                        {
                                            qFzLeZ[column.InternalName + c.s.sh()] = (c.s.sn());
                                        }
                                    }
                                    else
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = ("");
                                    }
                                }
                                else
                                {
                                    qFzLeZ[column.InternalName + c.s.sh()] = (item.Fields[column.InternalName].ToString());
                                }
                            }
                        }
                    }
                }
                catch (System.Exception ex)
                {
                    Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.sr(), ex.Message);
                }
            }
        }
        void FillColumnValues(App.VersionHistory.RemoteObject folder)
        {
            DateTime parsedDate = System.DateTime.MinValue;
            if (fy || ZISES)
            {
                try
                {
                    if (this.XDP31 != null)
                    {
                        if (qFzLeZ == null)
                        {
                            qFzLeZ = this.XDP31.NewRow();
                        }
                        foreach (App.VersionHistory.SharePointField column in targetList.Fields)
                        {
                            if (column.IsEditable && column.InternalName != c.s.sf())
                            {
                                if (column.Type == c.s.sg())
                                {
                                    if (DateTime.TryParse(folder.Values[column.InternalName].ToString(), System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal, out parsedDate) == true)
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = (parsedDate.AddMinutes((double)(-1 * targetList.TimeZoneId)).ToShortDateString());
                                    }
                                    else
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = (DateTime.MinValue);
                                    }
                                }
                                else if (column.Type == c.s.si())
                                {
                                    if (string.IsNullOrEmpty(folder.Values[column.InternalName].ToString()) == false)
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = (Convert.ToInt32(double.Parse(folder.Values[column.InternalName].ToString())));
                                    }
                                    else
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = ((int)0);
                                    }
                                }
                                else if (column.Type == c.s.sj())
                                {
                                    if (string.IsNullOrEmpty(folder.Values[column.InternalName].ToString()) == false)
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = (double.Parse(folder.Values[column.InternalName].ToString()));
                                    }
                                    else
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = ((double)0);
                                    }
                                }
                                else if (column.Type == c.s.sk())
                                {
                                    if (string.IsNullOrEmpty(folder.Values[column.InternalName].ToString()) == false)
                                    {
                                        if (folder.Values[column.InternalName].ToString() == c.s.sl())
                                        {
                                            qFzLeZ[column.InternalName + c.s.sh()] = (c.s.sm());
                                        }
                                        else
                                        {
                                            qFzLeZ[column.InternalName + c.s.sh()] = (c.s.sn());
                                        }
                                    }
                                    else
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = ("");
                                    }
                                }
                                else
                                {
                                    qFzLeZ[column.InternalName + c.s.sh()] = (folder.Values[column.InternalName].ToString());
                                }
                            }
                        }
                    }
                }
                catch (System.Exception ex)
                {
                    Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.sq(), ex.Message);
                }
            }
        }
        void FillFileColumnValues(App.VersionHistory.RemoteObject2 file)
        {
            DateTime parsedDate = System.DateTime.MinValue;
            if (fy || ZISES)
            {
                try
                {
                    if (this.XDP31 != null)
                    {
                        if (qFzLeZ == null)
                        {
                            qFzLeZ = this.XDP31.NewRow();
                        }
                        foreach (App.VersionHistory.SharePointField column in targetList.Fields)
                        {
                            if (column.IsEditable && column.InternalName != c.s.sf())
                            {
                                if (column.Type == c.s.sg())
                                {
                                    if (DateTime.TryParse(file.Fields[column.InternalName].ToString(), System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal, out parsedDate) == true)
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = (parsedDate.AddMinutes((double)(-1 * targetList.TimeZoneId)).ToShortDateString());
                                    }
                                    else
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = (DateTime.MinValue);
                                    }
                                }
                                else if (column.Type == c.s.si())
                                {
                                    if (string.IsNullOrEmpty(file.Fields[column.InternalName].ToString()) == false)
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = (Convert.ToInt32(double.Parse(file.Fields[column.InternalName].ToString())));
                                    }
                                    else
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = ((int)0);
                                    }
                                }
                                else if (column.Type == c.s.sj())
                                {
                                    if (string.IsNullOrEmpty(file.Fields[column.InternalName].ToString()) == false)
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = (double.Parse(file.Fields[column.InternalName].ToString()));
                                    }
                                    else
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = ((double)0);
                                    }
                                }
                                else if (column.Type == c.s.sk())
                                {
                                    if (string.IsNullOrEmpty(file.Fields[column.InternalName].ToString()) == false)
                                    {
                                        if (file.Fields[column.InternalName].ToString() == c.s.sl())
                                        {
                                            qFzLeZ[column.InternalName + c.s.sh()] = (c.s.sm());
                                        }
                                        else
                                        {
                                            qFzLeZ[column.InternalName + c.s.sh()] = (c.s.sn());
                                        }
                                    }
                                    else
                                    {
                                        qFzLeZ[column.InternalName + c.s.sh()] = ("");
                                    }
                                }
                                else
                                {
                                    qFzLeZ[column.InternalName + c.s.sh()] = (file.Fields[column.InternalName].ToString());
                                }
                            }
                        }
                    }
                }
                catch (System.Exception ex)
                {
                    Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.so(), file.Url + c.s.sp() + ex.Message);
                }
            }
        }
        MetadataRuleValidationResult ValidateMetadataRule(out string errorMessage)
        {
            MetadataRuleValidationResult result = MetadataRuleValidationResult.ErrorOccurred;
            errorMessage = "";
            if (this.XDP31 != null)
            {
                try
                {
                    this.XDP31.Rows.Clear();
                    if (qFzLeZ != null)
                    {
                        this.XDP31.Rows.Add(qFzLeZ);
                        qFzLeZ.AcceptChanges();
                    }
                    if (this.taskInputMode == c.s.sb())
                    {
                        if (eo == 0 || eo == Model.ItemActionOptions.UpdateAll)
                        {
                            if (this.ga != System.String.Empty)
                            {
                                DataRow[] updateRows;
                                updateRows = this.XDP31.Select(this.ga);
                                if (updateRows != null && updateRows.Length == 1)
                                {
                                    result = MetadataRuleValidationResult.Satisfied;
                                }
                                else
                                {
                                    result = MetadataRuleValidationResult.NotSatisfied;
                                }
                            }
                        }
                        else if (this.eo == Model.ItemActionOptions.Delete)
                        {
                            if (NcQwL != System.String.Empty)
                            {
                                DataRow[] deleteRows;
                                deleteRows = this.XDP31.Select(NcQwL);
                                if (deleteRows != null && deleteRows.Length == 1)
                                {
                                    result = MetadataRuleValidationResult.Satisfied;
                                }
                                else
                                {
                                    result = MetadataRuleValidationResult.NotSatisfied;
                                }
                            }
                        }
                    }
                    else
                    {
                        if (this.ga != System.String.Empty)
                        {
                            DataRow[] matchedRows;
                            matchedRows = this.XDP31.Select(this.ga);
                            if (matchedRows != null && matchedRows.Length == 1)
                            {
                                result = MetadataRuleValidationResult.Satisfied;
                            }
                            else
                            {
                                result = MetadataRuleValidationResult.NotSatisfied;
                            }
                        }
                    }
                }
                catch (System.Exception ex)
                {
                    result = MetadataRuleValidationResult.ErrorOccurred;
                    errorMessage = c.s.sc() + ex.Message;
                    Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.se(), ex.Message, this.ga);
                }
            }
            return result;
        }
        MetadataRuleValidationResult ValidateDeleteRule(out string errorMessage)
        {
            MetadataRuleValidationResult result;
            result = MetadataRuleValidationResult.ErrorOccurred;
            errorMessage = "";
            if (this.XDP31 != null)
            {
                try
                {
                    XDP31.Rows.Clear();
                    if (qFzLeZ != null)
                    {
                        XDP31.Rows.Add(qFzLeZ);
                        qFzLeZ.AcceptChanges();
                    }
                    if (this.taskInputMode == c.s.sb())
                    {
                        if (this.NcQwL != System.String.Empty)
                        {
                            DataRow[] matchedRows;
                            matchedRows = this.XDP31.Select(NcQwL);
                            if (matchedRows != null && matchedRows.Length == 1)
                            {
                                result = MetadataRuleValidationResult.Satisfied;
                            }
                            else
                            {
                                result = MetadataRuleValidationResult.NotSatisfied;
                            }
                        }
                    }
                }
                catch (System.Exception ex)
                {
                    result = MetadataRuleValidationResult.ErrorOccurred;
                    errorMessage = c.s.sc() + ex.Message;
                    Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.sd(), ex.Message, ga);
                }
            }
            return result;
        }
        App.VersionHistory.SharePointField FindColumn(string columnName)
        {
            App.VersionHistory.SharePointField foundColumn;
            foundColumn = null;
            try
            {
                if (targetList != null)
                {
                    foreach (App.VersionHistory.SharePointField column in targetList.Fields)
                    {
                        try
                        {
                            if (string.Compare(column.DisplayName, columnName.Trim(), true, CultureInfo.InvariantCulture) == 0 || string.Compare(column.DisplayName.Replace(c.s.rw(), c.s.rx()), columnName, true, CultureInfo.InvariantCulture) == 0)
                            {
                                foundColumn = column;
                                break;
                            }
                        }
                        catch (System.Exception ex)
                        {
                            foundColumn = null;
                            Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.rz(), c.s.sa(), ex.Message);
                        }
                    }
                }
            }
            catch (System.Exception ex)
            {
                foundColumn = null;
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.rz(), ex.Message);
            }
            return foundColumn;
        }
        private partial class ListItemCollector : App.SharePoint.Sync.IPrepareCollectable
        {
            internal ListItemCollector(j8osm owner, App.VersionHistory.RemoteObject list, double progress)
            {
                jv = owner;
                js = list;
                FHnhGZ = list.Site.Url;
                jo = list.RelativeUrl;
                PqdTaZ = list.Context.Id;
                jr = progress;
                slfJ7 = progress;
                jq = jv.itemsDone;
                jt = jv.targetList.Context;
                drDtpZ = jv.targetList;
                ju = new App.VersionHistory.HistoryOptions();
                ju.Label = c.s.rn();
            }
            ~ListItemCollector()
            {
                jt = null;
                drDtpZ = null;
                ju = null;
            }
            public bool CollectFolderOnly
            {
                get
                {
                    return false;
                }
            }
            public void OnPrepareCollect()
            {
                jp = 0;
            }
            public string RelativeUrl
            {
                get
                {
                    return jo;
                }
            }
            public System.Guid ViewGuid
            {
                get
                {
                    return Guid.Empty;
                }
            }
            public App.VersionHistory.HistoryOptions ViewQuery
            {
                get
                {
                    return ju;
                }
            }
            public System.Guid ListGuid
            {
                get
                {
                    return PqdTaZ;
                }
            }
            public string Url
            {
                get
                {
                    return FHnhGZ;
                }
            }
            public void OnCollect(App.SharePoint.Sync.CollectResult serverResult)
            {
                App.SharePoint.Sync.FolderResult result = (App.SharePoint.Sync.FolderResult)(serverResult);
                bool succeeded = true;
                App.VersionHistory.RemoteDocument listItem = null;
                try
                {
                    succeeded = true;
                    if (jp == 0)
                    {
                        jv.itemsDone = 0;
                        jv.itemsTotal = result.ItemCount;
                        jv.itemsDone = jp++;
                    }
                    if (jv.canContinue == false)
                    {
                        jt.RequestManager.ReleaseRequest(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectListItemWithXmlResult);
                        return;
                    }
                    try
                    {
                        listItem = drDtpZ.CreateFileEntry(result.FolderUrl, result.ParentUrl);
                        if (listItem.Exists())
                        {
                            jv.ic(listItem, listItem.ServerUrl, 1);
                        }
                    }
                    catch (System.Exception ex)
                    {
                        succeeded = false;
                        jv.bWxRE = -11;
                        jv.dc = Properties.Resources.CannotModifyANewServerItem;
                        jv.xmw2z = ex.Message;
                        Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.rj(), ex.Message);
                    }
                    finally
                    {
                        if (listItem != null)
                        {
                            listItem.Dispose();
                            listItem = null;
                        }
                        if (succeeded == false)
                        {
                            jv.ZmeCY();
                        }
                    }
                    if ((jv.VQ4KzZ % 100) == 0)
                    {
                        Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.rj(), c.s.ru() + jv.VQ4KzZ.ToString());
                    }
                }
                catch (System.Exception ex)
                {
                    Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.rv(), ex.Message);
                }
            }
            public int arf
            {
                get { return K9P64Z; }
            }
        }
        private partial class ListFolderCollector : App.SharePoint.Sync.IPrepareCollectable
        {
            internal ListFolderCollector(j8osm owner, App.VersionHistory.RemoteObject list, double progress, bool processChildren)
            {
                kf = owner;
                kb = list;
                FHnhGZ = list.Site.Url;
                jx = list.RelativeUrl;
                PqdTaZ = list.Context.Id;
                ka = progress;
                slfJ7 = progress;
                jz = kf.itemsDone;
                ke = processChildren;
                kc = kf.targetList.Context;
                drDtpZ = kf.targetList;
                kd = new App.VersionHistory.HistoryOptions();
                kd.Label = c.s.rs();
            }
            ~ListFolderCollector()
            {
                kb = null;
                kc = null;
                drDtpZ = null;
                kd = null;
                kf = null;
            }
            public bool CollectFolderOnly
            {
                get
                {
                    return true;
                }
            }
            public void OnPrepareCollect()
            {
                jy = 0;
            }
            public string RelativeUrl
            {
                get
                {
                    return jx;
                }
            }
            public System.Guid ViewGuid
            {
                get
                {
                    return Guid.Empty;
                }
            }
            public App.VersionHistory.HistoryOptions ViewQuery
            {
                get
                {
                    return kd;
                }
            }
            public System.Guid ListGuid
            {
                get
                {
                    return PqdTaZ;
                }
            }
            public string Url
            {
                get
                {
                    return FHnhGZ;
                }
            }
            public int arh
            {
                get { return K9P64Z; }
            }
            public void OnCollect(App.SharePoint.Sync.CollectResult serverResult)
            {
                bool succeeded = true;
                App.SharePoint.Sync.FolderResult result = (App.SharePoint.Sync.FolderResult)(serverResult);
                if (result.IsRoot)
                {
                    try
                    {
                        succeeded = true;
                        App.VersionHistory.RemoteObject folder;
                        if (jy == 0)
                        {
                            kf.itemsDone = 0;
                            kf.itemsTotal = result.ItemCount;
                            kf.itemsDone = jy++;
                        }
                        if (kf.canContinue == false)
                        {
                            kc.RequestManager.ReleaseRequest(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectListItemWithXmlResult);
                            return;
                        }
                        folder = null;
                        try
                        {
                            folder = drDtpZ.CreateFolderEntry(result.FolderUrl, result.ParentUrl);
                            if (folder.CheckExists() && kf.it(folder, jx, kf.taskSettings.FolderOptions.UpdateWithFolderStructure, 1, ke) == false)
                            {
                                kf.itemsDone = kf.itemsDone + 1;
                                kf.eaBt();
                            }
                        }
                        catch (System.Exception ex)
                        {
                            succeeded = false;
                            kf.bWxRE = -12;
                            kf.dc = c.s.ro();
                            kf.xmw2z = ex.Message;
                            Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.rp(), ex.Message);
                        }
                        finally
                        {
                            if (folder != null)
                            {
                                folder.Dispose();
                                folder = null;
                            }
                            if (succeeded == false)
                            {
                                kf.ZmeCY();
                            }
                        }
                    }
                    catch (System.Exception ex)
                    {
                        Logging.LogManager.GetInstance().WriteToLog(c.s.rq(), c.s.rr(), ex.Message);
                    }
                }
            }
        }
        internal partial class LobSystemInfo
        {
            internal LobSystemInfo(String name, SPListMListManagement.LobSystemDetails details)
            {
                kh = name;
                nwvvwZ = details;
            }
        }
        private partial class ListItemScanCollector : App.SharePoint.Sync.IPrepareCollectable
        {
            internal ListItemScanCollector(j8osm owner, App.VersionHistory.RemoteObject list, double progress)
            {
                kp = owner;
                km = list;
                FHnhGZ = list.Site.Url;
                ki = list.RelativeUrl;
                PqdTaZ = list.Context.Id;
                kl = progress;
                slfJ7 = progress;
                kk = kp.itemsDone;
                kn = kp.targetList.Context;
                drDtpZ = kp.targetList;
                ko = new App.VersionHistory.HistoryOptions();
                ko.Label = c.s.rn();
            }
            ~ListItemScanCollector()
            {
                kn = null;
                drDtpZ = null;
                ko = null;
            }
            public bool CollectFolderOnly
            {
                get
                {
                    return false;
                }
            }
            public void OnPrepareCollect()
            {
                kj = 0;
            }
            public string RelativeUrl
            {
                get
                {
                    return ki;
                }
            }
            public System.Guid ViewGuid
            {
                get
                {
                    return Guid.Empty;
                }
            }
            public App.VersionHistory.HistoryOptions ViewQuery
            {
                get
                {
                    return ko;
                }
            }
            public System.Guid ListGuid
            {
                get
                {
                    return PqdTaZ;
                }
            }
            public string Url
            {
                get
                {
                    return FHnhGZ;
                }
            }
        }
    }
}
