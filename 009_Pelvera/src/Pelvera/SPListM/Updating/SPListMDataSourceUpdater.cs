/*
 * Copies one SharePoint item, folder or file into a single working DataRow of ruleTable and then
 * tests that row against a rule filter. Fill and load methods create the row on demand with NewRow
 * and write values into it. The two validators clear the table, add that one row, and run
 * DataTable.Select with the update or delete filter, so a match count of exactly one means the
 * rule holds. ClearCurrentRow discards the row so the next item starts fresh. The nested
 * collectors receive server results through OnCollect and pass each existing entry back to the
 * owning j8osm instance.
 */
using System;
using System.Data;
using System.Globalization;
namespace Pelvera.SPListM.Updating
{
    public partial class j8osm : d, IUpdateEngine
    {
        /// <summary>
        /// Column types fall into fixed groups: tg with th, ti with tj, sg alone, si with sj, and
        /// tk with tl. A value is compatible only if its type is in the same group as the column
        /// type. For example, column si with value sj gives true, but column sg with value si gives
        /// false.
        /// </summary>
        bool IsCompatibleType(string valueType, string columnType)
        {
            bool isCompatible = false;
            try
            {
                // The first group whose column type matches decides the result. The == comparison
                // is ordinal and case-sensitive, so a type string that differs only in case falls
                // through to the final else.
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
                    // A column type outside every group accepts any value type, including a null
                    // valueType.
                    isCompatible = true;
                }
            }
            catch (System.Exception ex)
            {
                // If any comparison call throws, the answer is false and the message is logged
                // instead of being rethrown.
                isCompatible = false;
                Logging.LogManager.GetInstance().WriteToLog(c.s.ry(), c.s.tm(), ex.Message);
            }
            return isCompatible;
        }
        /// <summary>
        /// Resets the per-item state between items so values from one item cannot leak into the
        /// next rule check.
        /// </summary>
        void ClearCurrentRow()
        {
            if (currentRuleRow != null)
            {
                // Delete acts on the row object that the validators added and accepted. Nulling
                // the field afterwards makes the next fill or load call start from a fresh NewRow.
                currentRuleRow.Delete();
                currentRuleRow = null;
            }
            if (this.ruleTable != null)
            {
                // Clears every row from ruleTable, including the one just deleted, so the next
                // validation starts from an empty table.
                this.ruleTable.Rows.Clear();
            }
        }
        /// <summary>
        /// Copies all values of sourceRow into the working row by position, creating the row first
        /// if needed. Nothing happens unless fy or ZISES is true and ruleTable exists.
        /// </summary>
        void LoadCurrentRow(DataRow sourceRow)
        {
            if (fy || ZISES)
            {
                try
                {
                    if (this.ruleTable != null)
                    {
                        if (currentRuleRow == null)
                        {
                            currentRuleRow = this.ruleTable.NewRow();
                        }
                        if (sourceRow != null)
                        {
                            // The copy is positional through ItemArray, not by column name, so
                            // sourceRow must have the same column order as ruleTable. Any
                            // exception is logged and swallowed, and the working row keeps
                            // whatever it held.
                            System.Object[] values = sourceRow.ItemArray;
                            currentRuleRow.ItemArray = values;
                        }
                    }
                }
                catch (System.Exception ex)
                {
                    Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.tf(), ex.Message);
                }
            }
        }
        /// <summary>
        /// Writes the fixed system columns of the working row: created and modified dates, size,
        /// author or editor name, and seven text values. It runs only when fy or ZISES is true and
        /// ruleTable is not null.
        /// </summary>
        void FillItemProperties(DateTime createdDate, DateTime modifiedDate, double size, string userName, string firstText, string secondText, string thirdText, string fourthText, string fifthText, string sixthText, string seventhText, bool isAdded)
        {
            DateTime createdLocal = DateTime.MinValue, modifiedLocal = DateTime.MinValue;
            if (fy || ZISES)
            {
                try
                {
                    if (this.ruleTable != null)
                    {
                        if (currentRuleRow == null)
                        {
                            currentRuleRow = this.ruleTable.NewRow();
                        }
                        // Both dates are moved back by TimeZoneId minutes and stored as short date
                        // strings in the current culture. With TimeZoneId 60, a time of 00:30
                        // becomes 23:30 on the previous day, so the stored date also moves back
                        // one day.
                        createdLocal = createdDate.AddMinutes((double)(-targetList.TimeZoneId));
                        modifiedLocal = modifiedDate.AddMinutes((double)(-targetList.TimeZoneId));
                        currentRuleRow[c.s.ss()] = (createdLocal.ToShortDateString());
                        currentRuleRow[c.s.st()] = (modifiedLocal.ToShortDateString());
                        currentRuleRow[c.s.su()] = (this.hm(size));
                        // Both user columns are blanked first, so a reused row never keeps the
                        // previous item's name in the column this call does not set.
                        currentRuleRow[c.s.sv()] = (System.String.Empty);
                        currentRuleRow[c.s.sw()] = (System.String.Empty);
                        // When isAdded is true the name goes into the sw column; otherwise it goes
                        // into the sv column. The other column stays empty.
                        if (isAdded)
                        {
                            currentRuleRow[c.s.sw()] = (userName);
                        }
                        else
                        {
                            currentRuleRow[c.s.sv()] = (userName);
                        }
                        // The text parameters are not written in parameter order. The sz column
                        // receives fourthText, ta receives fifthText, and tb receives thirdText,
                        // so callers must pass values according to this mapping.
                        currentRuleRow[c.s.sx()] = (firstText);
                        currentRuleRow[c.s.sy()] = (secondText);
                        currentRuleRow[c.s.sz()] = (fourthText);
                        currentRuleRow[c.s.ta()] = (fifthText);
                        currentRuleRow[c.s.tb()] = (thirdText);
                        currentRuleRow[c.s.tc()] = (sixthText);
                        currentRuleRow[c.s.td()] = (seventhText);
                    }
                }
                catch (System.Exception ex)
                {
                    Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.te(), ex.Message);
                }
            }
        }
        /// <summary>
        /// Writes every editable field of the document, except the sf field, into the column named
        /// by the field's InternalName plus the sh suffix. Each value is converted according to the
        /// field type. One try block covers the whole loop, so the first exception stops all
        /// remaining fields and leaves the columns already written in place.
        /// </summary>
        void FillColumnValues(App.VersionHistory.RemoteDocument item)
        {
            DateTime parsedDate = System.DateTime.MinValue;
            if (fy || ZISES)
            {
                try
                {
                    if (this.ruleTable != null)
                    {
                        if (currentRuleRow == null)
                        {
                            currentRuleRow = this.ruleTable.NewRow();
                        }
                        foreach (App.VersionHistory.SharePointField column in targetList.Fields)
                        {
                            // Read-only fields and the sf field are skipped, so their suffixed
                            // columns keep any earlier value or stay null.
                            if (column.IsEditable && column.InternalName != c.s.sf())
                            {
                                if (column.Type == c.s.sg())
                                {
                                    // The text is parsed with the invariant culture as UTC,
                                    // shifted back by TimeZoneId minutes, and stored as a
                                    // current-culture short date string. If parsing fails, the
                                    // DateTime.MinValue object itself is stored instead of a
                                    // string.
                                    if (DateTime.TryParse(item.Fields[column.InternalName].ToString(), System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal, out parsedDate) == true)
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = (parsedDate.AddMinutes((double)(-1 * targetList.TimeZoneId)).ToShortDateString());
                                    }
                                    else
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = (DateTime.MinValue);
                                    }
                                }
                                else if (column.Type == c.s.si())
                                {
                                    // A null field value makes ToString throw. The outer catch
                                    // handles it, which ends the loop for all remaining fields.
                                    if (string.IsNullOrEmpty(item.Fields[column.InternalName].ToString()) == false)
                                    {
                                        // The value is parsed as a double in the current culture
                                        // and then rounded by Convert.ToInt32, which rounds halves
                                        // to even: "2.5" becomes 2 and "3.5" becomes 4. Text
                                        // outside the int range throws, and the outer catch
                                        // handles it.
                                        currentRuleRow[column.InternalName + c.s.sh()] = (Convert.ToInt32(double.Parse(item.Fields[column.InternalName].ToString())));
                                    }
                                    else
                                    {
                                        // An empty value is stored as integer 0, so a rule cannot
                                        // tell an empty field from a real zero.
                                        currentRuleRow[column.InternalName + c.s.sh()] = ((int)0);
                                    }
                                }
                                else if (column.Type == c.s.sj())
                                {
                                    if (string.IsNullOrEmpty(item.Fields[column.InternalName].ToString()) == false)
                                    {
                                        // The value is parsed with the current culture, so a
                                        // decimal separator that differs from that culture fails
                                        // and ends the loop through the catch.
                                        currentRuleRow[column.InternalName + c.s.sh()] = (double.Parse(item.Fields[column.InternalName].ToString()));
                                    }
                                    else
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = ((double)0);
                                    }
                                }
                                else if (column.Type == c.s.sk())
                                {
                                    if (string.IsNullOrEmpty(item.Fields[column.InternalName].ToString()) == false)
                                    {
                                        // For the sk type, only an exact, case-sensitive match
                                        // with sl maps to sm. Any other non-empty text maps to sn,
                                        // and an empty value stays an empty string.
                                        if (item.Fields[column.InternalName].ToString() == c.s.sl())
                                        {
                                            currentRuleRow[column.InternalName + c.s.sh()] = (c.s.sm());
                                        }
                                        else
                                        {
                                            currentRuleRow[column.InternalName + c.s.sh()] = (c.s.sn());
                                        }
                                    }
                                    else
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = ("");
                                    }
                                }
                                else
                                {
                                    // Every other field type is stored as its ToString form with
                                    // no conversion.
                                    currentRuleRow[column.InternalName + c.s.sh()] = (item.Fields[column.InternalName].ToString());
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
        /// <summary>
        /// Applies the same per-type conversion rules as the document overload, but reads from
        /// folder.Values. The three fill methods must be kept in step so a rule behaves the same
        /// for items, folders and files.
        /// </summary>
        void FillColumnValues(App.VersionHistory.RemoteObject folder)
        {
            DateTime parsedDate = System.DateTime.MinValue;
            if (fy || ZISES)
            {
                try
                {
                    if (this.ruleTable != null)
                    {
                        if (currentRuleRow == null)
                        {
                            currentRuleRow = this.ruleTable.NewRow();
                        }
                        foreach (App.VersionHistory.SharePointField column in targetList.Fields)
                        {
                            if (column.IsEditable && column.InternalName != c.s.sf())
                            {
                                if (column.Type == c.s.sg())
                                {
                                    if (DateTime.TryParse(folder.Values[column.InternalName].ToString(), System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal, out parsedDate) == true)
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = (parsedDate.AddMinutes((double)(-1 * targetList.TimeZoneId)).ToShortDateString());
                                    }
                                    else
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = (DateTime.MinValue);
                                    }
                                }
                                else if (column.Type == c.s.si())
                                {
                                    if (string.IsNullOrEmpty(folder.Values[column.InternalName].ToString()) == false)
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = (Convert.ToInt32(double.Parse(folder.Values[column.InternalName].ToString())));
                                    }
                                    else
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = ((int)0);
                                    }
                                }
                                else if (column.Type == c.s.sj())
                                {
                                    if (string.IsNullOrEmpty(folder.Values[column.InternalName].ToString()) == false)
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = (double.Parse(folder.Values[column.InternalName].ToString()));
                                    }
                                    else
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = ((double)0);
                                    }
                                }
                                else if (column.Type == c.s.sk())
                                {
                                    if (string.IsNullOrEmpty(folder.Values[column.InternalName].ToString()) == false)
                                    {
                                        if (folder.Values[column.InternalName].ToString() == c.s.sl())
                                        {
                                            currentRuleRow[column.InternalName + c.s.sh()] = (c.s.sm());
                                        }
                                        else
                                        {
                                            currentRuleRow[column.InternalName + c.s.sh()] = (c.s.sn());
                                        }
                                    }
                                    else
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = ("");
                                    }
                                }
                                else
                                {
                                    currentRuleRow[column.InternalName + c.s.sh()] = (folder.Values[column.InternalName].ToString());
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
        /// <summary>
        /// Applies the same conversion rules, reading from file.Fields. On failure the logged
        /// message also includes file.Url, which identifies the file that stopped the loop.
        /// </summary>
        void FillFileColumnValues(App.VersionHistory.RemoteObject2 file)
        {
            DateTime parsedDate = System.DateTime.MinValue;
            if (fy || ZISES)
            {
                try
                {
                    if (this.ruleTable != null)
                    {
                        if (currentRuleRow == null)
                        {
                            currentRuleRow = this.ruleTable.NewRow();
                        }
                        foreach (App.VersionHistory.SharePointField column in targetList.Fields)
                        {
                            if (column.IsEditable && column.InternalName != c.s.sf())
                            {
                                if (column.Type == c.s.sg())
                                {
                                    if (DateTime.TryParse(file.Fields[column.InternalName].ToString(), System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal, out parsedDate) == true)
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = (parsedDate.AddMinutes((double)(-1 * targetList.TimeZoneId)).ToShortDateString());
                                    }
                                    else
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = (DateTime.MinValue);
                                    }
                                }
                                else if (column.Type == c.s.si())
                                {
                                    if (string.IsNullOrEmpty(file.Fields[column.InternalName].ToString()) == false)
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = (Convert.ToInt32(double.Parse(file.Fields[column.InternalName].ToString())));
                                    }
                                    else
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = ((int)0);
                                    }
                                }
                                else if (column.Type == c.s.sj())
                                {
                                    if (string.IsNullOrEmpty(file.Fields[column.InternalName].ToString()) == false)
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = (double.Parse(file.Fields[column.InternalName].ToString()));
                                    }
                                    else
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = ((double)0);
                                    }
                                }
                                else if (column.Type == c.s.sk())
                                {
                                    if (string.IsNullOrEmpty(file.Fields[column.InternalName].ToString()) == false)
                                    {
                                        if (file.Fields[column.InternalName].ToString() == c.s.sl())
                                        {
                                            currentRuleRow[column.InternalName + c.s.sh()] = (c.s.sm());
                                        }
                                        else
                                        {
                                            currentRuleRow[column.InternalName + c.s.sh()] = (c.s.sn());
                                        }
                                    }
                                    else
                                    {
                                        currentRuleRow[column.InternalName + c.s.sh()] = ("");
                                    }
                                }
                                else
                                {
                                    currentRuleRow[column.InternalName + c.s.sh()] = (file.Fields[column.InternalName].ToString());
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
        /// <summary>
        /// Returns ErrorOccurred when ruleTable is null, when the chosen filter is String.Empty,
        /// when an exception occurs, or when taskInputMode is sb and itemAction is neither 0,
        /// UpdateAll nor Delete. Otherwise it returns Satisfied or NotSatisfied.
        /// </summary>
        MetadataRuleValidationResult ValidateMetadataRule(out string errorMessage)
        {
            MetadataRuleValidationResult result = MetadataRuleValidationResult.ErrorOccurred;
            errorMessage = "";
            if (this.ruleTable != null)
            {
                try
                {
                    // The table is emptied and only the working row is added, so Select checks
                    // just this item. A result of exactly one row means the filter matched it.
                    this.ruleTable.Rows.Clear();
                    if (currentRuleRow != null)
                    {
                        this.ruleTable.Rows.Add(currentRuleRow);
                        // AcceptChanges moves the row to Unchanged. ClearCurrentRow later deletes
                        // the row from that state.
                        currentRuleRow.AcceptChanges();
                    }
                    if (this.taskInputMode == c.s.sb())
                    {
                        // The literal 0 converts to the enum's default value, so that value is
                        // treated the same as UpdateAll and uses the update filter.
                        if (itemAction == 0 || itemAction == Model.ItemActionOptions.UpdateAll)
                        {
                            if (this.updateRuleFilter != System.String.Empty)
                            {
                                DataRow[] updateRows;
                                updateRows = this.ruleTable.Select(this.updateRuleFilter);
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
                        else if (this.itemAction == Model.ItemActionOptions.Delete)
                        {
                            if (deleteRuleFilter != System.String.Empty)
                            {
                                DataRow[] deleteRows;
                                deleteRows = this.ruleTable.Select(deleteRuleFilter);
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
                        // Any taskInputMode other than sb always uses the update filter, whatever
                        // itemAction is.
                        if (this.updateRuleFilter != System.String.Empty)
                        {
                            DataRow[] matchedRows;
                            matchedRows = this.ruleTable.Select(this.updateRuleFilter);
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
                    // DataTable.Select throws for a filter with bad syntax or an unknown column.
                    // That error comes back to the caller here, prefixed and marked ErrorOccurred,
                    // and is also logged.
                    errorMessage = c.s.sc() + ex.Message;
                    Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.se(), ex.Message, this.updateRuleFilter);
                }
            }
            return result;
        }
        /// <summary>
        /// Uses the same steps as ValidateMetadataRule but only with deleteRuleFilter. When
        /// taskInputMode is not sb, or the delete filter is empty, the result stays ErrorOccurred.
        /// </summary>
        MetadataRuleValidationResult ValidateDeleteRule(out string errorMessage)
        {
            MetadataRuleValidationResult result;
            result = MetadataRuleValidationResult.ErrorOccurred;
            errorMessage = "";
            if (this.ruleTable != null)
            {
                try
                {
                    // As in the update check, the working row must be the table's only row before
                    // Select runs. Otherwise the result could not be exactly one.
                    ruleTable.Rows.Clear();
                    if (currentRuleRow != null)
                    {
                        ruleTable.Rows.Add(currentRuleRow);
                        currentRuleRow.AcceptChanges();
                    }
                    if (this.taskInputMode == c.s.sb())
                    {
                        if (this.deleteRuleFilter != System.String.Empty)
                        {
                            DataRow[] matchedRows;
                            matchedRows = this.ruleTable.Select(deleteRuleFilter);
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
                    Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.sd(), ex.Message, updateRuleFilter);
                }
            }
            return result;
        }
        /// <summary>
        /// Returns the first field in targetList whose DisplayName matches columnName, ignoring
        /// case with invariant culture rules. It returns null if there is no match or targetList is
        /// null.
        /// </summary>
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
                            // There are two ways to match. The display name can equal the trimmed
                            // columnName, so "Due Date" matches " due date ". Or the display name
                            // with rw replaced by rx can equal the untrimmed columnName.
                            if (string.Compare(column.DisplayName, columnName.Trim(), true, CultureInfo.InvariantCulture) == 0 || string.Compare(column.DisplayName.Replace(c.s.rw(), c.s.rx()), columnName, true, CultureInfo.InvariantCulture) == 0)
                            {
                                foundColumn = column;
                                break;
                            }
                        }
                        catch (System.Exception ex)
                        {
                            // The inner catch covers a single field, so one bad field is logged
                            // and the search moves on. A null columnName throws on every field, so
                            // each one is logged and the result is null.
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
            /// <summary>
            /// Takes everything it needs from owner and list when it is built. jq records
            /// owner.itemsDone at this moment and does not follow later changes.
            /// </summary>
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
            /// <summary>
            /// The finalizer only drops references, and it runs only when the garbage collector
            /// finalizes the object.
            /// </summary>
            ~ListItemCollector()
            {
                jt = null;
                drDtpZ = null;
                ju = null;
            }
            /// <summary>
            /// Returns false, so collection is not limited to folders.
            /// </summary>
            public bool CollectFolderOnly
            {
                get
                {
                    return false;
                }
            }
            /// <summary>
            /// Resets jp to 0 so the next OnCollect treats its result as the first one and resets
            /// the owner's counters.
            /// </summary>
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
            /// <summary>
            /// The cast happens before the try block, so a result that is not a FolderResult throws
            /// to the caller instead of being logged.
            /// </summary>
            public void OnCollect(App.SharePoint.Sync.CollectResult serverResult)
            {
                App.SharePoint.Sync.FolderResult result = (App.SharePoint.Sync.FolderResult)(serverResult);
                bool succeeded = true;
                App.VersionHistory.RemoteDocument listItem = null;
                try
                {
                    succeeded = true;
                    // On the first result, itemsTotal is taken from ItemCount. itemsDone = jp++
                    // stores the old value 0 and leaves jp at 1, so the reset runs only once per
                    // collection.
                    if (jp == 0)
                    {
                        jv.itemsDone = 0;
                        jv.itemsTotal = result.ItemCount;
                        jv.itemsDone = jp++;
                    }
                    // Once the owner sets canContinue to false, every callback releases a request
                    // of this type and returns without processing its entry.
                    if (jv.canContinue == false)
                    {
                        jt.RequestManager.ReleaseRequest(Pelvera.Office.SharePoint.Remoting.RequestManagement.RequestType.CollectListItemWithXmlResult);
                        return;
                    }
                    try
                    {
                        // Only entries that exist on the server are passed to ProcessFile. An
                        // entry that does not exist is disposed without any record.
                        listItem = drDtpZ.CreateFileEntry(result.FolderUrl, result.ParentUrl);
                        if (listItem.Exists())
                        {
                            jv.ProcessFile(listItem, listItem.ServerUrl, 1);
                        }
                    }
                    catch (System.Exception ex)
                    {
                        // A failure sets record status -11 with the exception text. The finally
                        // block writes the record only after the entry has been disposed.
                        succeeded = false;
                        jv.recordStatus = -11;
                        jv.recordText = Properties.Resources.CannotModifyANewServerItem;
                        jv.recordDetails = ex.Message;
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
                            jv.WriteRecord();
                        }
                    }
                    // itemsTried is not changed here, so this logs on each callback while the
                    // count is a multiple of 100, including 0.
                    if ((jv.itemsTried % 100) == 0)
                    {
                        Logging.LogManager.GetInstance().WriteToLog(c.s.ri(), c.s.rj(), c.s.ru() + jv.itemsTried.ToString());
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
            /// <summary>
            /// Set up the same way as ListItemCollector, plus processChildren, which is kept in ke
            /// and passed on unchanged with each folder.
            /// </summary>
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
            /// <summary>
            /// Returns true, so collection is limited to folders.
            /// </summary>
            public bool CollectFolderOnly
            {
                get
                {
                    return true;
                }
            }
            /// <summary>
            /// Resets jy so the next root result resets the owner's counters.
            /// </summary>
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
                // Only results with IsRoot set are handled. Any other result is ignored entirely,
                // with no counter changes and no cancellation check.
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
                            // Works as in ListItemCollector: itemsDone becomes 0 and jy moves to
                            // 1, so the counters reset only once.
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
                            // Because of short-circuit evaluation, kf.it runs only for a folder
                            // that exists. When it returns false, the folder is counted as done
                            // and progress is reported here.
                            if (folder.CheckExists() && kf.it(folder, jx, kf.taskSettings.FolderOptions.UpdateWithFolderStructure, 1, ke) == false)
                            {
                                kf.itemsDone = kf.itemsDone + 1;
                                kf.ReportProgress();
                            }
                        }
                        catch (System.Exception ex)
                        {
                            succeeded = false;
                            // A failure while handling a folder sets record status -12. The record
                            // is written in finally, after the folder has been disposed.
                            kf.recordStatus = -12;
                            kf.recordText = c.s.ro();
                            kf.recordDetails = ex.Message;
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
                                kf.WriteRecord();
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
            /// <summary>
            /// Stores the given name and details in kh and nwvvwZ without checking or copying them.
            /// </summary>
            internal LobSystemInfo(String name, SPListMListManagement.LobSystemDetails details)
            {
                kh = name;
                nwvvwZ = details;
            }
        }
        private partial class ListItemScanCollector : App.SharePoint.Sync.IPrepareCollectable
        {
            /// <summary>
            /// Set up with the same steps as ListItemCollector, again recording owner.itemsDone in
            /// kk when the object is built.
            /// </summary>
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
            /// <summary>
            /// Resets kj to 0 before each collection begins.
            /// </summary>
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
