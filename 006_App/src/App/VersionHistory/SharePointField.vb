Imports System.Collections.Specialized
Imports System.Web
Imports System.Web.Services.Protocols
Imports System.Xml
Imports App.Resources
Imports App.SharePoint.Sync
Imports Logging
Imports Pelvera.Office.SharePoint.Remoting
Imports Pelvera.Office.SharePoint.Remoting.ListManagement
Imports Pelvera.Office.SharePoint.Remoting.RequestManagement
Imports Pelvera.Office.SharePoint.Remoting.Schema
Imports Pelvera.Office.SharePoint.Remoting.UserGroupManagement
Imports App.Text

Namespace App.VersionHistory

    Partial Public Class SharePointField

        Implements ICloneable, IRemoteObject, ICopyable(Of SharePointField, FieldCreateSchema, FieldCreateSchema)

#Region "Members"

        ''' <summary>
        ''' m_strFieldDisplayName backs both Label and DisplayName. It is also the field name placed
        ''' in most of the warning texts that the conversion and resolve methods build.
        ''' </summary>
        Private m_strFieldDisplayName As String
        ''' <summary>
        ''' InternalName reads this value. ToSPStringDefault starts its alias mapping from it, and
        ''' FindItemReference's query matches on it. GetUpdateSchema copies it into update.Name for
        ''' every copy type.
        ''' </summary>
        Private m_strFieldInternalName As String
        ''' <summary>
        ''' Type reads this value. It picks the branch in ToSPStringDefault and WrapMultiValue, and
        ''' HasLookupValue compares against it.
        ''' </summary>
        Private m_strFieldType As String
        Private m_strReference As String
        Private m_strFieldDescription As String
        Private m_strFieldGroup As String
        Private m_strScope As String
        ''' <summary>
        ''' ListId exposes this Guid, and it is separate from m_strLookupList. The lookup queries
        ''' use the string ListGuid, while FindItemReference uses ItemContext.Id.
        ''' </summary>
        Private m_guidListId As Guid = Guid.Empty
        Private m_bHidden As Boolean
        Private m_bSortable As Boolean
        Private m_bFromBaseType As Boolean
        Private m_bFilterable As Boolean
        ''' <summary>
        ''' Besides IsReadOnly and IsEditable, this flag chooses the R or W character that
        ''' ToSPStringDefault puts into strFormatted.
        ''' </summary>
        Private m_bReadOnly As Boolean
        Private m_bRequired As Boolean
        Private m_bUnique As Boolean
        Private m_bVersioned As Boolean
        Private m_bIndexed As Boolean
        ''' <summary>
        ''' Both choice branches read this flag only after a choice miss and only when Lenient is
        ''' False, because Lenient is tested first.
        ''' </summary>
        Private m_bAllowAnyChoice As Boolean
        Private m_bMultiValue As Boolean
        Private m_bCalculated As Boolean
        ''' <summary>
        ''' DefaultValue returns this value. The strDefault argument of ToSPStringDefault is a
        ''' separate ByRef value, and that method does not write this field.
        ''' </summary>
        Private m_strDefault As String = String.Empty
        Private m_strValidation As String = String.Empty
        ''' <summary>
        ''' Lenient only affects the single-choice and multi-choice branches of ToSPStringDefault.
        ''' Initialize sets it to True.
        ''' </summary>
        Private m_bLenient As Boolean
        ''' <summary>
        ''' The field starts as Nothing and Initialize does not reset it. ChoicesContainsValue loops
        ''' over it for non-blank values, and GetUpdateSchema copies its entries only when it is not
        ''' Nothing.
        ''' </summary>
        Private m_strChoices As StringCollection = Nothing
        ''' <summary>
        ''' This is the string id of the list that lookups resolve against. ValidListGuid parses it,
        ''' and ResolveListItemId and ResolveItemValue pass it as the list argument of GetListItems.
        ''' </summary>
        Private m_strLookupList As String = String.Empty
        ''' <summary>
        ''' ResolveListItemId matches on this column, and ResolveItemValue reads it back. When it is
        ''' empty, neither sends a request.
        ''' </summary>
        Private m_strCamlFieldName As String = String.Empty
        ''' <summary>
        ''' At the end of ToSPStringDefault this value replaces an empty or Nothing value. It
        ''' reaches strFormatted but never strDefault.
        ''' </summary>
        Private m_strFallbackValue As String = String.Empty
        ''' <summary>
        ''' SourceElement returns this reference, which is the same XmlElement the constructor
        ''' passed to LoadDefinition.
        ''' </summary>
        Private m_xSourceElement As XmlElement = Nothing
        ''' <summary>
        ''' Both constructors set this. The list constructor takes it from the list, so it never
        ''' differs from ItemContext.Context there.
        ''' </summary>
        Private m_SiteContext As SharePointWeb = Nothing
        ''' <summary>
        ''' Only the list constructor sets this. RequestManager, the date, lookup and user branches
        ''' and all resolve methods read the list through it.
        ''' </summary>
        Private m_ItemContext As SharePointList = Nothing
        Private m_strAdditionalSettings As String = String.Empty
        Private m_strDisplayTemplate As String = String.Empty
        ''' <summary>
        ''' HasLookupValue tests this value for emptiness.
        ''' </summary>
        Private m_strOriginalValue As String = String.Empty
        Private m_strSourcePath As String = String.Empty
        Private m_Mappings As Dictionary(Of String, String) = Nothing
        Private m_ParentContext As SharePointList = Nothing

#End Region

#Region "Constructors"

        ''' <summary>
        ''' A field built from a web has no ItemContext. RequestManager, the date, lookup and user
        ''' conversions and the resolve methods all read through ItemContext.
        ''' </summary>
        Friend Sub New(ByVal web As SharePointWeb, ByVal element As XmlElement)
            ' Initialize runs before the contexts are set and before LoadDefinition reads the
            ' element, so the defaults apply unless the element overrides them.
            Initialize()
            m_SiteContext = web
            ' The same element reference is kept, so SourceElement later returns exactly what
            ' LoadDefinition read.
            m_xSourceElement = element
            LoadDefinition(element)
        End Sub

        ''' <summary>
        ''' m_ItemContext is assigned before m_SiteContext because the site context is read from the
        ''' list.
        ''' </summary>
        Friend Sub New(ByVal list As SharePointList, ByVal element As XmlElement)
            Initialize()
            m_ItemContext = list
            ' The site context always comes from the list, so both stay consistent.
            m_SiteContext = m_ItemContext.Context
            m_xSourceElement = element
            LoadDefinition(element)
        End Sub

#End Region

#Region "Request Operation Inner Use Only"
        ''' <summary>
        ''' Returns the current request manager.
        ''' </summary>
        Public ReadOnly Property RequestManager() As SharePointRequestClient Implements IRemoteObject.RequestManager
            Get
                ' The manager is not cached here. Each call reads ItemContext.RequestManager, so
                ' it follows whatever the list currently returns.
                Return Me.m_ItemContext.RequestManager
            End Get
        End Property

#End Region

#Region "ICopyable implementation"

        ''' <summary>
        ''' The create schema carries only type, group, display name, FromBaseType and description.
        ''' </summary>
        Public Function GetCreateSchema() As FieldCreateSchema _
        Implements ICopyable(Of SharePointField, FieldCreateSchema, FieldCreateSchema).GetCreateSchema

            ' InternalName and Choices are not passed here. A copy that needs them relies on
            ' GetUpdateSchema, which sets Name and, for Equivalent copies, the choices.
            Return New FieldCreateSchema(Me.Type, Me.Group, Me.DisplayName, Me.FromBaseType, Me.Description)

        End Function

        ''' <summary>
        ''' The method builds a FieldUpdateSchema but returns it as FieldCreateSchema. How much is
        ''' copied depends on copy: Equivalent takes every descriptive value from source,
        ''' DataLossSafe rebuilds the update from this field, and any other copy type sends only the
        ''' name.
        ''' </summary>
        Public Function GetUpdateSchema(ByVal source As SharePointField, ByVal copy As RemoteObjectCopyType) As FieldCreateSchema _
        Implements ICopyable(Of SharePointField, FieldCreateSchema, FieldCreateSchema).GetUpdateSchema

            Dim update As New FieldUpdateSchema()
            ' Name is set before the copy-type test, so a copy type other than the two handled
            ' still carries source's internal name.
            update.Name = source.InternalName

            If (copy = RemoteObjectCopyType.Equivalent) Then

                update.DisplayName = source.DisplayName
                update.Description = source.Description
                update.Group = source.Group
                update.Type = source.Type
                update.FromBaseType = source.FromBaseType
                ' Choices are appended one by one. A source whose Choices is Nothing leaves
                ' update.Choices as FieldUpdateSchema's constructor made it.
                If source.Choices IsNot Nothing Then
                    For Each choice As String In source.Choices
                        update.Choices.Add(choice)
                    Next
                End If

            ElseIf (copy = RemoteObjectCopyType.DataLossSafe) Then

                ' The recursive call replaces update entirely. Name becomes this field's
                ' InternalName rather than source's, and every value, including the choices, comes
                ' from Me.
                update = GetUpdateSchema(Me, RemoteObjectCopyType.Equivalent)
            End If

            Return update

        End Function

#End Region

#Region "Client Property"

        ''' <summary>
        ''' Label and DisplayName both return m_strFieldDisplayName, so they always agree.
        ''' </summary>
        Public ReadOnly Property Label() As String
            Get
                Return m_strFieldDisplayName
            End Get
        End Property

        Public ReadOnly Property DisplayName() As String
            Get
                Return m_strFieldDisplayName
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return m_strFieldDescription
            End Get
        End Property

        Public ReadOnly Property Group() As String
            Get
                Return m_strFieldGroup
            End Get
        End Property

        Public ReadOnly Property InternalName() As String
            Get
                Return m_strFieldInternalName
            End Get
        End Property

        Public ReadOnly Property Reference() As String
            Get
                Return m_strReference
            End Get
        End Property

        Public ReadOnly Property IsReadOnly() As Boolean
            Get
                Return m_bReadOnly
            End Get
        End Property

        Public ReadOnly Property AllowMultiple() As Boolean
            Get
                Return m_bMultiValue
            End Get
        End Property

        Public ReadOnly Property Calculated() As Boolean
            Get
                Return m_bCalculated
            End Get
        End Property

        Public ReadOnly Property DefaultValue() As String
            Get
                Return m_strDefault
            End Get
        End Property

        Public ReadOnly Property Validation() As String
            Get
                Return m_strValidation
            End Get
        End Property

        Public ReadOnly Property Required() As Boolean
            Get
                Return m_bRequired
            End Get
        End Property

        Public ReadOnly Property Unique() As Boolean
            Get
                Return m_bUnique
            End Get
        End Property

        Public ReadOnly Property Versioned() As Boolean
            Get
                Return m_bVersioned
            End Get
        End Property

        Public ReadOnly Property Indexed() As Boolean
            Get
                Return m_bIndexed
            End Get
        End Property

        Public ReadOnly Property Sortable() As Boolean
            Get
                Return m_bSortable
            End Get
        End Property

        Public ReadOnly Property Hidden() As Boolean
            Get
                Return m_bHidden
            End Get
        End Property

        Public ReadOnly Property Filterable() As Boolean
            Get
                Return m_bFilterable
            End Get
        End Property

        Public ReadOnly Property FromBaseType() As Boolean
            Get
                Return m_bFromBaseType
            End Get
        End Property

        Public ReadOnly Property Type() As String
            Get
                Return m_strFieldType
            End Get
        End Property

        ''' <summary>
        ''' ListId is a Guid, while ListGuid below is the raw lookup-list string. The two come from
        ''' different fields.
        ''' </summary>
        Public ReadOnly Property ListId() As Guid
            Get
                Return m_guidListId
            End Get
        End Property

        Public ReadOnly Property Scope() As String
            Get
                Return m_strScope
            End Get
        End Property

        ''' <summary>
        ''' Read-only fields and fields from the base type are never editable.
        ''' </summary>
        Public ReadOnly Property IsEditable() As Boolean
            Get
                If (IsReadOnly OrElse FromBaseType) Then
                    Return False
                End If
                Return True
            End Get
        End Property

        ''' <summary>
        ''' This returns the live collection or Nothing. Callers that add to it change what
        ''' ChoicesContainsValue matches.
        ''' </summary>
        Public ReadOnly Property Choices() As StringCollection
            Get
                Return m_strChoices
            End Get
        End Property

        Public ReadOnly Property AllowAnyChoice() As Boolean
            Get
                Return m_bAllowAnyChoice
            End Get
        End Property

        ''' <summary>
        ''' ToSPStringDefault substitutes this value when a conversion leaves value empty.
        ''' </summary>
        Public ReadOnly Property FallbackValue() As String
            Get
                Return m_strFallbackValue
            End Get
        End Property

        ''' <summary>
        ''' The string is returned unvalidated. ResolveListItemId only checks that it is not empty,
        ''' while ResolveItemValue first requires ValidListGuid.
        ''' </summary>
        Public ReadOnly Property ListGuid() As String
            Get
                Return m_strLookupList
            End Get
        End Property

        ''' <summary>
        ''' A GUID string that fails to parse, including an empty one, makes this False. The
        ''' exception is swallowed.
        ''' </summary>
        Private ReadOnly Property ValidListGuid() As Boolean
            Get
                Dim tmpguid As Boolean = True
                Try
                    ' The Guid constructor accepts the usual textual GUID layouts, such as 32 hex
                    ' digits with or without hyphens or braces. Any other text, such as a list
                    ' title, throws here and is caught below.
                    Dim g As Guid = New Guid(m_strLookupList)

                Catch ex As Exception
                    tmpguid = False
                End Try
                Return tmpguid
            End Get

        End Property

        ''' <summary>
        ''' The lookup queries match on this column or read it back. If it is empty, they send no
        ''' request and report a warning.
        ''' </summary>
        Public ReadOnly Property CamlFieldName() As String
            Get
                Return m_strCamlFieldName
            End Get
        End Property

        Public ReadOnly Property ItemContext() As SharePointList
            Get
                Return m_ItemContext
            End Get
        End Property

        Public ReadOnly Property SiteContext() As SharePointWeb
            Get
                Return m_SiteContext
            End Get
        End Property

        Public ReadOnly Property SourceElement() As XmlElement
            Get
                Return m_xSourceElement
            End Get
        End Property

        Public ReadOnly Property AdditionalSettings() As String
            Get
                Return m_strAdditionalSettings
            End Get
        End Property

        Public ReadOnly Property DisplayTemplate() As String
            Get
                Return m_strDisplayTemplate
            End Get
        End Property

        Public ReadOnly Property OriginalValue() As String
            Get
                Return m_strOriginalValue
            End Get
        End Property

        Public ReadOnly Property HasLookupValue() As Boolean
            Get
                ' True only when the type is not this one type name and an original value was
                ' captured.
                Return Not (Me.Type = Decompressor.TextAt33358Len24()) And Not String.IsNullOrEmpty(m_strOriginalValue)
            End Get
        End Property

        Public ReadOnly Property SourcePath() As String
            Get
                Return m_strSourcePath
            End Get
        End Property

        Public ReadOnly Property ParentContext() As SharePointList
            Get
                Return m_ParentContext
            End Get
        End Property

        Public ReadOnly Property Mappings() As Dictionary(Of String, String)
            Get
                Return m_Mappings
            End Get
        End Property

        ''' <summary>
        ''' The setter takes effect on the next ToSPStringDefault call, and only the two choice
        ''' branches read it.
        ''' </summary>
        Public Property Lenient() As Boolean
            Get
                Return m_bLenient
            End Get
            Set(ByVal value As Boolean)
                m_bLenient = value
            End Set
        End Property

#End Region

#Region "Functions"

        ''' <summary>
        ''' Converts one source value to the target field's format. It returns warning text, which
        ''' is empty when there is nothing to report. strDefault receives the value to store as the
        ''' default, and strFormatted receives the tagged form. Both are reset first, so a caller
        ''' never sees stale values.
        ''' </summary>
        Public Function ToSPStringDefault(ByVal value As String, _
            ByRef strDefault As String, ByRef strFormatted As String) As String

            ' charReq holds the R or W flag, which is decided once from IsReadOnly before the type
            ' branch runs.
            Dim charReq As Char
            ' This starts from InternalName, not Type. The three comparisons below ignore case and
            ' use the invariant culture, and because they form one If/ElseIf chain, at most one
            ' rewrite happens.
            Dim sharepointFieldtype As String = Me.InternalName
            Dim strError As String = String.Empty
            ' tmpValue keeps the untouched input. The lookup and user branches compare against it
            ' to decide whether to set strDefault.
            Dim tmpValue As String = value
            Dim dblResult As Double = 0
            Dim strDateFormat As String = Nothing

            strDefault = String.Empty
            strFormatted = String.Empty

            If String.Compare(Decompressor.BooleanAliasTypeName(), sharepointFieldtype, True, _
                              System.Globalization.CultureInfo.InvariantCulture) = 0 Then

                sharepointFieldtype = Decompressor.BooleanTypeName()

            ElseIf String.Compare(Decompressor.PercentTypeName(), sharepointFieldtype, True, _
                              System.Globalization.CultureInfo.InvariantCulture) = 0 Then

                sharepointFieldtype = Decompressor.TextAt28168Len30()

            ElseIf String.Compare(Decompressor.TextAt31810Len30(), sharepointFieldtype, True, _
                              System.Globalization.CultureInfo.InvariantCulture) = 0 Then

                sharepointFieldtype = Decompressor.TextAt30890Len22()

            End If

            ' The encoding runs after the alias mapping, so for the three alias names it is the
            ' mapped name that gets encoded.
            sharepointFieldtype = EncodingHelpers.EncodeFieldName(sharepointFieldtype)

            ' R marks a read-only field and W a writable one. It is the second format argument at
            ' the end.
            charReq = CChar(IIf(Me.IsReadOnly, "R"c, "W"c))
            Dim chartype As Char
            ' The branch is chosen by Type. Each branch sets chartype to B, I, T or S, which
            ' becomes the first format argument of strFormatted. Most branches set strDefault
            ' before the fallback step, which changes only value.
            Select Case Me.Type
                Case Decompressor.TextAt20470Len14()

                    ' For this type, charReq and chartype B are formatted with the rewritten
                    ' value, or with the original text when neither spelling matched.
                    chartype = "B"c

                    ' Only the two recognised spellings, compared after lowercasing and trimming,
                    ' are rewritten. Any other text passes through unchanged with strDefault left
                    ' empty.
                    Select Case value.ToLower.Trim
                        Case Decompressor.TextAt30386Len6()
                            value = Decompressor.FirstValue()
                            strDefault = value
                        Case Decompressor.TextAt2416Len4()
                            value = Decompressor.TextAt2138Len2()
                            strDefault = value
                    End Select

                Case Decompressor.TextAt29994Len14()

                    chartype = "I"c

                    ' TryParse and ToString both use the current culture. For example, "007"
                    ' becomes "7" and "1e3" becomes "1000". Unparsable text is replaced,
                    ' strDefault stays empty and a warning is returned.
                    If (Double.TryParse(value, dblResult)) Then
                        value = dblResult.ToString
                        strDefault = value
                    Else
                        ' The replacement text goes into value, but strDefault is cleared
                        ' explicitly, so the caller stores no default for an unparsable number.
                        value = Decompressor.TextAt2138Len2()
                        strDefault = ""
                        strError = Decompressor.TextAt324Len2() & _
                        Me.DisplayName & _
                        Decompressor.TextAt29796Len36()
                    End If

                ' Three type names share this branch. It reads ItemContext for the format, the UTC
                ' rule, the list template and the cache flag, so it relies on a field built from a
                ' list.
                Case Decompressor.DateTimeTypeName(), Decompressor.TextAt29030Len72(), Decompressor.TextAt28008Len68()

                    chartype = "T"c

                    If (Not String.IsNullOrEmpty(value)) Then
                        ' LookupPrefix is read only for non-empty input, and it serves as the
                        ' exact date pattern.
                        strDateFormat = Me.ItemContext.LookupPrefix
                        Try
                            Dim dtLocalTime As Date

                            ' LookupPrefix is used as an exact date format with the invariant
                            ' culture. When it is blank, Date.Parse uses the current culture
                            ' instead.
                            If strDateFormat.Trim = "" Then
                                dtLocalTime = Date.Parse(value)
                            Else
                                ' ParseExact needs the whole text to match the pattern. Text with
                                ' a different separator or field order throws, and the catch below
                                ' handles it.
                                dtLocalTime = Date.ParseExact(value, strDateFormat.Trim, System.Globalization.CultureInfo.InvariantCulture)
                            End If

                            ' When ShowInNavigation is False the parsed time is converted to UTC.
                            ' A time of unspecified kind is treated as local for this.
                            If Not Me.ItemContext.ShowInNavigation Then
                                dtLocalTime = dtLocalTime.ToUniversalTime
                            End If

                            ' ListTemplate 1 uses the request client's date format. This same test
                            ' also selects File kinds in FindItemReference.
                            If Me.ItemContext.ListTemplate = 1 Then
                                value = SharePointRequestClient.FormatDate(dtLocalTime)
                            Else
                                ' Other lists format the date with the pattern
                                ' Decompressor.TextAt68Len2 and then append
                                ' Decompressor.TextAt1144Len2.
                                value = dtLocalTime.ToString(Decompressor.TextAt68Len2()) & Decompressor.TextAt1144Len2()
                            End If

                        Catch Ex As Exception

                            ' The warning carries the parse exception's message and the original
                            ' text. value is then cleared, so the fallback step applies.
                            strError = Decompressor.TextAt324Len2() & _
                            Me.DisplayName & _
                            Decompressor.TextAt26562Len36() & _
                            Ex.Message & Decompressor.TextAt208Len2() & String.Concat(value)

                            value = String.Empty
                        End Try
                    Else
                        value = String.Empty

                        ' A missing date is reported only when the list cache is disabled. The
                        ' lookup and user branches below follow the same rule.
                        If (Not Me.ItemContext.IsCacheEnabled) Then
                            strError = Decompressor.TextAt324Len2() & _
                                           Me.DisplayName & _
                                           Decompressor.TextAt25716Len62()
                        End If

                    End If

                    ' strDefault gets the converted text, or empty after a parse failure or blank
                    ' input. It does not receive FallbackValue.
                    strDefault = value

                Case Decompressor.TextAt5766Len12()
                    ' This is the single-choice branch. The result is at most one value, which is
                    ' matched against Choices and then checked against Lenient and AllowAnyChoice.
                    chartype = "S"c

                    If (Not String.IsNullOrEmpty(value)) Then

                        ' spValue keeps the raw input and value is cleared. Any path that sets
                        ' nothing therefore ends with an empty value, and the fallback applies.
                        Dim spValue As String = value
                        value = String.Empty
                        Dim strSPDefaultValue As String
                        Try

                            ' And evaluates both tests. The text is parsed as an array only when
                            ' it both starts and ends with FieldValueDelimiter.
                            If (spValue.StartsWith(Decompressor.FieldValueDelimiter()) And _
                                spValue.EndsWith(Decompressor.FieldValueDelimiter())) Then

                                Dim valueArr() As String = EncodingHelpers.ParseArray(spValue)

                                ' In the delimited form exactly one element is accepted. Two or
                                ' more leave value empty and add a warning, and the later fallback
                                ' then applies.
                                If (Not IsNothing(valueArr) And valueArr.Length > 0) Then
                                    If (valueArr.Length = 1) Then
                                        value = valueArr(0).Trim()
                                    Else
                                        strError = Decompressor.TextAt24078Len148() & _
                                                        m_strFieldDisplayName & _
                                                        Decompressor.TextAt34834Len4()
                                    End If
                                End If

                            ElseIf (spValue.IndexOf(Decompressor.FieldDelimiter()) > 0) Then

                                strError = Decompressor.TextAt21016Len128() & _
                                        m_strFieldDisplayName & _
                                        Decompressor.TextAt34834Len4()

                            Else
                                value = spValue.Trim()
                            End If

                        Catch ex As Exception

                            ' If parsing throws, the raw input is restored and still matched
                            ' against the choices below.
                            value = spValue

                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), _
                                                       Decompressor.TextAt17582Len32(), _
                                                       Decompressor.TextAt16900Len42(), _
                                                       ex.Message)
                        End Try

                        ' A blank result skips matching entirely. value stays empty, strDefault
                        ' stays empty and the fallback applies.
                        If (value.Trim() <> String.Empty) Then

                            strSPDefaultValue = String.Empty

                            ' A value that still contains FieldValueDelimiter is only logged, not
                            ' rejected, and matching continues with it.
                            If (value.IndexOf(Decompressor.FieldValueDelimiter(), StringComparison.InvariantCultureIgnoreCase) >= 0) Then

                                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), _
                                                            Decompressor.TextAt17582Len32(), _
                                                            Decompressor.TextAt15828Len284(), _
                                                            Me.DisplayName, _
                                                            value)

                            End If

                            ' Choices are tried before Lenient and AllowAnyChoice. Because of
                            ' this, a value matching a choice in any letter case is always
                            ' rewritten to the choice's own stored spelling.
                            If (ChoicesContainsValue(m_strChoices, value, strSPDefaultValue)) Then

                                strDefault = strSPDefaultValue
                                value = strSPDefaultValue

                            ElseIf (m_bLenient) Then

                                ' Because Initialize sets Lenient to True, an unmatched value is
                                ' kept as it stands unless Lenient was set to False.
                                strDefault = value

                            ElseIf (m_bAllowAnyChoice) Then

                                strDefault = value

                            Else
                                ' This is reached only when the value matched no choice and both
                                ' Lenient and AllowAnyChoice are False. The warning names the
                                ' rejected value and the field, and value is cleared so the
                                ' fallback applies.
                                strError = Decompressor.TextAt11080Len10() & _
                                value & _
                                Decompressor.TextAt10696Len92() & _
                                m_strFieldDisplayName & _
                                Decompressor.TextAt9068Len148()

                                value = ""
                            End If

                        End If
                    End If

                Case Decompressor.TextAt5756Len22()
                    ' This is the multi-choice branch. Each entry is matched separately, and the
                    ' kept entries are joined, each followed by FieldValueDelimiter.
                    chartype = "S"c
                    Dim spValue As String = String.Empty
                    Dim strInvalidValues As String = String.Empty
                    Dim strChoiceValue As String = String.Empty

                    If (value IsNot Nothing And value <> String.Empty) Then
                        Dim valueArr() As String = Nothing

                        If (value.StartsWith(Decompressor.FieldValueDelimiter()) And _
                            value.EndsWith(Decompressor.FieldValueDelimiter())) Then
                            valueArr = EncodingHelpers.ParseArray(value)
                        Else
                            ' Values that are not in the delimited form are split on ";". For
                            ' example, with choices "Red" and "Blue", input "red;blue" becomes
                            ' Red, delimiter, Blue, delimiter, and is then prefixed with the
                            ' delimiter.
                            valueArr = value.Split(";"c)
                        End If

                        spValue = value
                        value = ""

                        If (valueArr IsNot Nothing) Then
                            ' Blank entries count as matches and add an empty slot. With choices
                            ' Red and Blue, "Red;;Blue" gives Red, D, D, Blue, D, which is then
                            ' prefixed with D, where D stands for FieldValueDelimiter.
                            For Each strChoice As String In valueArr

                                If (strChoice.IndexOf(Decompressor.FieldValueDelimiter(), StringComparison.InvariantCultureIgnoreCase) >= 0) Then
                                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), _
                                                                Decompressor.TextAt17582Len32(), _
                                                                Decompressor.TextAt41574Len296(), _
                                                                Me.DisplayName, _
                                                                strChoice)
                                End If

                                If (ChoicesContainsValue(m_strChoices, strChoice, strChoiceValue)) Then
                                    value = value & strChoiceValue.Trim() & Decompressor.FieldValueDelimiter()
                                ElseIf (m_bLenient) Then
                                    value = value & strChoice.Trim() & Decompressor.FieldValueDelimiter()
                                ElseIf (m_bAllowAnyChoice) Then
                                    value = value & strChoice.Trim() & Decompressor.FieldValueDelimiter()
                                ElseIf (Not String.IsNullOrEmpty(strChoice)) Then
                                    ' Each rejected non-blank entry is collected with
                                    ' Decompressor.TextAt25416Len6 after it, and the whole list
                                    ' goes at the end of the warning.
                                    strInvalidValues = strInvalidValues & strChoice & Decompressor.TextAt25416Len6()
                                End If
                            Next
                        End If

                        ' Rejected entries do not stop the kept ones. The warning is returned
                        ' alongside a value that holds only the accepted entries.
                        If (Not String.IsNullOrEmpty(strInvalidValues)) Then
                            strError = Decompressor.TextAt42302Len130() & _
                                m_strFieldDisplayName & _
                                Decompressor.TextAt40166Len156() & _
                                strInvalidValues
                        End If

                        ' The result is forced to start and end with FieldValueDelimiter, which
                        ' the multi-choice form requires.
                        If (value IsNot Nothing And value <> String.Empty) Then
                            If (Not value.StartsWith(Decompressor.FieldValueDelimiter())) Then
                                value = Decompressor.FieldValueDelimiter() & value
                            End If
                            If (Not value.EndsWith(Decompressor.FieldValueDelimiter())) Then
                                value &= Decompressor.FieldValueDelimiter()
                            End If
                        End If

                        ' If no entry was kept, value is empty here, so strDefault is empty and
                        ' the fallback then fills only value.
                        strDefault = value
                    End If

                Case Decompressor.LookupTypeName()
                    ' This is the single lookup branch. The text is reduced to one entry, which is
                    ' resolved to an item ID in the lookup list through ResolveListItemId.
                    chartype = "I"c

                    ' For this display name the method returns before any formatting. strDefault
                    ' and strFormatted stay empty, and the returned error text is empty.
                    If (String.Compare(Decompressor.TextAt6412Len8(), Me.DisplayName, True) = 0) Then
                        Return String.Empty
                    End If

                    ' Only trailing whitespace is ignored here and at the resolve call. Leading
                    ' spaces stay part of the text sent to ResolveListItemId.
                    If Not String.IsNullOrEmpty(value.TrimEnd()) Then

                        Dim spValue As String = value
                        Dim valueArr As String() = Nothing
                        Try
                            If (spValue.StartsWith(Decompressor.FieldValueDelimiter()) AndAlso spValue.EndsWith(Decompressor.FieldValueDelimiter())) Then
                                valueArr = EncodingHelpers.ParseArray(spValue)

                            ElseIf (value.IndexOf(Decompressor.FieldDelimiter()) > 0) Then

                                ' RemoveEmptyEntries drops empty parts. For example, A, D, D, B,
                                ' with D as FieldDelimiter, splits into A and B.
                                valueArr = value.Split(New String() {Decompressor.FieldDelimiter()}, StringSplitOptions.RemoveEmptyEntries)

                            Else

                                valueArr = New String() {spValue}

                            End If

                            If valueArr IsNot Nothing AndAlso valueArr.Length > 0 Then
                                ' The first entry is taken without trimming. Only its trailing
                                ' whitespace is removed later, at the resolve call.
                                value = valueArr(0)

                                ' Only the first entry is resolved. Extra entries add a warning,
                                ' but the first one is still used.
                                If valueArr.Length > 1 Then
                                    strError = Decompressor.TextAt324Len2() & _
                                                    Me.DisplayName & _
                                                    Decompressor.TextAt37866Len154()
                                End If
                            End If
                        Catch ex As Exception

                            strDefault = String.Empty

                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), _
                                                Decompressor.TextAt17582Len32(), _
                                                Decompressor.LookupTypeName(), _
                                                Me.DisplayName, _
                                                value, _
                                                ex.Message)
                        End Try
                    End If

                    If (Not String.IsNullOrEmpty(value.TrimEnd())) Then

                        ' LiteralStringFalse acts as the not-found marker. ResolveListItemId also
                        ' sets itemId to it before trying anything.
                        Dim strItemId As String = Decompressor.LiteralStringFalse()

                        ' The text is appended with &= so that a multiple-entries warning from
                        ' above is kept in front of any resolve warning.
                        strError &= ResolveListItemId(value.TrimEnd(), strItemId)

                        ' On success strFormatted carries the numeric ID. On failure value keeps
                        ' the entry text, which is not empty, so the fallback does not replace it.
                        If strItemId <> Decompressor.LiteralStringFalse() Then
                            value = strItemId
                        Else
                            ' A line separator is inserted if needed, so the not-found warning
                            ' starts on its own line after any earlier text.
                            If strError <> String.Empty AndAlso _
                                    Not strError.EndsWith(Decompressor.LineSeparator()) Then

                                strError &= Decompressor.LineSeparator()
                            End If

                            strError = strError & Decompressor.TextAt324Len2() & Me.DisplayName & _
                                Decompressor.TextAt34930Len48() & String.Concat(value) & Decompressor.LineSeparator()
                        End If

                        ' strDefault is set only when resolution changed the text. If the input
                        ' already equals the resolved ID, or resolution failed and value kept the
                        ' input, strDefault stays empty.
                        If (tmpValue <> value) Then
                            strDefault = value
                        End If

                    ElseIf Not Me.ItemContext.IsCacheEnabled Then

                        ' Blank input is reported only when caching is off. value stays blank, so
                        ' the fallback applies.
                        strError = strError & Decompressor.TextAt324Len2() & Me.DisplayName & _
                            Decompressor.TextAt34930Len48() & String.Concat(value) & Decompressor.LineSeparator()

                    End If

                Case Decompressor.LookupMultiTypeName()
                    ' This is the lookup multi branch. Every part is resolved separately, and only
                    ' the IDs that were found are kept.
                    chartype = "S"c

                    Dim strLookupValues As String = String.Empty
                    Dim valueArr() As String = Nothing

                    ' There is no empty check here. An empty value splits into no parts, so value
                    ' ends up empty and the fallback applies.
                    If (value.StartsWith(Decompressor.FieldValueDelimiter()) AndAlso value.EndsWith(Decompressor.FieldValueDelimiter())) Then
                        valueArr = EncodingHelpers.ParseArray(value)
                    Else
                        ' Unlike the single lookup, FieldDelimiter splits here at any position,
                        ' including 0, and empty parts are dropped.
                        valueArr = value.Split(New String() {Decompressor.FieldDelimiter()}, StringSplitOptions.RemoveEmptyEntries)
                    End If

                    If (valueArr IsNot Nothing) Then
                        For Each strPart As String In valueArr
                            Dim strItemId As String = Decompressor.LiteralStringFalse()

                            ' Only trailing whitespace is trimmed. A part made only of spaces
                            ' counts as blank and is reported only when caching is off.
                            If (strPart.TrimEnd() <> String.Empty) Then
                                strError &= ResolveListItemId(strPart.TrimEnd(), strItemId)

                                ' Each part's resolve text is kept on its own line, so later parts
                                ' append cleanly.
                                If strError <> String.Empty AndAlso Not strError.EndsWith(Decompressor.LineSeparator()) Then
                                    strError &= Decompressor.LineSeparator()
                                End If

                                If (strItemId <> Decompressor.LiteralStringFalse()) Then
                                    ' Each resolved ID is wrapped on both sides. IDs 4 and 9 give
                                    ' delimiter 4 delimiter delimiter 9 delimiter. Unresolved
                                    ' parts are left out of the value and only reported.
                                    strLookupValues = strLookupValues & Decompressor.FieldValueDelimiter() & strItemId & Decompressor.FieldValueDelimiter()
                                Else
                                    ' The unresolved part's text is added to the warning. The part
                                    ' itself is left out of value.
                                    strError = strError & Decompressor.TextAt8094Len40() & String.Concat(strPart) & Decompressor.LineSeparator()
                                End If

                            ElseIf Not Me.ItemContext.IsCacheEnabled Then
                                strError = strError & Decompressor.TextAt8094Len40() & String.Concat(strPart) & Decompressor.LineSeparator()
                            End If
                        Next
                    End If

                    ' The display-name prefix is added once to the collected errors, not per part.
                    If (Not String.IsNullOrEmpty(strError)) Then
                        strError = Decompressor.TextAt324Len2() & Me.DisplayName & Decompressor.TextAt7014Len8() & strError
                    End If

                    ' value becomes the collected IDs, or empty if none resolved. In the empty
                    ' case the fallback fills strFormatted while strDefault may still be set to
                    ' empty when the input differed.
                    value = strLookupValues

                    If (tmpValue <> value) Then
                        strDefault = value
                    End If

                Case Decompressor.UserTypeName()
                    ' This is the single user branch. The login is resolved through ResolveUser to
                    ' a user ID, with the same single-entry rules as the lookup branch.
                    chartype = "I"c

                    ' Unlike the lookup branch, both ends are trimmed here and again at the
                    ' resolve call.
                    If (Not String.IsNullOrEmpty(value.Trim())) Then

                        Dim spValue As String = value
                        Dim valueArr() As String = Nothing
                        Try
                            If (spValue.StartsWith(Decompressor.FieldValueDelimiter()) AndAlso spValue.EndsWith(Decompressor.FieldValueDelimiter())) Then
                                valueArr = EncodingHelpers.ParseArray(spValue)

                            ElseIf (value.IndexOf(Decompressor.FieldDelimiter()) > 0) Then

                                valueArr = value.Split(New String() {Decompressor.FieldDelimiter()}, StringSplitOptions.RemoveEmptyEntries)

                            Else

                                ' Text without a delimiter becomes one trimmed entry, so
                                ' surrounding spaces never reach ResolveUser.
                                valueArr = New String() {spValue.Trim()}

                            End If

                            If valueArr IsNot Nothing AndAlso valueArr.Length > 0 Then
                                ' Only the first entry is trimmed and used. Extra entries add a
                                ' warning but do not stop resolution.
                                value = valueArr(0).Trim()

                                If (valueArr.Length > 1) Then
                                    strError = Decompressor.TextAt324Len2() & _
                                                    Me.DisplayName & _
                                                    Decompressor.TextAt7014Len150()
                                End If
                            End If
                        Catch ex As Exception

                            strDefault = String.Empty

                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), _
                                                Decompressor.TextAt17582Len32(), _
                                                Decompressor.UserTypeName(), _
                                                Me.DisplayName, _
                                                value, _
                                                ex.Message)
                        End Try
                    End If

                    If (Not String.IsNullOrEmpty(value.Trim())) Then

                        Dim strUserId As String = Decompressor.LiteralStringFalse()
                        ' ResolveUser returns warning text that already names the field, and it is
                        ' appended to any multiple-entries warning.
                        strError &= ResolveUser(value.Trim(), strUserId)

                        If (strUserId <> Decompressor.LiteralStringFalse()) Then
                            value = strUserId
                        ElseIf strError <> String.Empty AndAlso Not strError.EndsWith(Decompressor.LineSeparator()) Then
                            strError &= Decompressor.LineSeparator()
                        End If

                    ElseIf Not Me.ItemContext.IsCacheEnabled Then

                        ' This assigns rather than appends, which replaces any text collected
                        ' above. With an empty value, nothing was collected.
                        strError = Decompressor.TextAt324Len2() & Me.DisplayName & _
                            Decompressor.TextAt30282Len62() & String.Concat(value) & Decompressor.LineSeparator()

                    End If

                    ' strDefault is set when resolution or trimming changed the text. For example,
                    ' " bob " resolved or not still differs from the input.
                    If (tmpValue <> value) Then
                        strDefault = value
                    End If

                Case Decompressor.UserMultiTypeName()
                    ' This is the user multi branch. Each part is resolved through ResolveUser,
                    ' and each found ID is wrapped in FieldValueDelimiter on both sides.
                    chartype = "S"c

                    Dim strUsers As String = String.Empty
                    Dim valueArr() As String = Nothing

                    If (value.StartsWith(Decompressor.FieldValueDelimiter()) AndAlso value.EndsWith(Decompressor.FieldValueDelimiter())) Then
                        valueArr = EncodingHelpers.ParseArray(value)
                    Else
                        ' As with lookup multi, FieldDelimiter at any position splits the text and
                        ' empty parts are dropped.
                        valueArr = value.Split(New String() {Decompressor.FieldDelimiter()}, StringSplitOptions.RemoveEmptyEntries)
                    End If

                    If (valueArr IsNot Nothing) Then
                        For Each strPart As String In valueArr
                            Dim strUserId As String = Decompressor.LiteralStringFalse()

                            If (strPart.Trim() <> String.Empty) Then
                                ' Each part is trimmed before resolving, so spaces around logins
                                ' do not affect the lookup.
                                strError &= ResolveUser(strPart.Trim(), strUserId)

                                If strError <> String.Empty AndAlso Not strError.EndsWith(Decompressor.LineSeparator()) Then
                                    strError &= Decompressor.LineSeparator()
                                End If

                                ' An unresolved user is omitted from the result. Its message comes
                                ' only from ResolveUser.
                                If (strUserId <> Decompressor.LiteralStringFalse()) Then
                                    strUsers = strUsers & Decompressor.FieldValueDelimiter() & strUserId & Decompressor.FieldValueDelimiter()
                                End If

                            ElseIf Not Me.ItemContext.IsCacheEnabled Then
                                ' A blank part is reported with Decompressor.TextAt2504Len54 only
                                ' when caching is off.
                                strError = strError & Decompressor.TextAt2504Len54() & String.Concat(strPart) & Decompressor.LineSeparator()
                            End If
                        Next
                    End If

                    If (Not String.IsNullOrEmpty(strError)) Then
                        ' The field-name prefix goes once in front of all collected messages,
                        ' which come partly from ResolveUser and already name the field.
                        strError = Decompressor.TextAt324Len2() & Me.DisplayName & Decompressor.TextAt7014Len8() & strError
                    End If

                    ' If no user resolved, value is empty and the fallback fills strFormatted.
                    value = strUsers

                    If (tmpValue <> value) Then
                        strDefault = value
                    End If

                Case Decompressor.TextTypeName()
                    chartype = "S"c
                    ' Every occurrence of TextToReplace becomes LineSeparator, and strDefault gets
                    ' the replaced text.
                    value = value.Replace(Decompressor.TextToReplace(), Decompressor.LineSeparator())
                    strDefault = value

                Case Decompressor.TextAt4672Len8()
                    chartype = "S"c
                    ' ToHtml returns Object. CStr converts a String result back, and it gives
                    ' Nothing when ToHtml returned Nothing for empty input.
                    value = CStr(ToHtml(value))
                    strDefault = value

                Case Decompressor.TextAt652Len10()
                    chartype = "S"c
                    ' ToInteger returns String.Empty for empty input. That leaves value empty, so
                    ' strDefault is empty and the fallback applies.
                    value = CStr(ToInteger(value))
                    strDefault = value

                Case Decompressor.TextAt15480Len6()
                    chartype = "S"c
                    ' Blank input clears everything with no warning, so only the fallback reaches
                    ' strFormatted.
                    If (String.IsNullOrEmpty(value.Trim())) Then
                        strDefault = String.Empty
                        value = String.Empty
                        strError = ""

                    ElseIf (value.StartsWith(Decompressor.TextAt27032Len14(), StringComparison.InvariantCultureIgnoreCase) _
                            Or value.StartsWith(Decompressor.TextAt5250Len16(), StringComparison.InvariantCultureIgnoreCase)) Then
                        strDefault = value
                    Else
                        strDefault = String.Empty
                        value = String.Empty
                        ' Other text is rejected. The warning comes from
                        ' Decompressor.TextAt27140Len78 alone and does not include the field name.
                        strError = Decompressor.TextAt27140Len78()
                    End If

                Case Decompressor.TextAt1538Len8()
                    chartype = "S"c
                    ' strDefault is set before the length test, so values of 255 characters or
                    ' fewer need no further step.
                    strDefault = value
                    ' Text is cut to 255 characters. A 300-character value keeps its first 255,
                    ' and both value and strDefault get the cut text.
                    If value.Length > 255 Then
                        Try
                            strDefault = value.Substring(0, 255)
                            value = strDefault
                        Catch ex As Exception
                            strDefault = value
                            Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), _
                                                   Decompressor.TextAt17582Len32(), _
                                                   Decompressor.TextAt1538Len8(), _
                                                   Decompressor.TextAt25586Len60(), _
                                                   ex.Message)
                        End Try

                    End If

                Case Else
                    ' Unrecognised types pass the value through unchanged with tag S.
                    chartype = "S"c
                    strDefault = value
            End Select

            ' strDefault can be Nothing here, for example after ToHtml returned Nothing. It is
            ' normalised so callers always receive a string.
            If (strDefault Is Nothing) Then
                strDefault = String.Empty
            End If

            ' Any branch that leaves value empty or Nothing falls back to FallbackValue here. This
            ' includes failed dates, unmatched choices, an empty ToHtml result and unresolved
            ' multi lookups or users. Only DateTimeTypeName switches the tag to S, so the fallback
            ' is not marked as a converted date. The other two date type names keep T.
            If (value Is Nothing OrElse value = String.Empty) Then
                value = Me.FallbackValue
                If (Me.Type = Decompressor.DateTimeTypeName()) Then
                    chartype = "S"c
                End If
            End If

            ' strFormatted stays empty when value is Nothing. Otherwise it combines chartype, the
            ' R/W flag and value through one format string.
            If (value IsNot Nothing) Then
                ' A non-empty warning does not stop strFormatted from being built. Callers get
                ' both the formatted value and the warning text.
                strFormatted = String.Format(Decompressor.TextAt24340Len20(), chartype, charReq, value)
            End If

            Return strError

        End Function

        ''' <summary>
        ''' The result is a String returned as Object. Empty or Nothing input gives String.Empty,
        ''' unlike ToHtml, which returns Nothing.
        ''' </summary>
        Private Function ToInteger(ByVal value As String) As Object
            Dim returnValue As String = String.Empty

            If Not String.IsNullOrEmpty(value) Then

                returnValue = value.Trim()
                Try

                    ' The prefix test uses the trimmed value. Text that already has the prefix is
                    ' returned trimmed but otherwise unchanged.
                    If Not returnValue.StartsWith(Decompressor.TextAt23614Len10(), StringComparison.InvariantCultureIgnoreCase) Then
                        ' For example, " 42 " becomes Decompressor.TextAt23614Len18, then 42, then
                        ' NumberValueSuffix. The prefix test uses the shorter text
                        ' TextAt23614Len10.
                        returnValue = Decompressor.TextAt23614Len18() & String.Concat(value.Trim()) & Decompressor.NumberValueSuffix()
                    End If

                Catch ex As Exception
                    ' Any exception is logged with the input, and returnValue keeps the trimmed
                    ' text set before the Try.
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), _
                        Decompressor.TextAt39894Len40(), value, ex.Message)
                End Try
            End If
            Return returnValue
        End Function

        ''' <summary>
        ''' The result is built from the trimmed value and its last BackSlash segment. Empty input
        ''' returns Nothing.
        ''' </summary>
        Private Function ToHtml(ByVal value As String) As Object
            Dim returnValue As Object = Nothing
            Dim inputValue As String = String.Empty

            If Not String.IsNullOrEmpty(value) Then

                inputValue = value.Trim()
                Try

                    ' Values already starting and ending with the two markers are returned trimmed
                    ' as they are. Otherwise the trimmed full value and its last segment are
                    ' joined between the markers.
                    If Not (inputValue.StartsWith(Decompressor.TextAt22388Len6(), StringComparison.InvariantCultureIgnoreCase) _
                        And inputValue.EndsWith(Decompressor.TextAt22518Len8(), StringComparison.InvariantCultureIgnoreCase)) Then

                        Dim newvalue As String = value.Trim
                        ' The last segment is the text after the final BackSlash. For example,
                        ' a<sep>b<sep>c gives c. With a trailing separator or none at all, the
                        ' whole value is used.
                        If (Not newvalue.EndsWith(Decompressor.BackSlash()) And newvalue.LastIndexOf(Decompressor.BackSlash()) > -1) Then

                            newvalue = newvalue.Substring(newvalue.LastIndexOf(Decompressor.BackSlash()) + 1)
                        End If
                        ' The result is Decompressor.TextAt22388Len16, the trimmed value,
                        ' Decompressor.TextAt28Len2, the last segment and
                        ' Decompressor.TextAt22518Len8. The start test used the shorter
                        ' TextAt22388Len6.
                        inputValue = Decompressor.TextAt22388Len16() & String.Concat(value.Trim()) & _
                                     Decompressor.TextAt28Len2() & newvalue & _
                                     Decompressor.TextAt22518Len8()

                    End If

                Catch ex As Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), _
                           Decompressor.TextAt21786Len38(), value, ex.Message)
                End Try

                Return inputValue
            End If

            ' Empty input returns Nothing. The caller's CStr keeps it Nothing, and the later
            ' checks turn it into an empty default and the fallback value.
            Return returnValue
        End Function

        ''' <summary>
        ''' The function returns True when value is blank or equals a choice, and valueToSet then
        ''' gets empty text or the stored spelling. On a miss it returns False, and valueToSet holds
        ''' the trimmed input.
        ''' </summary>
        Private Function ChoicesContainsValue(ByVal strChoices As StringCollection, _
                                        ByVal value As String, _
                                        ByRef valueToSet As String) As Boolean
            Dim bContains As Boolean = False
            value = value.Trim()

            valueToSet = value

            ' An empty or blank value counts as a match and yields an empty result. Callers
            ' therefore never report an empty entry as invalid.
            If String.IsNullOrEmpty(value) Then
                valueToSet = value
                bContains = True
            Else
                ' The loop runs only for non-blank values. A blank value returns before Choices is
                ' read.
                For Each sChoice As String In strChoices

                    ' Matching is case-insensitive with the invariant culture, and both sides are
                    ' trimmed. The first match wins.
                    If (String.Compare(sChoice.Trim(), value, True, System.Globalization.CultureInfo.InvariantCulture) = 0) Then
                        valueToSet = sChoice.Trim()
                        bContains = True
                        Exit For
                    End If
                Next
            End If

            Return bContains
        End Function

        ''' <summary>
        ''' This is Shared, so it needs no field instance. It only trims and cuts text around
        ''' SegmentSeparator.
        ''' </summary>
        Public Shared Function TrimLeadingSegment(ByVal value As String) As String
            value = value.Trim()
            ' Returns the text after the first separator, skipping one character past where it
            ' starts. Values with no separator, or one ending with it, come back only trimmed.
            If value.Contains(Decompressor.SegmentSeparator()) AndAlso Not value.EndsWith(Decompressor.SegmentSeparator()) Then
                ' For example, a<sep>b<sep>c gives b<sep>c, a<sep> stays a<sep>, and abc stays
                ' abc.
                Return value.Substring(value.IndexOf(Decompressor.SegmentSeparator()) + 1)
            End If
            Return value
        End Function

        ''' <summary>
        ''' Only the single-choice, multi-choice, lookup and lookup multi types are wrapped. Any
        ''' other type returns value unchanged.
        ''' </summary>
        Public Function WrapMultiValue(ByVal value As String) As String
            Dim returnValue As String = value
            Try
                Select Case Me.Type
                    Case Decompressor.TextAt5766Len12(), Decompressor.TextAt5756Len22(), _
                         Decompressor.LookupTypeName(), Decompressor.LookupMultiTypeName()

                        If (value.StartsWith(Decompressor.FieldValueDelimiter()) AndAlso value.EndsWith(Decompressor.FieldValueDelimiter())) Then
                            returnValue = value
                        ElseIf (value.IndexOf(Decompressor.FieldDelimiter()) >= 0) Then
                            ' Here FieldDelimiter at any position, including 0, triggers wrapping.
                            ' The text is prefixed with FieldValueDelimiter and suffixed with
                            ' Decompressor.TextAt20938Len6.
                            returnValue = Decompressor.FieldValueDelimiter() & value & Decompressor.TextAt20938Len6()
                        Else
                            returnValue = value
                        End If

                    Case Else
                        returnValue = value
                End Select
            Catch ex As Exception
                ' returnValue was set to value before the Try, so an exception logs and returns
                ' the input unchanged.
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), Decompressor.TextAt20638Len22(), ex.Message)
            End Try
            Return returnValue
        End Function

        ''' <summary>
        ''' Initialize resets the string, Guid and flag fields to empty or False before
        ''' LoadDefinition runs. Fields not listed here, such as m_strChoices, the contexts and the
        ''' source element, keep their declaration initializers.
        ''' </summary>
        Private Sub Initialize()

            m_strReference = String.Empty
            m_strFieldDescription = String.Empty
            m_strFieldInternalName = String.Empty
            m_strFieldDisplayName = String.Empty
            m_strFieldType = String.Empty
            m_strScope = String.Empty
            m_strFallbackValue = String.Empty
            m_strLookupList = String.Empty
            m_strCamlFieldName = String.Empty
            m_strDefault = String.Empty
            m_strValidation = String.Empty
            m_guidListId = Guid.Empty

            m_bHidden = False
            m_bFilterable = False
            m_bFromBaseType = False
            m_bSortable = False
            m_bReadOnly = False
            m_bMultiValue = False
            m_bCalculated = False
            m_bRequired = False
            m_bUnique = False
            m_bVersioned = False
            m_bIndexed = False
            m_bAllowAnyChoice = False
            ' Lenient starts True, so choice values outside the list are accepted unless it is set
            ' to False.
            m_bLenient = True

        End Sub

        ''' <summary>
        ''' The attribute name is matched exactly as XmlElement.HasAttribute matches it.
        ''' </summary>
        Private Function Attribute(ByVal str As String, ByVal element As XmlElement) As String

            Dim strValue As String = String.Empty

            ' A missing attribute yields an empty string, never Nothing.
            If (element.HasAttribute(str)) Then
                strValue = element.Attributes(str).Value
            End If

            Return strValue

        End Function

        ''' <summary>
        ''' Any exception is logged with the attribute name, and bValue is returned as it stands,
        ''' which is False unless TryParse had already succeeded.
        ''' </summary>
        Private Function BooleanAttribute(ByVal str As String, ByVal element As XmlElement) As Boolean

            Dim strValue As String = String.Empty
            Dim bValue As Boolean = False

            Try
                If (element.HasAttribute(str)) Then
                    strValue = element.Attributes(str).Value
                    ' Boolean.TryParse accepts only "True" or "False" in any case. "1", "yes" or a
                    ' missing attribute give False.
                    If (Boolean.TryParse(strValue, bValue) = False) Then
                        bValue = False
                    End If
                End If
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), _
                                                      Decompressor.TextAt24360Len52(), _
                                                      str, ex.Message)
            End Try

            Return bValue

        End Function

        ''' <summary>
        ''' The function searches the lookup list for the first row whose CamlFieldName column
        ''' matches value and returns warning text. itemId receives that row's ID or
        ''' LiteralStringFalse.
        ''' </summary>
        Friend Function ResolveListItemId(ByVal value As String, ByRef itemId As String) As String
            Dim strError As String
            Dim encodedValue As String
            Dim listsService As Lists = Nothing
            strError = String.Empty
            encodedValue = String.Empty
            ' The marker is set before any work, so every path that finds no row leaves itemId at
            ' LiteralStringFalse.
            itemId = Decompressor.LiteralStringFalse()
            Dim query As XmlNode
            Dim queryOptions As XmlNode
            Dim requestDoc As XmlDocument
            Dim responseDoc As XmlDocument
            Dim result As XmlNode
            Dim viewFields As XmlNode

            Try
                ' Without a lookup list or CAML field name, no request is sent and only a warning
                ' is returned.
                If String.IsNullOrEmpty(Me.ListGuid) OrElse String.IsNullOrEmpty(Me.CamlFieldName) Then
                    strError = Decompressor.TextAt5008Len60() & Me.DisplayName & Decompressor.TextAt3928Len6() & _
                               value & Decompressor.TextAt3564Len66()
                Else
                    requestDoc = New XmlDocument()
                    responseDoc = New XmlDocument()
                    ' HtmlEncode turns characters such as < and & into entities before the text is
                    ' parsed as XML through InnerXml.
                    encodedValue = HttpUtility.HtmlEncode(value)

                    ' The query text is built from fixed pieces around CamlFieldName and the
                    ' HTML-encoded value, then parsed by InnerXml.
                    query = requestDoc.CreateElement(Decompressor.QueryElementName())
                    query.InnerXml = Decompressor.TextAt18924Len54() & Me.CamlFieldName & Decompressor.TextAt1504Len46() & _
                                     encodedValue & Decompressor.CamlValueClose()

                    viewFields = requestDoc.CreateElement(Decompressor.ViewFieldsElementName())
                    viewFields.InnerXml = Decompressor.TextAt35248Len44()

                    ' The query options use the same fixed text as ResolveItemValue and as
                    ' FindItemReference without a folder.
                    queryOptions = requestDoc.CreateElement(Decompressor.TextAt21824Len24())
                    queryOptions.InnerXml = Decompressor.TextAt21886Len190()

                    listsService = New Lists()
                    ' The service address is the site's Url plus a fixed path. The proxy takes the
                    ' site RequestManager's credentials and has its cookie attached.
                    listsService.Url = Me.ItemContext.Context.Url & Decompressor.TextAt3798Len40()
                    listsService.Credentials = Me.ItemContext.Context.RequestManager.Credentials
                    Me.ItemContext.Context.RequestManager.AttachCookie(listsService)

                    ' Only the first row's ID is taken. If no row matches, itemId keeps the
                    ' LiteralStringFalse marker and strError stays empty, so callers must test
                    ' itemId rather than the returned text.
                    result = listsService.GetListItems(Me.ListGuid, Nothing, query, viewFields, Decompressor.FirstValue(), queryOptions, Nothing)
                    ' The response is loaded with a fixed text in front of its outer XML before
                    ' the rows element is read.
                    responseDoc.LoadXml(Decompressor.TextAt5266Len78() & result.OuterXml)

                    ' The XmlElement indexer returns the first child element with that name, and
                    ' its children are the result rows.
                    Dim rows As XmlElement = responseDoc.DocumentElement(Decompressor.TextAt6956Len14())

                    For Each row As XmlElement In rows.ChildNodes
                        ' The row's IdAttributeName value becomes itemId, and Exit For stops after
                        ' this first row.
                        itemId = row.Attributes(Decompressor.IdAttributeName()).Value
                        Exit For
                    Next
                End If

            Catch soapEx As SoapException

                ' A SOAP fault puts the server's detail text, not the exception message, into the
                ' warning.
                strError = soapEx.Detail.InnerText & Decompressor.TextAt3930Len4() & Me.DisplayName & _
                           Decompressor.TextAt3928Len6() & value & Decompressor.TextAt342Len4()
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), Decompressor.TextAt38630Len38(), strError)

            Catch ex As Exception

                ' Other failures use the exception message. Both catches log under
                ' Decompressor.TextAt38630Len38 and return the warning instead of throwing.
                strError = ex.Message & Decompressor.TextAt3930Len4() & Me.DisplayName & _
                           Decompressor.TextAt3928Len6() & value & Decompressor.TextAt342Len4()
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), Decompressor.TextAt38630Len38(), strError)

            Finally
                ' The service proxy is disposed on every path, including after an exception.
                If (listsService IsNot Nothing) Then
                    listsService.Dispose()
                    listsService = Nothing
                End If
                requestDoc = Nothing
                responseDoc = Nothing
                viewFields = Nothing
                queryOptions = Nothing
                query = Nothing
                result = Nothing
            End Try

            Return strError
        End Function

        ''' <summary>
        ''' The function looks in this field's own list for the first row whose InternalName column
        ''' matches value, optionally inside folder. It returns that row's path and kind, and
        ''' problems are reported through strError.
        ''' </summary>
        Friend Function FindItemReference(ByVal value As String, ByVal folder As String, ByRef strError As String) As ItemReference
            Dim encodedValue As String
            Dim reference As ItemReference
            Dim objectType As String
            Dim listsService As Lists = Nothing
            encodedValue = String.Empty
            ' reference is created before the Try, so it is returned even after an error, with
            ' Path Nothing and ObjectKind at its default.
            reference = New ItemReference()
            Dim query As XmlNode
            Dim queryOptions As XmlNode
            Dim fileRef As String
            Dim requestDoc As XmlDocument
            Dim responseDoc As XmlDocument
            Dim result As XmlNode
            Dim viewFields As XmlNode

            Try
                ' strError is reset first, so an earlier caller value never survives a successful
                ' lookup.
                strError = String.Empty
                fileRef = String.Empty
                objectType = String.Empty

                ' Without an ItemContext no request is made, and strError names the field and the
                ' value.
                If (Me.ItemContext IsNot Nothing) Then

                    ' This exception is caught by the general handler below and comes back as
                    ' strError text rather than propagating.
                    If (Me.SiteContext.SiteContext.Family = SPVersionFamily.SharePoint2003) Then
                        Throw New AreaException(Decompressor.TextAt11392Len152())
                    End If

                    requestDoc = New XmlDocument()
                    responseDoc = New XmlDocument()
                    encodedValue = HttpUtility.HtmlEncode(value)

                    query = requestDoc.CreateElement(Decompressor.QueryElementName())
                    ' This matches on InternalName against this list's own Id, unlike
                    ' ResolveListItemId, which uses CamlFieldName and ListGuid.
                    query.InnerXml = Decompressor.TextAt18924Len54() & Me.InternalName & Decompressor.TextAt1504Len46() & _
                                     encodedValue & Decompressor.CamlValueClose()

                    viewFields = requestDoc.CreateElement(Decompressor.ViewFieldsElementName())
                    ' This asks for the view fields in Decompressor.TextAt35248Len210, which is
                    ' longer than the ResolveListItemId set.
                    viewFields.InnerXml = Decompressor.TextAt35248Len210()

                    queryOptions = requestDoc.CreateElement(Decompressor.TextAt21824Len24())
                    If String.IsNullOrEmpty(folder) Then
                        queryOptions.InnerXml = Decompressor.TextAt21886Len190()
                    Else
                        ' The folder text is HTML-encoded before it is inserted into the query
                        ' options XML.
                        queryOptions.InnerXml = Decompressor.TextAt21886Len206() & HttpUtility.HtmlEncode(folder) & Decompressor.TextAt13192Len18()
                    End If

                    listsService = New Lists()
                    listsService.Url = Me.ItemContext.Context.Url & Decompressor.TextAt3798Len40()
                    listsService.Credentials = Me.ItemContext.Context.RequestManager.Credentials
                    Me.ItemContext.Context.RequestManager.AttachCookie(listsService)

                    Dim listId As Guid = Me.ItemContext.Id
                    ' The list is identified by ItemContext.Id, so the search runs in the field's
                    ' own list rather than in the lookup list.
                    result = listsService.GetListItems(listId.ToString(), Nothing, query, viewFields, Decompressor.FirstValue(), queryOptions, Nothing)
                    responseDoc.LoadXml(Decompressor.TextAt5266Len78() & result.OuterXml)

                    Dim rows As XmlElement = responseDoc.DocumentElement(Decompressor.TextAt6956Len14())

                    For Each row As XmlElement In rows.ChildNodes
                        Try
                            If (row.HasAttribute(Decompressor.FileRefAttributeName())) Then
                                ' If IdPathSeparator is absent, IndexOf gives -1 and adding 1
                                ' gives 0, so the whole FileRef value is kept behind BackSlash.
                                fileRef = row.Attributes(Decompressor.FileRefAttributeName()).Value
                                ' Everything up to and including the first IdPathSeparator is
                                ' dropped, and the remainder is prefixed with BackSlash.
                                fileRef = Decompressor.BackSlash() & fileRef.Substring(fileRef.IndexOf(Decompressor.IdPathSeparator()) + 1)
                            End If

                            ' Kind precedence: an explicit object type is used first, then the
                            ' alternate attribute means a file, and otherwise the row is an item.
                            If (row.HasAttribute(Decompressor.ObjectTypeAttributeName())) Then
                                objectType = row.Attributes(Decompressor.ObjectTypeAttributeName()).Value
                            ElseIf (row.HasAttribute(Decompressor.AlternateTypeAttributeName())) Then
                                objectType = Decompressor.FileObjectTypeValue()
                            Else
                                objectType = Decompressor.ItemObjectTypeValue()
                            End If

                            reference.Path = fileRef

                            ' A folder suffix on the object type wins. Otherwise ListTemplate 1
                            ' means File, and any other list means ListItem.
                            If (objectType.EndsWith(Decompressor.FolderObjectTypeSuffix())) Then
                                reference.ObjectKind = RemoteObjectType.Folder
                            ElseIf (Me.ItemContext.ListTemplate = 1) Then
                                reference.ObjectKind = RemoteObjectType.File
                            Else
                                reference.ObjectKind = RemoteObjectType.ListItem
                            End If

                        Catch ex As Exception
                            ' A failure on the row is recorded but the partly filled reference is
                            ' still returned. With no rows, Path stays Nothing and ObjectKind
                            ' keeps its default.
                            strError = ex.Message
                        End Try
                        ' Only the first row is examined, whether or not its processing failed.
                        Exit For
                    Next

                Else
                    strError = Decompressor.TextAt27764Len172() & Me.DisplayName & Decompressor.TextAt3928Len6() & _
                               value & Decompressor.TextAt342Len4()
                End If

            Catch soapEx As SoapException

                ' SOAP faults report the server detail text, and other exceptions report their
                ' message. Both are logged under Decompressor.TextAt24496Len56.
                strError = soapEx.Detail.InnerText & Decompressor.TextAt3930Len4() & Me.DisplayName & _
                           Decompressor.TextAt3928Len6() & value & Decompressor.TextAt342Len4()
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), Decompressor.TextAt24496Len56(), strError)

            Catch ex As Exception

                strError = ex.Message & Decompressor.TextAt3930Len4() & Me.DisplayName & _
                           Decompressor.TextAt3928Len6() & value & Decompressor.TextAt342Len4()
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), Decompressor.TextAt24496Len56(), strError)

            Finally
                If (listsService IsNot Nothing) Then
                    listsService.Dispose()
                    listsService = Nothing
                End If
                requestDoc = Nothing
                responseDoc = Nothing
                viewFields = Nothing
                queryOptions = Nothing
                query = Nothing
                result = Nothing
            End Try

            Return reference
        End Function

        ''' <summary>
        ''' Resolution is delegated to the site's ResolveUserId with the list's UserIdQueryMode. The
        ''' function returns warning text, and userId receives the ID or LiteralStringFalse.
        ''' </summary>
        Friend Function ResolveUser(ByVal userLogin As String, ByRef userId As String) As String
            Dim strError As String
            Dim uc As UserGroup = Nothing
            strError = String.Empty
            ' Because userId is set to the marker before the call, an exception thrown by
            ' ResolveUserId leaves it at LiteralStringFalse.
            userId = Decompressor.LiteralStringFalse()

            Try
                userId = Me.ItemContext.Context.ResolveUserId(userLogin, Me.ItemContext.UserIdQueryMode)

                ' ResolveUserId reports failure through two markers. UnresolvedUserMarker is
                ' turned back into LiteralStringFalse so callers only test for one value.
                If (userId = Decompressor.LiteralStringFalse()) Then
                    ' A not-found user uses Decompressor.TextAt30282Len62, the same text as
                    ' ToSPStringDefault's blank-user warning. UnresolvedUserMarker uses
                    ' Decompressor.TextAt23122Len64 instead.
                    strError = Decompressor.TextAt324Len2() & Me.DisplayName & _
                               Decompressor.TextAt30282Len62() & String.Concat(userLogin)
                ElseIf (userId = Decompressor.UnresolvedUserMarker()) Then
                    userId = Decompressor.LiteralStringFalse()
                    strError = Decompressor.TextAt324Len2() & Me.DisplayName & _
                               Decompressor.TextAt23122Len64() & String.Concat(userLogin)
                End If

            Catch soapEx As SoapException

                ' A SOAP fault puts the server detail and the login into the warning and logs it
                ' under Decompressor.TextAt22202Len34.
                strError = Decompressor.TextAt324Len2() & Me.DisplayName & Decompressor.TextAt7014Len8() & _
                           soapEx.Detail.InnerText & Decompressor.TextAt208Len2() & String.Concat(userLogin)
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), Decompressor.TextAt22202Len34(), strError)

            Catch ex As Exception

                ' A general exception gives the same warning as a not-found user. The exception
                ' message appears only in the log entry.
                strError = Decompressor.TextAt324Len2() & Me.DisplayName & _
                           Decompressor.TextAt30282Len62() & String.Concat(userLogin)
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), _
                                                      Decompressor.TextAt22202Len34(), _
                                                      Decompressor.TextAt21184Len22(), _
                                                      strError, _
                                                      ex.Message)

            Finally
                If Not (uc Is Nothing) Then
                    uc.Dispose()
                    uc = Nothing
                End If
            End Try

            Return strError
        End Function

        ''' <summary>
        ''' The function maps between item ID and display text. A numeric value is read back as its
        ''' CamlFieldName text, and other text is checked through ResolveListItemId. It returns
        ''' warning text, and resolvedValue receives the result.
        ''' </summary>
        Friend Function ResolveItemValue(ByVal value As String, ByRef resolvedValue As String) As String
            Dim fieldName As String
            Dim strError As String
            Dim encodedValue As String
            Dim listsService As Lists = Nothing
            strError = String.Empty
            encodedValue = String.Empty
            fieldName = String.Empty
            ' resolvedValue is cleared first, so every path that finds nothing returns it empty.
            resolvedValue = String.Empty

            ' If ListGuid is not a GUID, no query is made. The method returns empty error text
            ' with resolvedValue empty.
            If (ValidListGuid) Then
                Dim query As XmlNode
                Dim queryOptions As XmlNode
                Dim requestDoc As XmlDocument
                Dim responseDoc As XmlDocument
                Dim result As XmlNode
                Dim viewFields As XmlNode
                ' itemId only receives the TryParse result. The query uses the encoded text of
                ' value.
                Dim itemId As Integer = -1

                Try
                    ' A value that parses as an Integer is treated as an item ID. The item is then
                    ' read back to get its CamlFieldName column, which is the reverse of
                    ' ResolveListItemId.
                    If (Integer.TryParse(value, itemId)) Then

                        ' ValidListGuid has already passed, so only an empty CamlFieldName can
                        ' lead to this warning.
                        If String.IsNullOrEmpty(Me.ListGuid) OrElse String.IsNullOrEmpty(Me.CamlFieldName) Then
                            strError = Decompressor.TextAt20518Len66() & Me.DisplayName & Decompressor.TextAt3928Len6() & _
                                       value & Decompressor.TextAt3564Len66()
                        Else
                            requestDoc = New XmlDocument()
                            responseDoc = New XmlDocument()
                            encodedValue = HttpUtility.HtmlEncode(value)
                            fieldName = Me.CamlFieldName

                            query = requestDoc.CreateElement(Decompressor.QueryElementName())
                            ' The query matches on the item ID through fixed text and needs no
                            ' field name. The view fields then request the CamlFieldName column.
                            query.InnerXml = Decompressor.TextAt18924Len104() & encodedValue & Decompressor.CamlValueClose()

                            viewFields = requestDoc.CreateElement(Decompressor.ViewFieldsElementName())
                            viewFields.InnerXml = Decompressor.TextAt18946Len32() & fieldName & Decompressor.TextAt826Len8()

                            queryOptions = requestDoc.CreateElement(Decompressor.TextAt21824Len24())
                            queryOptions.InnerXml = Decompressor.TextAt21886Len190()

                            listsService = New Lists()
                            listsService.Url = Me.ItemContext.Context.Url & Decompressor.TextAt3798Len40()
                            listsService.Credentials = Me.ItemContext.Context.RequestManager.Credentials
                            Me.ItemContext.Context.RequestManager.AttachCookie(listsService)

                            result = listsService.GetListItems(Me.ListGuid, Nothing, query, viewFields, Decompressor.FirstValue(), queryOptions, Nothing)
                            responseDoc.LoadXml(Decompressor.TextAt5266Len78() & result.OuterXml)

                            Dim rows As XmlElement = responseDoc.DocumentElement(Decompressor.TextAt6956Len14())
                            ' Column values come back as row attributes named FieldAttributePrefix
                            ' followed by the field name.
                            Dim attributeName As String = Decompressor.FieldAttributePrefix() & fieldName

                            For Each row As XmlElement In rows.ChildNodes
                                ' If the first row lacks the attribute, the loop ends and
                                ' resolvedValue stays empty with no warning.
                                If Not row.HasAttribute(attributeName) Then
                                    Exit For
                                End If
                                resolvedValue = row.Attributes(attributeName).Value
                                Exit For
                            Next
                        End If

                    Else
                        resolvedValue = value
                        ' Non-numeric input is treated as display text. value is a ByVal copy and
                        ' only receives the looked-up ID, so resolvedValue keeps the original
                        ' text. It is cleared only when ResolveListItemId returns error text. An
                        ' item that simply is not found produces no error text, so the text is
                        ' kept then too.
                        If Not String.IsNullOrEmpty(ResolveListItemId(resolvedValue, value)) Then
                            resolvedValue = String.Empty
                        End If
                    End If

                Catch soapEx As SoapException

                    strError = soapEx.Detail.InnerText & Decompressor.TextAt3930Len4() & Me.DisplayName & _
                               Decompressor.TextAt3928Len6() & value & Decompressor.TextAt342Len4()
                    ' The SOAP log entry also records the value and ListGuid for the failed read.
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), _
                                                          Decompressor.TextAt15612Len38(), _
                                                          strError, _
                                                          value, _
                                                          Me.ListGuid)

                Catch ex As Exception

                    strError = ex.Message & Decompressor.TextAt3930Len4() & Me.DisplayName & _
                               Decompressor.TextAt3928Len6() & value & Decompressor.TextAt342Len4()
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt18012Len14(), Decompressor.TextAt15612Len38(), strError)

                Finally
                    If (listsService IsNot Nothing) Then
                        listsService.Dispose()
                        listsService = Nothing
                    End If
                    requestDoc = Nothing
                    responseDoc = Nothing
                    viewFields = Nothing
                    queryOptions = Nothing
                    query = Nothing
                    result = Nothing
                End Try
            End If

            Return strError
        End Function

        ''' <summary>
        ''' Cloning goes through the constructor that takes a SharePointField, and the new instance
        ''' is returned as Object.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim field As New SharePointField(Me)
            Return field
        End Function

#End Region

        ''' <summary>
        ''' Returned by FindItemReference. Path is the server-relative path of the first matching
        ''' row, and ObjectKind says whether it is a folder, file or list item.
        ''' </summary>
        Friend Structure ItemReference
            ''' <summary>
            ''' Path is set from the FileRef attribute with its leading part replaced by BackSlash,
            ''' or stays Nothing when the row lacks FileRef.
            ''' </summary>
            Public Path As String
            ''' <summary>
            ''' ObjectKind is Folder, File or ListItem, chosen by the object-type suffix and
            ''' ListTemplate.
            ''' </summary>
            Public ObjectKind As RemoteObjectType

            ''' <summary>
            ''' The constructor sets both fields at once. FindItemReference instead starts from the
            ''' default structure and fills the fields one by one.
            ''' </summary>
            Friend Sub New(ByVal itemPath As String, ByVal kind As RemoteObjectType)
                Path = itemPath
                ObjectKind = kind
            End Sub
        End Structure

    End Class

End Namespace
