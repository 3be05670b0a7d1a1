Namespace App.Text

    Partial Public NotInheritable Class TextEncoder

        ''' <summary>
        ''' A CSV field: the value between double quotes, doubling any inside. a"b gives "a""b".
        ''' </summary>
        Public Shared Function EscapeCsv(ByVal value As String) As String
            Return """" & Convert.ToString(value).Replace("""", """""") & """"
        End Function

        ''' <summary>
        ''' The text of the node that holds a lookup key (an item id), as it goes into a lookup value.
        ''' </summary>
        Public Shared Function GetHash(ByVal value As Object) As String
            Return Convert.ToString(CType(value, System.Xml.XmlNode)?.InnerText)
        End Function

        ''' <summary>
        ''' A value escaped for XML text or an attribute: a&lt;b gives a&amp;lt;b.
        ''' </summary>
        Public Shared Function Encode(ByVal value As String) As String
            Return System.Security.SecurityElement.Escape(value)
        End Function
    End Class
End Namespace
