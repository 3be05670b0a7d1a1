// Stand-in (stubs/SharePoint) for the BDC column type of Microsoft.SharePoint.Portal.dll that part
// 008 casts a list field to: a field that names the LOB system instance and entity it looks up.
using Microsoft.SharePoint;

namespace Microsoft.SharePoint.Portal.WebControls
{
    public class BusinessDataField : SPField
    {
        private readonly string systemInstanceName;
        private readonly string entityName;

        internal BusinessDataField(string internalName, string systemInstanceName, string entityName) : base(internalName)
        {
            this.systemInstanceName = systemInstanceName;
            this.entityName = entityName;
        }

        public string SystemInstanceName
        {
            get { return systemInstanceName; }
        }

        public string EntityName
        {
            get { return entityName; }
        }
    }
}
