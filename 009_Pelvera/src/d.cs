using System;
using System.Data;
using System.Net;
using App.Core;
using App.SharePoint.Sync;
using App.VersionHistory;
using Pelvera.Office.SharePoint.Remoting.RequestManagement;
using Pelvera.SPListM.Updating.Model;

/// <summary>
/// Base of the list-updating engine (j8osm): the session on the site, the target list and the
/// request/row loop. Run opens the list, lets the engine prepare (__n5c1e…) and check its
/// metadata and batch files (CheckSourceFiles), then hands it each row of the items to update, or with no
/// rows the list's root folder, and lets it finish (__nbb30…). Cancel and the evaluation allowance
/// (canContinue) end the loop.
/// </summary>
public abstract class d
{
    internal SharePointRequestClient requestClient;
    internal SharePointList targetList;
    internal TaskSettings taskSettings;
    internal b.SPServiceWrapper productService;
    internal string taskInputMode;
    internal long rowCount;
    internal long rowIndex;
    internal double percentPerRow;
    internal double itemsTotal;
    internal double itemsDone;
    internal string siteUrl;
    private string listName;
    private bool cancelled;

    /// <summary>
    /// True once a run has gone through to its end (__nbb30…); false when the site, the list or
    /// the files could not be opened.
    /// </summary>
    internal bool completed;

    /// <summary>
    /// The task service running the engine (none when run alone): it takes each record and the progress.
    /// </summary>
    internal Pelvera.SPListM.Updating.Updater host;

    protected d(string siteUrl, string listName, ICredentials credentials)
    {
        this.siteUrl = siteUrl;
        this.listName = listName;
        requestClient = new SharePointRequestClient(credentials, null);
        taskSettings = new TaskSettings();
    }

    /// <summary>
    /// False once the run is cancelled or the evaluation allowance is used up.
    /// </summary>
    internal bool canContinue
    {
        get { return !cancelled && EvalRestrictor.CanImport; }
    }

    /// <summary>
    /// After the loop.
    /// </summary>
    internal virtual void __nbb30a77463b4d9f9b2dba59f()
    {
    }

    /// <summary>
    /// Before the sources are read: false ends the run.
    /// </summary>
    internal virtual bool __n5c1e09783da1c7be7dfb7583()
    {
        return true;
    }

    /// <summary>
    /// Checks the metadata and batch files and counts the rows (rowCount); false when the rows must name
    /// their targets, so that the list is not walked.
    /// </summary>
    internal virtual bool CheckSourceFiles()
    {
        return true;
    }

    /// <summary>
    /// Applies one row of the items to update to the object its target path names.
    /// </summary>
    internal abstract void UpdateRow(DataRow row);

    /// <summary>
    /// Applies the metadata to every folder and item under the folder.
    /// </summary>
    internal abstract void UpdateFolder(RemoteObject folder);

    /// <summary>
    /// Updates the list with the task's settings; inputMode is the task's kind of input.
    /// </summary>
    public void Run(TaskSettings settings, string inputMode)
    {
        taskSettings = settings;
        taskInputMode = inputMode;
        try
        {
            string relativeUrl = string.Empty;
            SetItemInProgress(true);
            SharePointWeb web = requestClient.OpenSession(siteUrl, ref relativeUrl);
            targetList = web.FindList(listName);
            SetItemInProgress(false);
            try
            {
                productService = new b.SPServiceWrapper(web.Url, requestClient);
            }
            catch (Exception exception)
            {
                // The engine works without the product's service (productService null): no approval,
                // audiences or BDC values.
                Logging.LogManager.GetInstance().WriteToLog(GetType().FullName, "Run", web.Url, exception.Message);
            }
            if (!__n5c1e09783da1c7be7dfb7583())
            {
                return;
            }
            bool walkList = CheckSourceFiles();
            if (rowCount > 0)
            {
                while (canContinue && ++rowIndex < rowCount)
                {
                    UpdateRow(NextRow());
                }
            }
            else if (walkList && canContinue)
            {
                UpdateFolder(targetList.RootFolder);
            }
            __nbb30a77463b4d9f9b2dba59f();
            completed = true;
        }
        catch (Exception exception)
        {
            Logging.LogManager.GetInstance().WriteToLog(GetType().FullName, "Run", siteUrl, listName, exception.Message);
        }
    }

    /// <summary>
    /// While the engine opens its target (the site and the list) its host's progress bar runs as a
    /// marquee and the run can't be cancelled.
    /// </summary>
    private void SetItemInProgress(bool inProgress)
    {
        if (host != null)
        {
            host.TaskRunnerEventSource.RaiseMarqueeChanged(inProgress);
            host.TaskRunnerEventSource.RaiseCancelPermissionChanged(!inProgress);
        }
    }

    /// <summary>
    /// Row rowIndex of the batch file, or of the metadata file when it is also the batch file.
    /// </summary>
    internal DataRow NextRow()
    {
        DataTable page;
        if (taskSettings.IsBatchFileUsedAsLookupFile)
        {
            taskSettings.Lookup.ReadPage((int)rowIndex, 1, false);
            page = taskSettings.Lookup.PageTable;
        }
        else
        {
            taskSettings.UpdateItems.ReadPage((int)rowIndex, 1, false);
            page = taskSettings.UpdateItems.PageTable;
        }
        return page.Rows.Count > 0 ? page.Rows[0] : null;
    }

    /// <summary>
    /// Stops the run: the loop and the collectors end at their next check of canContinue.
    /// </summary>
    public void Cancel()
    {
        cancelled = true;
        requestClient.ReleaseRequest(RequestType.CollectListItemWithXmlResult);
    }
}
