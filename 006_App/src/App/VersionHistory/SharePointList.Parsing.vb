Imports System.Xml
Imports App.Resources

Namespace App.VersionHistory

    Partial Public Class SharePointList

        ''' <summary>
        ''' Reads a list element as the lists service returns it. A GetList element also carries
        ''' the field definitions and the regional settings; a collection entry does not, and
        ''' then Fields is loaded on first use.
        ''' </summary>
        Private Sub ParseElement(ByVal element As XmlElement)
            _element = element
            _schemaXml = element.OuterXml
            _title = GetAttributeText(Decompressor.azu(), element)
            _name = GetAttributeText(Decompressor.axl(), element)
            _id = New Guid(_name)
            _description = GetAttributeText(Decompressor.axp(), element)
            _listTemplate = GetAttributeInteger(Decompressor.TextAt34838Len28(), element)
            _baseType = GetAttributeInteger(Decompressor.TextAt17132Len16(), element)
            _isHidden = GetAttributeBoolean(Decompressor.bbm(), element)
            _rootFolderName = GetAttributeText(Decompressor.TextAt14426Len20(), element)
            _localizedName = _rootFolderName

            Dim fields As XmlElement = element(Decompressor.TextAt2704Len12())
            If fields IsNot Nothing Then
                _fields = New FieldCollection(Me)
                For Each field As XmlNode In fields.ChildNodes
                    If TypeOf field Is XmlElement Then
                        _fields.AddField(New SharePointField(Me, CType(field, XmlElement)))
                    End If
                Next
            End If

            Dim regional As XmlElement = element(Decompressor.TextAt27342Len32())
            If regional IsNot Nothing Then
                _languageCode = Convert.ToInt32(regional(Decompressor.TextAt26762Len12()).InnerText)
                _timeZoneId = Convert.ToInt32(regional(Decompressor.TextAt26598Len16()).InnerText)
            End If
        End Sub
    End Class
End Namespace
