Imports System.Xml
Imports Pelvera.Office.SharePoint.Remoting

Namespace App.VersionHistory

#Region " Site version "

    ''' <summary>
    ''' Represents the version of Microsoft SharePoint.
    ''' </summary>
    ''' <remarks>This class provides some more info about the product and version of the SharePoint.</remarks>
    Public Class SiteVersion

#Region " Private members "

        Private v2 As Integer
        Private v3 As Integer
        Private v4 As Integer
        Private v5 As Integer

        ''' <summary>
        ''' Represents the type of the SharePoint site.
        ''' </summary>
        Private m_SPSiteType As SPSiteType = SPSiteType.Site

#End Region

#Region " Constructors "

        ''' <summary>
        ''' Initializes a new instance of the <see cref="SiteVersion" /> class.
        ''' </summary>
        ''' <param name="v_2">version code.</param>
        ''' <param name="v_3">minor version number.</param>
        ''' <param name="v_4">build number.</param>
        ''' <param name="v_5">revision number.</param>
        Friend Sub New(ByVal v_2 As Integer, ByVal v_3 As Integer, ByVal v_4 As Integer, ByVal v_5 As Integer)
            Me.v2 = v_2
            Me.v3 = v_3
            Me.v4 = v_4
            Me.v5 = v_5
        End Sub

#End Region

#Region " Read-only properties "

        ''' <summary>
        ''' Gets the version code of the product.
        ''' </summary>
        ''' <value>The version code of the product.</value>
        Public ReadOnly Property VersionCode() As Integer
            Get
                Return v2
            End Get
        End Property

        ''' <summary>
        ''' Gets the minor version number.
        ''' </summary>
        ''' <value>The minor version number.</value>
        Public ReadOnly Property MinorVersion() As Integer
            Get
                Return v3
            End Get
        End Property

        ''' <summary>
        ''' Gets the build number.
        ''' </summary>
        ''' <value>The build number.</value>
        Public ReadOnly Property BuildNumber() As Integer
            Get
                Return v4
            End Get
        End Property

        ''' <summary>
        ''' Gets the revision number.
        ''' </summary>
        ''' <value>The revision number.</value>
        Public ReadOnly Property Revision() As Integer
            Get
                Return v5
            End Get
        End Property

        ''' <summary>
        ''' Gets the type of the SharePoint product.
        ''' </summary>
        ''' <value>The product type that matches the version code.</value>
        Public ReadOnly Property VersionType() As SPVersionType
            Get
                ' Version codes other than 6, 11 and 12 fall through and return the enum's default
                ' value (its zero member), not an error.
                Dim result As SPVersionType
                Select Case Me.v2
                    Case 6
                        Return SPVersionType.WSS_Version_2
                    Case 11
                        Return SPVersionType.SPS_2003
                    Case 12
                        Return SPVersionType.WSS_Version_3
                End Select
                Return result
            End Get
        End Property

#End Region

#Region " Get SharePoint version string "

        ''' <summary>
        ''' Gets the <see cref="System.String"/> that represents the SharePoint version.
        ''' </summary>
        ''' <returns>A string that contains the SharePoint version.</returns>
        ''' <remarks>Represents the SharePoint version in a friendly string.</remarks>
        Public Overridable Shadows Function ToString() As String
            ' Because this shadows rather than overrides, a call through an Object reference runs
            ' Object.ToString, not this method. The format receives the four parts in the order
            ' code, minor, build, revision.
            Dim formatter As String
            formatter = App.Resources.Decompressor.bbw()

            Return String.Format(formatter, v2, v3, v4, v5)
        End Function

#End Region

#Region " Get SharePoint family "

        ''' <summary>
        ''' Gets the SharePoint family.
        ''' </summary>
        ''' <value>Specifies the family of the version of the SharePoint site.</value>
        ''' <example>If the version code is 12, this property returns SharePoint2007, otherwise SharePoint2003.</example>
        Public ReadOnly Property Family() As SPVersionFamily
            Get
                'Version code 12 is SharePoint 2007.
                If Me.v2 = 12 Then
                    Return SPVersionFamily.SharePoint2007
                End If
                'Any other version, for the purpose of backward compatibility, is considered as SharePoint 2003.
                Return SPVersionFamily.SharePoint2003
            End Get
        End Property

#End Region

#Region " Site Type "

        ''' <summary>
        ''' Gets the type of the SharePoint site.
        ''' </summary>
        Public Property SiteType() As SPSiteType
            Get
                Return Me.m_SPSiteType
            End Get
            Friend Set(ByVal value As SPSiteType)
                ' Only code in this assembly can change the site type. It starts as Site.
                Me.m_SPSiteType = value
            End Set
        End Property

#End Region

    End Class

#End Region

#Region " View "

    ''' <summary>
    ''' Represents one View
    ''' </summary>
    Partial Public Class ListView

#Region " Private members "

        Private m_Title As String
        Private m_ID As Guid
        Private m_Type As String
        Private m_URL As String

        Private m_DefaultView As Boolean
        Private m_Hidden As Boolean
        Private m_Readonly As Boolean

        Private m_Rowlimit As Integer
        Private m_PageSize As Integer

        Private m_Paged As Boolean

        Private m_Schema As HistoryOptions
        Private m_ViewFields As ViewFieldCollection
        Private m_ParentList As SharePointList

#End Region

#Region " Constructors "

        ''' <summary>
        ''' Constructs a view from its root element
        ''' </summary>
        ''' <param name="rootEl">Root element</param>
        ''' <param name="parentList">Parent list</param>
        Friend Sub New(ByVal rootEl As XmlElement, ByVal parentList As SharePointList)
            MyBase.New()
            ' InitializeMembers resets m_ParentList to Nothing, so it must run before the parent
            ' is assigned. Swapped, the view would lose its parent list.
            InitializeMembers()
            m_ParentList = parentList
            ReadViewFromRootElement(rootEl)
        End Sub

#End Region

#Region " Read only properties "

        ''' <summary>
        ''' Gets the title of the View.
        ''' </summary>
        ''' <value>
        ''' Title of the View.
        ''' </value>
        Public ReadOnly Property Title() As String
            Get
                Return Me.m_Title
            End Get
        End Property

        ''' <summary>
        ''' Gets the <see cref="Guid"/> that represents this View.
        ''' </summary>
        ''' <value>
        ''' A <see cref="Guid"/> that represents the unique ID of View in a list.
        ''' </value>
        Public ReadOnly Property Id() As Guid
            Get
                Return Me.m_ID
            End Get
        End Property

        ''' <summary>
        ''' Gets the type of View.
        ''' </summary>
        ''' <value>
        ''' The type of View.
        ''' </value>
        ''' <remarks>
        ''' A string that represents the type of View.
        ''' </remarks>
        Public ReadOnly Property Type() As String
            Get
                Return Me.m_Type
            End Get
        End Property

        ''' <summary>
        ''' Gets the URL reference of View.
        ''' </summary>
        ''' <value> The URL reference of View. </value>
        ''' <remarks>
        ''' A string that represents the URL reference of View.
        ''' </remarks>
        Public ReadOnly Property Url() As String
            Get
                Return Me.m_URL
            End Get
        End Property

        ''' <summary>
        ''' Gets whether the View is a default view or not.
        ''' </summary>
        ''' <value>
        ''' <b>True</b> if the view is the default view, <b>false</b> otherwise.
        ''' </value>
        Public ReadOnly Property MakeDefault() As Boolean
            Get
                Return Me.m_DefaultView
            End Get
        End Property

        ''' <summary>
        ''' Gets whether the View is hidden or displayed.
        ''' </summary>
        ''' <value>
        ''' <b>True</b> if the view is hidden, <b>false</b> otherwise.
        ''' </value>
        Public ReadOnly Property Hidden() As Boolean
            Get
                Return Me.m_Hidden
            End Get
        End Property

        ''' <summary>
        ''' Gets whether the View is read-only or writable.
        ''' </summary>
        ''' <value>
        ''' <b>True</b> if the view is read-only, <b>false</b> otherwise.
        ''' </value>
        Public ReadOnly Property IsReadOnly() As Boolean
            Get
                Return Me.m_Readonly
            End Get
        End Property

        ''' <summary>
        ''' Gets the items limit to display.
        ''' </summary>
        ''' <value>
        ''' The items limit to display.
        ''' </value>
        Public ReadOnly Property RowLimit() As Integer
            Get
                Return Me.m_Rowlimit
            End Get
        End Property

        ''' <summary>
        ''' Gets the count of items on one page.
        ''' </summary>
        ''' <value>
        ''' The count of items on one page.
        ''' </value>
        Public ReadOnly Property PageSize() As Integer
            Get
                Return Me.m_PageSize
            End Get
        End Property

        ''' <summary>
        ''' Gets whether the items to be displayed are paged or not.
        ''' </summary>
        ''' <value>
        ''' <b>true</b> if the items are paged in the view, <b>false</b> otherwise.
        ''' </value>
        Public ReadOnly Property Paged() As Boolean
            Get
                Return Me.m_Paged
            End Get
        End Property

#End Region

#Region " Read-only collections "

        ''' <summary>
        ''' Gets the schema of the view.
        ''' </summary>
        Public ReadOnly Property Schema() As HistoryOptions
            Get
                If Me.m_Schema Is Nothing Then
                    ' Loaded on first access by fetching the view again from the server, keyed by
                    ' the parent list's Id and this view's Id. Context must be set, or the member
                    ' access throws a NullReferenceException.
                    Dim FieldNodes As XmlElement = CType(Me.Context.Context.RequestManager.Collector.GetViewXml(Me.Context.Context.Url, Me.Context.Id, Me.Id), XmlElement)
                    ReadViewFromRootElement(FieldNodes)
                End If
                Return m_Schema
            End Get
        End Property

        ''' <summary>
        ''' Gets the <see cref="ViewFieldCollection">ViewFieldCollection</see> object containing collection of fields in the given view.
        ''' </summary>
        ''' <value>
        ''' The <b>ViewFieldCollection</b> object containing collection of fields in the given view.
        ''' </value>
        Public ReadOnly Property Fields() As ViewFieldCollection
            Get
                If Me.m_ViewFields Is Nothing Then
                    ' Same fetch as Schema. A view built without a parent list throws here the
                    ' first time its fields are read while m_ViewFields is still Nothing.
                    Dim FieldNodes As XmlElement = CType(Me.Context.Context.RequestManager.Collector.GetViewXml(Me.Context.Context.Url, Me.Context.Id, Me.Id), XmlElement)
                    ReadViewFromRootElement(FieldNodes)
                End If
                Return m_ViewFields
            End Get
        End Property

        ''' <summary>
        ''' Gets the list that contains the view.
        ''' </summary>
        Public ReadOnly Property Context() As SharePointList
            Get
                Return m_ParentList
            End Get
        End Property

#End Region

#Region " Helpers "

        Private Sub InitializeMembers()
            m_Title = String.Empty
            m_ID = Guid.Empty
            m_Type = String.Empty
            m_URL = String.Empty
            m_Readonly = False
            m_DefaultView = False
            m_Hidden = False
            m_Rowlimit = 0
            ' Default page size when the element does not supply one. A row limit of 0 is likewise
            ' only the initial value.
            m_PageSize = 100
            m_Paged = False
            ' Leaving m_ViewFields as Nothing is what triggers the server fetch on the first read
            ' of Fields.
            m_ViewFields = Nothing
            m_ParentList = Nothing
        End Sub

        Private Function GetAttributeValue(ByVal attributeName As String, ByVal element As XmlElement) As String
            Dim result As String = String.Empty
            ' A missing attribute yields an empty string, never Nothing. The element itself must
            ' not be Nothing.
            If element.HasAttribute(attributeName) Then
                result = element.Attributes(attributeName).Value
            End If
            Return result
        End Function

        Private Function GetBooleanAttribute(ByVal attributeName As String, ByVal element As XmlElement) As Boolean
            Dim result As Boolean = False
            If element.HasAttribute(attributeName) Then
                Dim value As String = element.Attributes(attributeName).Value
                ' Compared case-insensitively against a single resource string. A missing
                ' attribute, or any other value, reads as False.
                result = (String.Compare(value, App.Resources.Decompressor.bbk(), True) = 0)
            End If
            Return result
        End Function

#End Region

    End Class

#End Region

#Region " View collection "

    ''' <summary>
    ''' Represents a collection of <see cref="ListView">ListView</see> objects.
    ''' </summary>
    Public Class ListViewCollection
        Inherits CollectionBase
        Implements App.SharePoint.Sync.ICollectBase

#Region " Private members "

        Private m_URL As String
        Private m_ListGUID As Guid

        Private m_DefaultView As ListView
        Private bFinishedLoading As Boolean
        Private m_ParentSPList As SharePointList

#End Region

#Region " Constructors "

        ''' <summary>
        ''' Initializes a new instance of the <see cref="ListViewCollection"/> class for the given <c>URL</c> and list GUID.
        ''' </summary>
        ''' <param name="listUrl">The object model <c>URL</c> for the current list.</param>
        ''' <param name="listId">The list GUID as <see cref="Guid"/> instance.</param>
        Public Sub New(ByVal listUrl As String, ByVal listId As Guid)
            ' This constructor leaves m_ParentSPList as Nothing. SaveViews and views built from
            ' folder data both depend on the parent list.
            Me.m_URL = listUrl
            Me.m_ListGUID = listId
        End Sub

        ''' <summary>
        ''' Initializes a new instance of the <see cref="ListViewCollection"/> class for the given <c>URL</c> and <see cref="SharePointList"/> object.
        ''' </summary>
        ''' <param name="listUrl">The object model <c>URL</c> for the current list.</param>
        ''' <param name="list">The list object from which collection is instantiated.</param>
        Public Sub New(ByVal listUrl As String, ByVal list As SharePointList)
            Me.m_URL = listUrl
            Me.m_ListGUID = list.Id
            Me.m_ParentSPList = list
        End Sub
#End Region

#Region " Adds view from root element "

        Public Sub OnCollect(ByVal result As App.SharePoint.Sync.CollectResult) Implements App.SharePoint.Sync.ICollectBase.OnCollect

            Dim viewObj As ListView = Nothing

            ' 1. Try casting the result to list data, if succeeded then create the view from it
            Dim listResult As App.SharePoint.Sync.ListData = TryCast(result, App.SharePoint.Sync.ListData)
            If (listResult IsNot Nothing) Then
                ' Results that are neither list data nor folder data are ignored without any log
                ' entry.
                viewObj = New ListView(listResult.Name, listResult.Id.ToString(), listResult.IsEnabled, listResult.IsForced)
            Else
                ' 2. Try casting the result to folder data, if succeeded then create the view from it
                Dim folderResult As App.SharePoint.Sync.FolderData = TryCast(result, App.SharePoint.Sync.FolderData)
                If (folderResult IsNot Nothing) Then
                    ' Needs the parent list from the second constructor. With the Guid-only
                    ' constructor, m_ParentSPList is Nothing and the view is created without a
                    ' parent.
                    viewObj = New ListView(folderResult.Node, Me.m_ParentSPList)
                End If
            End If

            If (viewObj IsNot Nothing) Then
                ' When several collected views carry the default flag, the last one added wins.
                ' Duplicates are not checked, so the same view collected twice appears twice.
                If (viewObj.MakeDefault = True) Then
                    Me.m_DefaultView = viewObj
                End If
                Me.InnerList.Add(viewObj)
            End If
        End Sub

        ''' <summary>
        ''' Gets the GUID of the list.
        ''' </summary>
        Public ReadOnly Property ListGuid() As Guid Implements App.SharePoint.Sync.ICollectBase.ListGuid
            Get
                Return m_ListGUID
            End Get
        End Property

        ''' <summary>
        ''' Gets the URL of the list.
        ''' </summary>
        Public ReadOnly Property Url() As String Implements App.SharePoint.Sync.ICollectBase.Url
            Get
                Return m_URL
            End Get
        End Property

#End Region

#Region " Read only properties and methods "

        ''' <summary>
        ''' Gets the <see cref="ListView" /> object by index for the current list.
        ''' </summary>
        ''' <value>
        ''' The <see cref="ListView" /> object by index for the current list.
        ''' </value>
        Default Public ReadOnly Property Item(ByVal index As Integer) As ListView
            Get
                ' An index outside the list throws ArgumentOutOfRangeException from the inner
                ' list.
                Return CType(Me.InnerList.Item(index), ListView)
            End Get
        End Property

        ''' <summary>
        ''' Gets a <see cref="ListView"/> by its given title, ignoring case.
        ''' </summary>
        ''' <param name="viewTitle">The title of the <b>View</b> to be retrieved.</param>
        ''' <value>
        ''' The view object with the given title.
        ''' </value>
        Default Public ReadOnly Property Item(ByVal viewTitle As String) As ListView
            Get
                Dim enumerator As IEnumerator = Me.InnerList.GetEnumerator
                Dim view As ListView = Nothing

                Do While enumerator.MoveNext
                    Dim current As ListView = CType(enumerator.Current, ListView)
                    ' The first view whose title matches wins. Nothing is returned when no title
                    ' matches.
                    If (String.Equals(current.Title, viewTitle, StringComparison.InvariantCultureIgnoreCase)) Then
                        view = current
                        Exit Do
                    End If
                Loop

                Return view
            End Get
        End Property

        ''' <summary>
        ''' Gets a <see cref="ListView"/> by its given Guid.
        ''' </summary>
        ''' <param name="viewGuid">The Guid of the <see cref="ListView" /> to be retrieved.</param>
        Default Public ReadOnly Property Item(ByVal viewGuid As Guid) As ListView
            Get
                Dim enumerator As IEnumerator = Me.InnerList.GetEnumerator
                Dim view As ListView = Nothing

                Do While enumerator.MoveNext
                    Dim current As ListView = CType(enumerator.Current, ListView)
                    ' Linear search returning the first match, or Nothing when no view has this
                    ' Guid.
                    If (current.Id.Equals(viewGuid)) Then
                        view = current
                        Exit Do
                    End If
                Loop

                Return view
            End Get
        End Property

        ''' <summary>
        ''' Checks if the given view is present in the collection.
        ''' </summary>
        ''' <param name="viewGuid">The guid of the <see cref="ListView">View</see> to be checked for presence.</param>
        ''' <returns>True if view is present; otherwise false.</returns>
        Public Function ContainsGuid(ByVal viewGuid As Guid) As Boolean
            Dim enumerator As IEnumerator = Me.InnerList.GetEnumerator
            Dim found As Boolean = False

            Do While enumerator.MoveNext
                Dim current As ListView = CType(enumerator.Current, ListView)
                If (current.Id.Equals(viewGuid)) Then
                    found = True
                    Exit Do
                End If
            Loop

            Return found
        End Function

        ''' <summary>
        ''' Gets the default <see cref="ListView"/> for the current object model.
        ''' </summary>
        ''' <value>
        ''' The default view for the current object.
        ''' </value>
        Public ReadOnly Property DefaultView() As ListView
            Get
                Return Me.m_DefaultView
            End Get
        End Property

        ''' <summary>
        ''' Finds the view of this collection that matches the given view by Guid or else by title.
        ''' </summary>
        Public Function FindMatch(ByVal viewObj As ListView) As ListView
            Dim ViewTitle As String
            Dim ViewId As Guid
            Dim result As ListView = Nothing
            ViewTitle = String.Empty
            ViewId = Guid.Empty
            Try
                ViewTitle = viewObj.Title
                ViewId = viewObj.Id
                ' Collect the view from Guid or from title
                result = Me(ViewId)
                If (result Is Nothing) Then
                    result = Me(ViewTitle)
                End If
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.bbg(), App.Resources.Decompressor.bbj(), ViewTitle, ViewId, ex.Message)
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Returns the views of the source collection that have no match in the child collection.
        ''' </summary>
        Public Shared Function Except(ByVal source As ListViewCollection, ByVal child As ListViewCollection) As List(Of ListView)
            Dim result As List(Of ListView) = Nothing
            Try
                ' The result is Nothing only if creating the list itself fails. Otherwise it holds
                ' the unmatched views in source order and is empty when every view matches.
                result = New List(Of ListView)
                For Each ViewObject As ListView In source
                    Dim ChildView As ListView = Nothing
                    Try
                        ' FindMatch logs its own errors and returns Nothing. A view whose lookup
                        ' fails is therefore treated as missing and added to the result.
                        ChildView = child.FindMatch(ViewObject)
                        If (ChildView Is Nothing) Then
                            result.Add(ViewObject)
                        End If
                    Catch ex As Exception
                        ' A view whose comparison throws is logged and left out of the result. The
                        ' loop continues with the next view.
                        Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.bbg(), App.Resources.Decompressor.czh(), App.Resources.Decompressor.bbi(), ex.Message)
                    End Try
                Next
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.bbg(), App.Resources.Decompressor.czh(), ex.Message)
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Saves the given views to the parent list.
        ''' </summary>
        Public Function SaveViews(ByVal diff As List(Of ListView)) As XmlElement
            Dim ResultElement As XmlElement = Nothing
            ' A Nothing diff sends nothing. ResultElement is returned as Nothing in every path
            ' shown.
            If (diff IsNot Nothing) Then
                Dim UpdateQuery As String = String.Empty
                Dim ExecutionFlag As Boolean = True

                Try
                    '1. Retrieve the member views.
                    For Each ViewObject As ListView In diff
                        Dim ViewSchemaObject As Pelvera.Office.SharePoint.Remoting.Schema.ViewDescriptor
                        ExecutionFlag = True
                        Try
                            ' Build the view schema from the view object
                            ViewSchemaObject = New Pelvera.Office.SharePoint.Remoting.Schema.ViewDescriptor()
                            ' Reading Fields may fetch the view from the server. Each field is
                            ' carried over by internal name only.
                            For Each ViewField As SharePointField In ViewObject.Fields
                                ' Each field is linked by InternalName. The target list is
                                ' expected to hold fields with the same internal names.
                                ViewSchemaObject.ViewFields.Add(New Pelvera.Office.SharePoint.Remoting.Schema.ViewLinkFieldSchema(ViewField.InternalName))
                            Next
                            ViewSchemaObject.RowLimit.Paged = ViewObject.Paged

                            ' Copy the default view flag
                            ViewSchemaObject.MakeViewDefault = ViewObject.MakeDefault
                            ' Set the type original type value
                            ViewSchemaObject.Type = ViewObject.Type
                        Catch ex As Exception
                            ' Log catched error here
                            ExecutionFlag = False
                            Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.bbg(), App.Resources.Decompressor.bbh(), ex.Message)
                        Finally
                            If (ExecutionFlag = True) Then
                                ' This server call sits in the Finally block, so it runs only
                                ' after the schema build for this view succeeded. A failed call
                                ' is logged, and the loop goes on with the remaining views.
                                Try
                                    Me.m_ParentSPList.RequestManager.Collector.AddView(Me.m_ParentSPList.Context.Url, Me.m_ParentSPList.Id.ToString(), ViewObject.Title, ViewSchemaObject)
                                Catch ex As Exception
                                    Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.bbg(), App.Resources.Decompressor.bbh(), ex.Message)
                                End Try
                            End If
                        End Try
                    Next
                Catch ex As Exception
                    ' Log catched error here
                    ExecutionFlag = False
                    Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.bbg(), App.Resources.Decompressor.bbh(), ex.Message)
                End Try
            End If
            Return ResultElement
        End Function

#End Region

    End Class

#End Region

#Region " View fields "

    ''' <summary>
    ''' Represents the fields of a view
    ''' </summary>
    Public Class ViewFieldCollection
        Inherits CollectionBase

        Private m_View As ListView

        ''' <summary>
        ''' Constructs a view field collection
        ''' </summary>
        ''' <param name="View">Parent view</param>
        Friend Sub New(ByVal View As ListView)
            MyBase.New()
            m_View = View
        End Sub

        ''' <summary>
        ''' Adds view field
        ''' </summary>
        ''' <param name="viewFieldObject">Field to be added to the view field collection</param>
        Public Sub Add(ByVal viewFieldObject As SharePointField)
            InnerList.Add(viewFieldObject)
        End Sub

        ''' <summary>
        ''' Adds a copy of the list field with the given name
        ''' </summary>
        ''' <param name="fieldName">Name of the field to be added to the collection</param>
        Public Sub Add(ByVal fieldName As String)
            ' Requires Owner and Owner.Context to be set. If the list lookup gives Nothing, the
            ' call to Clone throws.
            Dim fieldObject As SharePointField = Me.Owner.Context.Fields(fieldName)
            InnerList.Add(fieldObject.Clone())
        End Sub

        ''' <summary>
        ''' Removes view field from the collection.
        ''' </summary>
        ''' <param name="viewField">View field to be removed from the collection.</param>
        Public Sub Remove(ByVal viewField As SharePointField)
            InnerList.Remove(viewField)
        End Sub

        ''' <summary>
        ''' Removes view field from the collection.
        ''' </summary>
        ''' <param name="viewFieldName">Name of the view field to be removed from the collection.</param>
        Public Sub Remove(ByVal viewFieldName As String)
            Dim enumerator As IEnumerator = InnerList.GetEnumerator
            Dim fieldObject As SharePointField = Nothing
            Do While enumerator.MoveNext
                Dim current As SharePointField = CType(enumerator.Current, SharePointField)
                ' String.Compare here is case-sensitive and culture-aware, unlike the
                ' case-insensitive title lookup for views. Only the first match is removed.
                If String.Compare(current.InternalName, viewFieldName) = 0 Then
                    ' match found between field name at current index and given viewFieldName
                    fieldObject = current
                    Exit Do
                End If
            Loop
            ' When no field matches, Nothing is passed on. ArrayList.Remove does nothing for an
            ' item it does not hold, so an unknown name is silently ignored.
            Me.Remove(fieldObject)
        End Sub

        ''' <summary>
        ''' Removes all view fields from the collection.
        ''' </summary>
        Public Shadows Sub Clear()
            ' Clears InnerList directly, so the OnClear and OnClearComplete hooks of
            ' CollectionBase do not run. A call through a CollectionBase reference uses the base
            ' Clear instead.
            InnerList.Clear()
        End Sub

        ''' <summary>
        ''' Gets the view that owns the collection.
        ''' </summary>
        Public ReadOnly Property Owner() As ListView
            Get
                Return m_View
            End Get
        End Property

        ''' <summary>
        ''' Gets view field based on index of collection.
        ''' </summary>
        ''' <value>View field from collection.</value>
        ''' <param name="index">Index of view field to be searched .</param>
        Default Public ReadOnly Property Item(ByVal index As Integer) As SharePointField
            Get
                ' An index outside the list throws ArgumentOutOfRangeException from the inner
                ' list.
                Return CType(InnerList.Item(index), SharePointField)
            End Get
        End Property

        ''' <summary>
        ''' Gets view field based on view field name.
        ''' </summary>
        ''' <value>View field from collection.</value>
        ''' <param name="viewFieldName">Name of view field to be searched .</param>
        Default Public ReadOnly Property Item(ByVal viewFieldName As String) As SharePointField
            Get
                Dim enumerator As IEnumerator = InnerList.GetEnumerator
                Dim fieldObject As SharePointField = Nothing
                Do While enumerator.MoveNext
                    Dim current As SharePointField = CType(enumerator.Current, SharePointField)
                    ' Matches InternalName exactly, case-sensitively. Nothing is returned when no
                    ' field has that name.
                    If String.Compare(current.InternalName, viewFieldName) = 0 Then
                        fieldObject = current
                        Exit Do
                    End If
                Loop
                ' Return the field object
                Return fieldObject
            End Get
        End Property
    End Class

#End Region

End Namespace
