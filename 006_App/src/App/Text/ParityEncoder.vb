Namespace App.Text

    ''' <summary>
    ''' Encodes the parity values of the product's definition service header for transport, the
    ''' same way 008's ParityDecoder reads them back: the text's bytes in the named encoding, in
    ''' Base64.
    ''' </summary>
    Public NotInheritable Class ParityEncoder

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The parity, byte index, child parity and token length describe the service's own
        ''' request tokens; the transport form needs only the value and its encoding.
        ''' </summary>
        Public Shared Function Encode(ByVal value As String, ByVal encodingName As String, ByVal encodingParity As String, ByVal indexInByteArray As Integer, ByVal childParity As String, ByVal tokenLength As Integer) As String
            Return Convert.ToBase64String(System.Text.Encoding.GetEncoding(encodingName).GetBytes(value))
        End Function
    End Class
End Namespace
