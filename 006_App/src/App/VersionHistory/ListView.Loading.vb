Imports System.Xml
Imports App.Resources

Namespace App.VersionHistory

    Partial Public Class ListView

        ''' <summary>
        ''' A view known from its list's view collection only: title, id and the default and
        ''' read-only flags. Its schema and fields are fetched on first use.
        ''' </summary>
        Friend Sub New(ByVal title As String, ByVal id As String, ByVal isDefault As Boolean, ByVal isReadOnly As Boolean)
            MyBase.New()
            InitializeMembers()
            m_Title = title
            m_ID = New Guid(id)
            m_DefaultView = isDefault
            m_Readonly = isReadOnly
        End Sub

        ''' <summary>
        ''' Reads a view element as the views service returns it. When the element carries its
        ''' view fields, the query and the fields become the schema and each field reference a
        ''' field of the view; otherwise both stay unloaded.
        ''' </summary>
        Private Sub ReadViewFromRootElement(ByVal rootEl As XmlElement)
            m_Title = GetAttributeValue(Decompressor.bbl(), rootEl)
            m_ID = New Guid(GetAttributeValue(Decompressor.axm(), rootEl))
            m_Hidden = GetBooleanAttribute(Decompressor.bbm(), rootEl)
            m_DefaultView = rootEl.HasAttribute(Decompressor.bbn())
            Dim fields As XmlElement = rootEl(Decompressor.ViewFieldsElementName())
            If fields IsNot Nothing Then
                m_Schema = New HistoryOptions()
                m_Schema.SortField = fields.InnerXml
                Dim query As XmlElement = rootEl(Decompressor.QueryElementName())
                If query IsNot Nothing Then
                    m_Schema.Label = query.InnerXml
                End If
                m_ViewFields = New ViewFieldCollection(Me)
                For Each fieldRef As XmlNode In fields.ChildNodes
                    If TypeOf fieldRef Is XmlElement Then
                        m_ViewFields.Add(CType(fieldRef, XmlElement).GetAttribute(Decompressor.NameAttributeName()))
                    End If
                Next
            End If
        End Sub
    End Class
End Namespace
