namespace Pelvera.SPListM.Updating
{
    using System;
    using System.IO;
    using System.Net;
    using App.Core;
    using App.VersionHistory;
    using Pelvera.SPListM.Updating.Model;
    using Pelvera.SPListM.Updating.Schema;

    /// <summary>
    /// The task service (001's TaskActivityService): Updater's RunTask and CancelTask with
    /// LibraryHandlerConcern's activity files, around the engine (j8osm) on the task's list. The
    /// engine hands each record (WriteRecord) and its progress (ReportProgress) to WriteLogRecord and
    /// ReportEngineProgress.
    /// </summary>
    public partial class Updater
    {
        internal enum UpdateResult
        {
            NotStarted,
            Complete,
            Incomplete,
            CouldntContinue,
            InCompleteByEvalLimit,
            InCompleteByCancellation
        }

        /// <summary>The task's name and type (the engine's input mode), the run's credentials.</summary>
        private string currentTaskName, inputMode;
        private ICredentials userCredential, scheduleUserCredential;
        private TaskSettings settings;
        internal j8osm engine;
        private UpdateResult taskResult = UpdateResult.NotStarted;
        private bool isTaskAborted;
        private TaskRunner currentTaskRunnerEventSource;

        /// <summary>The run's folder (the task's settings are copied into it) and its Details and Summary folders.</summary>
        private string logsFolder, detailedActivityPath, summaryActivityPath;
        private StreamWriter taskStreamWriter, failureStreamWriter, failureDetailsStreamWriter;
        private bool failureDetailsFirstTime, isLogClosed;
        private ExportProcessResult exportProcessResult;
        private ExportProcessResult.ListProcessStatisticsDataTable listProcessStatisticsBS;
        private ExportProcessResult.ListProcessStatisticsRow currentListProcessStatisticsRow;
        private ExportProcessResult.TaskProcessDetailsDataTable currentTaskProcessDetailsRow;
        private ExportProcessResult.TaskProcessDetailsRow currentProcessStatisticsRow;
        private LibrarySettings librarySettings;
        private LibrarySettings.ExportLibraryPairDataTable exportLibraryRow;
        private LibrarySettings.LibraryDataTable libraryRow;
        private LibrarySettings.AssociatedFieldDataTable associatedFieldRow;
        private LibrarySettings.ContentTypeDataTable contentTypeRow;
        private LibrarySettings.LibraryColumnDataTable selectedColumnRow;
        private LibrarySettings.ExternalContentTypeDataTable externalContentTypeRow;
        private bool AddNodeAsFirstChild;

        /// <summary>The list and its metadata columns matched to its fields.</summary>
        private SharePointList coInformation;
        private eVnf1Z associatedFieldSourceList;

        /// <summary>The item's record: time, operation, path, status, remarks, list and creator.</summary>
        private DateTime processedTime;
        private string operationName, operationType, sharePointPath, sourceFileName, sourceReference;
        private string taskAbondonedReasonForCurrentItem, currentRemarks, containerName, createdBy;
        private int sourceModifiedStatusId, destinationModifiedStatusId, thresholdSkipAfterFailedAttempts;

        /// <summary>The field naming an item's creator in the records; none: the item's author.</summary>
        private string fieldTrimed = string.Empty;
        private string remoteUser;

        /// <summary>Progress: of the item (by size) and of the run.</summary>
        private double tLargeDocumentSize, cDocumentFileSize, overallProcessingCompletion, filepercentage;
        private int currentProcessingCompletion, IncludedCount, maxValueofloop;
        private bool isCopyBigFileListRequest;

        /// <summary>The statistics of the list (ListProcessStatistics).</summary>
        private string taskId, processedSharePointPath, processedDestinationLibraryName;
        private double totalCount, processedCount;
        private int filteredItems, nonfilteredItems, nonfiltereditemswithMaxlimit, libraryUptodate, contentTypeAdded, contentTypeFailures;
        private int fieldsAdded, fieldsFailures, ctypeAdded, ctypeFailures, externalContentTypeAdded, libraryFailureCount, taskFailureCount;
        private UpdateResult sourceProcessingStatus;

        /// <summary>The task's row (TaskProcessDetails): state of the batch and of the metadata file, whether the run could not read them.</summary>
        private string taskIdentifier, taskActivityStatusDispTime;
        private bool taskActivityStatusDispTimeDuration;

        /// <summary>
        /// The service for one run of the named task; taskType is its type (the engine's input
        /// mode), credentials those the runner chose.
        /// </summary>
        public Updater(string taskName, string taskType, ICredentials credentials)
        {
            currentTaskName = taskName;
            inputMode = taskType;
            userCredential = credentials;
            taskId = taskName;
            currentTaskRunnerEventSource = new TaskRunner();
            InitializeOperationResultSchema();
            InitializeLibrarySettings();
        }

        /// <summary>
        /// The engine on the task's list (the site's URL, the list's URL or name), with the run's
        /// credentials.
        /// </summary>
        private void GetContext()
        {
            engine = new j8osm(settings.DestinationSite.URL, settings.DestinationSite.TargetLibraryUrl, userCredential);
            engine.host = this;
        }

        /// <summary>
        /// Runs the engine unless the task was cancelled, writes the parameter file, and settles the
        /// result: cancelled, stopped by the evaluation allowance, could not continue (the site,
        /// the list or the files could not be opened), incomplete (an item failed) or complete.
        /// </summary>
        private void RunUpdater()
        {
            Directory.CreateDirectory(summaryActivityPath);
            ResetStatisticswithCurrentProcess();
            IdentifyCommandLineExecutionResults();
            if (!isTaskAborted)
            {
                engine.Run(settings, inputMode);
            }
            coInformation = engine.targetList;
            associatedFieldSourceList = engine.eb;
            if (coInformation != null)
            {
                UpdateExportLibraryRelation(coInformation);
            }
            LogLibrarySettingsActivity();
            if (isTaskAborted)
            {
                taskResult = UpdateResult.InCompleteByCancellation;
            }
            else if (!EvalRestrictor.CanImport)
            {
                taskResult = UpdateResult.InCompleteByEvalLimit;
            }
            else if (!engine.completed)
            {
                taskResult = UpdateResult.CouldntContinue;
            }
            else
            {
                taskResult = taskFailureCount > 0 ? UpdateResult.Incomplete : UpdateResult.Complete;
            }
            sourceProcessingStatus = taskResult;
            taskIdentifier = engine.batchFileState;
            taskActivityStatusDispTime = engine.metadataFileState;
            taskActivityStatusDispTimeDuration = taskResult == UpdateResult.CouldntContinue;
            ReadEngineCounters();
        }

        /// <summary>
        /// The task's row and the list's row, written to the statistics file.
        /// </summary>
        private void SaveStatistics()
        {
            ProcessCompletionInformation();
            ProcessDestinationinformation();
        }

        private void ReadEngineCounters()
        {
            totalCount = engine.rowCount > 0 ? engine.rowCount : engine.itemsTried;
            processedCount = engine.itemsTried;
            filteredItems = engine.itemsSkipped;
            nonfilteredItems = engine.itemsUpdated;
        }

        /// <summary>
        /// The engine's record of one item (j8osm.WriteRecord): a line of the tasks file, and of the
        /// failure files when it failed (status below 0), then the statistics.
        /// </summary>
        internal void WriteLogRecord()
        {
            coInformation = engine.targetList;
            processedTime = engine.recordTime;
            operationName = engine.recordOperation;
            sharePointPath = engine.recordUrl;
            sourceFileName = engine.recordUrl;
            sourceReference = string.Empty;
            sourceModifiedStatusId = engine.recordStatus;
            currentRemarks = string.IsNullOrEmpty(engine.recordDetails) ? engine.recordText : engine.recordText + Message.DETAILS_SEPARATOR + engine.recordDetails;
            GetLibraryProcessDetails(engine.currentEntry);
            ReadEngineCounters();
            if (sourceModifiedStatusId < 0)
            {
                ExportLogTaskProcessResultActivity(engine.metadataRow, Guid.NewGuid().ToString());
            }
            LogTaskProcessResultActivity();
        }

        /// <summary>
        /// The engine's progress (j8osm.ReportProgress) to the event source: the item by its size, the run in
        /// percent.
        /// </summary>
        internal void ReportEngineProgress()
        {
            CurrentDocumentFileSize = engine.currentItemSize;
            overallProcessingCompletion = engine.progressPercent;
            UpdateCopyStatus();
        }
    }
}
