// Stand-in (stubs/SharePoint) for the members of Microsoft.Office.Server.Audience that part 008
// calls: the global audiences of the farm, and the directory (Active Directory) look-up, which
// here searches the attributes of the stand-in's users (StandInStore.cs).
using System;
using System.Collections;
using System.Text.RegularExpressions;
using Microsoft.SharePoint;

namespace Microsoft.Office.Server.Audience
{
    public class AudienceManager
    {
        public AudienceCollection Audiences
        {
            get { return new AudienceCollection(); }
        }

        /// <summary>
        /// The values of one property of the directory entries that match an LDAP filter. Each
        /// "(name=value)" term of the filter must equal the attribute of that name (case aside).
        /// </summary>
        public static ArrayList SGetADsProp(string strFilter, string strProp, ref string[] domains)
        {
            ArrayList values = new ArrayList();
            foreach (SPUser user in StandInStore.Users)
            {
                bool matches = true;
                foreach (Match term in Regex.Matches(strFilter, @"\(([^()=&|!]+)=([^()]*)\)"))
                    matches &= string.Equals(user.Directory.GetAttribute(term.Groups[1].Value), term.Groups[2].Value, StringComparison.OrdinalIgnoreCase);
                if (matches && user.Directory.HasAttribute(strProp))
                    values.Add(user.Directory.GetAttribute(strProp));
            }
            return values;
        }
    }

    public class AudienceCollection : IEnumerable
    {
        public IEnumerator GetEnumerator()
        {
            return StandInStore.Audiences.GetEnumerator();
        }
    }

    public class Audience
    {
        private readonly string audienceName;
        private readonly Guid audienceID;

        internal Audience(string audienceName, Guid audienceID)
        {
            this.audienceName = audienceName;
            this.audienceID = audienceID;
        }

        public string AudienceName
        {
            get { return audienceName; }
        }

        public Guid AudienceID
        {
            get { return audienceID; }
        }
    }
}
