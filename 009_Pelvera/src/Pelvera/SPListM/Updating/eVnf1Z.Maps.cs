namespace Pelvera.SPListM.Updating
{
    using System.Collections.Generic;
    using System.Collections.Specialized;
    using System.Data;
    using App.VersionHistory;

    /// <summary>
    /// The mapping's lists and maps: the list (ls) and its source list (drDtpZ), fields by internal
    /// name (lu), choices by field (lv), field by metadata column (lw), the two named fields (mb,
    /// sdTYiZ) and the system fields (SG0O7).
    /// </summary>
    internal partial class eVnf1Z
    {
        private SharePointList ls;
        private SharePointList drDtpZ;
        private Dictionary<string, SharePointField> lu;
        private Dictionary<SharePointField, StringCollection> lv;
        private Dictionary<DataColumn, SharePointField> lw;
        private SharePointField mb;
        private SharePointField sdTYiZ;
        private List<SharePointField> SG0O7 = new List<SharePointField>();
    }
}
