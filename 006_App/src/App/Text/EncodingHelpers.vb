Imports App.Resources

Namespace App.Text

    Public NotInheritable Class EncodingHelpers

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The key a field has in the RPC metadata of a document or folder: its internal name
        ''' with the _xHHHH_ escapes of XML names decoded, so My_x0020_Field gives My Field.
        ''' </summary>
        Public Shared Function EncodeFieldName(ByVal internalName As String) As String
            Return System.Xml.XmlConvert.DecodeName(internalName)
        End Function

        ''' <summary>
        ''' Splits a multi-value field value at the field value delimiter, dropping the empty
        ''' entries its leading and trailing delimiters leave.
        ''' </summary>
        Public Shared Function ParseArray(ByVal value As String) As String()
            Return value.Split(New String() {Decompressor.FieldValueDelimiter()}, StringSplitOptions.RemoveEmptyEntries)
        End Function
    End Class
End Namespace
