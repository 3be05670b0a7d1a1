// Moved from CSVItemsUpdater_FullContent.cs: the spelling of a field's known values, which the engine
// lacked; PfXV6Z applies it before a value is written.
using System;
using System.Collections.Specialized;
using System.Globalization;
using System.Text;
using App.VersionHistory;

namespace Pelvera.SPListM.Updating
{
    public partial class j8osm
    {
        /// <summary>
        /// Rewrites a multi-value entry using the spelling of the field's known values in eb.arr.
        /// Each non-empty part is trimmed, swapped for a known value that matches it ignoring case,
        /// and joined with a delimiter that also opens and closes the result. For example, "a;B"
        /// with known values "A" and "b" becomes D+"A"+D+"b"+D, where D is RS_LookupValueDelimiter.
        /// </summary>
        private void GetMultiLookupDelimitedValue(SharePointField columnReference, string values, out string csvValues)
        {
            StringBuilder strValue = new StringBuilder();
            Boolean isMatched = false;

            try
            {
                // Starting from the input means csvValues is set even when the field has no known
                // values, so callers get the value back unchanged.
                csvValues = values;
                if (eb.arr.ContainsKey(columnReference))
                {
                    StringCollection lookupValues = eb.arr[columnReference];
                    // An entry already wrapped in RS_MultiLookupDelimiter keeps that delimiter.
                    // Any other entry is rebuilt with RS_LookupValueDelimiter.
                    string delimitedValues = values.StartsWith(Resources.RS_MultiLookupDelimiter) && values.EndsWith(Resources.RS_MultiLookupDelimiter) ? Resources.RS_MultiLookupDelimiter : Resources.RS_LookupValueDelimiter;
                    string[] splitValues = null;

                    if (values.StartsWith(Resources.RS_MultiLookupDelimiter) && values.EndsWith(Resources.RS_MultiLookupDelimiter))
                    {
                        // Wrapped entries are split by ParseArray. Unwrapped ones are split on
                        // ';'.
                        splitValues = App.Text.EncodingHelpers.ParseArray(values);
                    }
                    else
                    {
                        splitValues = values.Split(';');
                    }

                    strValue.Append(delimitedValues);
                    foreach (String value in splitValues)
                    {
                        if (!string.IsNullOrEmpty(value.Trim()))
                        {
                            isMatched = false;
                            // An exact match already has the right spelling, so the
                            // case-insensitive scan is skipped. isMatched stays false and the
                            // trimmed part is appended as it is.
                            if (!lookupValues.Contains(value.Trim()))
                            {
                                foreach (string lookupValue in lookupValues)
                                {
                                    if (String.Compare(lookupValue.Trim(), value.Trim(), true, CultureInfo.InvariantCulture) == 0)
                                    {
                                        isMatched = true;
                                        strValue.Append(lookupValue.Trim() + delimitedValues);
                                        break;
                                    }
                                }
                            }
                            // A part with no known equivalent is kept, trimmed, so the value is
                            // not lost here.
                            if (!isMatched)
                            {
                                strValue.Append(value.Trim() + delimitedValues);
                            }
                        }
                    }

                    // strValue always starts with the opening delimiter. If its length is 1 or
                    // less, csvValues stays the input.
                    if (strValue.Length > 1)
                    {
                        csvValues = strValue.ToString();
                    }
                }
            }
            catch (Exception ex)
            {
                // On any exception the input goes through unchanged and the message is logged, so
                // one bad value does not stop the item.
                csvValues = values;
                Logging.LogManager.GetInstance().WriteToLog(Resources.RS_ItemActionProcess_ColumnValues_Title, Resources.RS_ItemActionMessage_Exception_LookupOption_GetColumnMultiLookup, ex.Message);
            }
        }

        /// <summary>
        /// Single-value form of the same lookup. " red " with a known value "Red" gives "Red", and
        /// a value with no match comes back trimmed.
        /// </summary>
        private void GetLookupValue(SharePointField columnRef, string values, out string csvValues)
        {
            Boolean isMatched = false;

            try
            {
                csvValues = values.Trim();
                if (eb.arr.ContainsKey(columnRef))
                {
                    StringCollection lookupValues = eb.arr[columnRef];
                    // An empty value skips the lookup and leaves csvValues as the trimmed input.
                    if (!string.IsNullOrEmpty(values))
                    {
                        isMatched = false;
                        if (!lookupValues.Contains(values.Trim()))
                        {
                            foreach (string lookupValue in lookupValues)
                            {
                                if (String.Compare(lookupValue.Trim(), values.Trim(), true, CultureInfo.InvariantCulture) == 0)
                                {
                                    isMatched = true;
                                    csvValues = lookupValue.Trim();
                                    break;
                                }
                            }
                        }
                        if (!isMatched)
                        {
                            csvValues = values.Trim();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // The fallback is trimmed, the same as the result of the normal path.
                csvValues = values.Trim();
                Logging.LogManager.GetInstance().WriteToLog(Resources.RS_ItemActionProcess_LookupOption_Title, Resources.RS_ItemActionMessage_Exception_LookupOption_GetColumnSingleLookup, ex.Message);
            }

        }
    }
}
