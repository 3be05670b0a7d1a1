Namespace App.Text

    Public NotInheritable Class TextEncoder

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Quotes a value as a literal between single quotes, doubling any quote inside, so it can
        ''' follow a comparison in a DataTable.Select filter or stand as an XML attribute value.
        ''' For example O'Neil gives 'O''Neil'.
        ''' </summary>
        Public Shared Function FormatValue(ByVal value As Object) As String
            Return "'" & Convert.ToString(value).Replace("'", "''") & "'"
        End Function

        ''' <summary>
        ''' Doubles the single quotes of a value that is put between quotes of a filter: O'Neil
        ''' gives O''Neil.
        ''' </summary>
        Public Shared Function EscapeValue(ByVal value As String) As String
            Return value.Replace("'", "''")
        End Function

        ''' <summary>
        ''' The account part of a login name: the text after the last backslash, or the whole
        ''' name when it has none. DOMAIN\jdoe gives jdoe.
        ''' </summary>
        Public Shared Function GetAccountName(ByVal loginName As String) As String
            Return loginName.Substring(loginName.LastIndexOf("\"c) + 1)
        End Function
    End Class
End Namespace
