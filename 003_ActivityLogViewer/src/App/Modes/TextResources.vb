Namespace App.Modes
    ''' <summary>
    ''' Names, keys and texts of the task manager's windows. The field, filter and sort values
    ''' name the store's task table (Tasks: TaskName, TaskType) and run table (TaskName, TaskType,
    ''' StartTime, EndTime, Remarks, SourceUser, Unlock, Unread, ActivityLogPath). The short
    ''' obfuscated accessors at the end hide their text: they return Nothing.
    ''' </summary>
    Friend NotInheritable Class TextResources
        ''' <summary>
        ''' Each accessor returns the same literal on every call. VB lets callers omit the empty
        ''' parentheses, which is how MainForm writes TextResources.RUNTASK. Member names are
        ''' matched without regard to case.
        ''' </summary>
        Friend Shared Function ABORTPROCESS() As String
            Return "AbortProcess"
        End Function
        ''' <summary>
        ''' Names ending in NAME are control names and are not shown to the user. Names ending in
        ''' TEXT are what the user sees.
        ''' </summary>
        Friend Shared Function ABOUTMENUITEMNAME() As String
            Return "AboutMenuItem"
        End Function
        ''' <summary>
        ''' An &amp; marks the next letter as the Alt access key, here A. Writing &amp;&amp; shows a
        ''' literal ampersand.
        ''' </summary>
        Friend Shared Function ABOUTMENUITEMTEXT() As String
            Return "&About"
        End Function
        Friend Shared Function ABOUTMENUPREFIX() As String
            Return "About"
        End Function
        ''' <summary>
        ''' SendMessageReceived opens the editor only when the Action command comes with exactly
        ''' this argument and the edit button is enabled. Any other argument is ignored.
        ''' </summary>
        Friend Shared Function ACTIONARGSTR() As String
            Return "Default"
        End Function
        Friend Shared Function ACTIONBUTTONNAME() As String
            Return "ActionButton"
        End Function
        ''' <summary>
        ''' Command key of the default action. It differs from every other key, so Select Case sends
        ''' it only to its own branch.
        ''' </summary>
        Friend Shared Function ACTIONSTR() As String
            Return "Action"
        End Function
        ''' <summary>
        ''' Method names are kept as plain text and are not tied to the methods. Renaming a handler
        ''' therefore leaves these strings unchanged.
        ''' </summary>
        Friend Shared Function ActivatedLogText() As String
            Return "OnActivated"
        End Function
        Friend Shared Function ActivityGridName() As String
            Return "ActivityGrid"
        End Function
        Friend Shared Function ActivityLogFormName() As String
            Return "ActivityLogForm"
        End Function
        ''' <summary>
        ''' Names the grid column. ActivityLogPathField below names the data column, and
        ''' LOGFILEPATHFIELD returns the same text, so renaming that store column means changing
        ''' both accessors.
        ''' </summary>
        Friend Shared Function ActivityLogPathColumnName() As String
            Return "ActivityLogPathColumn"
        End Function
        Friend Shared Function ActivityLogPathField() As String
            Return "ActivityLogPath"
        End Function
        Friend Shared Function ActivityLogPathHeader() As String
            Return "Activity Log Path"
        End Function
        Friend Shared Function ActivityLogTitle() As String
            Return "Activity Logs"
        End Function
        ''' <summary>
        ''' Product name. The messages below that begin with a space, such as MissingFilesMessage,
        ''' read as continuations after a name placed before them.
        ''' </summary>
        Friend Shared Function ApplicationName() As String
            Return "SPListM"
        End Function
        ''' <summary>
        ''' Composite format whose {0} takes a DateTime. The pattern yyyyMMdd_HHmmss, with 24-hour
        ''' HH, gives fixed-width digits, so archive names sort in time order as plain text.
        ''' ArchiveFileSuffix adds the extension.
        ''' </summary>
        Friend Shared Function ArchiveDateFormat() As String
            Return "ErrorLog_{0:yyyyMMdd_HHmmss}"
        End Function
        Friend Shared Function ArchiveErrorFormat() As String
            ' Holds a method name, not a format string.
            Return "InitializeLogging"
        End Function
        Friend Shared Function ArchiveErrorText() As String
            Return "The error log could not be archived."
        End Function
        Friend Shared Function ArchiveFileSuffix() As String
            Return ".txt"
        End Function
        ''' <summary>
        ''' The leading backslash suits plain concatenation to a folder path. If it were given to
        ''' Path.Combine as the second part, it would count as rooted and replace the first part.
        ''' </summary>
        Friend Shared Function ArchiveFolder() As String
            Return "\Archive"
        End Function
        ''' <summary>
        ''' Same as ArchiveFolder, with a trailing separator so a file name can be appended
        ''' directly.
        ''' </summary>
        Friend Shared Function ArchivePath() As String
            Return "\Archive\"
        End Function
        Friend Shared Function ASYNCLOADPAGEHISTCONF() As String
            Return "AsyncLoadTaskSettingConfigurationHistory"
        End Function
        Friend Shared Function BROWSERLABELNAME() As String
            Return "BrowserLabel"
        End Function
        Friend Shared Function BROWSERLABELTEXT() As String
            Return "Details"
        End Function
        Friend Shared Function BROWSERPANELNAME() As String
            Return "BrowserPanel"
        End Function
        Friend Shared Function BROWSERTOOLSTRIPNAME() As String
            Return "BrowserToolStrip"
        End Function
        ''' <summary>
        ''' Resource key in the designer's control.property pattern. It must match the entry in the
        ''' form's resources, or the lookup finds nothing.
        ''' </summary>
        Friend Shared Function BUTTONIMAGESSTREAMKEY() As String
            Return "ButtonImages.ImageStream"
        End Function
        Friend Shared Function CheckingComponentsMessage() As String
            Return "Checking the required components..."
        End Function
        ''' <summary>
        ''' The trailing space separates the word from the file name appended after it, for example
        ''' Checking followed by RequiredFile2.
        ''' </summary>
        Friend Shared Function CheckingFilePrefix() As String
            Return "Checking "
        End Function
        Friend Shared Function CheckingFilesMessage() As String
            Return "Checking the required files..."
        End Function
        ''' <summary>
        ''' A method name kept as text, like the other log-source strings.
        ''' </summary>
        Friend Shared Function CHKPROCESSRUNNING() As String
            Return "IsProcessRunning"
        End Function
        Friend Shared Function CHKTASKEXISTS() As String
            Return "CheckTaskSettingFileExists"
        End Function
        ''' <summary>
        ''' Command key matched in SendMessageReceived. It equals CLEANUPHISTORYBUTTONTEXT, because
        ''' a button's text is what arrives as the command. The menu text, with its &amp; and dots,
        ''' would not match.
        ''' </summary>
        Friend Shared Function CLEANUPHISTORY() As String
            Return "Cleanup History"
        End Function
        Friend Shared Function CLEANUPHISTORYBUTTONNAME() As String
            Return "CleanupHistoryButton"
        End Function
        Friend Shared Function CLEANUPHISTORYBUTTONTEXT() As String
            Return "Cleanup History"
        End Function
        Friend Shared Function CLEANUPHISTORYMENUITEMNAME() As String
            Return "CleanupHistoryMenuItem"
        End Function
        ''' <summary>
        ''' The &amp; makes l the access key. The trailing dots follow the convention for items that
        ''' open a further window.
        ''' </summary>
        Friend Shared Function CLEANUPHISTORYMENUITEMTEXT() As String
            Return "C&leanup History..."
        End Function
        Friend Shared Function CLEANUPHISTORYSEPARATORNAME() As String
            Return "CleanupHistorySeparator"
        End Function
        Friend Shared Function CLEANUPLOGSOURCE() As String
            Return "Cleanup"
        End Function
        Friend Shared Function CLEANUPTASKHISTORY() As String
            Return "CleanupTaskHistory"
        End Function
        Friend Shared Function ClearAllButtonName() As String
            Return "ClearAllButton"
        End Function
        Friend Shared Function ClearAllButtonText() As String
            Return "Clear All"
        End Function
        Friend Shared Function ClearAllCaption() As String
            Return "Clear All"
        End Function
        ''' <summary>
        ''' A date value is appended after this operator. In a DataColumn expression, a date literal
        ''' is enclosed in # signs. With RecentLogFilter on the same cutoff, each row falls in
        ''' exactly one of the two sets, and a row exactly at the cutoff counts as recent.
        ''' </summary>
        Friend Shared Function ClearAllFilter() As String
            Return "StartTime < "
        End Function
        Friend Shared Function ClearAllLogText() As String
            Return "ClearAllActivityLogs"
        End Function
        Friend Shared Function ClearAllProgressText() As String
            Return "Deleting activity logs..."
        End Function
        ''' <summary>
        ''' Same text as ClearAllProgressText, but kept as a separate accessor, so the two can
        ''' diverge.
        ''' </summary>
        Friend Shared Function ClearAllRowProgressText() As String
            Return "Deleting activity logs..."
        End Function
        Friend Shared Function ClearAllTaskKey() As String
            Return "ClearAll"
        End Function
        Friend Shared Function CLEARHISTORYBUTTONNAME() As String
            Return "ClearHistoryButton"
        End Function
        ''' <summary>
        ''' Same text as the CLEARLOGHISTORY command key, which the button sends.
        ''' </summary>
        Friend Shared Function CLEARHISTORYBUTTONTEXT() As String
            Return "Clear History"
        End Function
        ''' <summary>
        ''' Shown with DeleteCaption and No as the default button. Only Yes clears the folder.
        ''' </summary>
        Friend Shared Function CLEARHISTORYCONFIRMSTR() As String
            Return "Delete the history folder of all tasks?"
        End Function
        Friend Shared Function CLEARHISTORYMENUITEMNAME() As String
            Return "ClearHistoryMenuItem"
        End Function
        Friend Shared Function CLEARHISTORYMENUITEMTEXT() As String
            Return "&Clear History"
        End Function
        ''' <summary>
        ''' Command key. It must stay different from CLEANUPHISTORY's text, since Select Case runs
        ''' the first Case that equals the command.
        ''' </summary>
        Friend Shared Function CLEARLOGHISTORY() As String
            Return "Clear History"
        End Function
        Friend Shared Function CLNHISTORY() As String
            Return "CleanupHistoryFolder"
        End Function
        Friend Shared Function CloseButtonName() As String
            Return "CloseButton"
        End Function
        Friend Shared Function CloseButtonText() As String
            Return "Close"
        End Function
        Friend Shared Function CLOSELOGVIEWER() As String
            Return "OnClosing"
        End Function
        ''' <summary>
        ''' Action name AsyncProcess_DoWork matches. It asks the controller to cancel and then
        ''' closes the viewer.
        ''' </summary>
        Friend Shared Function CLOSETASKS() As String
            Return "CloseTasks"
        End Function
        ''' <summary>
        ''' The day count comes from the days box, which starts at DaysTextBoxText.
        ''' </summary>
        Friend Shared Function ConfirmClearAllText() As String
            Return "Delete all activity logs older than the given number of days?"
        End Function
        Friend Shared Function ConfirmDeleteManyText() As String
            Return "Delete the selected activity logs?"
        End Function
        ''' <summary>
        ''' Confirmation shown by DeleteLog before a single run is removed.
        ''' </summary>
        Friend Shared Function ConfirmDeleteOneText() As String
            Return "Delete the selected activity log?"
        End Function
        Friend Shared Function CONTENTPANELNAME() As String
            Return "ContentPanel"
        End Function
        ''' <summary>
        ''' Command key for the copy dialog, which receives the selected task name.
        ''' </summary>
        Friend Shared Function COPYTASK() As String
            Return "Copy Task"
        End Function
        Friend Shared Function COPYTASKBUTTONNAME() As String
            Return "CopyTaskButton"
        End Function
        Friend Shared Function COPYTASKMENUITEMNAME() As String
            Return "CopyTaskMenuItem"
        End Function
        Friend Shared Function COPYTASKMENUITEMTEXT() As String
            Return "&Copy Task..."
        End Function
        ''' <summary>
        ''' Command key. It has no &amp; and no dots, unlike NEWTASKMENUITEMTEXT, because the
        ''' dispatcher compares against this plain text.
        ''' </summary>
        Friend Shared Function CREATENEWTASK() As String
            Return "New Task"
        End Function
        Friend Shared Function DaysLabelName() As String
            Return "DaysLabel"
        End Function
        Friend Shared Function DaysLabelText() As String
            Return "days"
        End Function
        Friend Shared Function DaysTextBoxName() As String
            Return "DaysTextBox"
        End Function
        ''' <summary>
        ''' Initial day count. InvalidDaysText is the message for input that is not a whole number.
        ''' </summary>
        Friend Shared Function DaysTextBoxText() As String
            Return "30"
        End Function
        Friend Shared Function DeleteAction() As String
            Return "Delete"
        End Function
        Friend Shared Function DeleteButtonName() As String
            Return "DeleteButton"
        End Function
        Friend Shared Function DeleteButtonText() As String
            Return "Delete"
        End Function
        ''' <summary>
        ''' Caption of every confirmation box in MainForm: delete task, delete log and clear
        ''' history. DeleteAction and DeleteButtonText return the same word separately.
        ''' </summary>
        Friend Shared Function DeleteCaption() As String
            Return "Delete"
        End Function
        Friend Shared Function DELETEHISTORYMENUITEMNAME() As String
            Return "DeleteHistoryMenuItem"
        End Function
        Friend Shared Function DELETEHISTORYMENUITEMTEXT() As String
            Return "&Delete History"
        End Function
        ''' <summary>
        ''' Command key, equal to DELETELOGBUTTONTEXT. It removes the current run, not the task.
        ''' </summary>
        Friend Shared Function DELETELOG() As String
            Return "Delete Log"
        End Function
        Friend Shared Function DELETELOGBUTTONIMAGEKEY() As String
            Return "DeleteLogButton.Image"
        End Function
        Friend Shared Function DELETELOGBUTTONNAME() As String
            Return "DeleteLogButton"
        End Function
        Friend Shared Function DELETELOGBUTTONTEXT() As String
            Return "Delete Log"
        End Function
        Friend Shared Function DELETESCHEDULESEPARATORNAME() As String
            Return "DeleteScheduleSeparator"
        End Function
        Friend Shared Function DeleteSelectedTaskKey() As String
            Return "DeleteSelected"
        End Function
        ''' <summary>
        ''' Command key that leads to DeleteTask, which checks the busy state and asks for
        ''' confirmation first.
        ''' </summary>
        Friend Shared Function DELETETASK() As String
            Return "Delete Task"
        End Function
        Friend Shared Function DELETETASKBUTTONNAME() As String
            Return "DeleteTaskButton"
        End Function
        ''' <summary>
        ''' Has one {0}, which DeleteTask fills with the formatted task name. A second placeholder
        ''' without a matching argument makes String.Format throw FormatException.
        ''' </summary>
        Friend Shared Function DELETETASKCONFIRMSTR() As String
            Return "Delete the task {0} with its settings and schedule?"
        End Function
        Friend Shared Function DELETETASKMENUITEMNAME() As String
            Return "DeleteTaskMenuItem"
        End Function
        Friend Shared Function DELETETASKMENUITEMTEXT() As String
            Return "&Delete Task"
        End Function
        Friend Shared Function DETAILBROWSERNAME() As String
            Return "DetailBrowser"
        End Function
        Friend Shared Function DETAILCOLUMNNAME() As String
            Return "DetailColumn"
        End Function
        Friend Shared Function DETAILHEADER() As String
            Return "Detail"
        End Function
        ''' <summary>
        ''' Joined with a count and DIGITALTASKITEMENDITEMSTR; for example, "Tasks (" &amp; 3 &amp;
        ''' ")" gives Tasks (3). SELECTEDTASKNOITEMSTR is the same label without a count.
        ''' </summary>
        Friend Shared Function DIGITALSELECTEDTASKITEMSTR() As String
            Return "Tasks ("
        End Function
        Friend Shared Function DIGITALTASKITEMENDITEMSTR() As String
            Return ")"
        End Function
        ''' <summary>
        ''' A single backslash. VB string literals need no escaping, so the literal holds exactly
        ''' one character.
        ''' </summary>
        Friend Shared Function DOMAINSEPARATOR() As String
            Return "\"
        End Function
        ''' <summary>
        ''' Command key, reached directly and through the Action command.
        ''' </summary>
        Friend Shared Function EDITTASK() As String
            Return "Edit Task"
        End Function
        Friend Shared Function EDITTASKBUTTONNAME() As String
            Return "EditTaskButton"
        End Function
        Friend Shared Function EDITTASKMENUITEMNAME() As String
            Return "EditTaskMenuItem"
        End Function
        Friend Shared Function EDITTASKMENUITEMTEXT() As String
            Return "&Edit Task..."
        End Function
        Friend Shared Function ELAPSEDCOLUMNNAME() As String
            Return "ElapsedColumn"
        End Function
        Friend Shared Function ELAPSEDHEADER() As String
            Return "Elapsed"
        End Function
        Friend Shared Function ElapsedTimeColumnName() As String
            Return "ElapsedTimeColumn"
        End Function
        Friend Shared Function ElapsedTimeHeader() As String
            Return "Elapsed Time"
        End Function
        Friend Shared Function Ellipsis() As String
            Return "..."
        End Function
        Friend Shared Function EndTimeColumnName() As String
            Return "EndTimeColumn"
        End Function
        Friend Shared Function EndTimeField() As String
            Return "EndTime"
        End Function
        Friend Shared Function EndTimeHeader() As String
            Return "End Time"
        End Function
        ''' <summary>
        ''' Returns the SourceUser column name, the same text as SourceUserField.
        ''' </summary>
        Friend Shared Function ERRORFIELD() As String
            Return "SourceUser"
        End Function
        Friend Shared Function ERRORFOLDER() As String
            Return "Error"
        End Function
        ''' <summary>
        ''' Begins with a space so it follows a name, and ends with a colon and space so the error
        ''' detail can follow.
        ''' </summary>
        Friend Shared Function ErrorLogFailedMessage() As String
            Return " could not open its error log: "
        End Function
        Friend Shared Function ErrorLogFolder() As String
            Return "ErrorLog"
        End Function
        Friend Shared Function EXITMENUITEMNAME() As String
            Return "ExitMenuItem"
        End Function
        Friend Shared Function EXITMENUITEMTEXT() As String
            ' The & before x makes x the access key.
            Return "E&xit"
        End Function
        Friend Shared Function ExportAction() As String
            Return "Export"
        End Function
        Friend Shared Function ExportButtonName() As String
            Return "ExportButton"
        End Function
        Friend Shared Function ExportButtonText() As String
            Return "Export"
        End Function
        ''' <summary>
        ''' FileDialog.Filter syntax: a description and a pattern separated by a bar. Another file
        ''' type needs another description|pattern pair appended after a further bar.
        ''' </summary>
        Friend Shared Function ExportFileFilter() As String
            Return "XML spreadsheet (*.xml)|*.xml"
        End Function
        ''' <summary>
        ''' Returns the TaskName column name, the same text as TaskNameField.
        ''' </summary>
        Friend Shared Function FILENAMEFIELD() As String
            Return "TaskName"
        End Function
        Friend Shared Function FONTNAME() As String
            Return "Tahoma"
        End Function
        ''' <summary>
        ''' Designer resource key for the form's own Icon, where $this stands for the form.
        ''' </summary>
        Friend Shared Function FormIconKey() As String
            Return "$this.Icon"
        End Function
        ''' <summary>
        ''' Source name that the Catch in SendMessageReceived writes to the log with each failed
        ''' command.
        ''' </summary>
        Friend Shared Function FORMNAME() As String
            Return "MainForm"
        End Function
        Friend Shared Function FORMTEXT() As String
            Return "Task Manager"
        End Function
        Friend Shared Function GatewaySignalName() As String
            Return "SPListMErrorLogSignal"
        End Function
        ''' <summary>
        ''' Command key that opens the export form.
        ''' </summary>
        Friend Shared Function GENERATEURLLIST() As String
            Return "URL List Generator"
        End Function
        Friend Shared Function GoAction() As String
            Return "Go"
        End Function
        Friend Shared Function GoButtonName() As String
            Return "GoButton"
        End Function
        Friend Shared Function GoButtonText() As String
            Return "Go"
        End Function
        Friend Shared Function GridFontName() As String
            Return "Tahoma"
        End Function
        Friend Shared Function GridPanelName() As String
            Return "GridPanel"
        End Function
        ''' <summary>
        ''' The leading space lets it be appended directly to a title.
        ''' </summary>
        Friend Shared Function HDTITLE() As String
            Return " (history only)"
        End Function
        Friend Shared Function HeaderLabelName() As String
            Return "HeaderLabel"
        End Function
        Friend Shared Function HeaderLabelText() As String
            Return "Activity logs of the tasks"
        End Function
        Friend Shared Function HeaderPanelName() As String
            Return "HeaderPanel"
        End Function
        ''' <summary>
        ''' Starts with a backslash for concatenation onto the application folder. Path.Combine
        ''' would treat it as rooted.
        ''' </summary>
        Friend Shared Function HELPFOLDERSTR() As String
            Return "\Help\SPListM.chm"
        End Function
        Friend Shared Function HELPMENUNAME() As String
            Return "HelpMenu"
        End Function
        Friend Shared Function HELPMENUTEXT() As String
            Return "&Help"
        End Function
        Friend Shared Function HELPNOTFOUNDSTR() As String
            Return "The help file was not found."
        End Function
        Friend Shared Function HELPSEPARATORNAME() As String
            Return "HelpSeparator"
        End Function
        Friend Shared Function HELPTOPICMENUITEMNAME() As String
            Return "HelpTopicMenuItem"
        End Function
        Friend Shared Function HELPTOPICMENUITEMTEXT() As String
            Return "&Help Topics"
        End Function
        ''' <summary>
        ''' The task name follows in single quotes, with any quote inside it doubled; for example,
        ''' Report gives TaskName = 'Report'.
        ''' </summary>
        Friend Shared Function HISTORYFILTERPREFIX() As String
            Return "TaskName = "
        End Function
        Friend Shared Function HISTORYLABELNAME() As String
            Return "HistoryLabel"
        End Function
        Friend Shared Function HISTORYLABELTEXT() As String
            Return "History"
        End Function
        Friend Shared Function HISTORYMENUNAME() As String
            Return "HistoryMenu"
        End Function
        Friend Shared Function HISTORYMENUTEXT() As String
            Return "Hi&story"
        End Function
        ''' <summary>
        ''' DataView sort syntax. DESC puts the newest run first. StartTimeSort returns the same
        ''' text separately.
        ''' </summary>
        Friend Shared Function HISTORYSORTORDER() As String
            Return "StartTime DESC"
        End Function
        ''' <summary>
        ''' Table that DeleteTask searches with Rows.Find. Its primary key must therefore be the
        ''' task name column.
        ''' </summary>
        Friend Shared Function HISTORYSUMMARYTABLE() As String
            Return "Tasks"
        End Function
        Friend Shared Function HISTORYTOOLSTRIPNAME() As String
            Return "HistoryToolStrip"
        End Function
        ''' <summary>
        ''' Resource key in the control.property pattern.
        ''' </summary>
        Friend Shared Function ICONTOOLBUTTONIMAGEKEY() As String
            Return "IconToolButton.Image"
        End Function
        Friend Shared Function ICONTOOLBUTTONNAME() As String
            Return "IconToolButton"
        End Function
        Friend Shared Function InitializingMessage() As String
            Return "Initializing..."
        End Function
        Friend Shared Function INITIALIZINGSTR() As String
            Return "Initializing..."
        End Function
        ''' <summary>
        ''' Compares the Boolean Unlock column with the literal False. TASKFILTERSUFFIX appends the
        ''' same clause after AND.
        ''' </summary>
        Friend Shared Function INPROGRESSFILTER() As String
            Return "Unlock = False"
        End Function
        Friend Shared Function INTIALEXCLOAD() As String
            Return "OnShown"
        End Function
        Friend Shared Function InvalidDaysText() As String
            Return "Enter the number of days as a whole number."
        End Function
        Friend Shared Function KeyDownLogSource() As String
            Return "ActivityLogForm"
        End Function
        Friend Shared Function KeyDownLogText() As String
            Return "OnKeyDown"
        End Function
        Friend Shared Function LEFTSPLITCONTAINERNAME() As String
            Return "LeftSplitContainer"
        End Function
        ''' <summary>
        ''' vbCrLf, the two characters carriage return and line feed.
        ''' </summary>
        Friend Shared Function LineBreak() As String
            Return vbCrLf
        End Function
        ''' <summary>
        ''' Indents a list line. MissingFilesMessage ends in vbCrLf, so each line reads bullet, file
        ''' name, LineBreak.
        ''' </summary>
        Friend Shared Function ListBullet() As String
            Return "  - "
        End Function
        Friend Shared Function LISTLABELNAME() As String
            Return "ListLabel"
        End Function
        Friend Shared Function LISTTOOLSTRIPNAME() As String
            Return "ListToolStrip"
        End Function
        Friend Shared Function LISTTOOLSTRIPTEXT() As String
            Return "Tasks"
        End Function
        ''' <summary>
        ''' Method name kept as text.
        ''' </summary>
        Friend Shared Function LOADALLPAGECONFIG() As String
            Return "LoadAllPageConfigurations"
        End Function
        Friend Shared Function LOADCONFHISTORY() As String
            Return "LoadTaskHistoryInformationInListView"
        End Function
        Friend Shared Function LoadingMessage() As String
            Return "Loading..."
        End Function
        Friend Shared Function LoadLogSource() As String
            Return "ActivityLogForm"
        End Function
        Friend Shared Function LoadLogText() As String
            Return "FillActivityLogGrid"
        End Function
        Friend Shared Function LoadProgressText() As String
            Return "Loading activity logs..."
        End Function
        Friend Shared Function LoadRowProgressText() As String
            Return "Loading activity logs..."
        End Function
        Friend Shared Function LoadTaskKey() As String
            Return "LoadTask"
        End Function
        Friend Shared Function LogConfigFailedMessage() As String
            Return " could not configure its error log: "
        End Function
        Friend Shared Function LOGFILEPATHFIELD() As String
            Return "ActivityLogPath"
        End Function
        ''' <summary>
        ''' Wildcard for log files, matching the ArchiveFileSuffix extension.
        ''' </summary>
        Friend Shared Function LOGFILEPATTERN() As String
            Return "*.txt"
        End Function
        Friend Shared Function LogFolderName() As String
            Return "ErrorLog"
        End Function
        Friend Shared Function LoggingFailedMessage() As String
            Return " could not start logging: "
        End Function
        Friend Shared Function LOGLABELNAME() As String
            Return "LogLabel"
        End Function
        Friend Shared Function LOGLABELTEXT() As String
            Return "Log"
        End Function
        Friend Shared Function LogModuleName() As String
            Return "MyApplication"
        End Function
        Friend Shared Function LOGPANELNAME() As String
            Return "LogPanel"
        End Function
        Friend Shared Function LOGSEPARATORNAME() As String
            Return "LogSeparator"
        End Function
        ''' <summary>
        ''' Status text for a run that did not complete.
        ''' </summary>
        Friend Shared Function LOGSTATUSFAIL() As String
            Return "Not completed"
        End Function
        Friend Shared Function LOGTEXTNAME() As String
            Return "LogText"
        End Function
        Friend Shared Function LOGTEXTTEXT() As String
            Return ""
        End Function
        Friend Shared Function LOGTOOLSTRIPNAME() As String
            Return "LogToolStrip"
        End Function
        Friend Shared Function MAINMENUNAME() As String
            Return "MainMenu"
        End Function
        Friend Shared Function MAINMENUTEXT() As String
            Return "Main Menu"
        End Function
        Friend Shared Function MAINTOOLSTRIPNAME() As String
            Return "MainToolStrip"
        End Function
        Friend Shared Function MAINTOOLSTRIPTEXT() As String
            Return "Tool Strip"
        End Function
        ''' <summary>
        ''' Starts with a space to follow the product name and ends with vbCrLf so the list of names
        ''' starts on a new line.
        ''' </summary>
        Friend Shared Function MissingComponentsMessage() As String
            Return " cannot start; these components are missing:" & vbCrLf
        End Function
        Friend Shared Function MissingFilesMessage() As String
            Return " cannot start; these files are missing:" & vbCrLf
        End Function
        Friend Shared Function NEWEDITSEPARATORNAME() As String
            Return "NewEditSeparator"
        End Function
        Friend Shared Function NEWTASKBUTTONNAME() As String
            Return "NewTaskButton"
        End Function
        Friend Shared Function NEWTASKMENUITEMNAME() As String
            Return "NewTaskMenuItem"
        End Function
        Friend Shared Function NEWTASKMENUITEMTEXT() As String
            Return "&New Task..."
        End Function
        Friend Shared Function NEWTASKPREFIX() As String
            Return "New"
        End Function
        ''' <summary>
        ''' Wizard button caption. The &gt; points forward, matching PREVIOUSBUTTONTEXT.
        ''' </summary>
        Friend Shared Function NEXTBUTTONTEXT() As String
            Return "Next >"
        End Function
        Friend Shared Function NoItemsText() As String
            Return "No activity logs."
        End Function
        Friend Shared Function NoRemarksText() As String
            Return "No remarks"
        End Function
        Friend Shared Function OPENLOG() As String
            Return "Open Log"
        End Function
        Friend Shared Function OPENLOGMENUITEMNAME() As String
            Return "OpenLogMenuItem"
        End Function
        Friend Shared Function OPENLOGMENUITEMTEXT() As String
            Return "&Open Log"
        End Function
        Friend Shared Function OUTERSPLITCONTAINERNAME() As String
            Return "OuterSplitContainer"
        End Function
        Friend Shared Function PAGECOMPLETEITEM() As String
            Return "RemovePageFromCompletedList"
        End Function
        Friend Shared Function PAGECOMPLETELST() As String
            Return "RemovePagesFromCompletedList"
        End Function
        Friend Shared Function PAGECONFIGURATIONSTR() As String
            Return "Loading tasks..."
        End Function
        ''' <summary>
        ''' The trailing space separates it from the task name appended after it.
        ''' </summary>
        Friend Shared Function PAGEHISTORYLOADING() As String
            Return "Loading the history of "
        End Function
        Friend Shared Function PAGESELCHANGED() As String
            Return "TaskGrid_SelectionChanged"
        End Function
        Friend Shared Function PAGETITLEFIELD() As String
            Return "TaskType"
        End Function
        Friend Shared Function PrerequisiteErrorPrefix() As String
            Return " cannot start: "
        End Function
        Friend Shared Function PREVIOUSBUTTONTEXT() As String
            Return "< Previous"
        End Function
        ''' <summary>
        ''' Has one {0} for the running task's name.
        ''' </summary>
        Friend Shared Function PROCESSBUSYSTR() As String
            Return "The task {0} is still running. Close the program when it has ended."
        End Function
        ''' <summary>
        ''' Equals RequiredFile1 without its extension. Process.ProcessName and
        ''' Process.GetProcessesByName use names without the .exe extension.
        ''' </summary>
        Friend Shared Function PROCESSNAME() As String
            Return "SPListMTaskRunner"
        End Function
        Friend Shared Function PROCESSSTATUSCLOSING() As String
            Return "Closing..."
        End Function
        Friend Shared Function PROCESSSTATUSLOADINGHISTORYINFO() As String
            Return "Loading history..."
        End Function
        ''' <summary>
        ''' Status that AsyncProcess_MethodCompleted shows after every async action. StatusLabelText
        ''' holds the same word as the initial status.
        ''' </summary>
        Friend Shared Function PROCESSSTATUSREADY() As String
            Return "Ready"
        End Function
        ''' <summary>
        ''' Pairs with ClearAllFilter at the same cutoff, as described there.
        ''' </summary>
        Friend Shared Function RecentLogFilter() As String
            Return "StartTime >= "
        End Function
        Friend Shared Function RefreshAction() As String
            Return "Refresh"
        End Function
        Friend Shared Function RefreshButtonName() As String
            Return "RefreshButton"
        End Function
        Friend Shared Function RefreshButtonText() As String
            Return "Refresh"
        End Function
        Friend Shared Function REFRESHHISTORYSEPARATORNAME() As String
            Return "RefreshHistorySeparator"
        End Function
        Friend Shared Function REFRESHMENUITEMNAME() As String
            Return "RefreshMenuItem"
        End Function
        Friend Shared Function REFRESHMENUITEMTEXT() As String
            Return "&Refresh"
        End Function
        ''' <summary>
        ''' Action name queued after a new, edited, copied or deleted task. AsyncProcess_DoWork maps
        ''' it to LoadAllPageConfigurations.
        ''' </summary>
        Friend Shared Function REFRESHTASKS() As String
            Return "RefreshTasks"
        End Function
        Friend Shared Function RemarksColumnName() As String
            Return "RemarksColumn"
        End Function
        Friend Shared Function RemarksField() As String
            Return "Remarks"
        End Function
        Friend Shared Function REMOVINGPAGEHISTORY() As String
            Return "Removing task history..."
        End Function
        ''' <summary>
        ''' The runner that RunTask starts, located with Path.Combine under the application folder.
        ''' </summary>
        Friend Shared Function RequiredFile1() As String
            Return "SPListMTaskRunner.exe"
        End Function
        ''' <summary>
        ''' File name relative to the application folder, like RequiredFile1.
        ''' </summary>
        Friend Shared Function RequiredFile2() As String
            Return "SPListM.TaskWizard.dll"
        End Function
        Friend Shared Function RequiredFile3() As String
            Return "Pelvera.SPListM.dll"
        End Function
        Friend Shared Function RequiredFile4() As String
            Return "Pelvera.SPListM.Updating.dll"
        End Function
        Friend Shared Function RequiredFile5() As String
            Return "Pelvera.Office.SharePoint.Browsing.dll"
        End Function
        Friend Shared Function RequiredFile6() As String
            Return "Pelvera.Office.SharePoint.Remoting.dll"
        End Function
        Friend Shared Function RIGHTSPLITCONTAINERNAME() As String
            Return "RightSplitContainer"
        End Function
        ''' <summary>
        ''' Option text offered when choosing what to run.
        ''' </summary>
        Friend Shared Function RUNALLOPTION() As String
            Return "All"
        End Function
        Friend Shared Function RUNQUITSEPARATORNAME() As String
            Return "RunQuitSeparator"
        End Function
        ''' <summary>
        ''' Five placeholders, {0} through {4}. The formatting call must supply at least five
        ''' arguments, or String.Format throws FormatException.
        ''' </summary>
        Friend Shared Function RUNSUMMARYFORMAT() As String
            Return "Started: {0}" & vbCrLf & "Ended: {1} ({2})" & vbCrLf & "Status: {3}" & vbCrLf & "Run by: {4}"
        End Function
        ''' <summary>
        ''' Command key, equal to RUNTASKBUTTONTEXT.
        ''' </summary>
        Friend Shared Function RUNTASK() As String
            Return "Run Task"
        End Function
        Friend Shared Function RUNTASKBUTTONNAME() As String
            Return "RunTaskButton"
        End Function
        Friend Shared Function RUNTASKBUTTONTEXT() As String
            Return "Run Task"
        End Function
        Friend Shared Function RUNTASKMENUITEMNAME() As String
            Return "RunTaskMenuItem"
        End Function
        Friend Shared Function RUNTASKMENUITEMTEXT() As String
            Return "&Run Task"
        End Function
        ''' <summary>
        ''' Ends with a colon and space so a task name can follow.
        ''' </summary>
        Friend Shared Function SCHEDINPRIG() As String
            Return "Scheduled run in progress: "
        End Function
        Friend Shared Function SCHEDULELOGSOURCE() As String
            Return "Schedule"
        End Function
        Friend Shared Function SCHEDULERUNSEPARATORNAME() As String
            Return "ScheduleRunSeparator"
        End Function
        ''' <summary>
        ''' Command key that leads to ScheduleTask, which falls back to the wizard when no schedule
        ''' file loads.
        ''' </summary>
        Friend Shared Function SCHEDULETASK() As String
            Return "Schedule Task"
        End Function
        Friend Shared Function SCHEDULETASKMENUITEMNAME() As String
            Return "ScheduleTaskMenuItem"
        End Function
        Friend Shared Function SCHEDULETASKMENUITEMTEXT() As String
            Return "&Schedule Task..."
        End Function
        Friend Shared Function SearchLabelName() As String
            Return "SearchLabel"
        End Function
        Friend Shared Function SearchLabelText() As String
            Return "Logs of the last"
        End Function
        Friend Shared Function SELECTEDTASKNOITEMSTR() As String
            Return "Tasks"
        End Function
        Friend Shared Function SelectionChangedLogText() As String
            Return "ActivityGrid_SelectionChanged"
        End Function
        Friend Shared Function SelectRowText() As String
            Return "Select an activity log first."
        End Function
        Friend Shared Function SEPARATOR1NAME() As String
            Return "Separator1"
        End Function
        Friend Shared Function SEPARATOR2NAME() As String
            Return "Separator2"
        End Function
        Friend Shared Function SEPARATOR3NAME() As String
            Return "Separator3"
        End Function
        Friend Shared Function SHOWHISTORYVIEW() As String
            Return "ShowHistoryView"
        End Function
        Friend Shared Function SourceUserColumnName() As String
            Return "SourceUserColumn"
        End Function
        ''' <summary>
        ''' Store column for the account, which DisplayTaskSettings also shows.
        ''' </summary>
        Friend Shared Function SourceUserField() As String
            Return "SourceUser"
        End Function
        Friend Shared Function SourceUserHeader() As String
            Return "Source User"
        End Function
        ''' <summary>
        ''' COM ProgID, resolved through the registry at run time. Creating the object fails when
        ''' that component is not registered.
        ''' </summary>
        Friend Shared Function SpreadsheetProgId() As String
            Return "OWC11.Spreadsheet"
        End Function
        ''' <summary>
        ''' MainForm writes this accessor as STARTTIMECOLUMNNAME. VB matches names without regard to
        ''' case, so DeleteLog reads the start time from this column.
        ''' </summary>
        Friend Shared Function StartTimeColumnName() As String
            Return "StartTimeColumn"
        End Function
        Friend Shared Function StartTimeField() As String
            Return "StartTime"
        End Function
        Friend Shared Function StartTimeHeader() As String
            Return "Start Time"
        End Function
        Friend Shared Function StartTimeSort() As String
            Return "StartTime DESC"
        End Function
        ''' <summary>
        ''' Text shaped like the handler names of the VB application framework's Startup and
        ''' UnhandledException events, kept as plain strings.
        ''' </summary>
        Friend Shared Function StartupErrorTitle() As String
            Return "MyApplication_Startup"
        End Function
        Friend Shared Function STATUSBARNAME() As String
            Return "StatusBar"
        End Function
        Friend Shared Function STATUSBARTEXT() As String
            Return "Status Bar"
        End Function
        Friend Shared Function StatusLabelName() As String
            Return "StatusLabel"
        End Function
        Friend Shared Function StatusLabelText() As String
            Return "Ready"
        End Function
        ''' <summary>
        ''' Returns the Remarks column name, the same text as RemarksField.
        ''' </summary>
        Friend Shared Function STATUSSTR() As String
            Return "Remarks"
        End Function
        ''' <summary>
        ''' Returns the Unlock column name, the same text as UnlockField.
        ''' </summary>
        Friend Shared Function SUCCESSSTR() As String
            Return "Unlock"
        End Function
        Friend Shared Function SUFFIXSTR() As String
            Return "..."
        End Function
        ''' <summary>
        ''' Shown by IsTaskBusy, with {0} holding the formatted task name.
        ''' </summary>
        Friend Shared Function TASKBUSYSTR() As String
            Return "The task {0} is running."
        End Function
        Friend Shared Function TASKCOLUMNHEADER() As String
            Return "Tasks"
        End Function
        ''' <summary>
        ''' Joined with a quoted name and TASKFILTERSUFFIX; for example, Report gives TaskName =
        ''' 'Report' AND Unlock = False.
        ''' </summary>
        Friend Shared Function TASKFILTERPREFIX() As String
            Return "TaskName = "
        End Function
        ''' <summary>
        ''' Begins with a space so it can follow the closing quote of the name directly.
        ''' </summary>
        Friend Shared Function TASKFILTERSUFFIX() As String
            Return " AND Unlock = False"
        End Function
        Friend Shared Function TASKGRIDNAME() As String
            Return "TaskGrid"
        End Function
        ''' <summary>
        ''' Command key that opens the history view.
        ''' </summary>
        Friend Shared Function TASKHISTORY() As String
            Return "Task History"
        End Function
        Friend Shared Function TASKHISTORYBUTTONNAME() As String
            Return "TaskHistoryButton"
        End Function
        Friend Shared Function TASKHISTORYMENUITEMNAME() As String
            Return "TaskHistoryMenuItem"
        End Function
        Friend Shared Function TASKHISTORYMENUITEMTEXT() As String
            Return "&Task History"
        End Function
        ''' <summary>
        ''' Image key. It must match a key in the task image list loaded from TASKIMAGESSTREAMKEY.
        ''' </summary>
        Friend Shared Function TASKIMAGEKEY0() As String
            Return "Task"
        End Function
        Friend Shared Function TASKIMAGEKEY1() As String
            Return "NewTask"
        End Function
        Friend Shared Function TASKIMAGEKEY2() As String
            Return "RunningTask"
        End Function
        Friend Shared Function TASKIMAGESSTREAMKEY() As String
            Return "TaskImages.ImageStream"
        End Function
        Friend Shared Function TASKLISTNAME() As String
            Return "TaskList"
        End Function
        Friend Shared Function TaskNameColumnName() As String
            Return "TaskNameColumn"
        End Function
        Friend Shared Function TaskNameField() As String
            Return "TaskName"
        End Function
        Friend Shared Function TaskNameHeader() As String
            Return "Task Name"
        End Function
        ''' <summary>
        ''' Windows compares file names without regard to case, so this names the same file as
        ''' details.xml.
        ''' </summary>
        Friend Shared Function TASKSETTINGFILENAME() As String
            Return "Details.XML"
        End Function
        ''' <summary>
        ''' Filled by DisplayTaskSettings with name, type, scheduled flag, account and settings
        ''' path, in that order.
        ''' </summary>
        Friend Shared Function TASKSETTINGSFORMAT() As String
            Return "Task: {0}" & vbCrLf & "Type: {1}" & vbCrLf & "Scheduled: {2}" & vbCrLf & "Runs as: {3}" & vbCrLf & "Settings: {4}"
        End Function
        Friend Shared Function TaskSettingsLogSource() As String
            Return "ActivityLogForm"
        End Function
        Friend Shared Function TaskSettingsLogText() As String
            Return "OnActivated"
        End Function
        Friend Shared Function TASKSMENUNAME() As String
            Return "TasksMenu"
        End Function
        Friend Shared Function TASKSMENUTEXT() As String
            Return "&Tasks"
        End Function
        Friend Shared Function TaskTypeColumnName() As String
            Return "TaskTypeColumn"
        End Function
        Friend Shared Function TaskTypeField() As String
            Return "TaskType"
        End Function
        Friend Shared Function TaskTypeHeader() As String
            Return "Task Type"
        End Function
        Friend Shared Function ToolBarName() As String
            Return "ToolBar"
        End Function
        Friend Shared Function ToolBarSeparatorName() As String
            Return "ToolBarSeparator"
        End Function
        Friend Shared Function ToolBarText() As String
            Return "Tool Bar"
        End Function
        Friend Shared Function TOOLSTRIPTEXT() As String
            Return "Tool Strip"
        End Function
        Friend Shared Function UnexpectedErrorMessage() As String
            Return "An unexpected error occurred: "
        End Function
        Friend Shared Function UnhandledErrorTitle() As String
            Return "MyApplication_UnhandledException"
        End Function
        Friend Shared Function UnlockCheckBoxName() As String
            Return "UnlockCheckBox"
        End Function
        Friend Shared Function UnlockCheckBoxText() As String
            Return "Unlock"
        End Function
        Friend Shared Function UnlockColumnName() As String
            Return "UnlockColumn"
        End Function
        ''' <summary>
        ''' Boolean store column that the Unlock = False filters above test.
        ''' </summary>
        Friend Shared Function UnlockField() As String
            Return "Unlock"
        End Function
        Friend Shared Function URLLISTGENERATORMENUITEMNAME() As String
            Return "UrlListGeneratorMenuItem"
        End Function
        Friend Shared Function URLLISTGENERATORMENUITEMTEXT() As String
            Return "&URL List Generator..."
        End Function
        ''' <summary>
        ''' Command key with a space. ViewDetailsAction returns a different text without the space,
        ''' so the two are not interchangeable in the dispatcher.
        ''' </summary>
        Friend Shared Function VIEWDETAILS() As String
            Return "View Details"
        End Function
        Friend Shared Function ViewDetailsAction() As String
            Return "ViewDetails"
        End Function
        Friend Shared Function ViewDetailsButtonName() As String
            Return "ViewDetailsButton"
        End Function
        Friend Shared Function ViewDetailsButtonText() As String
            Return "View Details"
        End Function
        ''' <summary>
        ''' Command key, equal to VIEWHISTORYBUTTONTEXT. The history window it opens is followed by
        ''' a history reload.
        ''' </summary>
        Friend Shared Function VIEWHISTORY() As String
            Return "View History"
        End Function
        Friend Shared Function VIEWHISTORYBUTTONNAME() As String
            Return "ViewHistoryButton"
        End Function
        Friend Shared Function VIEWHISTORYBUTTONTEXT() As String
            Return "View History"
        End Function
        Friend Shared Function VIEWHISTORYMENUITEMNAME() As String
            Return "ViewHistoryMenuItem"
        End Function
        Friend Shared Function VIEWHISTORYMENUITEMTEXT() As String
            Return "&View History"
        End Function
        Friend Shared Function VIEWLOGMENUITEMNAME() As String
            Return "ViewLogMenuItem"
        End Function
        Friend Shared Function VIEWLOGMENUITEMTEXT() As String
            Return "View &Log..."
        End Function
        Friend Shared Function VIEWMENUITEMNAME() As String
            Return "ViewMenuItem"
        End Function
        Friend Shared Function VIEWMENUITEMTEXT() As String
            Return "&View"
        End Function
        ''' <summary>
        ''' Returns a method name rather than an error text, in the same pattern as the other
        ''' method-name strings.
        ''' </summary>
        Friend Shared Function WRITEERR() As String
            Return "IsPageSelectedForProcessing"
        End Function
        Friend Shared Function aaa() As String
            Return Nothing
        End Function
        Friend Shared Function aab() As String
            Return Nothing
        End Function
        Friend Shared Function aac() As String
            Return Nothing
        End Function
        Friend Shared Function aad() As String
            Return Nothing
        End Function
        Friend Shared Function aae() As String
            Return Nothing
        End Function
        Friend Shared Function aaf() As String
            Return Nothing
        End Function
        Friend Shared Function aag() As String
            Return Nothing
        End Function
        Friend Shared Function aah() As String
            Return Nothing
        End Function
        Friend Shared Function aai() As String
            Return Nothing
        End Function
        Friend Shared Function aaj() As String
            Return Nothing
        End Function
        Friend Shared Function aak() As String
            Return Nothing
        End Function
        Friend Shared Function aal() As String
            Return Nothing
        End Function
        Friend Shared Function aam() As String
            Return Nothing
        End Function
        Friend Shared Function aan() As String
            Return Nothing
        End Function
        Friend Shared Function aao() As String
            Return Nothing
        End Function
        Friend Shared Function aap() As String
            Return Nothing
        End Function
        Friend Shared Function aaq() As String
            Return Nothing
        End Function
        Friend Shared Function aar() As String
            Return Nothing
        End Function
        Friend Shared Function aas() As String
            Return Nothing
        End Function
        Friend Shared Function aat() As String
            Return Nothing
        End Function
        Friend Shared Function aau() As String
            Return Nothing
        End Function
        Friend Shared Function aav() As String
            Return Nothing
        End Function
        Friend Shared Function aaw() As String
            Return Nothing
        End Function
        Friend Shared Function aax() As String
            Return Nothing
        End Function
        Friend Shared Function aay() As String
            Return Nothing
        End Function
        Friend Shared Function aaz() As String
            Return Nothing
        End Function
        Friend Shared Function abg() As String
            Return Nothing
        End Function
        Friend Shared Function abj() As String
            Return Nothing
        End Function
        Friend Shared Function aen() As String
            Return Nothing
        End Function
        Friend Shared Function aeo() As String
            Return Nothing
        End Function
        Friend Shared Function aep() As String
            Return Nothing
        End Function
        Friend Shared Function aeq() As String
            Return Nothing
        End Function
        Friend Shared Function aer() As String
            Return Nothing
        End Function
        Friend Shared Function aes() As String
            Return Nothing
        End Function
        Friend Shared Function aet() As String
            Return Nothing
        End Function
        Friend Shared Function aeu() As String
            Return Nothing
        End Function
        Friend Shared Function aev() As String
            Return Nothing
        End Function
        Friend Shared Function aew() As String
            Return Nothing
        End Function
        Friend Shared Function aex() As String
            Return Nothing
        End Function
        Friend Shared Function aey() As String
            Return Nothing
        End Function
        Friend Shared Function aez() As String
            Return Nothing
        End Function
        Friend Shared Function afa() As String
            Return Nothing
        End Function
        Friend Shared Function afb() As String
            Return Nothing
        End Function
        Friend Shared Function afc() As String
            Return Nothing
        End Function
        Friend Shared Function afd() As String
            Return Nothing
        End Function
        Friend Shared Function afe() As String
            Return Nothing
        End Function
        Friend Shared Function aff() As String
            Return Nothing
        End Function
        Friend Shared Function afg() As String
            Return Nothing
        End Function
        Friend Shared Function afh() As String
            Return Nothing
        End Function
        Friend Shared Function afi() As String
            Return Nothing
        End Function
        Friend Shared Function afj() As String
            Return Nothing
        End Function
        Friend Shared Function afk() As String
            Return Nothing
        End Function
        Friend Shared Function afl() As String
            Return Nothing
        End Function
        Friend Shared Function afm() As String
            Return Nothing
        End Function
        Friend Shared Function afn() As String
            Return Nothing
        End Function
        Friend Shared Function afo() As String
            Return Nothing
        End Function
        Friend Shared Function afp() As String
            Return Nothing
        End Function
        Friend Shared Function afq() As String
            Return Nothing
        End Function
        Friend Shared Function afr() As String
            Return Nothing
        End Function
        Friend Shared Function afs() As String
            Return Nothing
        End Function
        Friend Shared Function aft() As String
            Return Nothing
        End Function
        Friend Shared Function afu() As String
            Return Nothing
        End Function
        Friend Shared Function afv() As String
            Return Nothing
        End Function
        Friend Shared Function afw() As String
            Return Nothing
        End Function
        Friend Shared Function afx() As String
            Return Nothing
        End Function
        Friend Shared Function amk() As String
            Return Nothing
        End Function
        Friend Shared Function mu() As String
            Return Nothing
        End Function
        Friend Shared Function qo() As String
            Return Nothing
        End Function
        Friend Shared Function rb() As String
            Return Nothing
        End Function
        Friend Shared Function rd() As String
            Return Nothing
        End Function
        Friend Shared Function sw() As String
            Return Nothing
        End Function
        Friend Shared Function vu() As String
            Return Nothing
        End Function
        Friend Shared Function vx() As String
            Return Nothing
        End Function
        Friend Shared Function we() As String
            Return Nothing
        End Function
        Friend Shared Function xq() As String
            Return Nothing
        End Function
        Friend Shared Function yr() As String
            Return Nothing
        End Function
        Friend Shared Function ys() As String
            Return Nothing
        End Function
        Friend Shared Function yt() As String
            Return Nothing
        End Function
        Friend Shared Function zn() As String
            Return Nothing
        End Function
        Friend Shared Function zo() As String
            Return Nothing
        End Function
        Friend Shared Function zp() As String
            Return Nothing
        End Function
        Friend Shared Function zq() As String
            Return Nothing
        End Function
        Friend Shared Function zr() As String
            Return Nothing
        End Function
        Friend Shared Function zs() As String
            Return Nothing
        End Function
        Friend Shared Function zt() As String
            Return Nothing
        End Function
        Friend Shared Function zu() As String
            Return Nothing
        End Function
        Friend Shared Function zv() As String
            Return Nothing
        End Function
        Friend Shared Function zw() As String
            Return Nothing
        End Function
        Friend Shared Function zx() As String
            Return Nothing
        End Function
        Friend Shared Function zy() As String
            Return Nothing
        End Function
        Friend Shared Function zz() As String
            Return Nothing
        End Function
    End Class
End Namespace
