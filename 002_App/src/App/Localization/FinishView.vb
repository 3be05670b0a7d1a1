' Edits a task's import condition as an ordered list of rule expressions, each held twice: a
' display text shown in RuleList and an internal text that gets persisted. Load fills the field
' and operator pickers and copies currentTask.metadataRules into RuleList. The user then picks a
' field, an operator and a value, and AddRule appends a rule joined to the previous one by a
' connector, while the bracket buttons insert or remove grouping markers on the selected rule.
' Validate checks the list (not empty, no conflicting sub-rules, balanced markers), and the rule
' list reaches the task only when Save rewrites currentTask.metadataRules from RuleList. Rules on
' flow fields keep their data in a SubRuleEntry instead of an internal text.
Imports Pelvera.SPListM.Updating.Model
Imports Pelvera.SPListM.Updating
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Pelvera.Office.SharePoint.Browsing

Namespace App.Localization
Partial Friend Class FinishView
    Implements Wizard.NavigationInformation
    ''' <summary>
    ''' The task being edited; Load reads from it and Save writes its UpdateRuleSettings and
    ''' metadataRules in place.
    ''' </summary>
    Friend currentTask As TaskSettings
    ''' <summary>
    ''' Reassigned from currentTask.UpdateRuleSettings in LoadRules and Save before each use; Save
    ''' sets the two import flags through it.
    ''' </summary>
    Dim ruleSettings As MetadataRuleSettings
    ''' <summary>
    ''' Points at currentTask.metadataRules itself (set in Save and HasConflictingSubRules), not at
    ''' a copy, so adding to it adds to the task's own list.
    ''' </summary>
    Dim savedRules As List(Of UpdateRules)
    ''' <summary>
    ''' Written by TryNormalizeDate: whether the last value parsed as a date, and either its short
    ''' date text or the unchanged input.
    ''' </summary>
    Private isDateValue As Boolean
    Private normalizedDate As String

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The title goes to the base constructor and the task is only stored here; the controls are
    ''' filled later by Load, not by the constructor.
    ''' </summary>
    Friend Sub New(ByVal title As String, ByVal taskSettings As TaskSettings)
        MyBase.New(title)
        currentTask = taskSettings
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Order matters: LoadFieldChoices must run before LoadOperators, because LoadOperators reads
    ''' FieldComboBox.Text to decide whether the two value-less operators are offered. LoadRules
    ''' runs last and sets the import-mode radios and the rule buttons. Setting the apply-mode
    ''' radios here can raise ApplyMode_CheckedChanged, which marks the view dirty and enables or
    ''' disables ConditionPanel.
    ''' </summary>
    Public Overrides Sub Load()
        MyBase.Load()

        RuleHintLabel.Text = StringTable.TextAt52644Len142()
        ' ApplyAllRadio gets the opposite of ApplyImportCondition, so exactly one radio of the
        ' pair is checked.
        ApplyConditionRadio.Checked = currentTask.UpdateRuleSettings.ApplyImportCondition
        ApplyAllRadio.Checked = (Not currentTask.UpdateRuleSettings.ApplyImportCondition)
        LoadFieldChoices(currentTask)
        LoadOperators()
        LoadRules(currentTask)
    End Sub

    ''' <summary>
    ''' Writes the page back to the task in place. metadataRules is cleared first and refilled from
    ''' RuleList only while ApplyConditionRadio is checked, so choosing ApplyAllRadio saves an empty
    ''' rule list and drops the previous rules. Each RuleEntry becomes an UpdateRules with its
    ''' display and internal texts. A RuleEntry with a SubRule also gets a MetadataSubRules built
    ''' from the same six values in the same order.
    ''' </summary>
    Public Overrides Sub Save()

        MyBase.Save()

        ruleSettings = currentTask.UpdateRuleSettings
        ' The list must be cleared before the loop because savedRules is this same list; without
        ' the clear, each Save would append all the rules again.
        currentTask.metadataRules.Clear()

        savedRules = currentTask.metadataRules
        ' Both flags are taken from the radios whatever ApplyConditionRadio says, so the import
        ' mode is stored even when no rules are saved.
        ruleSettings.ApplyImportCondition = ApplyConditionRadio.Checked
        ruleSettings.ImportIfRuleSatisfied = ImportIfSatisfiedRadio.Checked

        Dim fields As RuleEntry
        If ApplyConditionRadio.Checked Then
            For Each fields In RuleList.Items
                Dim updateRules As New UpdateRules(fields.DisplayRule, fields.InternalRule)
                If Not fields.SubRule Is Nothing Then
                    updateRules.SubRules = New MetadataSubRules(fields.SubRule.DisplayName, fields.SubRule.InternalName, fields.SubRule.OperatorText, fields.SubRule.Value, fields.SubRule.FieldType, fields.SubRule.Relation)
                End If
                savedRules.Add(updateRules)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Enables or disables together the six buttons that act on existing rules (bracket edits,
    ''' remove and clear); with no argument it enables them.
    ''' </summary>
    Private Sub SetBracketButtonsEnabled(Optional ByVal en As Boolean = True)
        AddPrefixButton.Enabled = en
        AddSuffixButton.Enabled = en
        RemovePrefixButton.Enabled = en
        RemoveSuffixButton.Enabled = en
        RemoveRuleButton.Enabled = en
        ClearButton.Enabled = en
    End Sub

    ''' <summary>
    ''' Called from ApplyMode_CheckedChanged with ApplyConditionRadio.Checked, so the panel can be
    ''' used only while conditions apply.
    ''' </summary>
    Private Sub SetConditionEnabled(Optional ByVal en As Boolean = True)
        ConditionPanel.Enabled = en
    End Sub

    ''' <summary>
    ''' The two operators tested here are the ones AddRule writes without a value, so the value
    ''' controls are disabled for them and enabled for every other operator text, including an empty
    ''' one. This runs only when the user commits an operator choice, so operator changes made in
    ''' code do not update these controls.
    ''' </summary>
    Private Sub UpdateValueEnabled()
        Dim visiblity As Boolean = False
        If (OperatorComboBox.Text = StringTable.TextAt3566Len14()) OrElse (OperatorComboBox.Text = StringTable.TextAt10418Len22()) Then
            visiblity = False
        Else
            visiblity = True
        End If

        ValueTextBox.Enabled = visiblity
        ValueDatePicker.Enabled = visiblity
    End Sub

    ''' <summary>
    ''' Rebuilds FieldComboBox from scratch in three groups. The first group is one typeSysColumn
    ''' choice per column of the lookup data source, with field name and internal name both set to
    ''' the column name. Then come twelve fixed typeMetadataColumn choices, and last one
    ''' typeFlowColumn choice per FieldNameCollection entry that has a non-empty DisplayName. If the
    ''' lookup has no metadata file or no data source, the box stays empty even when flow fields
    ''' exist. Clearing also drops the current selection.
    ''' </summary>
    Private Sub LoadFieldChoices(ByVal taskSettings As TaskSettings)
        FieldComboBox.Items.Clear()
        If taskSettings.Lookup.MetadataFile <> "" AndAlso Not taskSettings.Lookup.DataSource Is Nothing Then
            For Each column As DataColumn In taskSettings.Lookup.DataSource.Columns
                FieldComboBox.Items.Add(New FieldChoice(column.ColumnName, StringTable.TextAt41732Len26(), column.ColumnName, StringTable.TextAt2634Len8(), ColumnKind.typeSysColumn))
            Next
            ' Fixed choices use the same text for FieldName and InternalName. The fourth argument
            ' is the field type that FieldComboBox_SelectionChangeCommitted and AddRule test; for
            ' example, the two choices with StringTable.TextAt600Len16 get the date picker.
            FieldComboBox.Items.Add(New FieldChoice(StringTable.TextAt4718Len30(), StringTable.TextAt1018Len20(), StringTable.TextAt4718Len30(), StringTable.TextAt2634Len8(), ColumnKind.typeMetadataColumn))
            FieldComboBox.Items.Add(New FieldChoice(StringTable.TextAt4684Len24(), StringTable.TextAt1018Len20(), StringTable.TextAt4684Len24(), StringTable.TextAt600Len16(), ColumnKind.typeMetadataColumn))
            FieldComboBox.Items.Add(New FieldChoice(StringTable.TextAt1354Len26(), StringTable.TextAt1018Len20(), StringTable.TextAt1354Len26(), StringTable.TextAt600Len16(), ColumnKind.typeMetadataColumn))
            FieldComboBox.Items.Add(New FieldChoice(StringTable.TextAt27874Len20(), StringTable.TextAt1018Len20(), StringTable.TextAt27874Len20(), StringTable.TextAt2634Len8(), ColumnKind.typeMetadataColumn))
            FieldComboBox.Items.Add(New FieldChoice(StringTable.TextAt64574Len22(), StringTable.TextAt1018Len20(), StringTable.TextAt64574Len22(), StringTable.TextAt2634Len8(), ColumnKind.typeMetadataColumn))
            FieldComboBox.Items.Add(New FieldChoice(StringTable.TextAt64302Len18(), StringTable.TextAt1018Len20(), StringTable.TextAt64302Len18(), StringTable.TextAt38030Len12(), ColumnKind.typeMetadataColumn))
            FieldComboBox.Items.Add(New FieldChoice(StringTable.TextAt63360Len18(), StringTable.TextAt1018Len20(), StringTable.TextAt63360Len18(), StringTable.TextAt2634Len8(), ColumnKind.typeMetadataColumn))
            FieldComboBox.Items.Add(New FieldChoice(StringTable.TextAt62742Len22(), StringTable.TextAt1018Len20(), StringTable.TextAt62742Len22(), StringTable.TextAt2634Len8(), ColumnKind.typeMetadataColumn))
            FieldComboBox.Items.Add(New FieldChoice(StringTable.TextAt64076Len28(), StringTable.TextAt1018Len20(), StringTable.TextAt64076Len28(), StringTable.TextAt2634Len8(), ColumnKind.typeMetadataColumn))
            FieldComboBox.Items.Add(New FieldChoice(StringTable.TextAt19214Len34(), StringTable.TextAt1018Len20(), StringTable.TextAt19214Len34(), StringTable.TextAt2634Len8(), ColumnKind.typeMetadataColumn))
            FieldComboBox.Items.Add(New FieldChoice(StringTable.TextAt49856Len18(), StringTable.TextAt1018Len20(), StringTable.TextAt49856Len18(), StringTable.TextAt2634Len8(), ColumnKind.typeMetadataColumn))
            FieldComboBox.Items.Add(New FieldChoice(StringTable.TextAt49260Len18(), StringTable.TextAt1018Len20(), StringTable.TextAt49260Len18(), StringTable.TextAt2634Len8(), ColumnKind.typeMetadataColumn))

            ' Flow choices get an empty InternalName, which is the condition AddRule checks before
            ' storing the rule as a SubRuleEntry instead of an internal text.
            For Each fnc As FieldNameCollection In taskSettings.FieldNameCollection
                If Not String.IsNullOrEmpty(fnc.DisplayName) Then
                    FieldComboBox.Items.Add(New FieldChoice(fnc.DisplayName, StringTable.TextAt1018Len20(), "", fnc.FieldType, ColumnKind.typeFlowColumn))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the operator list from three switches. With byasenOperators True, only the single
    ''' operator StringTable.TextAt60088Len16 is offered and the other two flags are ignored.
    ''' Otherwise the list holds four equivalence operators if equivalanceOperators is set, two
    ''' operators always, three pattern operators if adv2Operators is set, and the two value-less
    ''' operators unless the field box shows one of the two texts tested below. Example: the
    ''' defaults used by Load give 4 + 2 + 3 + 2 = 11 entries for an ordinary field.
    ''' </summary>
    Private Sub LoadOperators(Optional ByVal adv2Operators As Boolean = True, Optional ByVal equivalanceOperators As Boolean = True, Optional ByVal byasenOperators As Boolean = False)
        OperatorComboBox.Items.Clear()
        If Not byasenOperators Then
            If equivalanceOperators Then
                OperatorComboBox.Items.Add(StringTable.TextAt702Len2())
                OperatorComboBox.Items.Add(StringTable.TextAt708Len2())
                OperatorComboBox.Items.Add(StringTable.TextAt61180Len4())
                OperatorComboBox.Items.Add(StringTable.TextAt3528Len4())
            End If
            OperatorComboBox.Items.Add(StringTable.TextAt3530Len2())
            OperatorComboBox.Items.Add(StringTable.TextAt60744Len4())
            If adv2Operators Then
                OperatorComboBox.Items.Add(StringTable.TextAt53566Len8())
                OperatorComboBox.Items.Add(StringTable.TextAt60592Len22())
                OperatorComboBox.Items.Add(StringTable.TextAt60356Len18())
            End If
            ' For these two field texts, OperatorComboBox_SelectedIndexChanged offers a fixed
            ' value list, and the value-less operators are held back. The test reads
            ' FieldComboBox.Text, which for a selected item is FieldChoice.ToString, so it depends
            ' on the field box already holding its selection.
            If FieldComboBox.Text <> StringTable.TextAt49856Len44() And FieldComboBox.Text <> StringTable.TextAt49260Len44() Then
                OperatorComboBox.Items.Add(StringTable.TextAt3566Len14())
                OperatorComboBox.Items.Add(StringTable.TextAt10418Len22())
            End If
        Else
            OperatorComboBox.Items.Add(StringTable.TextAt60088Len16())
        End If
    End Sub

    ''' <summary>
    ''' Copies currentTask.metadataRules into RuleList as RuleEntry objects, rebuilding each
    ''' SubRuleEntry from the saved MetadataSubRules, and sets the import-mode radios. The rules are
    ''' read from currentTask rather than from the taskSettings argument, so both must be the same
    ''' task. With no saved rules, Add and the rule buttons are disabled and ReplaceRuleButton keeps
    ''' its current text. Otherwise ReplaceRuleButton gets StringTable.TextAt59742Len32 and all
    ''' buttons are enabled.
    ''' </summary>
    Private Sub LoadRules(ByVal taskSettings As TaskSettings)
        Dim subRules As MetadataSubRules = Nothing
        ruleSettings = taskSettings.UpdateRuleSettings
        ' A task with no name defaults to ImportIfSatisfiedRadio and ignores the stored flag. A
        ' named task restores the stored flag, with the two radios set to opposite values.
        If Not String.IsNullOrEmpty(taskSettings.TaskName) Then
            ImportIfSatisfiedRadio.Checked = ruleSettings.ImportIfRuleSatisfied
            ImportIfNotSatisfiedRadio.Checked = (Not ruleSettings.ImportIfRuleSatisfied)
        Else
            ImportIfSatisfiedRadio.Checked = True
        End If
        RuleList.Items.Clear()
        If currentTask.metadataRules.Count = 0 Then
            AddRuleButton.Enabled = False
            SetBracketButtonsEnabled(False)
        Else
            Dim itemCounter As Integer = 0
            For Each updateRules As UpdateRules In currentTask.metadataRules
                Dim lst As New RuleEntry(updateRules.DisplayRule, updateRules.InternalRule)
                If Not updateRules.SubRules Is Nothing Then
                    lst.SubRule = New SubRuleEntry(updateRules.SubRules.DisplayName, updateRules.SubRules.InternalName, updateRules.SubRules.Operator, updateRules.SubRules.Value, updateRules.SubRules.Type, updateRules.SubRules.Relation)
                End If
                RuleList.Items.Add(lst)
                itemCounter = itemCounter + 1
            Next
            ReplaceRuleButton.Text = StringTable.TextAt59742Len32()
            AddRuleButton.Enabled = True
            SetBracketButtonsEnabled(True)
        End If
    End Sub

    ''' <summary>
    ''' Both buttons append a rule at the end of the list; they differ only in the connector they
    ''' pass to AddRule. While the list is empty, AddRuleButton is disabled, so the first rule comes
    ''' through ReplaceRuleButton, and AddRule drops the connector for it. ValidateRuleInput returns
    ''' its Boolean as Object, which If converts back, and IsDirty is set only when that check
    ''' passes.
    ''' </summary>
    Private Sub RuleButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddRuleButton.Click, ReplaceRuleButton.Click
        If ValidateRuleInput() Then
            If sender Is ReplaceRuleButton Then
                AddRule(StringTable.TextAt17930Len8())
            ElseIf sender Is AddRuleButton Then
                AddRule(StringTable.TextAt58584Len8())
            End If
            IsDirty = True
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the sender. Every branch marks the view dirty, including a bracket change that
    ''' altered nothing.
    ''' </summary>
    Private Sub BracketButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemovePrefixButton.Click, RemoveSuffixButton.Click, RemoveRuleButton.Click, AddSuffixButton.Click, AddPrefixButton.Click, ClearButton.Click
        If sender Is AddPrefixButton Then
            AddBracket(True)
        ElseIf sender Is AddSuffixButton Then
            AddBracket(False)

        ElseIf sender Is RemovePrefixButton Then
            RemoveBracket(True)
        ElseIf sender Is RemoveSuffixButton Then
            RemoveBracket(False)

        ElseIf sender Is RemoveRuleButton Then
            RemoveSelectedRule()
        ElseIf sender Is ClearButton Then
            ' Clear only empties RuleList and puts the buttons into the same empty state that
            ' LoadRules and RemoveSelectedRule use; the task's saved rules change only on Save.
            RuleList.Items.Clear()
            ReplaceRuleButton.Text = StringTable.TextAt23048Len28()
            AddRuleButton.Enabled = False
            SetBracketButtonsEnabled(False)
        End If

        IsDirty = True
    End Sub

    ''' <summary>
    ''' Only marks the view dirty; Save reads the chosen mode from the radios.
    ''' </summary>
    Private Sub ImportMode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportIfSatisfiedRadio.CheckedChanged, ImportIfNotSatisfiedRadio.CheckedChanged
        IsDirty = True
    End Sub

    ''' <summary>
    ''' Switching modes raises CheckedChanged on both radios, so this runs twice, and each run
    ''' reapplies the same panel state from ApplyConditionRadio.
    ''' </summary>
    Private Sub ApplyMode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyConditionRadio.CheckedChanged, ApplyAllRadio.CheckedChanged
        IsDirty = True
        SetConditionEnabled(ApplyConditionRadio.Checked)
    End Sub

    ''' <summary>
    ''' Counts openers (StringTable.TextAt2412Len2) and closers (StringTable.TextAt2512Len2) across
    ''' the internal texts of all rules, in list order, and reports whether the totals are equal.
    ''' The loop stops as soon as the closers so far exceed the openers, which leaves the totals
    ''' unequal. Example: if the first rule holds one closer and no opener, the counts are 0 and 1
    ''' after it, the loop exits, and the result is False even when a later rule holds an opener.
    ''' Display texts are not checked.
    ''' </summary>
    Private Function BracketsMatch() As Boolean
        Dim check_Bracket_Start As Integer = 0
        Dim check_Bracket_End As Integer = 0
        Dim check_BracketMatch As Boolean = False
        Try
            Dim fields As RuleEntry
            For Each fields In RuleList.Items
                check_Bracket_Start = check_Bracket_Start + CountOccurrences(fields.InternalRule, StringTable.TextAt2412Len2())
                check_Bracket_End = check_Bracket_End + CountOccurrences(fields.InternalRule, StringTable.TextAt2512Len2())
                If check_Bracket_End > check_Bracket_Start Then
                    Exit For
                End If
            Next
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt48218Len26(), StringTable.TextAt58430Len32(), ex.Message)
        Finally
            ' The Finally block runs even after an exception, so the result then reflects only the
            ' rules counted before the exception.
            check_BracketMatch = (check_Bracket_Start = check_Bracket_End)
        End Try
        Return check_BracketMatch
    End Function

    ''' <summary>
    ''' Counts matches of String2 in String1 by calling IndexOf again from one past the last match,
    ''' so overlapping matches count. The loop runs once more than there are matches, because the
    ''' final failed search also increments, hence the decrement. Example: String1 "aaa" and String2
    ''' "aa" give matches at 0 and 1, then -1, so Count is 3 - 1 = 2. A String1 of Nothing throws,
    ''' and BracketsMatch catches that.
    ''' </summary>
    Public Function CountOccurrences(ByVal String1 As String, ByVal String2 As String) As Integer
        Dim Count As Integer = 0
        Dim Start As Integer = -1

        Do
            'Returns the Start index of String2
            Start = String1.IndexOf(String2, Start + 1)
            'Increment count when a string is found
            Count = Count + 1
        Loop While Start <> -1

        Count = Count - 1
        'Returns the Total count of String2 present in String1
        Return Count
    End Function

    ''' <summary>
    ''' Runs the checks in order and stops at the first failure: base validation first. Only while
    ''' conditions apply does it then require a non-empty RuleList, no conflicting sub-rules and
    ''' balanced markers. With ApplyAllRadio chosen the rules are not checked at all, and Save then
    ''' discards them. If base validation fails or an exception is logged, the function ends without
    ''' a Return and yields False.
    ''' </summary>
    Public Overrides Function Validate() As Boolean
        Dim itemsMatched As Boolean = False
        Try
            If MyBase.Validate() Then
                If ApplyConditionRadio.Checked Then
                    If RuleList.Items.Count = 0 Then
                        MessageBox.Show(StringTable.TextAt57402Len62(), StringTable.TextAt51128Len38(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Call SignalInvalidInput()
                        Return False
                    End If
                    ' HasConflictingSubRules shows its own message, so no SignalInvalidInput call
                    ' follows here.
                    If HasConflictingSubRules() Then
                        Return False
                    End If
                    If BracketsMatch() Then
                        Return True
                    Else
                        MessageBox.Show(StringTable.TextAt57704Len62(), StringTable.TextAt51128Len38(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Call SignalInvalidInput()
                        Return False
                    End If
                Else
                    Return True
                End If
            End If
        Catch ex As Exception
            itemsMatched = False
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt48218Len26(), StringTable.TextAt14666Len16(), ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Compares each sub-rule in RuleList with the sub-rules already stored in
    ''' currentTask.metadataRules, which hold the last saved state until Save replaces them;
    ''' RuleList entries are not compared with each other. A pair conflicts when the display names
    ''' match but the field types differ. Exit For leaves only the inner loop, so one message can
    ''' appear for each conflicting RuleList entry. Example: a stored sub-rule X with type A and a
    ''' listed X with type B show one message and return True.
    ''' </summary>
    Private Function HasConflictingSubRules() As Boolean
        Dim check_Redundant_SubRules As Boolean = False
        savedRules = currentTask.metadataRules
        Dim fields As RuleEntry
        For Each fields In RuleList.Items
            For Each updateRules As UpdateRules In savedRules
                If (Not updateRules.SubRules Is Nothing) And Not (fields.SubRule Is Nothing) Then
                    If updateRules.SubRules.DisplayName = fields.SubRule.DisplayName AndAlso Not updateRules.SubRules.Type = fields.SubRule.FieldType Then
                        check_Redundant_SubRules = True
                        MessageBox.Show(StringTable.TextAt56156Len48() & fields.SubRule.DisplayName & StringTable.TextAt446Len2())
                        Exit For
                    End If
                End If
            Next
        Next
        Return check_Redundant_SubRules
    End Function

    ''' <summary>
    ''' Checks the field, operator and value inputs before AddRule runs. On the first problem it
    ''' shows a message, focuses that control and calls SignalInvalidInput. Only fields whose
    ''' FieldType is StringTable.TextAt38030Len12 get a value check: their value must parse as an
    ''' Integer unless the operator is one of the two value-less ones. Other values pass, and so
    ''' does field text typed without selecting an item (pcologic is Nothing then). bracketpPresent
    ''' only receives the parsed number, which is then discarded.
    ''' </summary>
    Private Function ValidateRuleInput() As Object
        Dim pcologic As FieldChoice = Nothing
        Dim bracketpPresent As Int32 = 0
        Dim allDone As Boolean = False
        Try
            pcologic = CType(FieldComboBox.SelectedItem, FieldChoice)
            If FieldComboBox.Text.Trim = String.Empty Then
                ShowMessageBox(FieldComboBox, StringTable.TextAt55916Len38(), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                If FieldComboBox.CanFocus Then
                    FieldComboBox.Focus()
                End If
                SignalInvalidInput()
                allDone = False
            ElseIf OperatorComboBox.Text.Trim = String.Empty Then
                ShowMessageBox(OperatorComboBox, StringTable.TextAt55242Len36(), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                If OperatorComboBox.CanFocus Then
                    OperatorComboBox.Focus()
                End If
                SignalInvalidInput()
                allDone = False
            ElseIf Not pcologic Is Nothing AndAlso pcologic.FieldType = StringTable.TextAt38030Len12() Then
                If OperatorComboBox.Text.Trim = StringTable.TextAt3566Len14() Or OperatorComboBox.Text.Trim = StringTable.TextAt10418Len22() Then
                    allDone = True
                ElseIf Not Integer.TryParse(ValueTextBox.Text, bracketpPresent) Then
                    ShowMessageBox(ValueTextBox, StringTable.TextAt13624Len28(), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    If ValueTextBox.CanFocus Then
                        ValueTextBox.Focus()
                    End If
                    SignalInvalidInput()
                    allDone = False
                Else
                    allDone = True
                End If
            Else
                allDone = True
            End If
        Catch ex As Exception
            allDone = False
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt48218Len26(), StringTable.TextAt54244Len32(), ex.Message)
        End Try
        Return allDone
    End Function

    ''' <summary>
    ''' Builds one rule from the current field, operator and value, and appends it to RuleList. Both
    ''' of the rule's texts are assembled the same way: the connector (dropped for the first rule),
    ''' the field (ToString for display, ToInternalString for internal), the operator and the value.
    ''' The internal text may encode the value differently from the display text. The operator is
    ''' tested first, then the field, then the value type, so a pattern operator on the
    ''' StringTable.TextAt49856Len18 field never reaches that field's value mapping.
    ''' </summary>
    Private Sub AddRule(ByVal bracket As String)
        Dim pcRelation As String
        Dim PCMetadataValue As String
        Dim pcolumn As FieldChoice
        Dim ruleEntry As RuleEntry = Nothing
        Dim displayRule As String = Nothing
        Dim newPCRule As SubRuleEntry = Nothing
        Try
            ' The first rule has nothing before it to join to, so its connector is dropped;
            ' RemoveSelectedRule strips the connector the same way when a later rule becomes
            ' first.
            bracket = IIf(RuleList.Items.Count > 0, bracket, "")
            pcolumn = CType(FieldComboBox.SelectedItem, FieldChoice)
            ' The value comes from whichever input is visible, checked in this order; when both
            ' the text box and the combo box are hidden, the date picker's text is used.
            If ValueTextBox.Visible Then
                PCMetadataValue = ValueTextBox.Text
            ElseIf ValueComboBox.Visible Then
                PCMetadataValue = ValueComboBox.Text
            Else
                PCMetadataValue = ValueDatePicker.Text
            End If
            ' A flow field with an empty InternalName becomes a sub-rule. Its field, operator,
            ' value, type and connector are kept in a SubRuleEntry, and further down the RuleEntry
            ' gets an empty internal text, so the pcRelation built below is not stored.
            If pcolumn.Source = ColumnKind.typeFlowColumn Then
                newPCRule = Nothing
                If String.IsNullOrEmpty(pcolumn.InternalName) Then
                    newPCRule = New SubRuleEntry(pcolumn.FieldName, "", OperatorComboBox.Text, PCMetadataValue, pcolumn.FieldType, bracket)
                End If

            End If
            ' These two operators take no value, in line with UpdateValueEnabled, so the value is
            ' left out of both texts.
            If OperatorComboBox.Text = StringTable.TextAt3566Len14() OrElse OperatorComboBox.Text = StringTable.TextAt10418Len22() Then
                pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text
                displayRule = bracket & StringTable.TextAt2384Len2() & pcolumn.ToString & StringTable.TextAt2408Len4() & OperatorComboBox.Text
            ElseIf OperatorComboBox.Text = StringTable.TextAt60592Len22() Then
                pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt53562Len14() & App.Text.TextEncoder.FormatValue(PCMetadataValue & StringTable.TextAt854Len2())
                displayRule = bracket & StringTable.TextAt2384Len2() & pcolumn.ToString & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(PCMetadataValue)
            ElseIf OperatorComboBox.Text = StringTable.TextAt60356Len18() Then
                pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt53562Len14() & App.Text.TextEncoder.FormatValue(StringTable.TextAt854Len2() & PCMetadataValue)
                displayRule = bracket & StringTable.TextAt2384Len2() & pcolumn.ToString & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(PCMetadataValue)
            ElseIf OperatorComboBox.Text = StringTable.TextAt53566Len8() Then
                pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt53562Len14() & App.Text.TextEncoder.FormatValue(StringTable.TextAt854Len2() & PCMetadataValue & StringTable.TextAt854Len2())
                displayRule = bracket & StringTable.TextAt2384Len2() & pcolumn.ToString & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(PCMetadataValue)
            ElseIf OperatorComboBox.Text = StringTable.TextAt60088Len16() Then
                pcRelation = bracket & StringTable.TextAt2412Len4() & pcolumn.ToInternalString() & StringTable.TextAt53562Len14() & App.Text.TextEncoder.FormatValue(StringTable.TextAt53024Len6() & PCMetadataValue & StringTable.TextAt11846Len6()) _
                    & StringTable.TextAt52398Len8() & pcolumn.ToInternalString() & StringTable.TextAt11478Len6() & App.Text.TextEncoder.FormatValue(PCMetadataValue) & StringTable.TextAt2512Len2()
                displayRule = bracket & StringTable.TextAt2384Len2() & pcolumn.ToString & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(PCMetadataValue)
            ElseIf pcolumn.FieldName = StringTable.TextAt49856Len18() Then
                If PCMetadataValue = StringTable.TextAt46566Len22() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(1200)
                ElseIf PCMetadataValue = StringTable.TextAt46156Len28() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(201)
                ElseIf PCMetadataValue = StringTable.TextAt63886Len26() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(104)
                ElseIf PCMetadataValue = StringTable.TextAt45372Len20() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(303)
                ElseIf PCMetadataValue = StringTable.TextAt5754Len16() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(302)
                ElseIf PCMetadataValue = StringTable.TextAt53576Len16() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(105)
                ElseIf PCMetadataValue = StringTable.TextAt44670Len20() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(120)
                ElseIf PCMetadataValue = StringTable.TextAt61858Len46() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(130)
                ElseIf PCMetadataValue = StringTable.TextAt52102Len22() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(110)
                ElseIf PCMetadataValue = StringTable.TextAt42634Len32() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(204)
                ElseIf PCMetadataValue = StringTable.TextAt41700Len32() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(108)
                ElseIf PCMetadataValue = StringTable.TextAt41154Len32() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(101)
                ElseIf PCMetadataValue = StringTable.TextAt50316Len16() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(106)
                ElseIf PCMetadataValue = StringTable.TextAt40760Len26() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(150)
                ElseIf PCMetadataValue = StringTable.TextAt40540Len22() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(100)
                ElseIf PCMetadataValue = StringTable.TextAt40296Len34() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(212)
                ElseIf PCMetadataValue = StringTable.TextAt39836Len24() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(-1)
                ElseIf PCMetadataValue = StringTable.TextAt39554Len28() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(1100)
                ElseIf PCMetadataValue = StringTable.TextAt39250Len10() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(103)
                ElseIf PCMetadataValue = StringTable.TextAt39004Len42() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(114)
                ElseIf PCMetadataValue = StringTable.TextAt38446Len38() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(116)
                ElseIf PCMetadataValue = StringTable.TextAt37896Len36() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(207)
                ElseIf PCMetadataValue = StringTable.TextAt45982Len16() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(200)
                ElseIf PCMetadataValue = StringTable.TextAt45828Len34() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(202)
                ElseIf PCMetadataValue = StringTable.TextAt36638Len34() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(117)
                ElseIf PCMetadataValue = StringTable.TextAt36256Len30() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(109)
                ElseIf PCMetadataValue = StringTable.TextAt43926Len10() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(301)
                ElseIf PCMetadataValue = StringTable.TextAt35724Len12() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(102)
                ElseIf PCMetadataValue = StringTable.TextAt35390Len10() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(107)
                ElseIf PCMetadataValue = StringTable.TextAt43226Len30() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(210)
                ElseIf PCMetadataValue = StringTable.TextAt34416Len46() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(211)
                ElseIf PCMetadataValue = StringTable.TextAt34036Len32() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(112)
                ElseIf PCMetadataValue = StringTable.TextAt33040Len34() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(119)
                ElseIf PCMetadataValue = StringTable.TextAt32342Len32() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(113)
                ElseIf PCMetadataValue = StringTable.TextAt31922Len42() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(111)
                ElseIf PCMetadataValue = StringTable.TextAt31586Len32() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(140)
                ElseIf PCMetadataValue = StringTable.TextAt30574Len32() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(118)
                ElseIf PCMetadataValue = StringTable.TextAt39142Len32() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(115)
                End If
                displayRule = bracket & StringTable.TextAt2384Len2() & pcolumn.ToString & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(PCMetadataValue)
            ElseIf pcolumn.FieldName = StringTable.TextAt49260Len18() Then
                If PCMetadataValue = StringTable.TextAt41700Len32() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(3)
                ElseIf PCMetadataValue = StringTable.TextAt39554Len28() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(5)
                ElseIf PCMetadataValue = StringTable.TextAt29846Len24() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(0)
                ElseIf PCMetadataValue = StringTable.TextAt41154Len32() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(1)
                ElseIf PCMetadataValue = StringTable.TextAt35724Len12() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(4)
                End If
                displayRule = bracket & StringTable.TextAt2384Len2() & pcolumn.ToString & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(PCMetadataValue)
            Else
                ' For all remaining fields, any value that parses as a date takes the first
                ' branch, whatever the field type. Its internal form is rewritten with the
                ' StringTable.TextAt6Len2 format, while the display keeps the typed text, and both
                ' texts wrap the value in StringTable.TextAt34892Len4 and TextAt11848Len2.
                ' Otherwise the StringTable.TextAt64302Len18 field and the two listed types keep
                ' the raw value; ValidateRuleInput requires an integer for the TextAt38030Len12
                ' type. All other values go through TextEncoder.FormatValue.
                Dim PCDateTime As Date = Date.MinValue
                If Date.TryParse(PCMetadataValue, PCDateTime) Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt34892Len4() & PCDateTime.ToString(StringTable.TextAt6Len2()) & StringTable.TextAt11848Len2()
                    displayRule = bracket & StringTable.TextAt2384Len2() & pcolumn.ToString & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt34892Len4() & PCMetadataValue & StringTable.TextAt11848Len2()
                ElseIf pcolumn.FieldName = StringTable.TextAt64302Len18() Or pcolumn.FieldType = StringTable.TextAt38030Len12() Or pcolumn.FieldType = StringTable.TextAt39364Len16() Then
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & PCMetadataValue
                    displayRule = bracket & StringTable.TextAt2384Len2() & pcolumn.ToString & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & PCMetadataValue
                Else
                    pcRelation = bracket & StringTable.TextAt2384Len2() & pcolumn.ToInternalString() & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(PCMetadataValue)
                    displayRule = bracket & StringTable.TextAt2384Len2() & pcolumn.ToString & StringTable.TextAt2408Len4() & OperatorComboBox.Text & StringTable.TextAt8Len2() & App.Text.TextEncoder.FormatValue(PCMetadataValue)

                End If
            End If
            ' A sub-rule keeps an empty internal text; its data lives in SubRule, which Save turns
            ' into a MetadataSubRules.
            If Not newPCRule Is Nothing Then
                ruleEntry = New RuleEntry(displayRule, "")
            Else
                ruleEntry = New RuleEntry(displayRule, pcRelation)
            End If
            ruleEntry.SubRule = newPCRule

            RuleList.Items.Add(ruleEntry)
            ReplaceRuleButton.Text = StringTable.TextAt59742Len32()
            AddRuleButton.Enabled = True

        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt48218Len26(), StringTable.TextAt52076Len26(), ex.Message)
        Finally
            ' The Finally block runs even after an exception, so the rule buttons end up enabled
            ' even when no rule was added, for example when no field item is selected and pcolumn
            ' is Nothing.
            SetBracketButtonsEnabled()
        End Try
    End Sub

    ''' <summary>
    ''' Adds one marker to both texts of the selected rule. An opener (StringTable.TextAt2412Len2)
    ''' goes at the very start of the first rule. For a later rule it goes at index 4, right after
    ''' the four characters the code treats as the connector, which RemoveSelectedRule also cuts
    ''' with Substring(4). A later rule with an empty internal text, as sub-rules have, gets the
    ''' opener appended to that text instead. A closer (StringTable.TextAt2512Len2) is appended to
    ''' the end of any rule.
    ''' </summary>
    Private Sub AddBracket(ByVal IsAddingBracket As Boolean)
        Try
            Dim selectedIndex As Integer = RuleList.SelectedIndex
            ' This read happens before the selection check, so with nothing selected Items(-1)
            ' throws, the catch logs it, and nothing changes.
            Dim ItemText As RuleEntry = CType(RuleList.Items(selectedIndex), RuleEntry)
            Dim content As String
            Dim rule As String

            If RuleList.Items.Count > 0 And selectedIndex >= 0 Then
                content = ItemText.DisplayRule
                rule = ItemText.InternalRule
                If IsAddingBracket = True Then
                    If selectedIndex = 0 Then
                        content = StringTable.TextAt2412Len2() & content
                        rule = StringTable.TextAt2412Len2() & rule
                    Else
                        ' A display text shorter than four characters makes Substring throw, which
                        ' is caught and logged.
                        content = content.Substring(0, 4) + StringTable.TextAt2412Len2() + content.Substring(4)
                        If Not String.IsNullOrEmpty(rule) Then
                            rule = rule.Substring(0, 4) + StringTable.TextAt2412Len2() + rule.Substring(4)
                        Else
                            rule = rule + StringTable.TextAt2412Len2()
                        End If
                    End If
                Else
                    content = content + StringTable.TextAt2512Len2()
                    rule = rule + StringTable.TextAt2512Len2()
                End If
                ItemText.DisplayRule = content
                ItemText.InternalRule = rule
                ' The entry is assigned back into Items so the list shows the changed DisplayRule.
                RuleList.Items(selectedIndex) = ItemText
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt48218Len26(), StringTable.TextAt10498Len34(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removes one marker character, and only where AddBracket puts it: at the start of the first
    ''' rule, at position 4 just after the connector for later rules, or at the end for a closer.
    ''' A marker is removed only when both texts hold it there, and the same positions are cut
    ''' from both. A later flow rule whose internal rule holds only appended markers loses its
    ''' first character there instead.
    ''' </summary>
    Private Sub RemoveBracket(ByVal isPrefix As Boolean)
        Try
            Dim selectedIndex As Integer = RuleList.SelectedIndex
            ' As in AddBracket, this read comes before the selection check, so with no selection
            ' Items(-1) throws and the catch logs it.
            Dim ItemText As RuleEntry = CType(RuleList.Items(selectedIndex), RuleEntry)
            Dim content As String
            Dim rule As String

            If RuleList.Items.Count > 0 And selectedIndex >= 0 Then
                content = ItemText.DisplayRule
                rule = ItemText.InternalRule
                If isPrefix = True Then
                    If selectedIndex = 0 Then
                        If rule.StartsWith(StringTable.TextAt2412Len2()) AndAlso content.StartsWith(StringTable.TextAt2412Len2()) Then
                            content = content.Substring(1)
                            rule = rule.Substring(1)
                        End If
                    Else
                        If rule.Length <= 4 Then
                            ' IndexOf with start 4 and count 1 looks only at position 4; a text
                            ' shorter than five characters makes it throw, and the catch logs
                            ' that.
                            If rule.StartsWith(StringTable.TextAt2412Len2()) AndAlso content.IndexOf(StringTable.TextAt2412Len2(), 4, 1) <> -1 Then
                                content = content.Substring(0, 4) + content.Substring(5)
                                rule = rule.Substring(1)
                            End If
                        ElseIf rule.IndexOf(StringTable.TextAt2412Len2(), 4, 1) <> -1 AndAlso content.IndexOf(StringTable.TextAt2412Len2(), 4, 1) <> -1 Then
                            content = content.Substring(0, 4) + content.Substring(5)
                            rule = rule.Substring(0, 4) + rule.Substring(5)
                        End If
                    End If
                Else
                    If rule.EndsWith(StringTable.TextAt2512Len2()) AndAlso content.EndsWith(StringTable.TextAt2512Len2()) Then
                        content = content.Substring(0, content.Length - 1)
                        rule = rule.Substring(0, rule.Length - 1)
                    End If
                End If
                ItemText.DisplayRule = content
                ItemText.InternalRule = rule
                RuleList.Items(selectedIndex) = ItemText
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt29636Len18(), StringTable.TextAt74688Len40(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected rule, if any, and then makes the new first rule valid as a first rule.
    ''' If its display text starts with either connector, four characters are cut from it. The
    ''' internal text is cut only if it also starts with a connector, since a sub-rule's internal
    ''' text may not. A sub-rule's Relation is cleared. Example: removing the first rule of A
    ''' followed by connector+B leaves B alone. The first rule is then selected, and an emptied list
    ''' puts the buttons into the state LoadRules sets for no rules.
    ''' </summary>
    Private Sub RemoveSelectedRule()
        Try
            Dim selectedIndex As Integer = RuleList.SelectedIndex
            If selectedIndex <> -1 Then
                RuleList.Items.RemoveAt(selectedIndex)
            End If
            If RuleList.Items.Count > 0 Then
                Dim ItemText As RuleEntry = CType(RuleList.Items(0), RuleEntry)
                If ItemText.DisplayRule.StartsWith(StringTable.TextAt17930Len8()) OrElse ItemText.DisplayRule.StartsWith(StringTable.TextAt58584Len8()) Then
                    If ItemText.InternalRule.StartsWith(StringTable.TextAt17930Len8()) OrElse ItemText.InternalRule.StartsWith(StringTable.TextAt58584Len8()) Then
                        ItemText.InternalRule = ItemText.InternalRule.Substring(4)
                    End If
                    ItemText.DisplayRule = ItemText.DisplayRule.Substring(4)
                    If Not ItemText.SubRule Is Nothing Then
                        ' Relation holds a sub-rule's connector, so it is cleared in the same way
                        ' as the text prefix.
                        ItemText.SubRule.Relation = ""
                    End If
                End If
                RuleList.Items(0) = ItemText
                RuleList.SelectedIndex = 0
                SetBracketButtonsEnabled()
            Else
                ReplaceRuleButton.Text = StringTable.TextAt23048Len28()
                AddRuleButton.Enabled = False
                SetBracketButtonsEnabled(False)
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt29636Len18(), StringTable.TextAt50608Len36(), ex.Message)
        End Try
    End Sub

    Private Sub OperatorComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles OperatorComboBox.SelectionChangeCommitted
        UpdateValueEnabled()
    End Sub

    ''' <summary>
    ''' Handles the user picking a field: the lower-cased FieldName or the FieldType decides which
    ''' operators LoadOperators offers and which value control is shown. Branches are tested in
    ''' order, so a date name or the StringTable.TextAt600Len16 type gets the date picker and four
    ''' equivalence operators even if a later branch would also match. The name tests compare
    ''' against a lower-cased string, so their StringTable entries must be lower case to match. The
    ''' text box is cleared in every branch except the first two.
    ''' </summary>
    Private Sub FieldComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles FieldComboBox.SelectionChangeCommitted
        Dim pcLogic As FieldChoice = CType(FieldComboBox.SelectedItem, FieldChoice)
        Dim pcDataType As String = Nothing

        If Not pcLogic Is Nothing Then
            pcDataType = pcLogic.FieldName.ToLower
            If pcDataType = StringTable.TextAt29104Len24() OrElse pcDataType = StringTable.TextAt28370Len26() OrElse pcLogic.FieldType = StringTable.TextAt600Len16() Then
                LoadOperators(False, True, False)
                ValueTextBox.Visible = False
                ValueComboBox.Visible = False
                ValueDatePicker.Visible = True
                ValueLabel.Text = StringTable.TextAt5698Len12()
            ElseIf pcDataType = StringTable.TextAt28190Len18() OrElse pcDataType = StringTable.TextAt27776Len18() Then
                LoadOperators(False, False, False)
                ValueDatePicker.Visible = False
                ValueComboBox.Visible = True
                ValueTextBox.Visible = False
                ValueLabel.Text = StringTable.TextAt5698Len12()
            ElseIf pcDataType = StringTable.TextAt6092Len18() Or pcLogic.FieldType = StringTable.TextAt38030Len12() Then
                LoadOperators(False, True, False)
                ValueDatePicker.Visible = False
                ValueComboBox.Visible = False
                ValueTextBox.Visible = True
                If pcDataType = StringTable.TextAt6092Len18() Then
                    ValueLabel.Text = StringTable.TextAt5698Len24()
                Else
                    ValueLabel.Text = StringTable.TextAt5698Len12()
                End If
                ValueTextBox.Text = ""
            ElseIf pcLogic.FieldType = StringTable.TextAt38232Len22() OrElse pcLogic.FieldType = StringTable.TextAt38620Len22() Then
                LoadOperators(False, False, True)
                ValueDatePicker.Visible = False
                ValueComboBox.Visible = False
                ValueTextBox.Visible = True
                ValueLabel.Text = StringTable.TextAt5698Len12()
                ValueTextBox.Text = ""
            Else
                LoadOperators(True, False, False)
                ValueDatePicker.Visible = False
                ValueComboBox.Visible = False
                ValueTextBox.Visible = True
                ValueLabel.Text = StringTable.TextAt5698Len12()
                ValueTextBox.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tries Date.Parse on the value using the current culture. On success it stores the short date
    ''' text; on any exception it keeps the input unchanged. Either way it records the outcome in
    ''' isDateValue and returns it. Example: a value that does not parse returns False and leaves
    ''' normalizedDate equal to the value.
    ''' </summary>
    Public Function TryNormalizeDate(ByVal value As String) As Boolean
        Try

            normalizedDate = Date.Parse(value).ToShortDateString
            isDateValue = True
        Catch ex As Exception
            isDateValue = False
            normalizedDate = value
        End Try
        Return isDateValue
    End Function

    ''' <summary>
    ''' Opens the field mapping dialog on the current task. Only when it closes with OK are the
    ''' field choices reloaded, so changes to the task's FieldNameCollection are picked up. Using
    ''' disposes the dialog either way. The reload clears the field selection but leaves the
    ''' operator list as it was.
    ''' </summary>
    Private Sub SubRuleButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubRuleButton.Click
        Using add As New BdcSearch.FieldNameMappingDialog(currentTask)
            If add.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LoadFieldChoices(currentTask)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Chooses the value control after the operator changes. When the operator is
    ''' StringTable.TextAt2108Len14 or the field text is one of the two tested texts, ValueComboBox
    ''' is shown and refilled. It gets 38 entries for the first field text and the five-entry list
    ''' in every other case, and each entry matches a branch in AddRule that turns it into a number.
    ''' Otherwise the date picker is shown for StringTable.TextAt600Len16 fields and the text box
    ''' for all other fields, and the combo list is emptied.
    ''' </summary>
    Private Sub OperatorComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OperatorComboBox.SelectedIndexChanged
        If OperatorComboBox.Text = StringTable.TextAt2108Len14() Or FieldComboBox.Text.Equals(StringTable.TextAt49856Len44()) Or FieldComboBox.Text.Equals(StringTable.TextAt49260Len44()) Then
            ValueComboBox.Items.Clear()
            ValueComboBox.Visible = True
            ValueTextBox.Visible = False
            ValueDatePicker.Visible = False
            If FieldComboBox.Text.Equals(StringTable.TextAt49856Len44()) Then
                ValueComboBox.Items.Add(StringTable.TextAt46566Len22())
                ValueComboBox.Items.Add(StringTable.TextAt46156Len28())
                ValueComboBox.Items.Add(StringTable.TextAt63886Len26())
                ValueComboBox.Items.Add(StringTable.TextAt45372Len20())
                ValueComboBox.Items.Add(StringTable.TextAt5754Len16())
                ValueComboBox.Items.Add(StringTable.TextAt53576Len16())
                ValueComboBox.Items.Add(StringTable.TextAt44670Len20())
                ValueComboBox.Items.Add(StringTable.TextAt61858Len46())
                ValueComboBox.Items.Add(StringTable.TextAt52102Len22())
                ValueComboBox.Items.Add(StringTable.TextAt42634Len32())
                ValueComboBox.Items.Add(StringTable.TextAt41700Len32())
                ValueComboBox.Items.Add(StringTable.TextAt41154Len32())
                ValueComboBox.Items.Add(StringTable.TextAt50316Len16())
                ValueComboBox.Items.Add(StringTable.TextAt40760Len26())
                ValueComboBox.Items.Add(StringTable.TextAt40540Len22())
                ValueComboBox.Items.Add(StringTable.TextAt40296Len34())
                ValueComboBox.Items.Add(StringTable.TextAt39836Len24())
                ValueComboBox.Items.Add(StringTable.TextAt39554Len28())
                ValueComboBox.Items.Add(StringTable.TextAt39250Len10())
                ValueComboBox.Items.Add(StringTable.TextAt39004Len42())
                ValueComboBox.Items.Add(StringTable.TextAt38446Len38())
                ValueComboBox.Items.Add(StringTable.TextAt37896Len36())
                ValueComboBox.Items.Add(StringTable.TextAt45982Len16())
                ValueComboBox.Items.Add(StringTable.TextAt45828Len34())
                ValueComboBox.Items.Add(StringTable.TextAt36638Len34())
                ValueComboBox.Items.Add(StringTable.TextAt36256Len30())
                ValueComboBox.Items.Add(StringTable.TextAt43926Len10())
                ValueComboBox.Items.Add(StringTable.TextAt35724Len12())
                ValueComboBox.Items.Add(StringTable.TextAt35390Len10())
                ValueComboBox.Items.Add(StringTable.TextAt43226Len30())
                ValueComboBox.Items.Add(StringTable.TextAt34416Len46())
                ValueComboBox.Items.Add(StringTable.TextAt34036Len32())
                ValueComboBox.Items.Add(StringTable.TextAt33040Len34())
                ValueComboBox.Items.Add(StringTable.TextAt32342Len32())
                ValueComboBox.Items.Add(StringTable.TextAt31922Len42())
                ValueComboBox.Items.Add(StringTable.TextAt31586Len32())
                ValueComboBox.Items.Add(StringTable.TextAt30574Len32())
                ValueComboBox.Items.Add(StringTable.TextAt39142Len32())
            Else
                ValueComboBox.Items.Add(StringTable.TextAt41700Len32())
                ValueComboBox.Items.Add(StringTable.TextAt39554Len28())
                ValueComboBox.Items.Add(StringTable.TextAt29846Len24())
                ValueComboBox.Items.Add(StringTable.TextAt41154Len32())
                ValueComboBox.Items.Add(StringTable.TextAt35724Len12())
            End If
        Else
            Dim selectedField As FieldChoice = CType(FieldComboBox.SelectedItem, FieldChoice)
            If Not selectedField Is Nothing Then
                If selectedField.FieldType = StringTable.TextAt600Len16() Then
                    ValueTextBox.Visible = False
                    ValueComboBox.Visible = False
                    ValueDatePicker.Visible = True
                Else
                    ValueDatePicker.Visible = False
                    ValueComboBox.Visible = False
                    ValueTextBox.Visible = True
                End If
            End If
            ValueComboBox.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' One rule, both as shown in RuleList (ToString gives DisplayRule) and as persisted
    ''' (InternalRule); a sub-rule keeps an empty InternalRule and its data in SubRule. The shown
    ''' code sets and reads only DisplayRule, InternalRule and SubRule; the other fields are set
    ''' only by the six-argument constructor.
    ''' </summary>
    Private Class RuleEntry
        Public DisplayRule As String
        Public InternalRule As String
        Public FieldName As String
        Public FieldType As String
        Public OperatorName As String
        Public Bracket As String
        Public SubRule As SubRuleEntry = Nothing

        Friend Sub New(ByVal lookupName As String, ByVal internalName As String)
            DisplayRule = lookupName
            InternalRule = internalName
        End Sub

        Public Sub New(ByVal lookupName As String, ByVal internalName As String, ByVal lookupFieldName As String, ByVal lookupFieldType As String, ByVal operators As String, ByVal lookupBracket As String)
            DisplayRule = lookupName
            InternalRule = internalName
            FieldName = lookupFieldName
            FieldType = lookupFieldType
            OperatorName = operators
            Bracket = lookupBracket
            SubRule = New SubRuleEntry(lookupName, internalName, lookupFieldName, lookupFieldType, operators, Bracket)
        End Sub

        Public Overrides Function ToString() As String
            Return DisplayRule

        End Function
    End Class

    ''' <summary>
    ''' Sub-rule data for a flow field. Arguments go to the fields by position, whatever the
    ''' parameter names say: the third sets OperatorText, the fourth Value, the fifth FieldType and
    ''' the sixth Relation, the order every caller in this file uses. Relation holds the connector
    ''' to the previous rule and is cleared when the rule becomes first.
    ''' </summary>
    Private Class SubRuleEntry
        Public DisplayName As String
        Public InternalName As String
        Public OperatorText As String
        Public Value As String
        Public FieldType As String
        Public Relation As String

        Friend Sub New(ByVal lookupName As String, ByVal internalName As String, ByVal lookupFieldName As String, ByVal lookupFieldType As String, ByVal operators As String, ByVal lookupBracket As String)
            DisplayName = lookupName
            Me.InternalName = internalName
            OperatorText = lookupFieldName
            Value = lookupFieldType
            FieldType = operators
            Relation = lookupBracket
        End Sub
    End Class

    ''' <summary>
    ''' Records where a FieldChoice came from: data source columns, the fixed metadata choices or
    ''' flow fields. Only typeFlowColumn is tested, in AddRule.
    ''' </summary>
    Friend Enum ColumnKind As Byte
        typeSysColumn = 0
        typeMetadataColumn = 1
        typeFlowColumn = 2
    End Enum

    ''' <summary>
    ''' One entry in FieldComboBox. ToString uses FieldName and gives both the combo text and the
    ''' field part of a display rule. ToInternalString uses InternalName and gives the field part of
    ''' an internal rule. Both put the group name between the same StringTable entries, and for flow
    ''' choices InternalName is empty.
    ''' </summary>
    Private Class FieldChoice
        Public FieldName As String
        Public GroupName As String
        Public InternalName As String
        Public FieldType As String
        Public Source As ColumnKind = ColumnKind.typeSysColumn

        Friend Sub New(ByVal lookupName As String, ByVal displayName As String, ByVal lookupFieldName As String, ByVal lookupFieldType As String, ByVal addType As ColumnKind)
            FieldName = lookupName
            GroupName = displayName
            InternalName = lookupFieldName
            FieldType = lookupFieldType
            Source = addType
        End Sub


        Public Overrides Function ToString() As String
            Return FieldName & StringTable.TextAt2410Len4() & GroupName & StringTable.TextAt2512Len2()
        End Function
        ''' <summary>
        ''' Ends with StringTable.TextAt2512Len2, the entry BracketsMatch counts as a closer, so
        ''' every internal field reference adds to that count; changing this format changes the
        ''' marker balance.
        ''' </summary>
        Public Function ToInternalString() As String
            Return InternalName & StringTable.TextAt2410Len4() & GroupName & StringTable.TextAt2512Len2()
        End Function
    End Class
    ''' <summary>
    ''' Back is offered whenever the navigator names a previous view.
    ''' </summary>
    Public ReadOnly Property SupportsBack() As Boolean Implements Wizard.NavigationInformation.SupportsBack
        Get
            Return Navigator.PreviousViewName <> String.Empty
        End Get
    End Property
    Public ReadOnly Property SupportsCancel() As Boolean Implements Wizard.NavigationInformation.SupportsCancel
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property SupportsFinish() As Boolean Implements Wizard.NavigationInformation.SupportsFinish
        Get
            ' Finish and Next are exact opposites, both decided by whether the navigator names a
            ' next view, so exactly one of them is offered.
            Return Navigator.NextViewName = String.Empty
        End Get
    End Property

    Public ReadOnly Property SupportsNext() As Boolean Implements Wizard.NavigationInformation.SupportsNext
        Get
            Return Navigator.NextViewName <> String.Empty
        End Get
    End Property
    Public ReadOnly Property ValidateOnBack() As Boolean Implements Wizard.NavigationInformation.ValidateOnBack
        Get
            Return False
        End Get
    End Property

#End Region

End Class
End Namespace
