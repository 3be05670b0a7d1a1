// Stand-in (stubs/SharePoint) for the members of the SharePoint server object model
// (Microsoft.SharePoint.dll) that part 008's web service calls: SPContext, SPSite, SPWeb, SPList,
// SPListItem, SPFile, SPFolder, SPUser, SPField and their collections, regional settings,
// moderation, attachments and check-in. They read and change the in-memory store of
// StandInStore.cs; SPContext.Current answers the web of the running HTTP request (under XSP).
using System;
using System.Collections.Generic;
using System.Web;
using System.Xml;

namespace Microsoft.SharePoint
{
    public sealed class SPContext
    {
        private readonly SPWeb web;

        private SPContext(SPWeb web)
        {
            this.web = web;
        }

        /// <summary>The context of the running request (its web is the one the request URL lies in); null outside a request.</summary>
        public static SPContext Current
        {
            get { return HttpContext.Current == null ? null : new SPContext(StandInStore.FindWeb(HttpContext.Current.Request.Url.AbsoluteUri)); }
        }

        public SPWeb Web
        {
            get { return web; }
        }
    }

    public class SPSite : IDisposable
    {
        private readonly string url;

        public SPSite(string requestUrl)
        {
            url = requestUrl;
        }

        /// <summary>The web that the site URL lies in.</summary>
        public SPWeb OpenWeb()
        {
            return StandInStore.FindWeb(url);
        }

        /// <summary>
        /// Does nothing, unlike SharePoint's SPSite.Dispose, which releases the site's unmanaged
        /// resources.
        /// </summary>
        public void Dispose()
        {
        }
    }

    public class SPWeb : IDisposable
    {
        internal readonly string Url;
        internal readonly List<SPList> AllLists = new List<SPList>();
        private readonly int utcOffsetMinutes;

        internal SPWeb(string url, int utcOffsetMinutes)
        {
            Url = url;
            this.utcOffsetMinutes = utcOffsetMinutes;
        }

        public SPRegionalSettings RegionalSettings
        {
            get { return new SPRegionalSettings(new SPTimeZone(utcOffsetMinutes)); }
        }

        public SPUser CurrentUser
        {
            get { return StandInStore.CurrentUser; }
        }

        public SPUserCollection AllUsers
        {
            get { return new SPUserCollection(); }
        }

        public SPFileCollection Files
        {
            get { return new SPFileCollection(this); }
        }

        public SPListCollection Lists
        {
            get { return new SPListCollection(this); }
        }

        /// <summary>The item, folder or file at the URL; null when there is none.</summary>
        public SPListItem GetListItem(string strUrl)
        {
            SPItemData data = Find(strUrl);
            return data == null ? null : new SPListItem(data);
        }

        public SPFile GetFile(string strUrl)
        {
            SPItemData data = Find(strUrl);
            // Gives null when nothing is at the URL, while SharePoint's GetFile and GetFolder
            // return an object whose Exists is false.
            return data == null || data.Type != "File" ? null : new SPFile(new SPListItem(data));
        }

        public SPFolder GetFolder(string strUrl)
        {
            SPItemData data = Find(strUrl);
            return data == null || data.Type != "Folder" ? null : new SPFolder(new SPListItem(data));
        }

        /// <summary>
        /// Does nothing, unlike SharePoint's SPWeb.Dispose, which releases the web's unmanaged
        /// resources.
        /// </summary>
        public void Dispose()
        {
        }

        internal SPItemData Find(string url)
        {
            string path = StandInStore.PathOf(url);
            foreach (SPList list in AllLists)
                foreach (SPItemData data in list.Items)
                    if (string.Equals(data.Url, path, StringComparison.OrdinalIgnoreCase))
                        return data;
            return null;
        }
    }

    public class SPRegionalSettings
    {
        private readonly SPTimeZone timeZone;

        internal SPRegionalSettings(SPTimeZone timeZone)
        {
            this.timeZone = timeZone;
        }

        public SPTimeZone TimeZone
        {
            get { return timeZone; }
        }
    }

    public class SPTimeZone
    {
        private readonly int utcOffsetMinutes;

        internal SPTimeZone(int utcOffsetMinutes)
        {
            this.utcOffsetMinutes = utcOffsetMinutes;
        }

        /// <summary>The web's local time of a UTC time (the stand-in's zones have a fixed offset).</summary>
        public DateTime UTCToLocalTime(DateTime date)
        {
            // The zone is a fixed offset in minutes with no daylight-saving rules, while
            // SharePoint's time zones apply them when converting.
            return DateTime.SpecifyKind(date.AddMinutes(utcOffsetMinutes), DateTimeKind.Unspecified);
        }
    }

    public class SPList
    {
        internal readonly Guid ID;
        internal readonly string Url;
        internal readonly List<SPItemData> Items = new List<SPItemData>();
        private readonly bool enableModeration;
        private readonly SPFieldCollection fields = new SPFieldCollection();

        internal SPList(Guid id, string url, bool enableModeration)
        {
            ID = id;
            Url = url;
            this.enableModeration = enableModeration;
        }

        public bool EnableModeration
        {
            get { return enableModeration; }
        }

        public SPFieldCollection Fields
        {
            get { return fields; }
        }

        internal SPItemData AddItem(string url, string type)
        {
            SPItemData data = new SPItemData(this, url, type);
            Items.Add(data);
            return data;
        }
    }

    public class SPListCollection
    {
        private readonly SPWeb web;

        internal SPListCollection(SPWeb web)
        {
            this.web = web;
        }

        public SPList this[Guid uniqueID]
        {
            get
            {
                SPList list = web.AllLists.Find(l => l.ID == uniqueID);
                if (list == null)
                    throw new ArgumentException("List does not exist: " + uniqueID);
                return list;
            }
        }
    }

    public class SPField
    {
        internal readonly string InternalName;

        internal SPField(string internalName)
        {
            InternalName = internalName;
        }
    }

    public class SPFieldCollection : List<SPField>
    {
        public SPField GetFieldByInternalName(string strName)
        {
            SPField field = Find(f => f.InternalName == strName);
            if (field == null)
                throw new ArgumentException("Field does not exist: " + strName);
            return field;
        }
    }

    /// <summary>
    /// A list item as one request sees it: values set through the indexer stay unsaved until
    /// Update (a new version), SystemUpdate or UpdateOverwriteVersion (same version) stores them.
    /// </summary>
    public class SPListItem
    {
        internal readonly SPItemData Data;
        private readonly Dictionary<string, object> changes = new Dictionary<string, object>();

        internal SPListItem(SPItemData data)
        {
            Data = data;
        }

        public object this[string fieldName]
        {
            get
            {
                object value;
                // A name that is neither set nor stored gives null here, whereas SharePoint throws
                // ArgumentException for a field the list does not have.
                return changes.TryGetValue(fieldName, out value) || Data.Values.TryGetValue(fieldName, out value) ? value : null;
            }
            set { changes[fieldName] = value; }
        }

        public SPList ParentList
        {
            get { return Data.List; }
        }

        public SPAttachmentCollection Attachments
        {
            get { return new SPAttachmentCollection(Data); }
        }

        /// <summary>Null where the list has no content approval.</summary>
        public SPModerationInformation ModerationInformation
        {
            get { return Data.List.EnableModeration ? new SPModerationInformation(this) : null; }
        }

        public void Update()
        {
            // Always bumps the version and leaves Modified and Editor unchanged, while SharePoint
            // makes a new version only where the list keeps versions and stamps both fields.
            SystemUpdate();
            Data.Version++;
        }

        public void SystemUpdate()
        {
            foreach (KeyValuePair<string, object> change in changes)
                Data.Values[change.Key] = change.Value;
            changes.Clear();
        }

        public void UpdateOverwriteVersion()
        {
            SystemUpdate();
        }
    }

    public class SPAttachmentCollection
    {
        private readonly SPItemData data;

        internal SPAttachmentCollection(SPItemData data)
        {
            this.data = data;
        }

        public void Add(string leafName, byte[] data)
        {
            if (this.data.Attachments.ContainsKey(leafName))
                throw new ArgumentException("The item already has an attachment named " + leafName);
            this.data.Attachments.Add(leafName, data);
        }

        public void Delete(string leafName)
        {
            if (!data.Attachments.Remove(leafName))
                throw new ArgumentException("The item has no attachment named " + leafName);
        }
    }

    public enum SPModerationStatusType
    {
        Approved = 0,
        Denied = 1,
        Pending = 2,
        Draft = 3,
        Scheduled = 4,
    }

    public class SPModerationInformation
    {
        private readonly SPListItem item;

        internal SPModerationInformation(SPListItem item)
        {
            this.item = item;
        }

        public string Comment
        {
            get { return (string)item["_ModerationComments"]; }
            set { item["_ModerationComments"] = value; }
        }

        public SPModerationStatusType Status
        {
            get { return item["_ModerationStatus"] == null ? SPModerationStatusType.Approved : (SPModerationStatusType)item["_ModerationStatus"]; }
            set { item["_ModerationStatus"] = value; }
        }
    }

    public enum SPCheckinType
    {
        OverwriteCheckIn = 2,
    }

    public class SPFile
    {
        public enum SPCheckOutStatus
        {
            None,
            ShortTerm,
            LongTerm,
        }

        private readonly SPListItem item;

        internal SPFile(SPListItem item)
        {
            this.item = item;
        }

        public SPListItem Item
        {
            get { return item; }
        }

        public SPCheckOutStatus CheckOutStatus
        {
            get { return item.Data.CheckOutStatus; }
        }

        /// <summary>Checks the file in; an overwrite check-in keeps the current version.</summary>
        public void CheckIn(string comment, SPCheckinType checkinType)
        {
            // The check-in type is ignored, so no check-in changes the version, while SharePoint's
            // minor and major check-ins make new versions.
            if (item.Data.CheckOutStatus == SPCheckOutStatus.None)
                throw new InvalidOperationException("The file is not checked out.");
            item.Data.CheckOutStatus = SPCheckOutStatus.None;
            item.Data.Values["_CheckinComment"] = comment;
        }
    }

    public class SPFolder
    {
        private readonly SPListItem item;

        internal SPFolder(SPListItem item)
        {
            this.item = item;
        }

        public SPListItem Item
        {
            get { return item; }
        }
    }

    public class SPFileCollection
    {
        private readonly SPWeb web;

        internal SPFileCollection(SPWeb web)
        {
            this.web = web;
        }

        /// <summary>
        /// Stores the content and the given authors and times as the file at the URL: a new file
        /// in the library the URL lies in, or a new content of the file already there.
        /// </summary>
        public SPFile Add(string urlOfFile, byte[] file, SPUser createdBy, SPUser modifiedBy, DateTime timeCreated, DateTime timeLastModified)
        {
            SPItemData data = web.Find(urlOfFile);
            if (data == null)
            {
                string path = StandInStore.PathOf(urlOfFile);
                SPList list = web.AllLists.Find(l => StandInStore.IsUnder(path, l.Url));
                if (list == null)
                    throw new ArgumentException("No library holds " + urlOfFile);
                data = list.AddItem(path, "File");
            }
            data.Content = file;
            data.Values["Author"] = createdBy;
            data.Values["Editor"] = modifiedBy;
            data.Values["Created"] = timeCreated;
            data.Values["Modified"] = timeLastModified;
            data.Version++;
            return new SPFile(new SPListItem(data));
        }
    }

    public class SPUser
    {
        internal readonly int ID;
        internal readonly XmlElement Directory;

        /// <summary>A user of the farm; its data element's attributes stand for its directory (AD) entry.</summary>
        internal SPUser(int id, XmlElement directory)
        {
            ID = id;
            Directory = directory;
        }
    }

    public class SPUserCollection
    {
        public SPUser GetByID(int id)
        {
            SPUser user = StandInStore.Users.Find(u => u.ID == id);
            if (user == null)
                throw new ArgumentException("User cannot be found: " + id);
            return user;
        }
    }
}
