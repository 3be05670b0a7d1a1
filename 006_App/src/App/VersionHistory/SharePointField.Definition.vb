Imports System.Xml
Imports App.Resources

Namespace App.VersionHistory

    Partial Public Class SharePointField

        ''' <summary>
        ''' A copy read from the same field element, in the same list and web.
        ''' </summary>
        Friend Sub New(ByVal source As SharePointField)
            Initialize()
            m_ItemContext = source.m_ItemContext
            m_SiteContext = source.m_SiteContext
            m_xSourceElement = source.m_xSourceElement
            LoadDefinition(m_xSourceElement)
        End Sub

        ''' <summary>
        ''' Reads a Field element of a list or web schema: its internal name, display name and
        ''' type. Everything else keeps the defaults of Initialize.
        ''' </summary>
        Private Sub LoadDefinition(ByVal element As XmlElement)
            m_strFieldInternalName = Attribute(Decompressor.NameAttributeName(), element)
            m_strFieldDisplayName = Attribute(Decompressor.DisplayNameAttributeName(), element)
            m_strFieldType = Attribute(Decompressor.TypeAttributeName(), element)
        End Sub
    End Class
End Namespace
