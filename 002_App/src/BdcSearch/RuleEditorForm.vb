' Lets the user build an ordered list of filter rules for either the update-rule or the
' delete-rule settings of a task, and writes that list back into the task settings when OK is
' pressed. When the form is first shown, InitializeData fills the field list from the current
' SharePoint list, loads the full operator list and copies any saved rules into RulesList.
' Choosing a field or an operator switches which operators and value control are offered. The
' And/Or buttons validate the input and append a rule that carries both a display text and an
' internal text. The bracket and delete buttons edit the selected rule in place, and OK checks
' bracket balance before SaveRules replaces the stored rules.
Imports Pelvera.SPListM.Updating.Model
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement
Imports System.Net
Imports App.Localization

Namespace BdcSearch
''' <summary>
''' RulesList is the working copy of the rules; myTaskSettings is only changed in SaveRules, so
''' closing the form any other way leaves the stored rules as they were.
''' </summary>
Public Class RuleEditorForm

    ''' <summary>
    ''' Task whose UpdateRuleSettings/metadataRules or DeleteRuleSettings/deleteRules are loaded and
    ''' saved; which pair is used depends on _SitelistPath.
    ''' </summary>
    Private myTaskSettings As TaskSettings = Nothing
    ''' <summary>
    ''' Compared with a string-table value in SetValuesInEditMode and SaveRules to choose between
    ''' the update-rule and delete-rule settings, and in the constructor to choose the captions.
    ''' </summary>
    Private _SitelistPath As String = Nothing
    ''' <summary>
    ''' Busy indicator whose DoWork event runs BrowseandSaveAction; RefreshButton_Click starts it.
    ''' </summary>
    Private WithEvents _EventHandlerObject As Wizard.BusyIndicator = New Wizard.BusyIndicator(False)
    ''' <summary>
    ''' Credentials handed to the request client each time BrowseandSaveAction opens a new session.
    ''' </summary>
    Dim _credentials As ICredentials = Nothing

    ''' <summary>
    ''' Only stores the arguments and sets captions; nothing is loaded into the controls until the
    ''' Shown event calls InitializeData.
    ''' </summary>
    Public Sub New(ByVal m_TaskSettings As TaskSettings, ByVal s1 As App.VersionHistory.SharePointList, ByVal obj_SitelistPath As String, ByVal credentials As ICredentials)
        InitializeComponent()
        myTaskSettings = m_TaskSettings
        ' The list whose fields BindFieldValues offers; BrowseandSaveAction may dispose it and put
        ' a newly found list in its place.
        SharepointList5Browser = s1
        _SitelistPath = obj_SitelistPath
        _credentials = credentials


        'set the captions for the selected task type
        If obj_SitelistPath = StringTable.ReadText2176Of12() Then

            Me.Text = StringTable.TextAt74522Len34()
            BannerLabel.Text = StringTable.TextAt73636Len314()
            ImportLabel.Text = StringTable.TextAt69326Len92()
        Else
            ImportLabel.Text = StringTable.TextAt67922Len92()
        End If
    End Sub

#Region "Class Variables"
    Private myMetadataRuleSettings As MetadataRuleSettings
    Private myDeleteRuleSettings As DeleteRuleSettings
    Private myExistingRuleMetadata As List(Of UpdateRules)
    Private myExistingDeleteRule As List(Of DeleteRules)
    Private _mrule As DateTime
    Private _sbsrule As DateTime
    Private advancetabchangedByDefault As Boolean
    ''' <summary>
    ''' Holds the last site URL read from the list's context, so that a refresh can still reopen the
    ''' site after the old list has been disposed and set to Nothing.
    ''' </summary>
    Dim m_strSaveRulebtnText As String
    Dim _SiteUrl As String = Nothing
    ''' <summary>
    ''' Passed into FindObject; after the lookup, the list is only replaced when this equals
    ''' RemoteObjectType.List.
    ''' </summary>
    Dim _RemoteObjectType As RemoteObjectType = Nothing
    ''' <summary>
    ''' Result of the last FindObject call, cast to a SharePoint list only when the object type is a
    ''' list.
    ''' </summary>
    Dim _objectToCall As Object = Nothing

    ''' <summary>
    ''' The order matters: the field list and the full operator list are bound before
    ''' SetValuesInEditMode loads saved rules and sets the radio buttons and button states.
    ''' </summary>
    Public Sub InitializeData()
        BindFieldValues(myTaskSettings)
        ' With these flags BindOperators adds all eleven operators, before any field has been
        ' chosen.
        BindOperators(True, True, False)
        SetValuesInEditMode(myTaskSettings)


    End Sub


#End Region


#Region "Functions for Enable/Disable the controls and Set Txtboxes Visibility"

    ''' <summary>
    ''' Enables or disables, as a group, the bracket, delete-bracket, delete and clear buttons; they
    ''' are only useful while RulesList holds at least one rule.
    ''' </summary>
    Private Sub SetControlEnableState(Optional ByVal areEnabled As Boolean = True)
        OpenBracketButton.Enabled = areEnabled
        CloseBracketButton.Enabled = areEnabled
        DeleteOpenBracketButton.Enabled = areEnabled
        DeleteCloseBracketButton.Enabled = areEnabled
        DeleteRuleButton.Enabled = areEnabled
        ClearAllButton.Enabled = areEnabled
    End Sub

    ''' <summary>
    ''' Enables or disables the whole rules panel in one step, instead of setting each control.
    ''' </summary>
    Private Sub SetRuleControlsEnabledSate(Optional ByVal isenable As Boolean = True)
        RulesPanel.Enabled = isenable

    End Sub

    ''' <summary>
    ''' Disables both value inputs when the operator is one of the two operators that SaveOrAddRule
    ''' writes without a value, and enables them otherwise.
    ''' </summary>
    Private Sub setRefineSearchvisiblityfields()
        Dim val As Integer

        If OperatorComboBox.Text = StringTable.TextAt3566Len14() OrElse OperatorComboBox.Text = StringTable.TextAt10418Len22() Then
            val = 0
        Else
            val = 1
        End If
        ' CBool turns 0 into False and 1 into True, so the two operators above give disabled
        ' inputs.
        Dim enabledstate As Boolean = CBool(val)
        ValueTextBox.Enabled = enabledstate
        ValueDatePicker.Enabled = enabledstate
    End Sub

#End Region


#Region "Functions for Bind the Data to Navigator Drop downs"

    ''' <summary>
    ''' Rebuilds FieldComboBox from scratch: a fixed set of entries first, then one entry for each
    ''' suitable column of SharepointList5Browser. If an exception occurs, it is logged and the list
    ''' keeps whatever was added before the failure.
    ''' </summary>
    Private Sub BindFieldValues(ByVal cursettings As TaskSettings)
        FieldComboBox.Items.Clear() ' reset column name drop down 
        Try
            ' populate column name drop down 
            FieldComboBox.Items.Add(New FilterChoice(StringTable.TextAt4684Len24(), StringTable.TextAt1018Len20(), StringTable.TextAt4684Len24(), StringTable.TextAt600Len16(), False, False))
            FieldComboBox.Items.Add(New FilterChoice(StringTable.TextAt1354Len26(), StringTable.TextAt1018Len20(), StringTable.TextAt1354Len26(), StringTable.TextAt600Len16(), False, False))
            FieldComboBox.Items.Add(New FilterChoice(StringTable.TextAt64574Len22(), StringTable.TextAt1018Len20(), StringTable.TextAt64574Len22(), StringTable.TextAt2634Len8(), False, False))

            ' For a list whose BaseType is 1, two extra fixed entries are added and the first is
            ' flagged as needing an integer value; for any other list, or no list at all, a single
            ' different entry is added instead.
            If SharepointList5Browser IsNot Nothing AndAlso SharepointList5Browser.BaseType = 1 Then
                FieldComboBox.Items.Add(New FilterChoice(StringTable.TextAt64302Len18(), StringTable.TextAt1018Len20(), StringTable.TextAt64302Len18(), StringTable.TextAt38030Len12(), True, False))
                FieldComboBox.Items.Add(New FilterChoice(StringTable.TextAt64076Len28(), StringTable.TextAt1018Len20(), StringTable.TextAt64076Len28(), StringTable.TextAt2634Len8(), False, False))
            Else
                FieldComboBox.Items.Add(New FilterChoice(StringTable.TextAt27874Len20(), StringTable.TextAt1018Len20(), StringTable.TextAt27874Len20(), StringTable.TextAt2634Len8(), False, False))
            End If

            FieldComboBox.Items.Add(New FilterChoice(StringTable.TextAt63360Len18(), StringTable.TextAt1018Len20(), StringTable.TextAt63360Len18(), StringTable.TextAt2634Len8(), False, False))
            FieldComboBox.Items.Add(New FilterChoice(StringTable.TextAt62742Len22(), StringTable.TextAt1018Len20(), StringTable.TextAt62742Len22(), StringTable.TextAt2634Len8(), False, False))
            FieldComboBox.Items.Add(New FilterChoice(StringTable.TextAt19214Len34(), StringTable.TextAt1018Len20(), StringTable.TextAt19214Len34(), StringTable.TextAt2634Len8(), False, False))
            FieldComboBox.Items.Add(New FilterChoice(StringTable.TextAt4718Len30(), StringTable.TextAt1018Len20(), StringTable.TextAt4718Len30(), StringTable.TextAt2634Len8(), False, False))

            ' When no list is loaded, for example after a refresh that found nothing, only the
            ' fixed entries remain, as eight or nine entries.
            If SharepointList5Browser IsNot Nothing Then
                For Each column As App.VersionHistory.SharePointField In SharepointList5Browser.Fields
                    ' A column is skipped if it is not editable, if it has one excluded internal
                    ' name, or if it has one of three excluded types; all other columns get
                    ' exactly one entry.
                    If column.IsEditable() And Not (column.InternalName = StringTable.TextAt9480Len22()) And Not (column.Type = StringTable.TextAt39250Len8()) And Not (column.Type = StringTable.TextAt304Len10()) And Not (column.Type = StringTable.TextAt458Len6()) Then
                        ' Columns of these two types are flagged as needing an integer value and
                        ' are stored under the first type, so later checks only need to test that
                        ' one type string.
                        If column.Type = StringTable.TextAt38030Len12() Or column.Type = StringTable.TextAt39364Len16() Then
                            FieldComboBox.Items.Add(New FilterChoice(column.DisplayName, StringTable.TextAt1018Len20(), column.InternalName, StringTable.TextAt38030Len12(), True, False))
                        ElseIf column.Type = StringTable.TextAt600Len16() Then
                            FieldComboBox.Items.Add(New FilterChoice(column.DisplayName, StringTable.TextAt1018Len20(), column.InternalName, StringTable.TextAt600Len16(), False, False))
                        ElseIf column.Type = StringTable.TextAt38232Len22() Or column.Type = StringTable.TextAt38620Len22() Then
                            FieldComboBox.Items.Add(New FilterChoice(column.DisplayName, StringTable.TextAt1018Len20(), column.InternalName, StringTable.TextAt38232Len22(), False, False))
                        ElseIf column.AllowMultiple Then
                            FieldComboBox.Items.Add(New FilterChoice(column.DisplayName, StringTable.TextAt1018Len20(), column.InternalName, column.Type, False, True))
                        Else
                            FieldComboBox.Items.Add(New FilterChoice(column.DisplayName, StringTable.TextAt1018Len20(), column.InternalName, column.Type, False, False))
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt732Len44(), StringTable.TextAt16024Len20(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The flags add operators in groups: four "advanced" ones, two base ones, three that are only
    ''' shown for source columns, and two that take no value. When addEqualNotEqualToBlank is True,
    ''' only one operator is offered. For example, (False, True, False) gives 4 + 2 + 2 = 8 entries,
    ''' and (True, False, False) gives 2 + 3 + 2 = 7.
    ''' </summary>
    Private Sub BindOperators(Optional ByVal isSourceColumn As Boolean = True, Optional ByVal showAdvancedOperators As Boolean = True, Optional ByVal addEqualNotEqualToBlank As Boolean = False)
        OperatorComboBox.Items.Clear()
        If Not addEqualNotEqualToBlank Then
            If showAdvancedOperators Then
                OperatorComboBox.Items.Add(StringTable.TextAt702Len2())
                OperatorComboBox.Items.Add(StringTable.TextAt708Len2())
                OperatorComboBox.Items.Add(StringTable.TextAt61180Len4())
                OperatorComboBox.Items.Add(StringTable.TextAt3528Len4())
            End If
            OperatorComboBox.Items.Add(StringTable.TextAt3530Len2())
            OperatorComboBox.Items.Add(StringTable.TextAt60744Len4())
            If isSourceColumn Then
                OperatorComboBox.Items.Add(StringTable.TextAt53566Len8())
                OperatorComboBox.Items.Add(StringTable.TextAt60592Len22())
                OperatorComboBox.Items.Add(StringTable.TextAt60356Len18())
            End If
            ' These last two are the operators that setRefineSearchvisiblityfields,
            ' GetValidFieldValues and SaveOrAddRule treat as having no value.
            OperatorComboBox.Items.Add(StringTable.TextAt3566Len14())
            OperatorComboBox.Items.Add(StringTable.TextAt10418Len22())
        Else
            OperatorComboBox.Items.Add(StringTable.TextAt60088Len16())
        End If
    End Sub

    ''' <summary>
    ''' Loads either the update-rule or the delete-rule settings into the form, depending on
    ''' _SitelistPath. Both branches behave the same: copy the import choice, fill RulesList with
    ''' the saved rules, and set the button states to match.
    ''' </summary>
    Private Sub SetValuesInEditMode(ByVal cursettings As TaskSettings)
        Dim index As Integer
        Try
            If _SitelistPath = StringTable.ReadText84Of12() Then
                myMetadataRuleSettings = cursettings.UpdateRuleSettings
                ' A task with no name is treated as new, so the import radio button is selected by
                ' default instead of reading the saved flag.
                If Not String.IsNullOrEmpty(cursettings.TaskName) Then
                    ImportRadioButton.Checked = myMetadataRuleSettings.ImportIfRuleSatisfied
                    DontImportRadioButton.Checked = Not myMetadataRuleSettings.ImportIfRuleSatisfied
                Else
                    ImportRadioButton.Checked = True
                End If
                RulesList.Items.Clear()
                ' With no saved rules, Or stays disabled; the first rule is added through And, and
                ' SaveOrAddRule drops its connector in any case.
                If myTaskSettings.metadataRules.Count = 0 Then
                    OrToFilterButton.Enabled = False
                    SetControlEnableState(False)
                Else
                    index = 0
                    For Each rule As UpdateRules In myTaskSettings.metadataRules
                        ' Saved rules are shown exactly as stored, with no check; any bracket
                        ' mismatch is only found by ValidateRules when OK is pressed.
                        RulesList.Items.Add(New FilterRule(rule.DisplayRule, rule.InternalRule))
                        index += 1
                    Next
                    ' The And button has one caption while rules exist and another once the list
                    ' is empty again (see ClearAll and DeleteRule).
                    AndToFilterButton.Text = StringTable.TextAt59742Len32()
                    OrToFilterButton.Enabled = True
                    SetControlEnableState(True)
                End If
            Else
                myDeleteRuleSettings = cursettings.DeleteRuleSettings
                If Not String.IsNullOrEmpty(cursettings.TaskName) Then
                    ImportRadioButton.Checked = myDeleteRuleSettings.ImportIfRuleSatisfied
                    DontImportRadioButton.Checked = Not myDeleteRuleSettings.ImportIfRuleSatisfied
                Else
                    ImportRadioButton.Checked = True
                End If
                RulesList.Items.Clear()
                If myTaskSettings.deleteRules.Count = 0 Then
                    OrToFilterButton.Enabled = False
                    SetControlEnableState(False)
                Else
                    index = 0
                    For Each rule As DeleteRules In myTaskSettings.deleteRules
                        RulesList.Items.Add(New FilterRule(rule.DisplayRule, rule.InternalRule))
                        index += 1
                    Next
                    AndToFilterButton.Text = StringTable.TextAt59742Len32()
                    OrToFilterButton.Enabled = True
                    SetControlEnableState(True)
                End If
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt732Len44(), StringTable.TextAt58956Len18(), ex.Message)
        End Try
    End Sub

#End Region

#Region "Button Click Events"

    ''' <summary>
    ''' Handles both connector buttons. The rule is only added after the field, operator and value
    ''' pass validation, and the button that was clicked chooses which connector string goes in
    ''' front of the rule.
    ''' </summary>
    Private Sub AddEditOrDeleteButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndToFilterButton.Click, OrToFilterButton.Click
        ' GetValidFieldValues returns its Boolean as an Object, which is why CBool is needed here.
        If CBool(GetValidFieldValues()) = False Then Return
        If sender Is AndToFilterButton Then
            SaveOrAddRule(StringTable.TextAt17930Len8())
        ElseIf sender Is OrToFilterButton Then
            SaveOrAddRule(StringTable.TextAt58584Len8())
        End If
    End Sub
    ''' <summary>
    ''' Update the values in the rule list by adding or removing brackets, deleting a rule or clearing all rules 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RulesButtonClickForMovingUpDelete(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles DeleteOpenBracketButton.Click, DeleteCloseBracketButton.Click, CloseBracketButton.Click, OpenBracketButton.Click, DeleteRuleButton.Click, ClearAllButton.Click
        ' Every branch works on the rule selected in RulesList, except Clear All, which empties
        ' the list and resets the buttons as DeleteRule does when the last rule is removed.
        If sender Is OpenBracketButton Then
            ' The open bracket button was clicked 
            ReOrderRule(True)
        ElseIf sender Is CloseBracketButton Then
            ' The close bracket button was clicked 
            ReOrderRule(False)
        ElseIf sender Is DeleteOpenBracketButton Then
            ' The delete open bracket button was clicked 
            RemovePunctuationFromRule(True)
        ElseIf sender Is DeleteCloseBracketButton Then
            ' The delete close bracket button was clicked 
            RemovePunctuationFromRule(False)
        ElseIf sender Is DeleteRuleButton Then
            ' The Delete single button was clicked 
            DeleteRule()
        ElseIf sender Is ClearAllButton Then
            'The Clear rules button was clicked
            RulesList.Items.Clear()
            AndToFilterButton.Text = StringTable.TextAt23048Len28()
            OrToFilterButton.Enabled = False
            SetControlEnableState(False)
        End If
    End Sub

#End Region

#Region "CheckChanged Events"

    Private Sub ImportSettingsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DontImportRadioButton.CheckedChanged, ImportRadioButton.CheckedChanged

    End Sub

#End Region

#Region "Functions for validation and value check"

    ''' <summary>
    ''' Counts opening and closing brackets only in the internal texts, across all rules in order.
    ''' Example: counts of 1 open and 0 close, then 1 open and 2 close, stop the loop at 1 open and
    ''' 2 close, giving False. An empty list gives 0 = 0, so it passes.
    ''' </summary>
    Private Function HasEqualNumberOfBrackets() As Boolean
        ' Compare the number of opening brackets to the number of closing brackets 
        ' this is not very thorough and will only catch simple mistakes 
        ' i.e. when there is a missing bracket 
        Dim openBracketCount As Integer = 0
        Dim closeBracketCount As Integer = 0
        Dim bracketIsEqual As Boolean = False
        Try
            For Each item As FilterRule In RulesList.Items
                openBracketCount += CountOccurrences(item._internalText, StringTable.TextAt2412Len2())
                closeBracketCount += CountOccurrences(item._internalText, StringTable.TextAt2512Len2())
                ' Once closings outnumber openings the totals can no longer be equal, so the loop
                ' stops; the unequal counts then make the result False.
                If closeBracketCount > openBracketCount Then Exit For
            Next

        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt732Len44(), StringTable.TextAt58430Len32(), ex.Message)
        Finally
            ' This runs in Finally, so even after a logged exception the result compares the
            ' counts gathered so far.
            bracketIsEqual = openBracketCount = closeBracketCount
        End Try
        Return bracketIsEqual
    End Function

    ''' <summary>
    ''' Counts matches by calling IndexOf again from one past the previous hit, so overlapping
    ''' matches count. Example: "aa" in "aaa" is found at 0 and 1, the third search returns -1, and
    ''' result goes to 3 and is then reduced to 2. If an exception is thrown, 0 is returned.
    ''' </summary>
    Public Function CountOccurrences(ByVal strSource As String, ByVal strCount As String) As Integer
        ' Loop through the string and try to find the string to count 
        ' Every time the string is found, then increment the result 
        Dim numOfString As Integer
        Try
            Dim result As Integer = 0
            Dim foundIndex As Integer = -1
            Do
                foundIndex = strSource.IndexOf(strCount, foundIndex + 1)
                result += 1
            Loop Until foundIndex = -1
            ' The loop adds one more time for the final search that returns -1, so one is
            ' subtracted here.
            result -= 1
            numOfString = result
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt732Len44(), StringTable.TextAt58156Len18(), ex.Message)
        End Try
        Return numOfString
    End Function

    ''' <summary>
    ''' Me.Validate first runs the validation of the focused control; only if that passes are the
    ''' brackets checked, and a warning is shown if they do not balance. OKButton_Click saves and
    ''' closes only when this returns True.
    ''' </summary>
    Public Function ValidateRules() As Boolean
        Dim rulevaliadtionState As Boolean = False
        Try

            If Not Me.Validate Then
                Return False
            Else
                If HasEqualNumberOfBrackets() = True Then
                    rulevaliadtionState = True
                    Return rulevaliadtionState
                End If
                MessageBox.Show(StringTable.TextAt57704Len62(), StringTable.TextAt51128Len38(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                rulevaliadtionState = False
            End If

        Catch ex As Exception
            rulevaliadtionState = False
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt732Len44(), StringTable.TextAt14666Len16(), ex.Message)
        End Try
        Return rulevaliadtionState
    End Function

    ''' <summary>
    ''' Verify the user input is correct 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetValidFieldValues() As Object
        Dim cInfo As FilterChoice = Nothing
        Dim isValid As Boolean
        Dim changeToValue As Integer = 0
        isValid = False
        Try

            ' The selected item is read before the text checks; if the combo text is not one of
            ' the items, cInfo is Nothing and only the text checks apply.
            cInfo = CType(FieldComboBox.SelectedItem, FilterChoice)

            'Verify that the user selected a field 
            If FieldComboBox.Text.Trim = String.Empty Then
                MessageBox.Show(StringTable.TextAt55916Len38(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                If FieldComboBox.CanFocus Then FieldComboBox.Focus()
                Return False
            End If

            ' Verify that the user has selected an operator 
            If OperatorComboBox.Text.Trim = String.Empty Then
                MessageBox.Show(StringTable.TextAt55242Len36(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Invalid entry, select the operator combo box 
                If OperatorComboBox.CanFocus Then OperatorComboBox.Focus()
                Return False
            End If

            ' Verify that the user has entered an integer value if the selected field requires one 
            If cInfo IsNot Nothing AndAlso cInfo._requiresIntegerValue Then
                ' The two no-value operators need no number, so validation passes before the value
                ' is read.
                If OperatorComboBox.Text.Trim = StringTable.TextAt3566Len14() Or OperatorComboBox.Text.Trim = StringTable.TextAt10418Len22() Then
                    Return True
                End If

                ' Verify that an integer was entered
                If Not Int32.TryParse(ValueTextBox.Text, changeToValue) Then
                    MessageBox.Show(StringTable.TextAt13624Len28(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If ValueTextBox.CanFocus Then ValueTextBox.Focus()
                    Return False
                End If
                Return True
            End If
            isValid = True
        Catch ex As Exception
            isValid = False
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt732Len44(), StringTable.TextAt54244Len32(), ex.Message)
        End Try
        Return isValid
    End Function

#End Region

#Region "Functions for Manipulate the Rule List"

    ''' <summary>
    ''' add a rule to the rule list 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveOrAddRule(ByVal txt_Savebtn As String)
        Try
            Dim DisplayRule As String
            Dim InternalRule As String

            ' The first rule gets no connector 
            txt_Savebtn = CStr(IIf(RulesList.Items.Count > 0, txt_Savebtn, ""))

            ' Add the current rule to the listbox 
            Dim getfieldvalues As FilterChoice = CType(FieldComboBox.SelectedItem, FilterChoice)
            Dim value As String
            ' The value comes from whichever input FieldCombo_SelectionChangeCommitted or
            ' OperatorCombo_SelectedIndexChanged left visible.
            If ValueTextBox.Visible Then
                value = ValueTextBox.Text
            Else
                value = ValueDatePicker.Text
            End If

            ' The two no-value operators write only the field and the operator; any text typed in
            ' the value box is ignored.
            If OperatorComboBox.Text = StringTable.TextAt3566Len14() OrElse OperatorComboBox.Text = StringTable.TextAt10418Len22() Then
                InternalRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToInternalString() + StringTable.TextAt2408Len4() + OperatorComboBox.Text
                DisplayRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToString() + StringTable.TextAt2408Len4() + OperatorComboBox.Text
            ElseIf OperatorComboBox.Text = StringTable.TextAt60592Len22() Then
                InternalRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToInternalString() + StringTable.TextAt53562Len14() + App.Text.TextEncoder.FormatValue(value + StringTable.TextAt854Len2())
                DisplayRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToString() + StringTable.TextAt2408Len4() + OperatorComboBox.Text + StringTable.TextAt8Len2() + App.Text.TextEncoder.FormatValue(value)
            ElseIf OperatorComboBox.Text = StringTable.TextAt60356Len18() Then
                InternalRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToInternalString() + StringTable.TextAt53562Len14() + App.Text.TextEncoder.FormatValue(StringTable.TextAt854Len2() + value)
                DisplayRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToString() + StringTable.TextAt2408Len4() + OperatorComboBox.Text + StringTable.TextAt8Len2() + App.Text.TextEncoder.FormatValue(value)
            ElseIf OperatorComboBox.Text = StringTable.TextAt53566Len8() Then
                InternalRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToInternalString() + StringTable.TextAt53562Len14() + App.Text.TextEncoder.FormatValue(StringTable.TextAt854Len2() + value + StringTable.TextAt854Len2())
                DisplayRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToString() + StringTable.TextAt2408Len4() + OperatorComboBox.Text + StringTable.TextAt8Len2() + App.Text.TextEncoder.FormatValue(value)
            ElseIf OperatorComboBox.Text = StringTable.TextAt60088Len16() Then
                InternalRule = txt_Savebtn + StringTable.TextAt2412Len4() + getfieldvalues.ToInternalString() + StringTable.TextAt53562Len14() + App.Text.TextEncoder.FormatValue(StringTable.TextAt53024Len6() + value + StringTable.TextAt11846Len6()) + _
                    StringTable.TextAt52398Len8() + getfieldvalues.ToInternalString() + StringTable.TextAt11478Len6() + App.Text.TextEncoder.FormatValue(value) + _
                    StringTable.TextAt52396Len10() + getfieldvalues.ToInternalString() + StringTable.TextAt53562Len14() + App.Text.TextEncoder.FormatValue(StringTable.TextAt854Len2() + value + StringTable.TextAt854Len2()) + StringTable.TextAt2512Len2()
                DisplayRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToString() + StringTable.TextAt2408Len4() + OperatorComboBox.Text + StringTable.TextAt8Len2() + App.Text.TextEncoder.FormatValue(value)
            Else
                ' Any value that DateTime.TryParse accepts under the current culture takes this
                ' branch, including one typed into the text box. The internal text then holds the
                ' date re-formatted with a fixed format string, while the display text keeps the
                ' value as typed.
                Dim dateValue As DateTime = DateTime.MinValue
                If DateTime.TryParse(value, dateValue) = True Then
                    InternalRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToInternalString() + StringTable.TextAt2408Len4() + OperatorComboBox.Text + StringTable.TextAt34892Len4() + _
                    dateValue.ToString(StringTable.TextAt6Len2()) + StringTable.TextAt11848Len2()

                    DisplayRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToString() + StringTable.TextAt2408Len4() + OperatorComboBox.Text + StringTable.TextAt34892Len4() + _
                    value + StringTable.TextAt11848Len2()

                Else

                    ' Integer-style fields are matched here by the fixed entry's display name or
                    ' by the two integer types. Their value goes in as typed, without FormatValue,
                    ' so the numbers stay unquoted.
                    If getfieldvalues._displayName = StringTable.TextAt64302Len18() Or getfieldvalues._fieldType = StringTable.TextAt38030Len12() Or getfieldvalues._fieldType = StringTable.TextAt39364Len16() Then
                        InternalRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToInternalString() + StringTable.TextAt2408Len4() + OperatorComboBox.Text + StringTable.TextAt8Len2() + value
                        DisplayRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToString() + StringTable.TextAt2408Len4() + OperatorComboBox.Text + StringTable.TextAt8Len2() + value
                    Else
                        InternalRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToInternalString() + StringTable.TextAt2408Len4() + OperatorComboBox.Text + StringTable.TextAt8Len2() + App.Text.TextEncoder.FormatValue(value)
                        DisplayRule = txt_Savebtn + StringTable.TextAt2384Len2() + getfieldvalues.ToString() + StringTable.TextAt2408Len4() + OperatorComboBox.Text + StringTable.TextAt8Len2() + App.Text.TextEncoder.FormatValue(value)
                    End If
                End If
            End If

            Dim newRule As New FilterRule(DisplayRule, InternalRule)
            ' Add the newly constructed rule to the list of rules 
            RulesList.Items.Add(newRule)
            AndToFilterButton.Text = StringTable.TextAt59742Len32()
            OrToFilterButton.Enabled = True
        Catch ex As Exception

            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt732Len44(), StringTable.TextAt52076Len26(), ex.Message)
        Finally
            ' This runs even if building the rule failed, so the edit buttons end up enabled
            ' whether or not a rule was added.
            SetControlEnableState()
        End Try
    End Sub

    ''' <summary>
    ''' Add an opening or a closing bracket to the selected rule 
    ''' </summary>
    ''' <param name="isOpenBracket"></param>
    ''' <remarks></remarks>
    Private Sub ReOrderRule(ByVal isOpenBracket As Boolean)
        Try
            Dim displayRule As String
            Dim actualRule As String
            Dim index As Integer = RulesList.SelectedIndex
            ' The item is read before the index is checked. With no selection the index is -1,
            ' this lookup throws, and the exception is logged with no change made.
            Dim myItm As FilterRule = CType(RulesList.Items.Item(index), FilterRule)
            If RulesList.Items.Count > 0 And index >= 0 Then


                displayRule = myItm._displayText
                actualRule = myItm._internalText


                If isOpenBracket Then
                    ' The first rule has no connector, so its opening bracket goes at the very
                    ' start.
                    If index = 0 Then
                        displayRule = StringTable.TextAt2412Len2() + displayRule
                        actualRule = StringTable.TextAt2412Len2() + actualRule
                    Else
                        ' For later rules the bracket is inserted at character position 4, where
                        ' the code expects the leading connector text to end, so the bracket falls
                        ' after the connector.
                        displayRule = displayRule.Substring(0, 4) + StringTable.TextAt2412Len2() + displayRule.Substring(4)
                        actualRule = actualRule.Substring(0, 4) + StringTable.TextAt2412Len2() + actualRule.Substring(4)
                    End If
                Else
                    displayRule = displayRule + StringTable.TextAt2512Len2()
                    actualRule = actualRule + StringTable.TextAt2512Len2()
                End If

                myItm._displayText = displayRule
                myItm._internalText = actualRule
                ' Assigning the same object back into Items makes the list box redraw the row from
                ' the changed ToString text.
                RulesList.Items(index) = myItm
            End If
        Catch ex As Exception

            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt732Len44(), StringTable.TextAt10498Len34(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Update the values in the rule list with removing punctuations i.e '(,)' 
    ''' </summary>
    ''' <param name="isOpenBracket"></param>
    ''' <remarks></remarks>
    Private Sub RemovePunctuationFromRule(ByVal isOpenBracket As Boolean)
        Try
            Dim displayRule As String
            Dim actualRule As String
            Dim index As Integer = RulesList.SelectedIndex
            Dim cI As FilterRule = CType(RulesList.Items.Item(index), FilterRule)
            If RulesList.Items.Count > 0 And index >= 0 Then


                displayRule = cI._displayText
                actualRule = cI._internalText

                If isOpenBracket Then
                    If index = 0 Then
                        If actualRule.StartsWith(StringTable.TextAt2412Len2()) AndAlso displayRule.StartsWith(StringTable.TextAt2412Len2()) Then
                            displayRule = displayRule.Substring(1)
                            actualRule = actualRule.Substring(1)
                        End If
                    ElseIf actualRule.IndexOf(StringTable.TextAt2412Len2(), 4, 1) <> -1 AndAlso displayRule.IndexOf(StringTable.TextAt2412Len2(), 4, 1) <> -1 Then
                        displayRule = displayRule.Substring(0, 4) + displayRule.Substring(5)
                        actualRule = actualRule.Substring(0, 4) + actualRule.Substring(5)
                    End If
                Else
                    ' Only a bracket at the very end is removed; one bracket per click.
                    If actualRule.EndsWith(StringTable.TextAt2512Len2()) AndAlso displayRule.EndsWith(StringTable.TextAt2512Len2()) Then
                        displayRule = displayRule.Substring(0, displayRule.Length - 1)
                        actualRule = actualRule.Substring(0, actualRule.Length - 1)
                    End If
                End If
                cI._displayText = displayRule
                cI._internalText = actualRule
                RulesList.Items(index) = cI
            End If
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt732Len44(), StringTable.TextAt74688Len40(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Delete a rule when the user selects the delete button 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DeleteRule()
        Try
            ' Remove the selected rule from the list 
            Dim index As Integer = RulesList.SelectedIndex
            If Not index = -1 Then
                RulesList.Items.RemoveAt(index)
            End If
            ' If there are rules remaining then remove the connector of the 
            ' first one and select it 
            If RulesList.Items.Count > 0 Then
                Dim cI As FilterRule = CType(RulesList.Items.Item(0), FilterRule)
                ' Example: after deleting the first of [A, connector + B], the text B starts with
                ' a connector string, so its first four characters are removed from both texts.
                ' Each connector is checked separately, but both are removed the same way.
                If cI._internalText.StartsWith(StringTable.TextAt17930Len8()) Then
                    cI._internalText = cI._internalText.Substring(4)
                    cI._displayText = cI._displayText.Substring(4)
                ElseIf cI._internalText.StartsWith(StringTable.TextAt58584Len8()) Then
                    cI._internalText = cI._internalText.Substring(4)
                    cI._displayText = cI._displayText.Substring(4)
                End If

                RulesList.Items.Item(0) = cI
                ' The new first rule is selected, so the bracket and delete buttons have a target
                ' right away.
                RulesList.SelectedIndex = 0
                SetControlEnableState(True)
            Else
                AndToFilterButton.Text = StringTable.TextAt23048Len28()
                OrToFilterButton.Enabled = False
                SetControlEnableState(False)
            End If
        Catch ex As Exception

            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt732Len44(), StringTable.TextAt50608Len36(), ex.Message)
        End Try
    End Sub

#End Region

#Region "Functions Set Edit Data Values when the User selects edit rule from the context menu "

    ''' <summary>
    ''' Turns the rules panel back on through SetRuleControlsEnabledSate.
    ''' </summary>
    Private Sub ReturnToAdvancedFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Enable the rule controls 
        SetRuleControlsEnabledSate(True)
    End Sub

    ''' <summary>
    ''' Shows the value control that fits the new operator. One operator string brings up an empty
    ''' ValueComboBox. Otherwise a field of the date type gets the date picker and every other field
    ''' gets the text box. With no field selected, the visibility is left unchanged.
    ''' </summary>
    Private Sub OperatorCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OperatorComboBox.SelectedIndexChanged
        Try
            If OperatorComboBox.Text = StringTable.TextAt2108Len14() Then
                ValueComboBox.Items.Clear()
                ValueComboBox.Visible = True
                ValueTextBox.Visible = False
                ValueDatePicker.Visible = False
                Return
            End If
            Dim cInfo As FilterChoice = CType(FieldComboBox.SelectedItem, FilterChoice)
            If cInfo IsNot Nothing Then
                If cInfo._fieldType = StringTable.TextAt600Len16() Then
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
        Catch ex As Exception
            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt732Len44(), StringTable.TextAt47570Len68(), ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fires only when the user commits a field choice. It reloads the operators for that field and
    ''' shows the value control that fits it, clearing the text box in every branch that uses it.
    ''' The readable name is lowercased before it is compared, so those comparisons ignore the case
    ''' of the display name.
    ''' </summary>
    Private Sub FieldCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles FieldComboBox.SelectionChangeCommitted

        Dim fieldName As String
        Dim cInfo As FilterChoice = CType(FieldComboBox.SelectedItem, FilterChoice)
        fieldName = cInfo._displayName.ToLower()

        ' Change the options based on the data type of the selected field 
        If fieldName = StringTable.TextAt50040Len50() OrElse fieldName = StringTable.TextAt49394Len52() OrElse cInfo._fieldType = StringTable.TextAt600Len16() Then
            BindOperators(False, True, False)
            ValueTextBox.Visible = False
            ValueComboBox.Visible = False
            ValueDatePicker.Visible = True
            ValueLabel.Text = StringTable.TextAt5698Len12()
        ElseIf fieldName = StringTable.TextAt6092Len18() OrElse cInfo._fieldType = StringTable.TextAt38030Len12() Then
            BindOperators(False, True, False)
            ValueDatePicker.Visible = False
            ValueComboBox.Visible = False
            ValueTextBox.Visible = True
            If fieldName = StringTable.TextAt6092Len18() Then
                ValueLabel.Text = StringTable.TextAt5698Len24()
            Else
                ValueLabel.Text = StringTable.TextAt5698Len12()
            End If
            ValueTextBox.Text = ""
        ElseIf cInfo._fieldType = StringTable.TextAt38232Len22() Or cInfo._fieldType = StringTable.TextAt38620Len22() Then
            BindOperators(False, False, True)
            ValueDatePicker.Visible = False
            ValueComboBox.Visible = False
            ValueTextBox.Visible = True
            ValueLabel.Text = StringTable.TextAt5698Len12()
            ValueTextBox.Text = ""
        Else
            ' Multi-value fields also get the single operator; all other fields get the seven
            ' basic and source-column operators, without the four advanced ones.
            If cInfo._usesOperatorSubset Then
                BindOperators(False, False, True)
            Else
                BindOperators(True, False, False)
            End If
            ValueDatePicker.Visible = False
            ValueComboBox.Visible = False
            ValueTextBox.Visible = True
            ValueLabel.Text = StringTable.TextAt5698Len12()
            ValueTextBox.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Only turns the value inputs on or off, so a no-value operator cannot be given a value.
    ''' </summary>
    Private Sub OperatorCombo_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OperatorComboBox.SelectionChangeCommitted
        setRefineSearchvisiblityfields()
    End Sub

#End Region

#Region "Save Metadata rule list"

    ''' <summary>
    ''' Replaces the stored rules for the chosen rule type with the contents of RulesList, in list
    ''' order. The condition is applied only when at least one rule exists, and the import choice is
    ''' taken from the radio button. Exceptions are logged, so a failure part-way can leave the
    ''' task's list cleared or only partly filled.
    ''' </summary>
    Public Sub SaveRules()
        Try

            ' Begin savemetadatarule 
            If _SitelistPath = StringTable.ReadText84Of12() Then
                myMetadataRuleSettings = myTaskSettings.UpdateRuleSettings
                ' The stored list is cleared first, so rules deleted in the form are removed from
                ' the task as well, instead of being merged with it.
                myTaskSettings.metadataRules.Clear()
                myExistingRuleMetadata = myTaskSettings.metadataRules

                If RulesList.Items.Count > 0 Then
                    myMetadataRuleSettings.ApplyImportCondition = True
                Else
                    myMetadataRuleSettings.ApplyImportCondition = False
                End If

                myMetadataRuleSettings.ImportIfRuleSatisfied = ImportRadioButton.Checked
                ' With no rules, the condition is switched off and nothing is added, but the
                ' import flag is still saved from the radio button.
                If myMetadataRuleSettings.ApplyImportCondition = True Then

                    For Each itm As FilterRule In RulesList.Items
                        myExistingRuleMetadata.Add(New UpdateRules(itm._displayText, itm._internalText))
                    Next
                End If
            Else
                myDeleteRuleSettings = myTaskSettings.DeleteRuleSettings
                myTaskSettings.deleteRules.Clear()
                myExistingDeleteRule = myTaskSettings.deleteRules

                If RulesList.Items.Count > 0 Then
                    myDeleteRuleSettings.ApplyImportCondition = True
                Else
                    myDeleteRuleSettings.ApplyImportCondition = False
                End If

                myDeleteRuleSettings.ImportIfRuleSatisfied = ImportRadioButton.Checked
                If myDeleteRuleSettings.ApplyImportCondition = True Then

                    For Each itm As FilterRule In RulesList.Items
                        myExistingDeleteRule.Add(New DeleteRules(itm._displayText, itm._internalText))
                    Next
                End If
            End If

            ' End savemetadatarule  
        Catch ex As Exception

            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt732Len44(), StringTable.TextAt17476Len8(), ex.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The form stays open when validation fails, so the user can correct the brackets; cancel and
    ''' the close box do not save.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click
        If ValidateRules() Then
            SaveRules()
            Me.Close()
        End If
    End Sub

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loading happens in Shown rather than in the constructor, so the controls are filled after
    ''' the form is on screen.
    ''' </summary>
    Private Sub RuleEditorForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        InitializeData()

    End Sub
    ''' <summary>
    ''' Work run through the busy indicator. It disposes the current list, opens a new session for
    ''' the saved site URL, and looks up either that site or the task's target library, depending on
    ''' whether the task has a name. If the lookup fails or finds something other than a list,
    ''' SharepointList5Browser stays Nothing, and the next BindFieldValues offers only the fixed
    ''' entries.
    ''' </summary>
    Private Sub BrowseandSaveAction(ByVal sender As Object, ByVal h As Wizard.ActionEventArgs) Handles _EventHandlerObject.DoWork

        Try
            _EventHandlerObject.ShowMarqueeProgress(True)
            _EventHandlerObject.UpdateStatus(StringTable.ReadText67868Of54())

            ' The site URL is read before the list is disposed; if there was no list, the URL from
            ' the previous refresh is used.
            If Not SharepointList5Browser Is Nothing Then
                _SiteUrl = SharepointList5Browser.Context.Url
                SharepointList5Browser.Dispose()
                SharepointList5Browser = Nothing
            End If
            _ClientContext = New App.SharePoint.Sync.SharePointRequestClient(_credentials, AppSettings.GetConnectionOptions())

            _ListDataRemoting = _ClientContext.OpenSession(_SiteUrl, "")

            If Not _ListDataRemoting Is Nothing Then
                ' A task with no name is looked up by the site URL; a named task is looked up by
                ' its destination's target library URL.
                If String.IsNullOrEmpty(myTaskSettings.TaskName) Then
                    _objectToCall = _ListDataRemoting.FindObject(_SiteUrl, _RemoteObjectType)
                Else
                    _objectToCall = _ListDataRemoting.FindObject(myTaskSettings.DestinationSite.TargetLibraryUrl, _RemoteObjectType)
                End If
            End If

            If _RemoteObjectType = RemoteObjectType.List Then

                SharepointList5Browser = CType(_objectToCall, App.VersionHistory.SharePointList)
            End If

        Catch ex As Exception

            Global.Logging.LogManager.GetInstance().WriteToLog(StringTable.TextAt3798Len42(), StringTable.TextAt19138Len66(), ex.Message)
        Finally
            ' The progress marquee is turned off on both success and failure.
            _EventHandlerObject.ShowMarqueeProgress(False)
        End Try
    End Sub

    ''' <summary>
    ''' Start the browse action and reload the fields 
    ''' </summary>
    Private Sub RefreshButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshButton.Click
        ' BindFieldValues reads whatever SharepointList5Browser holds when Start returns, so the
        ' field list reflects the outcome of BrowseandSaveAction.
        _EventHandlerObject.Start(Me, "", Nothing)

        BindFieldValues(myTaskSettings)
    End Sub

    ''' <summary>
    ''' One row of RulesList. The display text is what the list box shows; the internal text is what
    ''' gets checked for brackets and saved. Every edit in this form changes both together.
    ''' </summary>
    Private Class FilterRule
        Public _displayText As String
        Public _internalText As String
        Public Sub New(ByVal displayRule As String, ByVal actualRule As String)
            _displayText = displayRule
            _internalText = actualRule
        End Sub

        Public Overrides Function ToString() As String
            Return _displayText
        End Function

    End Class
    ''' <summary>
    ''' A choice in FieldComboBox. The two flags drive the integer validation in GetValidFieldValues
    ''' and the single-operator list in FieldCombo_SelectionChangeCommitted.
    ''' </summary>
    Private Class FilterChoice
        Public _displayName As String
        Public _internalName As String
        Public _category As String
        Public _fieldType As String
        Public _requiresIntegerValue As Boolean = False
        Public _usesOperatorSubset As Boolean = False
        Sub New(ByVal m_ReadableName As String, ByVal m_fieldName As String, ByVal internalName As String, ByVal m_fieldType As String, Optional ByVal requiresIntegerValue As Boolean = False, Optional ByVal usesOperatorSubset As Boolean = False)
            _displayName = m_ReadableName
            _category = m_fieldName
            _internalName = internalName
            _fieldType = m_fieldType
            _requiresIntegerValue = requiresIntegerValue
            _usesOperatorSubset = usesOperatorSubset
        End Sub
        ''' <summary>
        ''' Used both as the combo box text and in each rule's display text, so changing this format
        ''' changes how saved rules read.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return (_displayName + StringTable.TextAt2410Len4() + _category + StringTable.TextAt2512Len2()) 'Display the field name and its category.
        End Function
        ''' <summary>
        ''' Same shape as ToString, but with the internal name; this is the field reference written
        ''' into the internal text of each rule.
        ''' </summary>
        Public Function ToInternalString() As String
            Return (_internalName + StringTable.TextAt2410Len4() + _category + StringTable.TextAt2512Len2()) 'Returns the internal field name and its category.
        End Function

    End Class

End Class
End Namespace
