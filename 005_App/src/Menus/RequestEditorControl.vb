' Builds a filter as a tree of conditions and operators, and exports that tree as XML. Initialize
' stores the client and list identity, fills the operator list and seeds RuleTree with a single
' root. It must run before SendRequest and ExportXml. SendRequest asks the client to collect the
' list's fields, and each field arrives through OnCollect into SourceCombo. The buttons build a
' condition from the combos and value editors, and RemoveNode places it in the tree under an
' operator node named by the button text. ExportXml walks the tree from the root and nests surplus
' conditions in pairs.
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement
Imports System.Xml
Namespace Menus
''' <summary>
''' Filter editor whose RuleTree holds one root, operator nodes and condition leaves. As the
''' IFieldCollector it receives the list's fields through OnCollect.
''' </summary>
Public Class RequestEditorControl
    Implements IFieldCollector

    ''' <summary>
    ''' Client used by SendRequest. It is Nothing until Initialize runs.
    ''' </summary>
    Private m_manager As SharePointRequestClient
    ''' <summary>
    ''' List address and id are set by Initialize and returned unchanged through Url and ListGuid to
    ''' the collector interface.
    ''' </summary>
    Private m_listUrl As String
    Private m_listGuid As Guid

    Public IsBusy As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub Initialize(ByVal manager As SharePointRequestClient, ByVal listUrl As String, ByVal listId As Guid)
        Me.m_manager = manager
        Me.m_listUrl = listUrl
        Me.m_listGuid = listId

        ' Operators are added here, so a second call to Initialize would add a second set and a
        ' second root node.
        layOutOperators()

        ' The root is recognised later by its text alone, because its Tag is never set.
        RuleTree.Nodes.Add(New FilterNode(Login.Strings.RootNodeText(), Login.Strings.RootNodeXml()))
        RuleTree.Nodes(0).Expand()
        RuleTree.SelectedNode = RuleTree.Nodes(0)
    End Sub

    Public Property PrimaryCode As Integer

    Public Property SecondaryCode As Integer

    ''' <summary>
    ''' IsBusy and the wait cursor bracket only the ExecuteRequest call. The control passes itself
    ''' as the collector, so fields come back through OnCollect.
    ''' </summary>
    Public Sub SendRequest()
        Me.IsBusy = True
        Cursor.Current = Cursors.WaitCursor
        m_manager.ExecuteRequest(RequestType.CollectListFields, Me, False)
        Cursor.Current = Cursors.Default
        Me.IsBusy = False
    End Sub

    ''' <summary>
    ''' Each item's Kind is ConditionText when the operator compares against a value, or NoValueKind
    ''' when it takes none. That Kind enables or disables ValuePanel and decides whether the
    ''' condition gets a value part.
    ''' </summary>
    Private Sub layOutOperators()
        OperatorCombo.Items.Add(New ComboItem(Login.Strings.Operator1Text(), Login.Strings.Operator1Value(), Login.Strings.ConditionText()))
        OperatorCombo.Items.Add(New ComboItem(Login.Strings.Operator2Text(), Login.Strings.Operator2Value(), Login.Strings.ConditionText()))
        OperatorCombo.Items.Add(New ComboItem(Login.Strings.TagOpen(), Login.Strings.Operator3Value(), Login.Strings.ConditionText()))
        OperatorCombo.Items.Add(New ComboItem(Login.Strings.Operator4Text(), Login.Strings.Operator4Value(), Login.Strings.ConditionText()))
        OperatorCombo.Items.Add(New ComboItem(Login.Strings.TagClose(), Login.Strings.Operator5Value(), Login.Strings.ConditionText()))
        OperatorCombo.Items.Add(New ComboItem(Login.Strings.Operator6Text(), Login.Strings.Operator6Value(), Login.Strings.ConditionText()))
        OperatorCombo.Items.Add(New ComboItem(Login.Strings.Operator7Text(), Login.Strings.Operator7Value(), Login.Strings.ConditionText()))
        OperatorCombo.Items.Add(New ComboItem(Login.Strings.Operator8Text(), Login.Strings.Operator8Text(), Login.Strings.ConditionText()))
        OperatorCombo.Items.Add(New ComboItem(Login.Strings.Operator9Text(), Login.Strings.Operator9Value(), Login.Strings.NoValueKind()))
        OperatorCombo.Items.Add(New ComboItem(Login.Strings.Operator10Text(), Login.Strings.Operator10Value(), Login.Strings.NoValueKind()))
    End Sub

    ''' <summary>
    ''' Builds a condition from the current selections and inserts it with the remove-button text as
    ''' the operator name. If either the tree or the combos lack a selection, nothing changes.
    ''' </summary>
    Private Sub btn_canelClick(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveButton.Click
        Dim selectedNode As FilterNode = Nothing
        Dim selectedChildNode As FilterNode = Nothing
        selectedNode = DirectCast(RuleTree.SelectedNode, FilterNode)

        selectedChildNode = getSelectedChildNode()
        RemoveNode(selectedNode, selectedChildNode, Login.Strings.RemoveButtonText())
    End Sub

    ''' <summary>
    ''' Same path as the other button, but the new operator nodes take the add-button text.
    ''' </summary>
    Private Sub btn_applyClick(ByVal sender As Object, ByVal e As EventArgs) Handles AddButton.Click
        Dim selectedNode As FilterNode = Nothing
        Dim selectedChildNode As FilterNode = Nothing
        selectedNode = DirectCast(RuleTree.SelectedNode, FilterNode)

        selectedChildNode = getSelectedChildNode()
        RemoveNode(selectedNode, selectedChildNode, Login.Strings.AddButtonText())

    End Sub
    ''' <summary>
    ''' Returns Nothing when either combo has no selection, and RemoveNode then leaves the tree
    ''' untouched.
    ''' </summary>
    Private Function getSelectedChildNode() As FilterNode
        Dim columnName As String
        Dim filter As String

        Dim value As String = String.Empty
        Dim displayValue As String = String.Empty
        Dim selectedChildNode As FilterNode = Nothing

        If SourceCombo.SelectedItem Is Nothing OrElse OperatorCombo.SelectedItem Is Nothing Then
            Return Nothing
        End If

        Dim selectedColumn As ComboItem = DirectCast(SourceCombo.SelectedItem, ComboItem)
        Dim selectedCondition As ComboItem = DirectCast(OperatorCombo.SelectedItem, ComboItem)

        ' The column prefix is stripped from the internal name before it is written into the field
        ' reference.
        columnName = selectedColumn.Value.Replace(Login.Strings.ColumnPrefix(), "")
        filter = selectedCondition.Value

        ' ValuePanel.Enabled is set by the operator choice. Operators of NoValueKind therefore
        ' yield an empty value.
        If (ValuePanel.Enabled) Then
            If (selectedColumn.Kind = Login.Strings.DateTimeKind()) Then
                value = ValueDatePicker.Value.Date
                Dim selectedDate As Date = ValueDatePicker.Value.Date
                ' Month and day are not zero-padded, so month 3 and day 7 are written as 3 and 7.
                displayValue = selectedDate.Year & Login.Strings.DateSeparator() & selectedDate.Month & Login.Strings.DateSeparator() & selectedDate.Day
            ElseIf (selectedColumn.Kind = Login.Strings.BooleanKind()) Then
                value = ValueComboBox.Text
                displayValue = value
            Else
                value = ValueTextBox.Text
                displayValue = value
            End If
        Else
            value = String.Empty
            displayValue = String.Empty
        End If

        Dim value1 As String
        ' Tree label. The encoded value is appended only for value-taking operators.
        If selectedCondition.Kind = Login.Strings.ConditionText() Then
            value1 = Login.Strings.ConditionTextStart() & selectedColumn.DisplayText & Login.Strings.ConditionTextMiddle() & selectedCondition.DisplayText & Login.Strings.ConditionTextValue() & App.Text.TextEncoder.Encode(value)
        Else
            value1 = Login.Strings.ConditionTextStart() & selectedColumn.DisplayText & Login.Strings.ConditionTextMiddle() & selectedCondition.DisplayText
        End If

        ' Encoded column name inside the field reference, followed by the value part for
        ' value-taking operators.
        Dim str As String = Login.Strings.FieldRefStart() & App.Text.TextEncoder.Encode(columnName) & Login.Strings.FieldRefEnd()
        If selectedCondition.Kind = Login.Strings.ConditionText() Then
            str = str & Login.Strings.ValueStart() & displayValue & Login.Strings.ValueEnd()
        End If

        ' Wraps the field reference in an element named by the operator value, giving open tag,
        ' body and closing tag in that order.
        Dim filterXml As String = Login.Strings.TagOpen() & filter & Login.Strings.TagClose() & str & Login.Strings.ClosingTagOpen() & filter & Login.Strings.TagClose()
        selectedChildNode = New FilterNode(value1, filterXml)
        ' This Tag marks the node as a leaf, both for RemoveNode and for the export walk.
        selectedChildNode.Tag = Login.Strings.ConditionTag()
        Return selectedChildNode
    End Function

    ''' <summary>
    ''' Inserts the new condition relative to the selected node, creating an operator node titled
    ''' nodetext where one is needed. New operators are always inserted at index 0 of their parent,
    ''' not at the selected node's old position.
    ''' </summary>
    Private Sub RemoveNode(ByVal selectedNode As FilterNode, ByVal selectedChildNode As FilterNode, ByVal nodetext As String)
        Dim firstChild As FilterNode
        Dim existingOperator As FilterNode
        Dim newParent As FilterNode
        Dim nodeParent As FilterNode
        If (selectedNode Is Nothing OrElse selectedChildNode Is Nothing) = False Then
            If selectedNode.Text = Login.Strings.RootNodeText() Then
                ' Empty root: the condition becomes the root's only child.
                If selectedNode.Nodes.Count = 0 Then
                    selectedNode.Nodes.Insert(0, selectedChildNode)
                Else
                    firstChild = DirectCast(selectedNode.FirstNode, FilterNode)
                    ' Root holding a bare condition: both conditions move under a new operator,
                    ' new one first.
                    If firstChild.Tag = Login.Strings.ConditionTag() Then
                        existingOperator = New FilterNode(nodetext, Login.Strings.TagOpen() & nodetext & Login.Strings.TagClose())
                        existingOperator.Tag = Login.Strings.OperatorTag()
                        firstChild.Remove()
                        existingOperator.Nodes.Insert(0, selectedChildNode)
                        existingOperator.Nodes.Insert(1, firstChild)
                        selectedNode.Nodes.Insert(0, existingOperator)
                    ElseIf firstChild.Text = nodetext Then
                        firstChild.Nodes.Insert(0, selectedChildNode)
                    Else
                        Dim nextNode As FilterNode = Nothing
                        nextNode = DirectCast(firstChild.NextNode, FilterNode)
                        ' A different operator heads the root. The condition goes into that
                        ' operator's next sibling whatever its text. With no sibling, a new
                        ' one-child operator is added in front.
                        If (nextNode Is Nothing) = False Then
                            nextNode.Nodes.Insert(0, selectedChildNode)
                        Else
                            existingOperator = New FilterNode(nodetext, Login.Strings.TagOpen() & nodetext & Login.Strings.TagClose())
                            existingOperator.Tag = Login.Strings.OperatorTag()
                            existingOperator.Nodes.Insert(0, selectedChildNode)
                            selectedNode.Nodes.Insert(0, existingOperator)
                        End If
                    End If

                End If
            ElseIf selectedNode.Tag = Login.Strings.OperatorTag() Then
                nodeParent = DirectCast(selectedNode.Parent, FilterNode)
                newParent = New FilterNode(nodetext, Login.Strings.TagOpen() & nodetext & Login.Strings.TagClose())
                newParent.Tag = Login.Strings.OperatorTag()
                selectedNode.Remove()
                newParent.Nodes.Insert(0, selectedChildNode)
                newParent.Nodes.Insert(1, selectedNode)
                nodeParent.Nodes.Insert(0, newParent)
            Else
                Dim parent As FilterNode = Nothing
                parent = DirectCast(selectedNode.Parent, FilterNode)
                ' Selected condition: it is paired with the new one under a new operator, the
                ' selected node first. A node without a parent only gets a message.
                If (parent Is Nothing) = False Then
                    Dim newOperator As FilterNode
                    newOperator = New FilterNode(nodetext, Login.Strings.TagOpen() & nodetext & Login.Strings.TagClose())
                    newOperator.Tag = Login.Strings.OperatorTag()
                    selectedNode.Remove()
                    newOperator.Nodes.Insert(0, selectedNode)
                    newOperator.Nodes.Insert(1, selectedChildNode)
                    parent.Nodes.Insert(0, newOperator)
                Else
                    MessageBox.Show(Login.Strings.NoParentMessage())
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The root element is created by doc but never attached to it. An empty tree returns an empty
    ''' string rather than an empty root element.
    ''' </summary>
    Public Function ExportXml() As String
        Dim doc As XmlDocument = New XmlDocument()
        Dim rootNode As FilterNode
        Dim rootElement As XmlNode = doc.CreateElement(Login.Strings.RootNodeText())
        rootNode = DirectCast(RuleTree.Nodes(0), FilterNode)
        Dim childNode As FilterNode
        If rootNode.Nodes.Count > 0 Then
            For Each childNode In rootNode.Nodes
                AddChildNodeToXml(childNode, DirectCast(rootElement, XmlElement))
            Next childNode
            MessageBox.Show(rootElement.OuterXml)
            Return rootElement.OuterXml
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Operator nodes become elements named by their node text, and their FilterXml is not read.
    ''' Condition nodes contribute their FilterXml.
    ''' </summary>
    Private Sub AddChildNodeToXml(ByVal node As FilterNode, ByVal element As XmlElement)
        If node.Tag = Login.Strings.ConditionTag() Then
            Dim doc As XmlDocument = element.OwnerDocument
            ' Parsing into the owner document makes the parsed element belong to that document, so
            ' it can be appended to element without importing.
            doc.LoadXml(node.FilterXml)
            ' The first two conditions append directly. A third one replaces the last child with a
            ' new element of element's own name holding that child and the condition. So c1, c2,
            ' c3 under And become And(c1, c2, And(c2, c3)) minus the original c2, that is And(c1,
            ' c2, And(c2, c3)) reduced to And(c1, And(c2, c3)). A fourth condition wraps that
            ' inner And again.
            If element.ChildNodes.Count < 2 Then
                element.AppendChild(doc.FirstChild)
            Else
                Dim previous As XmlElement = DirectCast(element.LastChild.Clone(), XmlElement)
                Dim tempUserDefElem As XmlElement = element.OwnerDocument.CreateElement(element.Name)
                tempUserDefElem.AppendChild(previous)
                tempUserDefElem.AppendChild(doc.FirstChild)
                element.RemoveChild(element.LastChild)
                element.AppendChild(tempUserDefElem)
            End If
        ElseIf node.Tag = Login.Strings.OperatorTag() Then
            Dim operatorStr As String = node.Text
            Dim nodeElement As XmlElement = element.OwnerDocument.CreateElement(operatorStr)
            element.AppendChild(nodeElement)
            Dim childNode As FilterNode
            For Each childNode In node.Nodes
                AddChildNodeToXml(childNode, nodeElement)
            Next childNode
        End If

    End Sub

    ''' <summary>
    ''' Called once per field. A result that is not a CollectedItem2 throws InvalidCastException. The
    ''' field type becomes Kind, which picks the value editor.
    ''' </summary>
    Public Sub OnCollect(ByVal result As CollectResult) Implements IFieldCollector.OnCollect
        Dim field As CollectedItem2 = DirectCast(result, CollectedItem2)
        ' Value keeps the internal name, which getSelectedChildNode later writes into the field
        ' reference. DisplayText keeps the name that appears in the label.
        SourceCombo.Items.Add(New ComboItem(field.GetDisplayName(), field.GetInternalName(), field.GetFieldType()))
    End Sub

    Public ReadOnly Property ListGuid As Guid Implements IFieldCollector.ListGuid
        Get
            Return m_listGuid
        End Get
    End Property

    Public ReadOnly Property Url As String Implements IFieldCollector.Url
        Get
            Return m_listUrl
        End Get
    End Property

    ''' <summary>
    ''' Shows exactly one value editor, chosen by the field type. getSelectedChildNode picks which
    ''' editor to read by the same Kind tests, so the two stay in step.
    ''' </summary>
    Private Sub SourceCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles SourceCombo.SelectionChangeCommitted
        Dim selectedColumn As ComboItem
        If SourceCombo.SelectedItem IsNot Nothing Then
            selectedColumn = DirectCast(SourceCombo.SelectedItem, ComboItem)
            If selectedColumn.Kind = Login.Strings.DateTimeKind() Then
                ValueTextBox.Visible = False
                ValueDatePicker.Visible = True
                ValueComboBox.Visible = False
            ElseIf selectedColumn.Kind = Login.Strings.BooleanKind() Then
                ValueDatePicker.Visible = False
                ValueTextBox.Visible = False
                ValueComboBox.Visible = True
            Else
                ValueDatePicker.Visible = False
                ValueTextBox.Visible = True
                ValueComboBox.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only value-taking operators enable the value editors. This handler runs on user commits, not
    ''' on programmatic selection changes.
    ''' </summary>
    Private Sub OperatorCombo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles OperatorCombo.SelectionChangeCommitted
        Dim selectedCondition As ComboItem
        If OperatorCombo.SelectedItem IsNot Nothing Then
            selectedCondition = DirectCast(OperatorCombo.SelectedItem, ComboItem)
            If selectedCondition.Kind = Login.Strings.ConditionText() Then
                ValuePanel.Enabled = True
            Else
                ValuePanel.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by both combos. Value holds an internal name or operator value, and Kind holds a
    ''' field type or an operator's value rule.
    ''' </summary>
    Private Structure ComboItem
        Public DisplayText As String
        Public Value As String
        Public Kind As String

        Public Sub New(ByVal itemText As String, ByVal itemValue As String, ByVal itemKind As String)
            DisplayText = itemText
            Value = itemValue
            Kind = itemKind
        End Sub

        ''' <summary>
        ''' The combos show DisplayText because they render items through ToString.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return DisplayText
        End Function
    End Structure
End Class
End Namespace
