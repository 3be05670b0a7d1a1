using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Data;
using System.Net;
using System.Reflection;
using System.Runtime.Serialization;
using App.VersionHistory;
using Pelvera.SPListM.Updating;
using Pelvera.SPListM.Updating.Model;
using Pelvera.SPListM.Updating.ProcessManagement;
using Pelvera.SPListM.Updating.SPListMListManagement;
using Xunit;

/// <summary>
/// What the engine took over from the readable renderings: the system dates and users it sends
/// through the product's service, the content type and checked-out files. The objects of 006 are
/// made without a server (their state set as a collect would set it).
/// </summary>
public class Part009EngineFeatureTests
{
    private static j8osm NewEngine(TaskSettings settings)
    {
        j8osm engine = new j8osm("http://127.0.0.1:9/sites/team", "Docs", new NetworkCredential("jdoe", "secret", "DOM"));
        engine.taskSettings = settings;
        engine.eb = new eVnf1Z(null, settings, new List<DataColumn>(), "", "");
        NextItem(engine, null);
        return engine;
    }

    /// <summary>
    /// Each item starts from a clean state (PrepareItem's reset), then takes its row.
    /// </summary>
    private static void NextItem(j8osm engine, DataRow row)
    {
        typeof(j8osm).GetMethod("ResetItemState", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(engine, null);
        engine.metadataRow = row;
    }

    private static T Made<T>(params object[] fields)
    {
        T made = (T)FormatterServices.GetUninitializedObject(typeof(T));
        for (int i = 0; i < fields.Length; i += 2)
        {
            typeof(T).GetField((string)fields[i], BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).SetValue(made, fields[i + 1]);
        }
        return made;
    }

    [Fact]
    public void SystemDatesAndUsersAreSentAsTheOptionsSay()
    {
        TaskSettings settings = new TaskSettings();
        j8osm engine = NewEngine(settings);
        Assert.Equal(SPMetadataUpdateType.UpdateNone, engine.SystemMetadata(true).UpdateType);
        // The kinds are ORed onto UpdateNone, as the service reads them.

        DataTable rows = new DataTable();
        rows.Columns.Add("Created");
        rows.Columns.Add("Modified");
        NextItem(engine, rows.Rows.Add("2024-03-05T10:00:00Z", "05/03/2024 14:30"));
        settings.Metadata.ImportFolderCreatedDate = true;
        settings.Metadata.FolderCreatedDateOptions = SystemDateUpdateOptions.MetadataFileColumn;
        settings.Metadata.FolderCreatedDate = "Created";
        settings.Metadata.FolderContentApprovalStatus = ContentApprovalStatusOptions.Approved;
        engine.fw = SPContentApprovalStatusType.Approved;

        // A folder: its approval and the created date, which names its zone, so it goes as UTC.
        engine.PrepareSystemValues(false);
        SPMetadataUpdateDetails folder = engine.SystemMetadata(false);
        Assert.Equal(SPMetadataUpdateType.UpdateNone | SPMetadataUpdateType.UpdateApprovalStatus | SPMetadataUpdateType.UpdateSystemDates, folder.UpdateType);
        Assert.Equal(SPSystemDateUpdateType.UpdateCreated, folder.SystemDateUpdateType);
        Assert.Equal(SPSystemDateTimeKind.Utc, folder.CreatedKind);
        Assert.Equal(new DateTime(2024, 3, 5, 10, 0, 0, DateTimeKind.Utc), folder.Created);
        Assert.Equal(SPContentApprovalStatusType.Approved, folder.ApprovalStatusType);

        // A file: the modified date in the file's format names no zone, so it goes as local time;
        // the file's approval is not sent here, its version kept as the file options say.
        settings.Lookup.DateFormat = "dd/MM/yyyy";
        settings.Lookup.TimeFormat = "HH:mm";
        settings.Metadata.ImportFileModifiedDate = true;
        settings.Metadata.FileModifiedDateOptions = SystemDateUpdateOptions.MetadataFileColumn;
        settings.Metadata.FileModifiedDate = "Modified";
        settings.FileOptions.VersionSuppressRequired = true;
        engine.PrepareSystemValues(true);
        SPMetadataUpdateDetails file = engine.SystemMetadata(true);
        Assert.Equal(SPMetadataUpdateType.UpdateNone | SPMetadataUpdateType.UpdateSystemDates, file.UpdateType);
        Assert.Equal(SPSystemDateUpdateType.UpdateLastModified, file.SystemDateUpdateType);
        Assert.Equal(SPSystemDateTimeKind.Local, file.ModifiedKind);
        Assert.Equal(new DateTime(2024, 3, 5, 14, 30, 0), file.Modified);
        Assert.True(file.SuppressVersion);

        // A date that can't be read: no date (the service stamps the time), and the item says why.
        NextItem(engine, rows.Rows.Add("", "soon"));
        engine.PrepareSystemValues(true);
        file = engine.SystemMetadata(true);
        Assert.Equal(DateTime.MinValue, file.Modified);
        Assert.Equal(SPSystemDateTimeKind.Local, file.ModifiedKind);
        Assert.True(engine.ubryP);
        Assert.Contains("Modified", engine.mappingMessage);

        // Users go once one was read: none given means the current user; SharePointColumn reads none.
        settings.Metadata.ImportFileCreatedBy = true;
        settings.Metadata.FileCreatedByOptions = SystemUserUpdateOptions.None;
        NextItem(engine, rows.Rows[0]);
        engine.PrepareSystemValues(true);
        file = engine.SystemMetadata(true);
        Assert.Equal(SPMetadataUpdateType.UpdateNone | SPMetadataUpdateType.UpdateSystemDates | SPMetadataUpdateType.UpdateSystemUsers, file.UpdateType);
        Assert.Equal(SPSystemUserUpdateType.UpdateCreatedBy, file.SystemUserUpdateType);
        Assert.Equal("", file.CreatedBy);
        settings.Metadata.ImportFileModifiedBy = true;
        settings.Metadata.FileModifiedByOptions = SystemUserUpdateOptions.SharePointColumn;
        engine.PrepareSystemValues(true);
        Assert.Null(engine.fq);
        Assert.Equal(SPSystemUserUpdateType.UpdateCreatedBy | SPSystemUserUpdateType.UpdateLastModifiedBy, engine.SystemMetadata(true).SystemUserUpdateType);
    }

    [Fact]
    public void TheContentTypeComesFromTheTaskOrTheRowAndMustSuitTheItem()
    {
        TaskSettings settings = new TaskSettings();
        j8osm engine = NewEngine(settings);
        ContentTypeCollection types = Made<ContentTypeCollection>();
        typeof(CollectionBase).GetConstructor(BindingFlags.Instance | BindingFlags.NonPublic, null, Type.EmptyTypes, null).Invoke(types, null);
        ArrayList list = (ArrayList)typeof(CollectionBase).GetProperty("InnerList", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(types, null);
        list.Add(Made<ListItemData>("Name", "Document", "Id", "0x0101009A"));
        list.Add(Made<ListItemData>("Name", "Project Folder", "Id", "0x0120007B"));
        engine.targetList = Made<SharePointList>("_baseType", 1, "_contentTypes", types);
        RemoteObject2 item = Made<RemoteObject2>();
        Func<string, string> written = delegate(string field) { NameValueCollection values = (NameValueCollection)typeof(RemoteObject2).GetField("_queryParams", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(item); return values == null ? null : values[field]; };

        // The default keeps the item's own.
        engine.SetContentType(item, true);
        Assert.Null(written("ContentTypeId"));

        settings.Metadata.FileContentTypeOption = ContentTypeOptions.Specified;
        settings.Metadata.FileContentType = "document";
        engine.SetContentType(item, true);
        Assert.Equal("Document", written("ContentType"));
        Assert.Equal("0x0101009A", written("ContentTypeId"));
        Assert.False(engine.valuesMissing);
        Assert.Equal(ContentTypeSource.Specific, engine.eb.zDm7vZ["document"]);

        // The row's column names it: a document type doesn't suit a folder, an unknown name none.
        settings.Metadata.FolderContentTypeOption = ContentTypeOptions.FromMetadata;
        settings.Metadata.FolderContentType = "Type";
        DataTable rows = new DataTable();
        rows.Columns.Add("Type");
        NextItem(engine, rows.Rows.Add("Document"));
        engine.SetContentType(item, false);
        Assert.True(engine.valuesMissing);
        Assert.Contains("not available for folders", engine.mappingMessage);
        NextItem(engine, rows.Rows.Add("Archive"));
        engine.SetContentType(item, false);
        Assert.Contains("The folder content type Archive was not found.", engine.mappingMessage);
        Assert.Equal(ContentTypeSource.LookupFile, engine.eb.zDm7vZ["Archive"]);
    }

    [Fact]
    public void ACheckedOutFileIsLeftCheckedInOrTakenOver()
    {
        TaskSettings settings = new TaskSettings();
        j8osm engine = NewEngine(settings);
        RemoteDocument file = Made<RemoteDocument>("mstrCheckedOutTo", "DOM\\other");

        // Only when the task keeps versions.
        Assert.True(engine.CheckExistingFile(file));
        settings.FileOptions.Option = FileOptions.ExistingFileSettingsOptions.CreateNewVersion;
        Assert.False(engine.CheckExistingFile(file));
        Assert.Equal(2, engine.recordStatus);
        Assert.Equal(1, engine.itemsSkipped);

        // Checking it in fails here (no server): the file is not updated.
        settings.FileOptions.UserCheckedOutAction = FileOptions.CheckedOutUserOptions.CheckIn;
        Assert.False(engine.CheckExistingFile(file));
        Assert.Equal(-4, engine.recordStatus);
        Assert.Equal("The file could not be checked in.", engine.recordText);

        Assert.True(engine.CheckExistingFile(Made<RemoteDocument>("mstrCheckedOutTo", "")));
    }
}
