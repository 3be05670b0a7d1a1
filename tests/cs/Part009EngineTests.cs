/*
 * Tests for the j8osm update engine. They call its private rule checks through reflection, check
 * how each row's action is chosen and which status a row gets, check the metadata columns it
 * selects and the column mapping eVnf1Z builds, and check how it reads its source files and how
 * PfXV6Z fits a value to a field before writing it. Most engines are built with NewEngine on a
 * loopback site URL and driven member by member, without Run. Only the first test serves HTTP,
 * from a small SOAP listener on a free port, so the engine can get past the site lookup and its
 * log line can be checked. Fields and items are made uninitialized and set through their private
 * fields, so those checks need no server.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Data;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Runtime.Serialization;
using System.Text;
using System.Threading;
using App.VersionHistory;
using Logging;
using Pelvera.Office.Application.Logging;
using Pelvera.SPListM.Updating;
using Pelvera.SPListM.Updating.Model;
using Xunit;

/// <summary>
/// Part 009's engine (j8osm over its base d). Its string table c.s is hidden (every accessor
/// returns null), so the mode names compare equal to a null mode, and the run itself stops in
/// 006's session at the hidden server-version request.
/// </summary>
public class Part009EngineTests
{
    /// <summary>
    /// Assigns the settings object to taskSettings by reference, so a test can change settings
    /// after this call and the engine sees it, as the action test does with MixedActionOption.
    /// </summary>
    private static j8osm NewEngine(TaskSettings settings)
    {
        j8osm engine = new j8osm("http://127.0.0.1:9/sites/team", "Docs", new NetworkCredential("jdoe", "secret", "DOM"));
        engine.taskSettings = settings;
        return engine;
    }

    /// <summary>
    /// A private rule check of the engine (ValidateMetadataRule, ValidateDeleteRule); error gets its message.
    /// </summary>
    private static MetadataRuleValidationResult Check(j8osm engine, string rule, out string error)
    {
        // The single slot receives the method's out parameter: Invoke writes it back into
        // arguments[0] when the call returns, which is why the array is read only after Invoke.
        object[] arguments = new object[1];
        // Finds the private instance method by name; if the method throws, Invoke rethrows it
        // wrapped in a TargetInvocationException.
        object result = typeof(j8osm).GetMethod(rule, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(engine, arguments);
        error = (string)arguments[0];
        return (MetadataRuleValidationResult)result;
    }

    private static string MissingFile(string name)
    {
        // The folder named by a fresh GUID ("N" gives 32 hex digits with no hyphens) is not
        // created here, so the file is missing until something writes it; a caller that lets a
        // file be written there must delete the folder, as the first test does.
        return Path.Combine(Path.GetTempPath(), "Part009-" + Guid.NewGuid().ToString("N"), name);
    }

    [Fact]
    public void RunOpensTheSiteAndStopsAtTheHiddenVersionRequest()
    {
        // Binding to port 0 makes the system pick a free port; the probe is stopped at once so
        // that HttpListener can take that port for the fake site.
        TcpListener probe = new TcpListener(IPAddress.Loopback, 0);
        probe.Start();
        string root = "http://127.0.0.1:" + ((IPEndPoint)probe.LocalEndpoint).Port;
        probe.Stop();
        List<string> asked = new List<string>();
        HttpListener server = new HttpListener();
        server.Prefixes.Add(root + "/");
        server.Start();
        // A background thread, so it cannot keep the test process alive; it ends when server.Close
        // in finally makes GetContext throw.
        new Thread(delegate()
        {
            while (server.IsListening)
            {
                HttpListenerContext context;
                try { context = server.GetContext(); } catch (Exception) { return; }
                // The SOAPAction header carries a quoted action URI; the quotes are trimmed and
                // only the text after the last slash is kept, so a header ending in
                // /WebUrlFromPageUrl gives WebUrlFromPageUrl. A missing header gives "", and with
                // no slash LastIndexOf returns -1 and the whole text is kept.
                string action = (context.Request.Headers["SOAPAction"] ?? "").Trim('"');
                action = action.Substring(action.LastIndexOf('/') + 1);
                // The list is appended on the server thread and read by the test thread, hence the
                // lock.
                lock (asked) { asked.Add(context.Request.Url.AbsolutePath + " " + action); }
                // Only WebUrlFromPageUrl is answered, with root + "/sites/team" as the web URL;
                // every other action gets a SOAP fault with status 500, so the engine learns its
                // site and then fails on its next request.
                string body = action == "WebUrlFromPageUrl"
                    ? "<WebUrlFromPageUrlResponse xmlns=\"http://schemas.microsoft.com/sharepoint/soap/\"><WebUrlFromPageUrlResult>" + root + "/sites/team</WebUrlFromPageUrlResult></WebUrlFromPageUrlResponse>"
                    : "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>none</faultstring></soap:Fault>";
                context.Response.StatusCode = action == "WebUrlFromPageUrl" ? 200 : 500;
                byte[] bytes = Encoding.UTF8.GetBytes("<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body>" + body + "</soap:Body></soap:Envelope>");
                context.Response.ContentType = "text/xml; charset=utf-8";
                context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                context.Response.Close();
            }
        }) { IsBackground = true }.Start();
        string log = MissingFile("Run.log");
        Logger logger = LogManager.CreateLogger(LogFileType.CustomLogFile);
        try
        {
            logger.ErrorLogPath = log;
            // The URL includes the list folder, so the site lookup is sent to webs.asmx under
            // /sites/team/Docs, which the first assertion checks.
            j8osm engine = new j8osm(root + "/sites/team/Docs", "Docs", new NetworkCredential("jdoe", "secret", "DOM"));

            // Run is expected to return normally after the failed request rather than throw; the
            // assertions after it depend on that.
            engine.Run(new TaskSettings(), null);

            Assert.Contains("/sites/team/Docs/_vti_bin/webs.asmx WebUrlFromPageUrl", asked);
            // No list was opened, because the run stopped before that step.
            Assert.Null(engine.targetList);
            // The log line is tab-separated: the engine's full type name, the method name, then
            // the list URL and the list name.
            Assert.Contains(File.ReadAllLines(log), delegate(string line) { return line.Contains("\tPelvera.SPListM.Updating.j8osm\tRun\t" + root + "/sites/team/Docs Docs "); });
        }
        finally
        {
            // Closing the listener ends the server thread; the logger is destroyed before its
            // folder is deleted.
            server.Close();
            LogManager.Destroy(logger);
            Directory.Delete(Path.GetDirectoryName(log), true);
        }
    }

    [Fact]
    public void RulesDecideOnTheItemsRowAndCancelStopsTheRun()
    {
        j8osm engine = NewEngine(new TaskSettings());
        // The rule filters name Status, so the table needs that column for them to be evaluated
        // against a row.
        engine.ruleTable.Columns.Add("Status");
        string error = null;
        Func<string, string, MetadataRuleValidationResult> check = delegate(string status, string rule)
        {
            // Each item gets a new row of the rule table, as PrepareItem's fill does.
            engine.currentRuleRow = engine.ruleTable.NewRow();
            engine.currentRuleRow["Status"] = status;
            // The error variable is captured, so each check overwrites it and the assertions read
            // the latest message.
            return Check(engine, rule, out error);
        };
        engine.taskInputMode = "documents";
        // JoinRules drops the empty rule, wraps each remaining rule in parentheses and joins them
        // with AND, as the next assertion shows.
        engine.updateRuleFilter = j8osm.JoinRules(new List<string> { "Status = 'Final'", "", "Status <> 'Draft'" });

        Assert.Equal("(Status = 'Final') AND (Status <> 'Draft')", engine.updateRuleFilter);
        // A row that matches the filter gives Satisfied, one that fails it gives NotSatisfied, and
        // a filter naming a column the table lacks gives ErrorOccurred, with a message that names
        // the column.
        Assert.Equal(MetadataRuleValidationResult.Satisfied, check("Final", "ValidateMetadataRule"));
        Assert.Equal(MetadataRuleValidationResult.NotSatisfied, check("Draft", "ValidateMetadataRule"));
        engine.updateRuleFilter = "Missing = 1";
        Assert.Equal(MetadataRuleValidationResult.ErrorOccurred, check("Final", "ValidateMetadataRule"));
        Assert.Contains("Missing", error);

        // The batch mode (its hidden name is null, like this mode) checks deletes against the delete rules.
        engine.taskInputMode = null;
        // With the null mode and the Delete action, ValidateMetadataRule checks the row against
        // deleteRuleFilter, so a Draft row is Satisfied.
        engine.itemAction = ItemActionOptions.Delete;
        engine.deleteRuleFilter = "Status = 'Draft'";
        Assert.Equal(MetadataRuleValidationResult.Satisfied, check("Draft", "ValidateMetadataRule"));
        Assert.Equal(MetadataRuleValidationResult.NotSatisfied, check("Final", "ValidateDeleteRule"));
        // With CreateNew in the same mode, the check falls back to updateRuleFilter, which is
        // still "Missing = 1", so it reports an error.
        engine.itemAction = ItemActionOptions.CreateNew;
        Assert.Equal(MetadataRuleValidationResult.ErrorOccurred, check("Draft", "ValidateMetadataRule"));

        // canContinue starts true, and Cancel clears it.
        Assert.True(engine.canContinue);
        engine.Cancel();
        Assert.False(engine.canContinue);
    }

    [Fact]
    public void EachRowTakesItsOwnActionAndGetsAStatus()
    {
        TaskSettings settings = new TaskSettings();
        settings.Metadata.ActionColumn = "Action";
        j8osm engine = NewEngine(settings);
        DataTable rows = new DataTable();
        rows.Columns.Add("Action");
        // The target path column takes its name from Utils.TargetPath(); here it holds an empty
        // path.
        rows.Columns.Add(Utils.TargetPath());
        DataRow row = rows.Rows.Add("Delete", "");

        // Without MixedActionOption the row's own action is ignored and the default passed in is
        // returned.
        Assert.Equal(ItemActionOptions.CreateNew, engine.ActionOf(row, ItemActionOptions.CreateNew));
        settings.Metadata.MixedActionOption = true;
        Assert.Equal(ItemActionOptions.Delete, engine.ActionOf(row, ItemActionOptions.CreateNew));
        // The action text is matched without regard to case.
        row["Action"] = "deleteattachments";
        Assert.Equal(ItemActionOptions.DeleteAttachments, engine.ActionOf(row, ItemActionOptions.Update));
        // Blank or whitespace-only text falls back to the default, but a digit string such as "42"
        // gives None instead.
        row["Action"] = " ";
        Assert.Equal(ItemActionOptions.Update, engine.ActionOf(row, ItemActionOptions.Update));
        row["Action"] = "42";
        Assert.Equal(ItemActionOptions.None, engine.ActionOf(row, ItemActionOptions.Update));

        // Statuses decided before the target is looked up: -7 an unknown action, -701 no target path.
        Assert.True(engine.du);
        row["Action"] = "Archive";
        engine.UpdateRow(row);
        Assert.Equal(-7, engine.recordStatus);
        Assert.False(engine.du);
        row["Action"] = "Update";
        // A known action with an empty target path gives -701 before any lookup, so no server is
        // needed.
        engine.UpdateRow(row);
        Assert.Equal(-701, engine.recordStatus);
    }

    [Fact]
    public void MetadataColumnsAreChosenAndSystemColumnsKeptOffTheFields()
    {
        TaskSettings settings = new TaskSettings();
        j8osm engine = NewEngine(settings);
        DataTable file = new DataTable();
        foreach (string name in new string[] { "Title", "Owner", "Modified", "Action", "Files" })
        {
            file.Columns.Add(name);
        }
        // Joins the selected column names in their order, for comparison.
        Func<string> chosen = delegate { return string.Join(",", engine.metadataColumnsList.ConvertAll(column => column.ColumnName).ToArray()); };

        // With the default option every column is selected, in file order.
        engine.SelectMetadataColumns(file);
        Assert.Equal("Title,Owner,Modified,Action,Files", chosen());
        // ImportSelected keeps only the listed columns the file has; "Gone" is not in the file and
        // is skipped.
        settings.Lookup.MetadataOption = MetadataOptions.ImportSelected;
        settings.Lookup.Columns.AddRange(new string[] { "Owner", "Gone" });
        engine.SelectMetadataColumns(file);
        Assert.Equal("Owner", chosen());
        // IgnoreSelected reads Metadata.Columns, not Lookup.Columns, so Owner stays selected even
        // though it is still in the lookup list, and only Files is dropped.
        settings.Lookup.MetadataOption = MetadataOptions.IgnoreSelected;
        settings.Metadata.Columns.Add("Files");
        engine.SelectMetadataColumns(file);
        Assert.Equal("Title,Owner,Modified,Action", chosen());

        // Columns that feed a system value, the action, the attachments, the name and the path never map to a field.
        settings.Metadata.FileModifiedDateOptions = SystemDateUpdateOptions.MetadataFileColumn;
        // The name is given in lower case, yet the Modified column is still taken off the fields,
        // so the match ignores case.
        settings.Metadata.FileModifiedDate = "modified";
        // Under UseSpecifiedValue, the name Owner does not take its column off the fields; Owner
        // stays mapped, as the later assertion checks.
        settings.Metadata.FileCreatedByOptions = SystemUserUpdateOptions.UseSpecifiedValue;
        settings.Metadata.FileCreatedBy = "Owner";
        settings.Metadata.ActionColumn = "Action";
        settings.Metadata.AttachmentColumn = "Files";
        List<DataColumn> columns = new List<DataColumn>();
        foreach (DataColumn column in file.Columns)
        {
            columns.Add(column);
        }
        using (eVnf1Z mapping = new eVnf1Z(null, settings, columns, "", ""))
        {
            // arq lists the excluded columns in file order: Modified, Action and Files.
            Assert.Equal(new DataColumn[] { file.Columns["Modified"], file.Columns["Action"], file.Columns["Files"] }, mapping.arq.ToArray());
            Assert.True(mapping.lzLcFZ.ContainsKey(file.Columns["Owner"]));
            Assert.False(mapping.lzLcFZ.ContainsKey(file.Columns["Action"]));
        }
    }

    [Fact]
    public void MissingMetadataAndBatchFilesAreReported()
    {
        TaskSettings settings = new TaskSettings();
        // Both files sit in GUID folders that are never created, so neither can be read.
        settings.Lookup.MetadataFile = MissingFile("metadata.xlsx");
        settings.Lookup.MetadataSheet = "Sheet1";
        settings.BatchOptions.BatchFileName = MissingFile("batch.xlsx");
        settings.BatchOptions.BatchSheetName = "Sheet1";
        j8osm engine = NewEngine(settings);

        // A file that cannot be read is reported in metadataFileState instead of thrown, and
        // metadataRows stays null; W1Lgh does the same for the batch file.
        engine.ReadMetadataFile();
        Assert.False(string.IsNullOrEmpty(engine.metadataFileState));
        Assert.Null(engine.metadataRows);
        engine.W1Lgh();
        Assert.False(string.IsNullOrEmpty(engine.batchFileState));
        Assert.Null(engine.batchRows);

        // In the batch mode the rows are counted first: a batch file that can't be read stops the run.
        engine.taskInputMode = null;
        // In the null mode CheckSourceFiles throws, and the exception carries the batch file's
        // state message; ThrowsAny also accepts any derived exception type.
        Exception stop = Assert.ThrowsAny<Exception>(delegate { engine.CheckSourceFiles(); });
        Assert.Equal(engine.batchFileState, stop.Message);
    }

    [Fact]
    public void AValueIsFittedToItsFieldBeforeItIsWritten()
    {
        TaskSettings settings = new TaskSettings();
        j8osm engine = NewEngine(settings);
        // eb gets a mapping with no columns, and the field's choices are added to arr directly, so
        // no server is needed to learn them.
        engine.eb = new eVnf1Z(null, settings, new List<DataColumn>(), "", "");
        // GetUninitializedObject skips the constructors, so every field of these objects starts at
        // its default (null, false) until reflection sets it.
        SharePointField field = (SharePointField)FormatterServices.GetUninitializedObject(typeof(SharePointField));
        engine.eb.arr.Add(field, new StringCollection { "Red", "Blue" });
        RemoteObject2 item = (RemoteObject2)FormatterServices.GetUninitializedObject(typeof(RemoteObject2));
        // Reads the value stored under the null key of the item's _queryParams, where PfXV6Z's
        // write lands for this uninitialized field.
        Func<string> written = delegate { return ((NameValueCollection)typeof(RemoteObject2).GetField("_queryParams", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(item))[null]; };
        string error;

        // " red " is trimmed, matched to a choice regardless of case and written as the choice is
        // spelled, "Red", with an empty error.
        engine.PfXV6Z(item, field, " red ", out error);
        Assert.Equal("", error);
        Assert.Equal("Red", written());
        // A value that matches no choice leaves error null rather than "", and nothing new is
        // written: the earlier "Red" remains.
        engine.PfXV6Z(item, field, "Green", out error);
        Assert.Null(error);
        Assert.Equal("Red", written());

        // A field of several values: each part spelled as its choice, parts without one kept.
        typeof(SharePointField).GetField("m_bMultiValue", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(field, true);
        // The value is split on ';', each part is matched to its choice, and the parts are joined
        // with ";#" and wrapped in ";#" at both ends: "red;BLUE;Green" becomes
        // ";#Red;#Blue;#Green;#".
        engine.PfXV6Z(item, field, "red;BLUE;Green", out error);
        Assert.Equal("", error);
        Assert.Equal(";#Red;#Blue;#Green;#", written());

        // An audience field: its groups, audiences and distribution lists are resolved first (gv),
        // which stops at its first hidden accessor (c.s.xe(), the mark of a wrapped list): nothing
        // is resolved and the value is written empty.
        field = (SharePointField)FormatterServices.GetUninitializedObject(typeof(SharePointField));
        // The field type TargetTo takes PfXV6Z down the audience path.
        typeof(SharePointField).GetField("m_strFieldType", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(field, "TargetTo");
        engine.PfXV6Z(item, field, "Sales;Marketing", out error);
        Assert.Equal("", error);
        Assert.Equal("", written());
    }
}
