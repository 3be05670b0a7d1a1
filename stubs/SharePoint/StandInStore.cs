// Stand-in (stubs/SharePoint) for a SharePoint farm's content and profile databases: the webs,
// lists, items, files, folders, users, audiences and the one BDC entity that part 008's web
// service reads and changes. They are loaded once per process from the XML file that the app
// setting "SharePointStandInData" names (008's web.config; a relative path counts from the
// application folder) and kept in memory; nothing is written back.
using System;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Xml;
using Microsoft.Office.Server.ApplicationRegistry.MetadataModel;
using Microsoft.Office.Server.ApplicationRegistry.Runtime;
using Microsoft.Office.Server.Audience;
using BusinessDataField = Microsoft.SharePoint.Portal.WebControls.BusinessDataField;

namespace Microsoft.SharePoint
{
    internal static class StandInStore
    {
        internal static readonly List<SPWeb> Webs = new List<SPWeb>();
        internal static readonly List<SPUser> Users = new List<SPUser>();
        internal static readonly List<Audience> Audiences = new List<Audience>();
        internal static readonly NamedLobSystemInstanceDictionary LobSystemInstances = new NamedLobSystemInstanceDictionary();
        /// <summary>
        /// Set once from the data file's CurrentUser attribute and the same for every request,
        /// whereas SharePoint's CurrentUser is the request's signed-in user.
        /// </summary>
        internal static SPUser CurrentUser;

        static StandInStore()
        {
            XmlDocument document = new XmlDocument();
            document.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings["SharePointStandInData"]));
            XmlElement farm = document.DocumentElement;
            foreach (XmlElement user in farm.SelectNodes("User"))
                Users.Add(new SPUser(int.Parse(user.GetAttribute("ID")), user));
            CurrentUser = Users.Find(u => u.ID == int.Parse(farm.GetAttribute("CurrentUser")));
            foreach (XmlElement audience in farm.SelectNodes("Audience"))
                Audiences.Add(new Audience(audience.GetAttribute("Name"), new Guid(audience.GetAttribute("ID"))));
            foreach (XmlElement instance in farm.SelectNodes("LobSystemInstance"))
            {
                NamedEntityDictionary entities = new NamedEntityDictionary();
                foreach (XmlElement entity in instance.SelectNodes("Entity"))
                {
                    FilterCollection filters = new FilterCollection();
                    foreach (string name in Words(entity, "Filters"))
                        filters.Add(new FilterBase(name));
                    List<Field> view = new List<Field>();
                    foreach (string name in Words(entity, "View"))
                        view.Add(new Field(name));
                    List<Identifier> identifiers = new List<Identifier>();
                    foreach (string name in Words(entity, "Identifiers"))
                        identifiers.Add(new Identifier(name));
                    Entity lobEntity = new Entity(identifiers, filters, new View(view));
                    foreach (XmlElement record in entity.SelectNodes("Record"))
                        lobEntity.Records.Add(Attributes(record));
                    entities.Add(entity.GetAttribute("Name"), lobEntity);
                }
                LobSystemInstances.Add(instance.GetAttribute("Name"), new LobSystemInstance(entities));
            }
            foreach (XmlElement web in farm.SelectNodes("Web"))
            {
                SPWeb spWeb = new SPWeb(PathOf(web.GetAttribute("Url")), int.Parse(web.GetAttribute("UtcOffsetMinutes")));
                foreach (XmlElement list in web.SelectNodes("List"))
                {
                    SPList spList = new SPList(new Guid(list.GetAttribute("ID")), PathOf(list.GetAttribute("Url")), list.GetAttribute("EnableModeration") == "true");
                    foreach (XmlElement field in list.SelectNodes("Field"))
                        spList.Fields.Add(field.HasAttribute("SystemInstanceName")
                            ? new BusinessDataField(field.GetAttribute("Name"), field.GetAttribute("SystemInstanceName"), field.GetAttribute("EntityName"))
                            : new SPField(field.GetAttribute("Name")));
                    foreach (XmlElement item in list.SelectNodes("Item"))
                    {
                        SPItemData data = spList.AddItem(PathOf(item.GetAttribute("Url")), item.GetAttribute("Type"));
                        foreach (KeyValuePair<string, string> value in Attributes(item))
                            data.Values[value.Key] = value.Value;
                        if (item.HasAttribute("ModerationStatus"))
                            data.Values["_ModerationStatus"] = Enum.Parse(typeof(SPModerationStatusType), item.GetAttribute("ModerationStatus"));
                        if (item.HasAttribute("CheckOutStatus"))
                            data.CheckOutStatus = (SPFile.SPCheckOutStatus)Enum.Parse(typeof(SPFile.SPCheckOutStatus), item.GetAttribute("CheckOutStatus"));
                        foreach (XmlElement attachment in item.SelectNodes("Attachment"))
                            data.Attachments.Add(attachment.GetAttribute("Name"), Convert.FromBase64String(attachment.InnerText));
                    }
                    spWeb.AllLists.Add(spList);
                }
                Webs.Add(spWeb);
            }
        }

        /// <summary>The web whose URL is the longest prefix of the given URL's path.</summary>
        internal static SPWeb FindWeb(string url)
        {
            string path = PathOf(url);
            SPWeb found = null;
            foreach (SPWeb web in Webs)
                if (IsUnder(path, web.Url) && (found == null || web.Url.Length > found.Url.Length))
                    found = web;
            return found;
        }

        /// <summary>The server-relative, unescaped path of an absolute or server-relative URL, without a trailing slash.</summary>
        internal static string PathOf(string url)
        {
            Uri absolute;
            string path = Uri.TryCreate(url, UriKind.Absolute, out absolute) && absolute.Scheme.StartsWith("http") ? Uri.UnescapeDataString(absolute.AbsolutePath) : url;
            return "/" + path.Trim('/');
        }

        internal static bool IsUnder(string path, string folder)
        {
            return folder == "/" || string.Equals(path, folder, StringComparison.OrdinalIgnoreCase) || path.StartsWith(folder + "/", StringComparison.OrdinalIgnoreCase);
        }

        private static Dictionary<string, string> Attributes(XmlElement element)
        {
            Dictionary<string, string> values = new Dictionary<string, string>();
            foreach (XmlAttribute attribute in element.Attributes)
                if (attribute.Name != "Url" && attribute.Name != "Type" && attribute.Name != "ModerationStatus" && attribute.Name != "CheckOutStatus")
                    values[attribute.Name] = attribute.Value;
            return values;
        }

        private static string[] Words(XmlElement element, string attribute)
        {
            return element.GetAttribute(attribute).Split(new char[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
        }
    }

    /// <summary>One stored list item, folder or file; each SPListItem over it keeps its own unsaved changes.</summary>
    internal class SPItemData
    {
        internal readonly SPList List;
        internal readonly string Url;
        internal readonly string Type;
        internal readonly Dictionary<string, object> Values = new Dictionary<string, object>();
        internal readonly Dictionary<string, byte[]> Attachments = new Dictionary<string, byte[]>(StringComparer.OrdinalIgnoreCase);
        internal SPFile.SPCheckOutStatus CheckOutStatus = SPFile.SPCheckOutStatus.None;
        internal byte[] Content = new byte[0];
        internal int Version = 1;

        internal SPItemData(SPList list, string url, string type)
        {
            List = list;
            Url = url;
            Type = type;
        }
    }
}
