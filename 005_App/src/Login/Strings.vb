Namespace Login
    ''' <summary>
    ''' Names, keys and texts of the browsing controls and dialogs. The CAML pieces build the
    ''' filter editor's Where element and the list queries' OrderBy; the short obfuscated
    ''' accessors at the end hide their text: they return Nothing.
    ''' </summary>
    Friend NotInheritable Class Strings
        ''' <summary>
        ''' Inside namespace Login the name Strings binds to this class before the default-imported
        ''' Microsoft.VisualBasic.Strings module, so code here that wants that module's functions,
        ''' such as Left or Mid, must write Microsoft.VisualBasic.Strings in full; AddButtonName is
        ''' a control name, kept apart from its caption.
        ''' </summary>
        Friend Shared Function AddButtonName() As String
            Return "AddButton"
        End Function
        ''' <summary>
        ''' The control named AddButton is captioned And, and the one named RemoveButton is
        ''' captioned Or, so the names do not describe the captions; in CAML each And or Or element
        ''' joins exactly two child conditions.
        ''' </summary>
        Friend Shared Function AddButtonText() As String
            Return "And"
        End Function
        Friend Shared Function BannerLabelName() As String
            Return "lblBanner"
        End Function
        ''' <summary>
        ''' BannerLabelText has a lower-case s, while SiteBrowseDialogText reads Select a Site, so
        ''' comparing the two with = gives False under the default Option Compare Binary.
        ''' </summary>
        Friend Shared Function BannerLabelText() As String
            Return "Select a site"
        End Function
        Friend Shared Function BannerPanelName() As String
            Return "BannerPanel"
        End Function
        ''' <summary>
        ''' BooleanKind and DateTimeKind spell the field type names used in a SharePoint field's
        ''' Type attribute, which are also the .NET type names Boolean and DateTime.
        ''' </summary>
        Friend Shared Function BooleanKind() As String
            Return "Boolean"
        End Function
        Friend Shared Function ButtonPanelName() As String
            Return "ButtonPanel"
        End Function
        Friend Shared Function CancelButtonName() As String
            Return "CancelButton"
        End Function
        Friend Shared Function CancelButtonText() As String
            Return "Cancel"
        End Function
        ''' <summary>
        ''' TagOpen &amp; Eq &amp; TagClose gives &lt;Eq&gt;, and ClosingTagOpen &amp; Eq &amp;
        ''' TagClose gives &lt;/Eq&gt;, so these three pieces open and close any element name placed
        ''' between them.
        ''' </summary>
        Friend Shared Function ClosingTagOpen() As String
            Return "</"
        End Function
        Friend Shared Function CollectingStatus() As String
            Return "Collecting users and groups..."
        End Function
        Friend Shared Function ColumnClickError() As String
            Return "OnColumnClick"
        End Function
        ''' <summary>
        ''' SharePoint's Lists web service prefixes ows_ to each field's internal name in the
        ''' attributes of a returned row, so the Title field arrives as ows_Title; TagArgument is
        ''' this prefix followed by ID.
        ''' </summary>
        Friend Shared Function ColumnPrefix() As String
            Return "ows_"
        End Function
        Friend Shared Function CompletedLogCategory() As String
            Return "UpdateUiWorkerCompleted"
        End Function
        Friend Shared Function CompletedLogSource() As String
            Return "ExportForm"
        End Function
        Friend Shared Function ConditionLabelName() As String
            Return "label3"
        End Function
        ''' <summary>
        ''' ConditionTag and ConditionText both return Condition, but through separate accessors, so
        ''' changing the text of one does not change the other.
        ''' </summary>
        Friend Shared Function ConditionTag() As String
            Return "Condition"
        End Function
        Friend Shared Function ConditionText() As String
            Return "Condition"
        End Function
        ''' <summary>
        ''' ConditionTextMiddle and ConditionTextValue are each a single space; placed after a field
        ''' name and after an operator caption, they turn Title, = and Report into Title = Report.
        ''' </summary>
        Friend Shared Function ConditionTextMiddle() As String
            Return " "
        End Function
        Friend Shared Function ConditionTextStart() As String
            Return ""
        End Function
        Friend Shared Function ConditionTextValue() As String
            Return " "
        End Function
        Friend Shared Function ConfirmCloseMessage() As String
            Return "The export is still running. Do you want to stop it and close?"
        End Function
        Friend Shared Function ConfirmStopMessage() As String
            Return "Do you want to stop the export?"
        End Function
        Friend Shared Function ConfirmStopTitle() As String
            Return "Stop Export"
        End Function
        ''' <summary>
        ''' Last Name contains a space, as a display name does; a FieldRef Name attribute takes a
        ''' field's internal name, in which SharePoint writes a space as _x0020_.
        ''' </summary>
        Friend Shared Function ContactFieldName() As String
            Return "Last Name"
        End Function
        ''' <summary>
        ''' ContinuingStatus and ExportingMessage both return Exporting...; identical literals are
        ''' interned, so both calls return the same string instance, yet editing one accessor leaves
        ''' the other unchanged.
        ''' </summary>
        Friend Shared Function ContinuingStatus() As String
            Return "Exporting..."
        End Function
        Friend Shared Function ControlName() As String
            Return "RequestEditorControl"
        End Function
        Friend Shared Function CreateFolderPrompt() As String
            Return "The folder does not exist. Do you want to create it?"
        End Function
        ''' <summary>
        ''' Joining a four-digit year, a two-digit month and a two-digit day with this separator
        ''' gives the yyyy-MM-dd order used by ISO 8601 dates.
        ''' </summary>
        Friend Shared Function DateSeparator() As String
            Return "-"
        End Function
        Friend Shared Function DateTimeKind() As String
            Return "DateTime"
        End Function
        ''' <summary>
        ''' Title is the internal name of the default text field of a SharePoint list, and it is
        ''' also the caption ShowByTitleOptionText returns; the two are separate accessors.
        ''' </summary>
        Friend Shared Function DefaultFieldName() As String
            Return "Title"
        End Function
        ''' <summary>
        ''' DefaultOrderBy equals OrderByPrefix &amp; FileLeafRef &amp; OrderBySuffix; FileLeafRef
        ''' is the SharePoint field that holds an item's file or folder name, and the FieldRef has
        ''' no Ascending attribute, so CAML sorts by that name ascending.
        ''' </summary>
        Friend Shared Function DefaultOrderBy() As String
            Return "<OrderBy><FieldRef Name='FileLeafRef' /></OrderBy>"
        End Function
        ''' <summary>
        ''' The row limits are returned as text, 100 here and 1000 for DocumentRowLimit and
        ''' FolderRowLimit, so they can go into query text unchanged; Integer.Parse turns them into
        ''' the numbers 100 and 1000.
        ''' </summary>
        Friend Shared Function DefaultRowLimit() As String
            Return "100"
        End Function
        Friend Shared Function DeleteFailedLogText() As String
            Return "The incomplete export file could not be deleted."
        End Function
        ''' <summary>
        ''' DialogFontName and FontName both return Tahoma through separate accessors, so a font
        ''' change must be made in each.
        ''' </summary>
        Friend Shared Function DialogFontName() As String
            Return "Tahoma"
        End Function
        ''' <summary>
        ''' DocumentCollectorLogMessage, FolderCollectorLogMessage and LogMessage all return
        ''' OnCollect; only their sources, DocumentCollector, FolderCollector and
        ''' DirectoryRequestCallback, tell the log entries apart.
        ''' </summary>
        Friend Shared Function DocumentCollectorLogMessage() As String
            Return "OnCollect"
        End Function
        Friend Shared Function DocumentCollectorLogSource() As String
            Return "DocumentCollector"
        End Function
        Friend Shared Function DocumentRowLimit() As String
            Return "1000"
        End Function
        Friend Shared Function DoubleClickError() As String
            Return "OnDoubleClick"
        End Function
        Friend Shared Function ExplorerViewName() As String
            Return "ExplorerView"
        End Function
        Friend Shared Function ExplorerViewResultId() As String
            Return "00000000-0000-0000-0000-000000000000"
        End Function
        ''' <summary>
        ''' ExportedPrefix, a count of 42 and ExportedSuffix read Export completed: 42 items
        ''' exported. with a final period, whereas 42 followed by ItemsExportedSuffix reads 42 items
        ''' exported without one.
        ''' </summary>
        Friend Shared Function ExportedPrefix() As String
            Return "Export completed: "
        End Function
        Friend Shared Function ExportedSuffix() As String
            Return " items exported."
        End Function
        Friend Shared Function ExportIdleStatus() As String
            Return "Ready"
        End Function
        Friend Shared Function ExportingMessage() As String
            Return "Exporting..."
        End Function
        ''' <summary>
        ''' ExportLogSource and CompletedLogSource both return ExportForm, so entries from both
        ''' share one source and differ only by a category such as CompletedLogCategory.
        ''' </summary>
        Friend Shared Function ExportLogSource() As String
            Return "ExportForm"
        End Function
        Friend Shared Function ExportPathRequiredMessage() As String
            Return "Enter the file to export to."
        End Function
        ''' <summary>
        ''' The text ends in a space and has no period, so a path follows directly: with out.csv
        ''' appended it reads The export was saved to out.csv.
        ''' </summary>
        Friend Shared Function ExportSavedMessage() As String
            Return "The export was saved to "
        End Function
        Friend Shared Function ExportStartingStatus() As String
            Return "Starting the export..."
        End Function
        Friend Shared Function ExtensionRequiredMessage() As String
            Return "The file name needs an extension, such as .csv."
        End Function
        ''' <summary>
        ''' TrueText and FalseText equal Boolean.TrueString and Boolean.FalseString, the texts
        ''' Boolean.ToString returns, so True.ToString() = TrueText() holds; under Option Compare
        ''' Binary the match is case-sensitive, so TRUE would not match.
        ''' </summary>
        Friend Shared Function FalseText() As String
            Return "False"
        End Function
        Friend Shared Function FieldLabelName() As String
            Return "label1"
        End Function
        Friend Shared Function FieldLabelText() As String
            Return "Field"
        End Function
        ''' <summary>
        ''' FieldRefStart, a field name and FieldRefEnd make &lt;FieldRef Name='Title' /&gt;; the
        ''' name sits inside single quotes, so its text must not hold an unescaped apostrophe.
        ''' </summary>
        Friend Shared Function FieldRefEnd() As String
            Return "' />"
        End Function
        Friend Shared Function FieldRefStart() As String
            Return "<FieldRef Name='"
        End Function
        ''' <summary>
        ''' FileMissingPrefix, out.csv and FileMissingSuffix give The file out.csv was not found.;
        ''' OpenFailedPrefix holds the same The file text and is followed by a path,
        ''' OpenFailedSeparator and an error message.
        ''' </summary>
        Friend Shared Function FileMissingPrefix() As String
            Return "The file "
        End Function
        Friend Shared Function FileMissingSuffix() As String
            Return " was not found."
        End Function
        Friend Shared Function FileNameRequiredMessage() As String
            Return "Enter a file name."
        End Function
        Friend Shared Function FolderCollectorLogMessage() As String
            Return "OnCollect"
        End Function
        Friend Shared Function FolderCollectorLogSource() As String
            Return "FolderCollector"
        End Function
        Friend Shared Function FolderRowLimit() As String
            Return "1000"
        End Function
        Friend Shared Function FontName() As String
            Return "Tahoma"
        End Function
        Friend Shared Function FullPathRequiredMessage() As String
            Return "Enter the full path of the file."
        End Function
        Friend Shared Function GroupBoxName() As String
            Return "GroupBox1"
        End Function
        ''' <summary>
        ''' HostMarker and PathSeparator both return /, and HostPrefix returns ~; each is a
        ''' one-character String, so where a Char is needed its first character, as in
        ''' PathSeparator()(0), must be taken.
        ''' </summary>
        Friend Shared Function HostMarker() As String
            Return "/"
        End Function
        Friend Shared Function HostPrefix() As String
            Return "~"
        End Function
        ''' <summary>
        ''' $this.Icon is the key under which the Windows Forms designer stores a form's icon in its
        ''' resources, read back with ComponentResourceManager.GetObject.
        ''' </summary>
        Friend Shared Function IconResourceKey() As String
            Return "$this.Icon"
        End Function
        Friend Shared Function InvalidFilterError() As String
            Return "The filter is not valid."
        End Function
        Friend Shared Function InvalidPathTitle() As String
            Return "Invalid Path"
        End Function
        Friend Shared Function ItemsExportedSuffix() As String
            Return " items exported"
        End Function
        ''' <summary>
        ''' ColumnClickError, DoubleClickError, KeyDownError and KeyUpError hold the Windows Forms
        ''' method names OnColumnClick, OnDoubleClick, OnKeyDown and OnKeyUp, not error messages.
        ''' </summary>
        Friend Shared Function KeyDownError() As String
            Return "OnKeyDown"
        End Function
        Friend Shared Function KeyUpError() As String
            Return "OnKeyUp"
        End Function
        Friend Shared Function LoadFieldsTitle() As String
            Return "Load Fields"
        End Function
        Friend Shared Function LoadingFieldsMessage() As String
            Return "Loading the fields..."
        End Function
        ''' <summary>
        ''' LoadingFolderStatus and LoadingSiteStatus end in a space so that a name and StatusSuffix
        ''' can follow: LoadingSiteStatus &amp; Projects &amp; StatusSuffix reads Loading the site
        ''' Projects...
        ''' </summary>
        Friend Shared Function LoadingFolderStatus() As String
            Return "Loading the folder "
        End Function
        Friend Shared Function LoadingSiteStatus() As String
            Return "Loading the site "
        End Function
        Friend Shared Function LogMessage() As String
            Return "OnCollect"
        End Function
        Friend Shared Function LogSource() As String
            Return "DirectoryRequestCallback"
        End Function
        Friend Shared Function MainLayoutName() As String
            Return "MainLayout"
        End Function
        ''' <summary>
        ''' NameColumnHeader and NameColumnText both return Name, while NameColumnName returns
        ''' NameColumn, the control name; only the first two are meant to be seen.
        ''' </summary>
        Friend Shared Function NameColumnHeader() As String
            Return "Name"
        End Function
        Friend Shared Function NameColumnName() As String
            Return "NameColumn"
        End Function
        Friend Shared Function NameColumnText() As String
            Return "Name"
        End Function
        Friend Shared Function NoParentMessage() As String
            Return "The selected condition has no parent."
        End Function
        Friend Shared Function NoValueKind() As String
            Return "NoValue"
        End Function
        Friend Shared Function OkButtonName() As String
            Return "OkButton"
        End Function
        Friend Shared Function OkButtonText() As String
            Return "OK"
        End Function
        Friend Shared Function OpenFailedLogText() As String
            Return "The export file could not be opened."
        End Function
        Friend Shared Function OpenFailedPrefix() As String
            Return "The file "
        End Function
        Friend Shared Function OpenFailedSeparator() As String
            Return " could not be opened: "
        End Function
        Friend Shared Function OpeningFileStatus() As String
            Return "Opening the file..."
        End Function
        Friend Shared Function Operator10Text() As String
            Return "Is Not Null"
        End Function
        Friend Shared Function Operator10Value() As String
            Return "IsNotNull"
        End Function
        ''' <summary>
        ''' Each OperatorNText is the caption shown, and each OperatorNValue is the CAML comparison
        ''' element of the same N: = is Eq, &lt;&gt; is Neq, &lt;= is Leq and &gt;= is Geq, while
        ''' Operator3Value Lt and Operator5Value Gt are the strict comparisons.
        ''' </summary>
        Friend Shared Function Operator1Text() As String
            Return "="
        End Function
        Friend Shared Function Operator1Value() As String
            Return "Eq"
        End Function
        Friend Shared Function Operator2Text() As String
            Return "<>"
        End Function
        Friend Shared Function Operator2Value() As String
            Return "Neq"
        End Function
        Friend Shared Function Operator3Value() As String
            Return "Lt"
        End Function
        ''' <summary>
        ''' The captions &lt;= and &lt;&gt; contain angle brackets, so they would need escaping as
        ''' &amp;lt; if written into XML as text; the CAML side uses the element names Leq and Neq
        ''' instead.
        ''' </summary>
        Friend Shared Function Operator4Text() As String
            Return "<="
        End Function
        Friend Shared Function Operator4Value() As String
            Return "Leq"
        End Function
        Friend Shared Function Operator5Value() As String
            Return "Gt"
        End Function
        Friend Shared Function Operator6Text() As String
            Return ">="
        End Function
        Friend Shared Function Operator6Value() As String
            Return "Geq"
        End Function
        ''' <summary>
        ''' Operator7Text and Operator7Value are both Contains, and Operator8Text is BeginsWith, the
        ''' CAML element name itself, so for these operators the caption and the element name are
        ''' the same text.
        ''' </summary>
        Friend Shared Function Operator7Text() As String
            Return "Contains"
        End Function
        Friend Shared Function Operator7Value() As String
            Return "Contains"
        End Function
        Friend Shared Function Operator8Text() As String
            Return "BeginsWith"
        End Function
        ''' <summary>
        ''' Operator9 and Operator10 are the CAML IsNull and IsNotNull tests, which hold only a
        ''' FieldRef and no Value element, unlike the comparisons above.
        ''' </summary>
        Friend Shared Function Operator9Text() As String
            Return "Is Null"
        End Function
        Friend Shared Function Operator9Value() As String
            Return "IsNull"
        End Function
        Friend Shared Function OperatorComboName() As String
            Return "OperatorCombo"
        End Function
        Friend Shared Function OperatorTag() As String
            Return "Operator"
        End Function
        ''' <summary>
        ''' OrderByPrefix &amp; Modified &amp; OrderBySuffix gives &lt;OrderBy&gt;&lt;FieldRef
        ''' Name='Modified' /&gt;&lt;/OrderBy&gt;, the same form as DefaultOrderBy with another
        ''' field between the quotes.
        ''' </summary>
        Friend Shared Function OrderByPrefix() As String
            Return "<OrderBy><FieldRef Name='"
        End Function
        Friend Shared Function OrderBySuffix() As String
            Return "' /></OrderBy>"
        End Function
        Friend Shared Function OrderColumnHeader() As String
            Return "Order"
        End Function
        Friend Shared Function OrderColumnName() As String
            Return "OrderColumn"
        End Function
        Friend Shared Function PathDelimiter() As String
            Return "#"
        End Function
        Friend Shared Function PathSeparator() As String
            Return "/"
        End Function
        Friend Shared Function PickerFormName() As String
            Return "PickerForm"
        End Function
        Friend Shared Function PickerFormTitle() As String
            Return "Select Items"
        End Function
        Friend Shared Function RemoveButtonName() As String
            Return "RemoveButton"
        End Function
        Friend Shared Function RemoveButtonText() As String
            Return "Or"
        End Function
        Friend Shared Function ResultsGridName() As String
            Return "ResultsGrid"
        End Function
        Friend Shared Function RetryMessage() As String
            Return "Retrying..."
        End Function
        ''' <summary>
        ''' RootNodeReadError, RootNodeReloadError and RootNodeSetError differ only in the verb,
        ''' which names the step on the root node that failed.
        ''' </summary>
        Friend Shared Function RootNodeReadError() As String
            Return "The root node could not be read."
        End Function
        Friend Shared Function RootNodeReloadError() As String
            Return "The root node could not be reloaded."
        End Function
        Friend Shared Function RootNodeSetError() As String
            Return "The root node could not be set."
        End Function
        ''' <summary>
        ''' RootNodeXml is an empty element named by RootNodeText; conditions built from the pieces
        ''' in this class go between its tags, as in &lt;Where&gt;&lt;Eq&gt;&lt;FieldRef
        ''' Name='Title' /&gt;&lt;Value
        ''' Type='Text'&gt;Report&lt;/Value&gt;&lt;/Eq&gt;&lt;/Where&gt;.
        ''' </summary>
        Friend Shared Function RootNodeText() As String
            Return "Where"
        End Function
        Friend Shared Function RootNodeXml() As String
            Return "<Where></Where>"
        End Function
        Friend Shared Function RuleTreeName() As String
            Return "RuleTree"
        End Function
        Friend Shared Function SanityCheckLogCategory() As String
            Return "SanityCheck"
        End Function
        Friend Shared Function SelectColumnHeader() As String
            Return "Select"
        End Function
        Friend Shared Function SelectColumnName() As String
            Return "SelectColumn"
        End Function
        Friend Shared Function SelectionPrefix() As String
            Return ""
        End Function
        ''' <summary>
        ''' ;# is the delimiter SharePoint uses in lookup and multi-choice field text, as in
        ''' 3;#Report, where an ID precedes the value; SelectionSuffix and Separator return the same
        ''' ;# through separate accessors.
        ''' </summary>
        Friend Shared Function SelectionSuffix() As String
            Return ";#"
        End Function
        Friend Shared Function Separator() As String
            Return ";#"
        End Function
        Friend Shared Function ShowByNameOptionName() As String
            Return "ShowByNameOption"
        End Function
        Friend Shared Function ShowByNameOptionText() As String
            Return "Name"
        End Function
        Friend Shared Function ShowByTitleOptionName() As String
            Return "ShowByTitleOption"
        End Function
        Friend Shared Function ShowByTitleOptionText() As String
            Return "Title"
        End Function
        Friend Shared Function ShowSitesByLabelName() As String
            Return "ShowSitesByLabel"
        End Function
        Friend Shared Function ShowSitesByLabelText() As String
            Return "Show sites by:"
        End Function
        Friend Shared Function SiteBrowseDialogName() As String
            Return "SiteBrowseDialog"
        End Function
        Friend Shared Function SiteBrowseDialogText() As String
            Return "Select a Site"
        End Function
        Friend Shared Function SiteListViewLogSource() As String
            Return "SiteListView"
        End Function
        Friend Shared Function SourceComboName() As String
            Return "SourceCombo"
        End Function
        Friend Shared Function StatusLabelName() As String
            Return "StatusLabel"
        End Function
        Friend Shared Function StatusLabelText() As String
            Return "Ready"
        End Function
        Friend Shared Function StatusSuffix() As String
            Return "..."
        End Function
        Friend Shared Function StoppedStatus() As String
            Return "Export stopped."
        End Function
        Friend Shared Function StoppingStatus() As String
            Return "Stopping..."
        End Function
        ''' <summary>
        ''' ows_ID is ColumnPrefix followed by ID, the name of the attribute that carries an item's
        ''' ID in a row returned by the Lists web service.
        ''' </summary>
        Friend Shared Function TagArgument() As String
            Return "ows_ID"
        End Function
        Friend Shared Function TagClose() As String
            Return ">"
        End Function
        Friend Shared Function TagMemberName() As String
            Return "Item"
        End Function
        Friend Shared Function TagOpen() As String
            Return "<"
        End Function
        Friend Shared Function TemporaryNodeText() As String
            Return "Loading..."
        End Function
        ''' <summary>
        ''' ToolTipTitleLabel has no leading line break, while ToolTipNameLabel and ToolTipUrlLabel
        ''' begin with vbCrLf, so the Title, Name and URL parts joined in that order make three
        ''' lines starting with Title:.
        ''' </summary>
        Friend Shared Function ToolTipNameLabel() As String
            Return vbCrLf & "Name: "
        End Function
        Friend Shared Function ToolTipTitleLabel() As String
            Return "Title: "
        End Function
        Friend Shared Function ToolTipUrlLabel() As String
            Return vbCrLf & "URL: "
        End Function
        ''' <summary>
        ''' The four traversal texts run from widest to narrowest: every folder and file at every
        ''' level, the files at every level, the folders at every level, and the top-level folders
        ''' only.
        ''' </summary>
        Friend Shared Function TraversalAllDescription() As String
            Return "All folders and files of the library, at every level."
        End Function
        Friend Shared Function TraversalFilesDescription() As String
            Return "The files in the folders at every level."
        End Function
        Friend Shared Function TraversalLevel1AllDescription() As String
            Return "The folders at every level."
        End Function
        Friend Shared Function TraversalLevel1Description() As String
            Return "The folders of the top level only."
        End Function
        Friend Shared Function TrueText() As String
            Return "True"
        End Function
        Friend Shared Function UrlOptionRequiredMessage() As String
            Return "Choose the kind of URL to export."
        End Function
        ''' <summary>
        ''' ValueComboBoxName, ValueDatePickerName and ValueTextBoxName are three control names;
        ''' each shares the Value prefix with ValueLabelName and ValuePanelName.
        ''' </summary>
        Friend Shared Function ValueComboBoxName() As String
            Return "ValueComboBox"
        End Function
        Friend Shared Function ValueDatePickerName() As String
            Return "ValueDatePicker"
        End Function
        Friend Shared Function ValueEnd() As String
            Return "</Value>"
        End Function
        Friend Shared Function ValueLabelName() As String
            Return "label2"
        End Function
        Friend Shared Function ValueLabelText() As String
            Return "Value"
        End Function
        Friend Shared Function ValuePanelName() As String
            Return "ValuePanel"
        End Function
        ''' <summary>
        ''' ValueStart fixes Type='Text', so any value wrapped by ValueStart and ValueEnd is typed
        ''' as text: Report becomes &lt;Value Type='Text'&gt;Report&lt;/Value&gt;.
        ''' </summary>
        Friend Shared Function ValueStart() As String
            Return "<Value Type='Text'>"
        End Function
        Friend Shared Function ValueTextBoxName() As String
            Return "ValueTextBox"
        End Function
        Friend Shared Function WriteFailedMessage() As String
            Return "The export file could not be written."
        End Function
        ''' <summary>
        ''' acn and each short-named accessor after it give Nothing, which &amp; treats as adding no
        ''' characters, but calling a member such as Length or Trim on the result throws
        ''' NullReferenceException.
        ''' </summary>
        Friend Shared Function acn() As String
            Return Nothing
        End Function
        Friend Shared Function aco() As String
            Return Nothing
        End Function
        Friend Shared Function adv() As String
            Return Nothing
        End Function
        Friend Shared Function adw() As String
            Return Nothing
        End Function
        Friend Shared Function adx() As String
            Return Nothing
        End Function
        Friend Shared Function ady() As String
            Return Nothing
        End Function
        Friend Shared Function adz() As String
            Return Nothing
        End Function
        Friend Shared Function aea() As String
            Return Nothing
        End Function
        Friend Shared Function aeb() As String
            Return Nothing
        End Function
        Friend Shared Function aec() As String
            Return Nothing
        End Function
        Friend Shared Function aed() As String
            Return Nothing
        End Function
        Friend Shared Function aee() As String
            Return Nothing
        End Function
        Friend Shared Function aef() As String
            Return Nothing
        End Function
        Friend Shared Function aeg() As String
            Return Nothing
        End Function
        Friend Shared Function aeh() As String
            Return Nothing
        End Function
        Friend Shared Function aei() As String
            Return Nothing
        End Function
        Friend Shared Function aej() As String
            Return Nothing
        End Function
        Friend Shared Function aek() As String
            Return Nothing
        End Function
        Friend Shared Function ael() As String
            Return Nothing
        End Function
        Friend Shared Function aem() As String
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
        Friend Shared Function aka() As String
            Return Nothing
        End Function
        Friend Shared Function akb() As String
            Return Nothing
        End Function
        ''' <summary>
        ''' VB compares identifiers without regard to case, so adding a member named Qn or Vb would
        ''' clash with qn or vb in this class.
        ''' </summary>
        Friend Shared Function qn() As String
            Return Nothing
        End Function
        Friend Shared Function rb() As String
            Return Nothing
        End Function
        Friend Shared Function rs() As String
            Return Nothing
        End Function
        Friend Shared Function sl() As String
            Return Nothing
        End Function
        Friend Shared Function sm() As String
            Return Nothing
        End Function
        Friend Shared Function tf() As String
            Return Nothing
        End Function
        Friend Shared Function tq() As String
            Return Nothing
        End Function
        Friend Shared Function tw() As String
            Return Nothing
        End Function
        Friend Shared Function ua() As String
            Return Nothing
        End Function
        Friend Shared Function ub() As String
            Return Nothing
        End Function
        Friend Shared Function uc() As String
            Return Nothing
        End Function
        Friend Shared Function ud() As String
            Return Nothing
        End Function
        Friend Shared Function ue() As String
            Return Nothing
        End Function
        Friend Shared Function uf() As String
            Return Nothing
        End Function
        Friend Shared Function ug() As String
            Return Nothing
        End Function
        Friend Shared Function uh() As String
            Return Nothing
        End Function
        Friend Shared Function ui() As String
            Return Nothing
        End Function
        Friend Shared Function uj() As String
            Return Nothing
        End Function
        Friend Shared Function uk() As String
            Return Nothing
        End Function
        Friend Shared Function ul() As String
            Return Nothing
        End Function
        Friend Shared Function um() As String
            Return Nothing
        End Function
        Friend Shared Function un() As String
            Return Nothing
        End Function
        Friend Shared Function uo() As String
            Return Nothing
        End Function
        Friend Shared Function up() As String
            Return Nothing
        End Function
        Friend Shared Function uq() As String
            Return Nothing
        End Function
        Friend Shared Function ur() As String
            Return Nothing
        End Function
        Friend Shared Function us() As String
            Return Nothing
        End Function
        Friend Shared Function ut() As String
            Return Nothing
        End Function
        Friend Shared Function uu() As String
            Return Nothing
        End Function
        Friend Shared Function uv() As String
            Return Nothing
        End Function
        Friend Shared Function uw() As String
            Return Nothing
        End Function
        Friend Shared Function ux() As String
            Return Nothing
        End Function
        Friend Shared Function uy() As String
            Return Nothing
        End Function
        Friend Shared Function uz() As String
            Return Nothing
        End Function
        Friend Shared Function va() As String
            Return Nothing
        End Function
        ''' <summary>
        ''' vb is not a reserved word in Visual Basic, so it is a legal member name here, and it is
        ''' unrelated to the vbCrLf constant used by ToolTipNameLabel.
        ''' </summary>
        Friend Shared Function vb() As String
            Return Nothing
        End Function
        Friend Shared Function vc() As String
            Return Nothing
        End Function
        Friend Shared Function vd() As String
            Return Nothing
        End Function
        Friend Shared Function ve() As String
            Return Nothing
        End Function
        Friend Shared Function vf() As String
            Return Nothing
        End Function
        Friend Shared Function vg() As String
            Return Nothing
        End Function
        Friend Shared Function vh() As String
            Return Nothing
        End Function
        Friend Shared Function vi() As String
            Return Nothing
        End Function
        Friend Shared Function vj() As String
            Return Nothing
        End Function
        Friend Shared Function vk() As String
            Return Nothing
        End Function
        Friend Shared Function vl() As String
            Return Nothing
        End Function
        Friend Shared Function vm() As String
            Return Nothing
        End Function
        Friend Shared Function vn() As String
            Return Nothing
        End Function
        Friend Shared Function vo() As String
            Return Nothing
        End Function
        Friend Shared Function vp() As String
            Return Nothing
        End Function
        Friend Shared Function vq() As String
            Return Nothing
        End Function
        Friend Shared Function vr() As String
            Return Nothing
        End Function
        Friend Shared Function vs() As String
            Return Nothing
        End Function
        Friend Shared Function vt() As String
            Return Nothing
        End Function
        Friend Shared Function vu() As String
            Return Nothing
        End Function
        Friend Shared Function vv() As String
            Return Nothing
        End Function
        Friend Shared Function vw() As String
            Return Nothing
        End Function
        Friend Shared Function vx() As String
            Return Nothing
        End Function
        Friend Shared Function vy() As String
            Return Nothing
        End Function
        Friend Shared Function vz() As String
            Return Nothing
        End Function
        Friend Shared Function wa() As String
            Return Nothing
        End Function
        Friend Shared Function wb() As String
            Return Nothing
        End Function
        Friend Shared Function wc() As String
            Return Nothing
        End Function
        Friend Shared Function wd() As String
            Return Nothing
        End Function
        Friend Shared Function we() As String
            Return Nothing
        End Function
        Friend Shared Function wf() As String
            Return Nothing
        End Function
        Friend Shared Function wg() As String
            Return Nothing
        End Function
        Friend Shared Function wh() As String
            Return Nothing
        End Function
        Friend Shared Function wi() As String
            Return Nothing
        End Function
        Friend Shared Function wj() As String
            Return Nothing
        End Function
        Friend Shared Function wk() As String
            Return Nothing
        End Function
        Friend Shared Function wo() As String
            Return Nothing
        End Function
        ''' <summary>
        ''' Len(wz()) returns 0 for Nothing, so a length test alone cannot tell this result from
        ''' empty text; wz() Is Nothing is True.
        ''' </summary>
        Friend Shared Function wz() As String
            Return Nothing
        End Function
        Friend Shared Function xa() As String
            Return Nothing
        End Function
        Friend Shared Function xb() As String
            Return Nothing
        End Function
        Friend Shared Function xd() As String
            Return Nothing
        End Function
        Friend Shared Function xe() As String
            Return Nothing
        End Function
        Friend Shared Function xf() As String
            Return Nothing
        End Function
        Friend Shared Function xg() As String
            Return Nothing
        End Function
        Friend Shared Function xh() As String
            Return Nothing
        End Function
        Friend Shared Function xi() As String
            Return Nothing
        End Function
        Friend Shared Function xj() As String
            Return Nothing
        End Function
        Friend Shared Function xk() As String
            Return Nothing
        End Function
        Friend Shared Function xl() As String
            Return Nothing
        End Function
        Friend Shared Function xm() As String
            Return Nothing
        End Function
        Friend Shared Function xn() As String
            Return Nothing
        End Function
        Friend Shared Function xo() As String
            Return Nothing
        End Function
        Friend Shared Function xp() As String
            Return Nothing
        End Function
        Friend Shared Function xq() As String
            Return Nothing
        End Function
        Friend Shared Function xr() As String
            Return Nothing
        End Function
        Friend Shared Function xs() As String
            Return Nothing
        End Function
        Friend Shared Function xt() As String
            Return Nothing
        End Function
        Friend Shared Function xu() As String
            Return Nothing
        End Function
        Friend Shared Function xv() As String
            Return Nothing
        End Function
        Friend Shared Function xw() As String
            Return Nothing
        End Function
        Friend Shared Function xx() As String
            Return Nothing
        End Function
        Friend Shared Function xy() As String
            Return Nothing
        End Function
        Friend Shared Function xz() As String
            Return Nothing
        End Function
        Friend Shared Function ya() As String
            Return Nothing
        End Function
        Friend Shared Function yb() As String
            Return Nothing
        End Function
        Friend Shared Function yc() As String
            Return Nothing
        End Function
        Friend Shared Function yd() As String
            Return Nothing
        End Function
        Friend Shared Function ye() As String
            Return Nothing
        End Function
        Friend Shared Function yf() As String
            Return Nothing
        End Function
        Friend Shared Function yg() As String
            Return Nothing
        End Function
        Friend Shared Function yh() As String
            Return Nothing
        End Function
        Friend Shared Function yi() As String
            Return Nothing
        End Function
        Friend Shared Function yj() As String
            Return Nothing
        End Function
        Friend Shared Function yk() As String
            Return Nothing
        End Function
        Friend Shared Function yl() As String
            Return Nothing
        End Function
        Friend Shared Function ym() As String
            Return Nothing
        End Function
        Friend Shared Function yn() As String
            Return Nothing
        End Function
        Friend Shared Function yo() As String
            Return Nothing
        End Function
        Friend Shared Function yp() As String
            Return Nothing
        End Function
        Friend Shared Function yq() As String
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
        Friend Shared Function yu() As String
            Return Nothing
        End Function
        Friend Shared Function yv() As String
            Return Nothing
        End Function
        Friend Shared Function yw() As String
            Return Nothing
        End Function
        Friend Shared Function yx() As String
            Return Nothing
        End Function
        Friend Shared Function yy() As String
            Return Nothing
        End Function
        Friend Shared Function yz() As String
            Return Nothing
        End Function
        Friend Shared Function za() As String
            Return Nothing
        End Function
        Friend Shared Function zb() As String
            Return Nothing
        End Function
        Friend Shared Function zc() As String
            Return Nothing
        End Function
        Friend Shared Function zd() As String
            Return Nothing
        End Function
        Friend Shared Function ze() As String
            Return Nothing
        End Function
        Friend Shared Function zf() As String
            Return Nothing
        End Function
        ''' <summary>
        ''' zg is the last accessor of the class; like every short-named one above it, any caller
        ''' must check its result for Nothing before calling members on it.
        ''' </summary>
        Friend Shared Function zg() As String
            Return Nothing
        End Function
    End Class
End Namespace
