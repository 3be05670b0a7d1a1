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
                        createdLocal = createdDate.AddMinutes((double)(-ec.b3xyB()));
                        modifiedLocal = modifiedDate.AddMinutes((double)(-ec.b3xyB()));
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
        void FillColumnValues(r61hVZ.__n39ffb7a14bf91d51421f087a item)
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
                        foreach (r61hVZ.__nd840af5e531319a76129f339 column in ec.__nec6e1c77fb34b500939e1aa0())
                        {
                            if (column.q4CKF() && column.d6vDpZ() != c.s.sf())
                            {
                                if (column.__nb0abfb095c5eae6afe17cf63() == c.s.sg())
                                {
                                    if (DateTime.TryParse(item.TqrxlZ()[column.d6vDpZ()].ToString(), System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal, out parsedDate) == true)
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = (parsedDate.AddMinutes((double)(-1 * ec.b3xyB())).ToShortDateString());
                                    }
                                    else
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = (DateTime.MinValue);
                                    }
                                }
                                else if (column.__nb0abfb095c5eae6afe17cf63() == c.s.si())
                                {
                                    if (string.IsNullOrEmpty(item.TqrxlZ()[column.d6vDpZ()].ToString()) == false)
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = (Convert.ToInt32(double.Parse(item.TqrxlZ()[column.d6vDpZ()].ToString())));
                                    }
                                    else
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = ((int)0);
                                    }
                                }
                                else if (column.__nb0abfb095c5eae6afe17cf63() == c.s.sj())
                                {
                                    if (string.IsNullOrEmpty(item.TqrxlZ()[column.d6vDpZ()].ToString()) == false)
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = (double.Parse(item.TqrxlZ()[column.d6vDpZ()].ToString()));
                                    }
                                    else
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = ((double)0);
                                    }
                                }
                                else if (column.__nb0abfb095c5eae6afe17cf63() == c.s.sk())
                                {
                                    if (string.IsNullOrEmpty(item.TqrxlZ()[column.d6vDpZ()].ToString()) == false)
                                    {
                                        if (item.TqrxlZ()[column.d6vDpZ()].ToString() == c.s.sl())
                                        {
                                            qFzLeZ[column.d6vDpZ() + c.s.sh()] = (c.s.sm());
                                        }
                                        else
                                        {
                                            qFzLeZ[column.d6vDpZ() + c.s.sh()] = (c.s.sn());
                                        }
                                    }
                                    else
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = ("");
                                    }
                                }
                                else
                                {
                                    qFzLeZ[column.d6vDpZ() + c.s.sh()] = (item.TqrxlZ()[column.d6vDpZ()].ToString());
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
        void FillColumnValues(r61hVZ.__na01460f4534938b7c36e111a folder)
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
                        foreach (r61hVZ.__nd840af5e531319a76129f339 column in ec.__nec6e1c77fb34b500939e1aa0())
                        {
                            if (column.q4CKF() && column.d6vDpZ() != c.s.sf())
                            {
                                if (column.__nb0abfb095c5eae6afe17cf63() == c.s.sg())
                                {
                                    if (DateTime.TryParse(folder.TqrxlZ()[column.d6vDpZ()].ToString(), System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal, out parsedDate) == true)
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = (parsedDate.AddMinutes((double)(-1 * ec.b3xyB())).ToShortDateString());
                                    }
                                    else
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = (DateTime.MinValue);
                                    }
                                }
                                else if (column.__nb0abfb095c5eae6afe17cf63() == c.s.si())
                                {
                                    if (string.IsNullOrEmpty(folder.TqrxlZ()[column.d6vDpZ()].ToString()) == false)
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = (Convert.ToInt32(double.Parse(folder.TqrxlZ()[column.d6vDpZ()].ToString())));
                                    }
                                    else
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = ((int)0);
                                    }
                                }
                                else if (column.__nb0abfb095c5eae6afe17cf63() == c.s.sj())
                                {
                                    if (string.IsNullOrEmpty(folder.TqrxlZ()[column.d6vDpZ()].ToString()) == false)
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = (double.Parse(folder.TqrxlZ()[column.d6vDpZ()].ToString()));
                                    }
                                    else
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = ((double)0);
                                    }
                                }
                                else if (column.__nb0abfb095c5eae6afe17cf63() == c.s.sk())
                                {
                                    if (string.IsNullOrEmpty(folder.TqrxlZ()[column.d6vDpZ()].ToString()) == false)
                                    {
                                        if (folder.TqrxlZ()[column.d6vDpZ()].ToString() == c.s.sl())
                                        {
                                            qFzLeZ[column.d6vDpZ() + c.s.sh()] = (c.s.sm());
                                        }
                                        else
                                        {
                                            qFzLeZ[column.d6vDpZ() + c.s.sh()] = (c.s.sn());
                                        }
                                    }
                                    else
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = ("");
                                    }
                                }
                                else
                                {
                                    qFzLeZ[column.d6vDpZ() + c.s.sh()] = (folder.TqrxlZ()[column.d6vDpZ()].ToString());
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
        void FillFileColumnValues(r61hVZ.__n5b65c8d2f999be42dfda165b file)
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
                        foreach (r61hVZ.__nd840af5e531319a76129f339 column in ec.__nec6e1c77fb34b500939e1aa0())
                        {
                            if (column.q4CKF() && column.d6vDpZ() != c.s.sf())
                            {
                                if (column.__nb0abfb095c5eae6afe17cf63() == c.s.sg())
                                {
                                    if (DateTime.TryParse(file.TqrxlZ()[column.d6vDpZ()].ToString(), System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal, out parsedDate) == true)
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = (parsedDate.AddMinutes((double)(-1 * ec.b3xyB())).ToShortDateString());
                                    }
                                    else
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = (DateTime.MinValue);
                                    }
                                }
                                else if (column.__nb0abfb095c5eae6afe17cf63() == c.s.si())
                                {
                                    if (string.IsNullOrEmpty(file.TqrxlZ()[column.d6vDpZ()].ToString()) == false)
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = (Convert.ToInt32(double.Parse(file.TqrxlZ()[column.d6vDpZ()].ToString())));
                                    }
                                    else
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = ((int)0);
                                    }
                                }
                                else if (column.__nb0abfb095c5eae6afe17cf63() == c.s.sj())
                                {
                                    if (string.IsNullOrEmpty(file.TqrxlZ()[column.d6vDpZ()].ToString()) == false)
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = (double.Parse(file.TqrxlZ()[column.d6vDpZ()].ToString()));
                                    }
                                    else
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = ((double)0);
                                    }
                                }
                                else if (column.__nb0abfb095c5eae6afe17cf63() == c.s.sk())
                                {
                                    if (string.IsNullOrEmpty(file.TqrxlZ()[column.d6vDpZ()].ToString()) == false)
                                    {
                                        if (file.TqrxlZ()[column.d6vDpZ()].ToString() == c.s.sl())
                                        {
                                            qFzLeZ[column.d6vDpZ() + c.s.sh()] = (c.s.sm());
                                        }
                                        else
                                        {
                                            qFzLeZ[column.d6vDpZ() + c.s.sh()] = (c.s.sn());
                                        }
                                    }
                                    else
                                    {
                                        qFzLeZ[column.d6vDpZ() + c.s.sh()] = ("");
                                    }
                                }
                                else
                                {
                                    qFzLeZ[column.d6vDpZ() + c.s.sh()] = (file.TqrxlZ()[column.d6vDpZ()].ToString());
                                }
                            }
                        }
                    }
                }
                catch (System.Exception ex)
                {
                    Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.so(), file.__na125081a0ea7a5c88b26f709() + c.s.sp() + ex.Message);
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
                    if (this.ZLQ3L == c.s.sb())
                    {
                        if (eo == 0 || eo == ItemActionOptions.UpdateAll)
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
                        else if (this.eo == ItemActionOptions.Delete)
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
                    if (this.ZLQ3L == c.s.sb())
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
        r61hVZ.__nd840af5e531319a76129f339 FindColumn(string columnName)
        {
            r61hVZ.__nd840af5e531319a76129f339 foundColumn;
            foundColumn = null;
            try
            {
                if (ec != null)
                {
                    foreach (r61hVZ.__nd840af5e531319a76129f339 column in ec.__nec6e1c77fb34b500939e1aa0())
                    {
                        try
                        {
                            if (string.Compare(column.ytPx1Z(), columnName.Trim(), true, CultureInfo.InvariantCulture) == 0 || string.Compare(column.ytPx1Z().Replace(c.s.rw(), c.s.rx()), columnName, true, CultureInfo.InvariantCulture) == 0)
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
        private partial class ListItemCollector : __n83f100b874dda354e66bd637.NXEyb, __n83f100b874dda354e66bd637.uA5kPZ, __n83f100b874dda354e66bd637.dgJFgZ, __n83f100b874dda354e66bd637.__nf0dd661e32956137fd58a1ea, __n83f100b874dda354e66bd637.weXdf
        {
            internal ListItemCollector(j8osm owner, r61hVZ.__na01460f4534938b7c36e111a list, double progress)
            {
                jv = owner;
                js = list;
                FHnhGZ = list.KsvQaZ().__n35486bd99d56c30be7b46863();
                jo = list.__n67ac09b0dd1dbc46bcbe3dee();
                PqdTaZ = list.xmaZdZ().__n75d6f53eed260574c386292f();
                jr = progress;
                slfJ7 = progress;
                jq = jv.ara;
                jt = jv.ec.KsvQaZ();
                drDtpZ = jv.ec;
                ju = new r61hVZ.__n0d77f28bb91e25be3b67b950();
                ju.iNo03Z(c.s.rn());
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
            public r61hVZ.__n0d77f28bb91e25be3b67b950 ViewQuery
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
            public void OnCollect(__n83f100b874dda354e66bd637.__nac89c6f4c3baaaebcfa10cd7 serverResult)
            {
                __n83f100b874dda354e66bd637.__nd9172e51a80f0712c934a77b result = (__n83f100b874dda354e66bd637.__nd9172e51a80f0712c934a77b)(serverResult);
                bool succeeded = true;
                r61hVZ.__n39ffb7a14bf91d51421f087a listItem = null;
                try
                {
                    succeeded = true;
                    if (jp == 0)
                    {
                        jv.ara = 0;
                        jv.aqz = serverResult.__nf39aa3e85a3b7f8f08a00fcd();
                        jv.ara = jp++;
                    }
                    if (jv.ard == false)
                    {
                        jt.RequestManager.ZYKeJ(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.DM);
                        return;
                    }
                    try
                    {
                        listItem = drDtpZ.r0cFN(result.Vr9RTZ(), result.__n8de5f258ea26856270be522a());
                        if (listItem.__ncaf97de34d89f8a7e0b0c006())
                        {
                            jv.ic(listItem, listItem.__na125081a0ea7a5c88b26f709(), 1);
                        }
                    }
                    catch (System.Exception ex)
                    {
                        succeeded = false;
                        jv.bWxRE = -11;
                        jv.dc = c.s.rt();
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
        private partial class ListFolderCollector : __n83f100b874dda354e66bd637.NXEyb, __n83f100b874dda354e66bd637.uA5kPZ, __n83f100b874dda354e66bd637.dgJFgZ, __n83f100b874dda354e66bd637.__nf0dd661e32956137fd58a1ea, __n83f100b874dda354e66bd637.weXdf
        {
            internal ListFolderCollector(j8osm owner, r61hVZ.__na01460f4534938b7c36e111a list, double progress, bool processChildren)
            {
                kf = owner;
                kb = list;
                FHnhGZ = list.KsvQaZ().__n35486bd99d56c30be7b46863();
                jx = list.__n67ac09b0dd1dbc46bcbe3dee();
                PqdTaZ = list.xmaZdZ().__n75d6f53eed260574c386292f();
                ka = progress;
                slfJ7 = progress;
                jz = kf.ara;
                ke = processChildren;
                kc = kf.ec.KsvQaZ();
                drDtpZ = kf.ec;
                kd = new r61hVZ.__n0d77f28bb91e25be3b67b950();
                kd.iNo03Z(c.s.rs());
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
            public r61hVZ.__n0d77f28bb91e25be3b67b950 ViewQuery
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
            public void OnCollect(__n83f100b874dda354e66bd637.__nac89c6f4c3baaaebcfa10cd7 serverResult)
            {
                bool succeeded = true;
                __n83f100b874dda354e66bd637.__nd9172e51a80f0712c934a77b result = (__n83f100b874dda354e66bd637.__nd9172e51a80f0712c934a77b)(serverResult);
                if (result.__n51b0e44f0f36780eba9f2d55())
                {
                    try
                    {
                        succeeded = true;
                        r61hVZ.__na01460f4534938b7c36e111a folder;
                        if (jy == 0)
                        {
                            kf.ara = 0;
                            kf.aqz = serverResult.__nf39aa3e85a3b7f8f08a00fcd();
                            kf.ara = jy++;
                        }
                        if (kf.ard == false)
                        {
                            kc.RequestManager.ZYKeJ(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.FM);
                            return;
                        }
                        folder = null;
                        try
                        {
                            folder = drDtpZ.__n605f9407d1c0af6311c4b237(result.Vr9RTZ(), result.__n8de5f258ea26856270be522a());
                            if (folder.__ncaf97de34d89f8a7e0b0c006() && kf.it(folder, jx, kf.dz.FolderOptions.UpdateWithFolderStructure, 1, ke) == false)
                            {
                                kf.ara = kf.ara + 1;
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
        private partial class ListItemScanCollector : __n83f100b874dda354e66bd637.NXEyb, __n83f100b874dda354e66bd637.uA5kPZ, __n83f100b874dda354e66bd637.dgJFgZ, __n83f100b874dda354e66bd637.__nf0dd661e32956137fd58a1ea, __n83f100b874dda354e66bd637.weXdf
        {
            internal ListItemScanCollector(j8osm owner, r61hVZ.__na01460f4534938b7c36e111a list, double progress)
            {
                kp = owner;
                km = list;
                FHnhGZ = list.KsvQaZ().__n35486bd99d56c30be7b46863();
                ki = list.__n67ac09b0dd1dbc46bcbe3dee();
                PqdTaZ = list.xmaZdZ().__n75d6f53eed260574c386292f();
                kl = progress;
                slfJ7 = progress;
                kk = kp.ara;
                kn = kp.ec.KsvQaZ();
                drDtpZ = kp.ec;
                ko = new r61hVZ.__n0d77f28bb91e25be3b67b950();
                ko.iNo03Z(c.s.rn());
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
            public r61hVZ.__n0d77f28bb91e25be3b67b950 ViewQuery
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
