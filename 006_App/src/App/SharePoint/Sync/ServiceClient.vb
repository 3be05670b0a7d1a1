' Builds request envelopes from fixed template texts returned by Decompressor, posts them over
' HTTP with the credentials and cookie of a SharePointRequestClient, and turns the text replies
' into name/value collections, hashtables or single values. Most request methods hand their
' envelope body to SendSoapRequest or SendSiteRequest. Those helpers leave the reply, or an error
' message, in the shared field response, and the caller then parses that field, so calls on one
' instance must not overlap. ReadRectangle stores a version string in wssServer, and later
' envelope headers built by the send helpers carry it. The field parsers share one marker-scanning
' routine that cuts names and values at fixed character offsets.
Imports App.Resources
Imports App.VersionHistory

Namespace App.SharePoint.Sync

    ''' <summary>
    ''' Request methods report a failed exchange by throwing System.Exception with the text left in
    ''' response as its message. A False result from a Boolean method means only that an expected
    ''' field was missing or too few fields came back.
    ''' </summary>
    Public Class ServiceClient

        ''' <summary>
        ''' Last reply seen by a send helper. It holds the text inside the Decompressor.cgl tag when
        ''' the reply has one, otherwise the whole decoded reply, or the exception message when the
        ''' exchange threw. Each request overwrites it.
        ''' </summary>
        Private response As String
        ''' <summary>
        ''' Empty until ReadRectangle succeeds. It then holds SiteVersion.ToString and is placed in
        ''' the header of each envelope the send helpers build.
        ''' </summary>
        Private wssServer As String
        ''' <summary>
        ''' Set on every HttpWebRequest both as the request credentials and as the proxy
        ''' credentials.
        ''' </summary>
        Private wssCred As System.Net.ICredentials
        ''' <summary>
        ''' Supplies the cookie that the send helpers attach to each request.
        ''' </summary>
        Private requestClient As SharePointRequestClient

        ''' <summary>
        ''' Reads p.Credentials once. If the client later hands out a different credentials object,
        ''' this instance keeps using the one read here.
        ''' </summary>
        Friend Sub New(ByVal p As SharePointRequestClient)

            requestClient = p
            wssCred = requestClient.Credentials
        End Sub

        ''' <summary>
        ''' Fills the Decompressor.chz template with the encoded name, posts it with action
        ''' Decompressor.cib and parses the reply's field table. ParseFields replaces the caller's
        ''' collection with a new one, so entries already in it are lost. Returns True only when at
        ''' least two fields came back.
        ''' </summary>
        Friend Function QueryPairs(ByVal _wssSvr As String, ByVal _rootFileName As String, ByRef file_folder_specs As System.Collections.Specialized.NameValueCollection) As Boolean

            Dim soapEnvelopereq As New System.Text.StringBuilder

            soapEnvelopereq.AppendFormat(Decompressor.chz(), SharePointRequestClient.EncodeForSharePoint(_rootFileName))


            ' SendSoapRequest returns False when the reply carried text in the Decompressor.cgl
            ' tag or when sending threw. In both cases response holds that text, which becomes the
            ' exception message.
            If Not SendSoapRequest(_wssSvr, Decompressor.cib(), soapEnvelopereq.ToString, Nothing) Then
                Throw New Exception(response)
            End If

            ParseFields(response, file_folder_specs)

            Return (file_folder_specs.Count > 1)

        End Function
        ''' <summary>
        ''' Same request as the NameValueCollection QueryPairs, but the reply goes through
        ''' ParseAndSetFields. There a repeated name keeps only its last value, a '|'-flagged value
        ''' keeps its three-character prefix, and values of type Decompressor.cfw get
        ''' Decompressor.bjx replaced by Decompressor.bjy.
        ''' </summary>
        Friend Function QueryPairsAlt(ByVal _wssSvr As String, ByVal _rootFolderName As String, ByRef file_folder_specs As System.Collections.Specialized.NameValueCollection) As Boolean


            Dim soapEnvelopereq As New System.Text.StringBuilder

            soapEnvelopereq.AppendFormat(Decompressor.chz(), SharePointRequestClient.EncodeForSharePoint(_rootFolderName))

            If Not SendSoapRequest(_wssSvr, Decompressor.cib(), soapEnvelopereq.ToString, Nothing) Then
                Throw New Exception(response)
            End If
            ParseAndSetFields(response, file_folder_specs)

            Return (file_folder_specs.Count > 1)

        End Function

        ''' <summary>
        ''' Hashtable variant of QueryPairs. Its ParseFields overload writes into the table passed
        ''' in rather than replacing it, so existing entries remain and a repeated name overwrites
        ''' the earlier value. The Count test therefore also counts entries that were there before
        ''' the call.
        ''' </summary>
        Friend Function QueryPairs(ByVal _wssSvr As String, ByVal _rootFolderName As String, ByRef file_folder_specs As System.Collections.Hashtable) As Boolean

            Dim soapEnvelopereq As New System.Text.StringBuilder

            soapEnvelopereq.AppendFormat(Decompressor.chz(), SharePointRequestClient.EncodeForSharePoint(_rootFolderName))


            If Not SendSoapRequest(_wssSvr, Decompressor.cib(), soapEnvelopereq.ToString, Nothing) Then
                Throw New Exception(response)
            End If

            ParseFields(response, file_folder_specs)

            Return (file_folder_specs.Count > 1)

        End Function

        ''' <summary>
        ''' Posts the Decompressor.cia action for the given list and does not parse the reply. The
        ''' reply stays in response, and the method returns True or throws.
        ''' </summary>
        Friend Function SubmitListRequest(ByVal wssUri As String, ByVal listName As String) As Boolean

            Dim soapEnvelopereq As New System.Text.StringBuilder

            soapEnvelopereq.AppendFormat(Decompressor.chz(), SharePointRequestClient.EncodeForSharePoint(listName))


            If Not SendSoapRequest(wssUri, Decompressor.cia(), soapEnvelopereq.ToString, Nothing) Then
                Throw New Exception(response)
            End If

            Return (True)

        End Function
        ''' <summary>
        ''' Uploads _docContents. The envelope is sent first: remote name in the Decompressor.chv
        ''' template, list name in Decompressor.czp, then the metadata block and Decompressor.azl.
        ''' The stream's remaining bytes follow it in the same request body. The reply's
        ''' Decompressor.bii field goes to _sp2010internallist_metadata; when it is missing the
        ''' output becomes Decompressor.bac and the method returns False instead of throwing.
        ''' </summary>
        Friend Function UploadFileWithValue(ByVal _wssSvr As String, ByVal _listName As String, ByVal _docContents As System.IO.Stream, ByVal _remoteFileName As String, ByVal file_foder As System.Collections.Specialized.NameValueCollection, ByRef _sp2010internallist_metadata As String) As Boolean


            Dim soapEnvelopereq As New System.Text.StringBuilder
            Dim bret As Boolean = True

            soapEnvelopereq.AppendFormat(Decompressor.chv(), Decompressor.chw(), Decompressor.chx(), SharePointRequestClient.EncodeForSharePoint(_remoteFileName))

            soapEnvelopereq.AppendFormat(Decompressor.czp(), SharePointRequestClient.EncodeForSharePoint(_listName))
            Dim strVersioningMetadata As String

            ' BuildMetadataFields reads file_foder without changing it. A non-empty result is
            ' joined to the preceding text with the Decompressor.bhq separator.
            strVersioningMetadata = BuildMetadataFields(file_foder)
            If strVersioningMetadata <> "" Then

                strVersioningMetadata = Decompressor.bhq() & strVersioningMetadata

            End If

            soapEnvelopereq.Append(strVersioningMetadata & Decompressor.azl())

            ' The stream is read from its current position to its end, and the send helper neither
            ' rewinds nor closes it.
            If Not SendSoapRequest(_wssSvr, Decompressor.chy(), soapEnvelopereq.ToString, _docContents) Then
                Throw New Exception(response)
            End If

            Dim nvc_fields As New System.Collections.Specialized.NameValueCollection

            ' ParseFields assigns a fresh collection to nvc_fields, so the instance created just
            ' above is replaced.
            ParseFields(response, nvc_fields)

            ' Array.IndexOf on AllKeys is an exact, case-sensitive match on the key, unlike the
            ' collection's own case-insensitive lookup.
            If -1 <> Array.IndexOf(Of String)(nvc_fields.AllKeys, Decompressor.bii()) Then
                _sp2010internallist_metadata = nvc_fields.Item(Decompressor.bii())
            Else
                _sp2010internallist_metadata = Decompressor.bac()
                bret = False
            End If

            nvc_fields.Clear()
            nvc_fields = Nothing

            Return bret

        End Function
        ''' <summary>
        ''' Same upload as UploadFileWithValue, but the reply is parsed with ParseAndSetFields
        ''' straight into file_foder. The caller's collection is replaced by a new one holding only
        ''' the returned fields, so the metadata it passed in is gone after the call.
        ''' </summary>
        Friend Function UploadFileWithValueRef(ByVal _wssSvr As String, ByVal _listName As String, ByVal _docContents As System.IO.Stream, ByVal _remoteFileName As String, ByRef file_foder As System.Collections.Specialized.NameValueCollection, ByRef _sp2010internallist_metadata As String) As Boolean


            Dim soapEnvelopereq As New System.Text.StringBuilder
            Dim bret As Boolean = True

            soapEnvelopereq.AppendFormat(Decompressor.chv(), Decompressor.chw(), Decompressor.chx(), SharePointRequestClient.EncodeForSharePoint(_remoteFileName))

            soapEnvelopereq.AppendFormat(Decompressor.czp(), SharePointRequestClient.EncodeForSharePoint(_listName))
            Dim strVersioningMetadata As String

            strVersioningMetadata = BuildMetadataFields(file_foder)
            If strVersioningMetadata <> "" Then

                strVersioningMetadata = Decompressor.bhq() & strVersioningMetadata

            End If

            soapEnvelopereq.Append(strVersioningMetadata & Decompressor.azl())

            If Not SendSoapRequest(_wssSvr, Decompressor.chy(), soapEnvelopereq.ToString, _docContents) Then
                Throw New Exception(response)
            End If

            ParseAndSetFields(response, file_foder)

            ' file_foder here is the collection just built from the reply, not the one the caller
            ' passed in.
            If -1 <> Array.IndexOf(Of String)(file_foder.AllKeys, Decompressor.bii()) Then
                _sp2010internallist_metadata = file_foder.Item(Decompressor.bii())
                ' ParseAndSetFields keeps a value's three-character prefix, so it is cut here: a
                ' value whose third character is '|', such as "ab|17", becomes "17". A value
                ' shorter than three characters makes this index check throw, and that exception
                ' is not caught in this method.
                If _sp2010internallist_metadata(2) = "|"c Then
                    _sp2010internallist_metadata = _sp2010internallist_metadata.Substring(3)
                End If
            Else
                _sp2010internallist_metadata = Decompressor.bac()
                bret = False
            End If


            Return bret

        End Function

        ''' <summary>
        ''' Downloads into docContents. The request names the list through Decompressor.cgq and,
        ''' unless _sp2010internallist_metadata equals Decompressor.bac, appends Decompressor.cht
        ''' followed by that value. The five-argument SendSoapRequest keeps the text part of the
        ''' reply in response and copies the remaining bytes into docContents. The returned field
        ''' table replaces file_foderOptions, and its Decompressor.bii value becomes the new
        ''' _sp2010internallist_metadata; without that field the value is set to Decompressor.bac
        ''' and the result is False.
        ''' </summary>
        Friend Function SendRequestWithStream(ByVal _wssSvr As String, ByVal _listName As String, ByRef file_foderOptions As System.Collections.Specialized.NameValueCollection, ByRef docContents As System.IO.Stream, ByRef _sp2010internallist_metadata As String) As Boolean

            Dim soapEnvelopereq As New System.Text.StringBuilder
            Dim bret As Boolean
            Dim metadata As String = ""

            bret = True


            soapEnvelopereq.AppendFormat(Decompressor.cgq(), SharePointRequestClient.EncodeForSharePoint(_listName))

            soapEnvelopereq.AppendFormat(Decompressor.chr(), Decompressor.chs(), IIf(_sp2010internallist_metadata = Decompressor.bac(), "", (Decompressor.cht() & _sp2010internallist_metadata)))

            ' docContents must be writable and seekable, because the helper writes the downloaded
            ' bytes into it and then sets Position.
            If Not SendSoapRequest(_wssSvr, Decompressor.chu(), soapEnvelopereq.ToString, docContents, metadata) Then
                Throw New Exception(response)
            End If

            ParseFields(response, file_foderOptions)

            If -1 <> Array.IndexOf(Of String)(file_foderOptions.AllKeys, Decompressor.bii()) Then
                _sp2010internallist_metadata = file_foderOptions.Item(Decompressor.bii())
            Else
                _sp2010internallist_metadata = Decompressor.bac()
                bret = False
            End If

            Return bret

        End Function

        ''' <summary>
        ''' The list name and value are URL-encoded and joined with the Decompressor.chn, cho and
        ''' chp texts. The joined text is passed to AppendFormat as a format string with no
        ''' arguments, so it must hold no unescaped braces; UrlEncode turns braces in the two inputs
        ''' into percent escapes. Returns True or throws, and the reply stays in response.
        ''' </summary>
        Friend Function PostEncodedPair(ByVal _wssSvr As String, ByVal _listName As String, ByVal _sp2010internallist_metadata As String) As Boolean

            Dim soapEnvelopereq As New System.Text.StringBuilder
            Dim bret As Boolean = True


            soapEnvelopereq.AppendFormat(Decompressor.chn() & System.Web.HttpUtility.UrlEncode(_listName) & Decompressor.cho() & System.Web.HttpUtility.UrlEncode(_sp2010internallist_metadata) & Decompressor.chp())


            If Not SendSoapRequest(_wssSvr, Decompressor.chq(), soapEnvelopereq.ToString, Nothing) Then
                Throw New Exception(response)
            End If


            Return bret

        End Function

        ''' <summary>
        ''' Sends the list name with the typed metadata from BuildTypedMetadataFields (template
        ''' Decompressor.chl, action Decompressor.chm). The reply is read through ParseResultFields,
        ''' whose table starts at Decompressor.cfy rather than Decompressor.cft. _itemId gets the
        ''' Decompressor.bii field and _secondValue the Decompressor.bjk field, each falling back to
        ''' Decompressor.bac when absent. The result is True whenever the request has not thrown.
        ''' </summary>
        Friend Function QueryTwoValues(ByVal _wssSvr As String, ByVal _listName As String, ByVal file_foderOptions As System.Collections.Specialized.NameValueCollection, ByRef _itemId As String, ByRef _secondValue As String) As Boolean

            Dim soapEnvelopereq As New System.Text.StringBuilder

            soapEnvelopereq.AppendFormat(Decompressor.chl(), SharePointRequestClient.EncodeForSharePoint(_listName), BuildTypedMetadataFields(file_foderOptions))


            If Not SendSoapRequest(_wssSvr, Decompressor.chm(), soapEnvelopereq.ToString, Nothing) Then
                Throw New Exception(response)
            End If

            Dim nvc_fields As New System.Collections.Specialized.NameValueCollection

            ParseResultFields(response, nvc_fields)

            If -1 <> Array.IndexOf(Of String)(nvc_fields.AllKeys, Decompressor.bii()) Then
                _itemId = nvc_fields.Item(Decompressor.bii())
            Else
                _itemId = Decompressor.bac()
            End If

            If -1 <> Array.IndexOf(Of String)(nvc_fields.AllKeys, Decompressor.bjk()) Then
                _secondValue = nvc_fields.Item(Decompressor.bjk())
            Else
                _secondValue = Decompressor.bac()
            End If

            nvc_fields.Clear()
            nvc_fields = Nothing

            Return True

        End Function

        ''' <summary>
        ''' Send-only request with action Decompressor.chk. It returns True or throws, and the reply
        ''' is left unparsed in response.
        ''' </summary>
        Friend Function SubmitTokenRequest(ByVal _wssSvr As String, ByVal _listName As String) As Boolean

            Dim soapEnvelopereq As New System.Text.StringBuilder
            Dim bret As Boolean = True

            soapEnvelopereq.AppendFormat(Decompressor.chj(), SharePointRequestClient.EncodeForSharePoint(_listName))


            If Not SendSoapRequest(_wssSvr, Decompressor.chk(), soapEnvelopereq.ToString, Nothing) Then
                Throw New Exception(response)
            End If


            Return bret

        End Function
        ''' <summary>
        ''' Send-only request with action Decompressor.chi. The list name and parent folder are
        ''' encoded into the Decompressor.chh template as its two arguments. Returns True or throws.
        ''' </summary>
        Friend Function SubmitIdPairRequest(ByVal _wssSvr As String, ByVal _listName As String, ByVal _ParentFolder As String) As Boolean

            Dim soapEnvelopereq As New System.Text.StringBuilder
            Dim bret As Boolean = True

            soapEnvelopereq.AppendFormat(Decompressor.chh(), SharePointRequestClient.EncodeForSharePoint(_listName), SharePointRequestClient.EncodeForSharePoint(_ParentFolder))


            If Not SendSoapRequest(_wssSvr, Decompressor.chi(), soapEnvelopereq.ToString, Nothing) Then
                Throw New Exception(response)
            End If


            Return bret

        End Function

        ''' <summary>
        ''' Send-only request with action Decompressor.chg and the folder path in Decompressor.chf.
        ''' Returns True or throws.
        ''' </summary>
        Friend Function SubmitIdRequest(ByVal _wssSvr As String, ByVal _folderPath As String) As Boolean

            Dim soapEnvelopereq As New System.Text.StringBuilder
            Dim bret As Boolean = True

            soapEnvelopereq.AppendFormat(Decompressor.chf(), SharePointRequestClient.EncodeForSharePoint(_folderPath))


            If Not SendSoapRequest(_wssSvr, Decompressor.chg(), soapEnvelopereq.ToString, Nothing) Then
                Throw New Exception(response)
            End If


            Return bret

        End Function

        ''' <summary>
        ''' Send-only request with action Decompressor.che and the folder path in Decompressor.chd.
        ''' Returns True or throws.
        ''' </summary>
        Friend Function SubmitNameRequest(ByVal _wssSvr As String, ByVal _folderPath As String) As Boolean

            Dim soapEnvelopereq As New System.Text.StringBuilder
            Dim bret As Boolean = True

            soapEnvelopereq.AppendFormat(Decompressor.chd(), SharePointRequestClient.EncodeForSharePoint(_folderPath))


            If Not SendSoapRequest(_wssSvr, Decompressor.che(), soapEnvelopereq.ToString, Nothing) Then
                Throw New Exception(response)
            End If


            Return bret

        End Function

        ''' <summary>
        ''' SendSiteRequest returns True when the reply had no text in the Decompressor.cgl tag, so
        ''' the four numbers are read from the whole decoded reply. Each tag must hold an integer: a
        ''' missing tag yields "" and Integer.Parse throws FormatException, which is not caught
        ''' here. On success the version string is kept in wssServer, so later envelopes carry it,
        ''' and it is logged.
        ''' </summary>
        Friend Function ReadRectangle(ByVal _wssSvr As String) As SiteVersion

            Dim ss As SiteVersion

            If SendSiteRequest(_wssSvr, Decompressor.cgx(), "") Then

                ss = New SiteVersion(Integer.Parse(GetTagValue(response, Decompressor.cgy())), Integer.Parse(GetTagValue(response, Decompressor.cgz())), Integer.Parse(GetTagValue(response, Decompressor.cha())), Integer.Parse(GetTagValue(response, Decompressor.chb())))
                wssServer = ss.ToString

                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.cfa(), Decompressor.chc(), wssServer.ToString)

                Return ss

            Else

                Throw New Exception(response)

            End If

        End Function

        ''' <summary>
        ''' Asks the server which site and file a full URL belongs to. The site URL is the URL's
        ''' scheme and authority plus the Decompressor.cgv tag value, unless that value equals
        ''' Decompressor.ayd; with an authority part S and a tag value of "/a", the site URL is S
        ''' followed by "/a". The file name is the URL-decoded Decompressor.cgw tag value. On
        ''' failure both outputs are cleared before the exception.
        ''' </summary>
        Friend Sub ResolveEndpoint(ByVal _wssSvr As String, ByVal _fileURl As String, ByRef _site_url As String, ByRef _filename As String)

            Dim soapEnvelopereq As System.Text.StringBuilder


            ' The URL is parsed before any request, so a relative or malformed URL throws
            ' UriFormatException here. The True argument selects the dontEscape form, and the
            ' absolute path is then encoded by EncodeForSharePoint.
            Dim uri As Uri = New Uri(_fileURl, True)


            soapEnvelopereq = New System.Text.StringBuilder
            soapEnvelopereq.AppendFormat(Decompressor.cgt(), SharePointRequestClient.EncodeForSharePoint(uri.AbsolutePath))



            If SendSiteRequest(_wssSvr, Decompressor.cgu(), soapEnvelopereq.ToString) Then


                _site_url = uri.GetLeftPart(UriPartial.Authority)
                Dim virtua_dirpath As String = GetTagValue(response, Decompressor.cgv())

                If virtua_dirpath <> Decompressor.ayd() Then
                    _site_url = _site_url & virtua_dirpath
                End If


                _filename = System.Web.HttpUtility.UrlDecode(GetTagValue(response, Decompressor.cgw()))


            Else

                _site_url = ""
                _filename = ""
                Throw New Exception(response)

            End If


        End Sub

        ''' <summary>
        ''' Posts a URL-encoded form body, built from Decompressor.cgs, the URL and
        ''' Decompressor.czo, to _wssSvr plus Decompressor.cgf and returns the raw reply text.
        ''' Unlike the send helpers it attaches no cookie, sets no timeout, leaves response
        ''' untouched and does not look for the Decompressor.cgl tag.
        ''' </summary>
        <Obsolete()> _
        Friend Function PostFormAndReadResponse(ByVal _wssSvr As String, ByVal _fileURl As String) As String

            Dim WSurl As String = _wssSvr & Decompressor.cgf()

            Dim encodedReq As String = Decompressor.cgs() & System.Web.HttpUtility.UrlEncode(_fileURl) & Decompressor.czo()

            Dim encoding As New System.Text.ASCIIEncoding()

            Dim soapEnvelopereq As Byte() = encoding.GetBytes(encodedReq)

            ' The character count is used as the byte count, which holds because ASCIIEncoding
            ' writes one byte per character for ASCII text.
            Dim soapEnvelopeLength As Long = encodedReq.Length

            '  send request
            Dim myHttpWebRequest As Net.HttpWebRequest = CType(Net.WebRequest.Create(WSurl), Net.HttpWebRequest)
            myHttpWebRequest.ServicePoint.Expect100Continue = True
            myHttpWebRequest.Method = Decompressor.cgj()
            myHttpWebRequest.ContentType = Decompressor.cgi()
            myHttpWebRequest.Headers.Add(Decompressor.cgh(), Decompressor.cgi())
            myHttpWebRequest.Credentials = Me.Credentials

            Dim myStream As IO.Stream = myHttpWebRequest.GetRequestStream()
            Dim offset As Integer = 0
            ' Writes in blocks of at most 4096 bytes: a 10000-byte body goes out as 4096, 4096 and
            ' 1808 bytes.
            While soapEnvelopeLength > 0

                If soapEnvelopeLength > 4096 Then

                    myStream.Write(soapEnvelopereq, offset, 4096)

                    soapEnvelopeLength = soapEnvelopeLength - 4096

                    offset = offset + 4096

                Else

                    myStream.Write(soapEnvelopereq, offset, Convert.ToInt32(soapEnvelopeLength))

                    Exit While

                End If

            End While

            myStream.Close()

            ' get response

            Dim myHttpWebResponse As Net.HttpWebResponse = CType(myHttpWebRequest.GetResponse(), Net.HttpWebResponse)
            Dim resStream As IO.Stream = myHttpWebResponse.GetResponseStream()
            Dim resStmReader As New IO.StreamReader(resStream)

            Dim encoded_file As String = resStmReader.ReadToEnd()


            resStmReader.Close()

            resStream.Close()

            Return encoded_file

        End Function


        ''' <summary>
        ''' Returns the whole decoded reply to the Decompressor.cgr action for the given URL, built
        ''' in the same Decompressor.cgq template that SendRequestWithStream uses. GetRecords and
        ''' GetRecordsByKey cut their records out of this text.
        ''' </summary>
        Friend Function SendAndGetResponse(ByVal _wssSvr As String, ByVal _fileURl As String) As String

            Dim soapEnvelopereq As System.Text.StringBuilder
            soapEnvelopereq = New System.Text.StringBuilder

            soapEnvelopereq.AppendFormat(Decompressor.cgq(), SharePointRequestClient.EncodeForSharePoint(_fileURl))


            If Not SendSoapRequest(_wssSvr, Decompressor.cgr(), soapEnvelopereq.ToString, Nothing) Then

                Throw New Exception(response)

            End If

            Return response

        End Function

        ''' <summary>
        ''' Shared parser for the single records cut out by GetRecords and GetRecordsByKey. It
        ''' writes into the given Hashtable with Add, so a repeated field name throws inside the
        ''' loop, is logged, and only the first value is kept. Returns Nothing when the
        ''' Decompressor.cft or Decompressor.cfu marker is missing, otherwise a boxed True.
        ''' </summary>
        Friend Shared Function ParseRecordIntoTable(ByVal flTable As String, ByRef file_foderOptions As System.Collections.Hashtable) As Object

            Dim indexof_allfields As Integer

            Dim allfields As String
            allfields = Decompressor.cft()
            ' The field list starts after Decompressor.cft, and the next steps keep the text from
            ' the first Decompressor.cfu marker up to, but not including, the last
            ' Decompressor.cfg marker. These steps run outside the Try. A first marker right at
            ' the start, or a missing Decompressor.cfg, gives a negative Substring argument and
            ' the exception reaches the caller.
            indexof_allfields = flTable.IndexOf(allfields)
            If (-1 = indexof_allfields) Then
                Return Nothing
            End If
            flTable = flTable.Substring(indexof_allfields + allfields.Length)
            If flTable.IndexOf(Decompressor.cfu()) = -1 Then Return Nothing
            flTable = flTable.Substring(flTable.IndexOf(Decompressor.cfu()) - 1)
            flTable = flTable.Substring(1, flTable.LastIndexOf(Decompressor.cfg()) - 1)
            Dim result As Boolean
            Dim fieldName As String
            Dim fieldValue As String
            Dim fieldType As String
            Dim indexof_nextField As Integer
            ' Each entry starts with a Decompressor.cfu marker. If the entry's second marker is at
            ' 15, the name is the 9 characters from offset 6, the text is cut at 17, and the value
            ' starts at 21 and runs to the next marker. An exception inside the Try is logged, and
            ' the loop resumes with flTable as it stood when the failure happened.
            While ("" <> flTable)
                Try
                    indexof_nextField = flTable.IndexOf(Decompressor.cfu(), 2)
                    fieldName = flTable.Substring(6, indexof_nextField - 6)
                    fieldName = System.Web.HttpUtility.HtmlDecode(fieldName.Trim)
                    flTable = flTable.Substring(indexof_nextField + 2)
                    indexof_nextField = flTable.IndexOf(Decompressor.cfu())
                    ' The last entry has no further Decompressor.cfu marker. Its value ends at
                    ' Decompressor.cfg if one is left; otherwise it runs to the end, with 4
                    ' characters dropped only when it begins with Decompressor.cfv. Either way the
                    ' table is then empty and the loop stops.
                    If -1 = indexof_nextField Then
                        indexof_nextField = flTable.IndexOf(Decompressor.cfg())
                        If -1 = indexof_nextField Then
                            If flTable.StartsWith(Decompressor.cfv()) Then
                                fieldValue = flTable.Substring(4)
                            Else
                                fieldValue = flTable
                            End If
                        Else
                            fieldValue = flTable.Substring(4, indexof_nextField - 4)
                        End If
                        flTable = ""
                    Else
                        fieldValue = flTable.Substring(4, indexof_nextField - 4)
                        flTable = flTable.Substring(indexof_nextField)
                    End If
                    ' The first character of a value is its type. When the third character is '|',
                    ' the first three characters are a prefix and the rest is HTML-decoded:
                    ' "ab|x&amp;y" becomes "x&y" with type "a". An empty value leaves fieldType as
                    ' set by the previous entry, because it is declared outside the loop.
                    If Not String.IsNullOrEmpty(fieldValue) Then
                        fieldType = fieldValue.Substring(0, 1)
                        If (fieldValue.Length > 2 AndAlso fieldValue.ToString.Chars(2) = "|"c) Then
                            fieldValue = System.Web.HttpUtility.HtmlDecode(fieldValue.Substring(3))
                        End If
                    End If

                    ' Values of type Decompressor.cfj lose their last 6 characters, clamped at
                    ' zero: a 10-character value keeps 4 characters, and a 4-character value
                    ' becomes empty.
                    If (fieldType = Decompressor.cfj()) Then
                        Dim endIndex As Integer = fieldValue.Length - 6
                        If (endIndex < 0) Then
                            endIndex = 0
                        End If
                        fieldValue = fieldValue.ToString.Substring(0, endIndex)

                    End If
                    file_foderOptions.Add(fieldName.Trim, fieldValue.Trim)

                Catch ex As System.Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.cfa(), Decompressor.cgp(), ex.Message)
                End Try
            End While

            result = True
            Return result

        End Function

        ''' <summary>
        ''' Same request cycle as the four-argument SendSoapRequest, with three differences. The URL
        ''' suffix is Decompressor.cgn instead of Decompressor.cgf, the header falls back to an
        ''' empty string rather than Decompressor.cgc, and no document stream follows the envelope.
        ''' It returns True when the decoded reply has no text in the Decompressor.cgl tag, with the
        ''' whole reply in response. It returns False when the reply has such text or the exchange
        ''' threw, with that text or the exception message in response.
        ''' </summary>
        Private Function SendSiteRequest(ByVal wssSvr As String, ByVal soapAction As String, ByVal soapEnvelope As String) As Boolean


            Dim reqerror As Boolean = False

            Dim sbsoapenveolpe As System.Text.StringBuilder

            Dim myHttpWebRequest As Net.HttpWebRequest = Nothing

            Dim myHttpWebResponse As Net.HttpWebResponse = Nothing

            Dim myStream As IO.Stream = Nothing

            Dim resStream As IO.Stream = Nothing

            Dim resStmReader As IO.StreamReader = Nothing


            sbsoapenveolpe = New System.Text.StringBuilder
            ' The header part is the Decompressor.cgb template filled with the encoded action and
            ' the version string, or with an empty string before ReadRectangle has succeeded.
            sbsoapenveolpe.AppendFormat(Decompressor.cgb(), SharePointRequestClient.EncodeForSharePoint(soapAction), IIf(wssServer IsNot Nothing AndAlso wssServer <> "", wssServer, ""))
            sbsoapenveolpe.Append(Decompressor.cgd())


            sbsoapenveolpe.Append(soapEnvelope & Decompressor.cge())

            ' The envelope is sent as UTF-8 and its length is counted in bytes, not characters, so
            ' non-ASCII text is not cut short.
            Dim soapEnvelopereq As Byte() = System.Text.Encoding.UTF8.GetBytes(sbsoapenveolpe.ToString)

            Dim soapEnvelopeLength As Integer = soapEnvelopereq.Length


            'Create HttpRequest 
            myHttpWebRequest = CType(Net.WebRequest.Create(wssSvr & Decompressor.cgn()), Net.HttpWebRequest)
            myHttpWebRequest.ContentType = Decompressor.cgg()
            myHttpWebRequest.Credentials = Me.wssCred

            myHttpWebRequest.Headers.Add(Decompressor.cgh(), Decompressor.cgi())
            myHttpWebRequest.Method = Decompressor.cgj()

            myHttpWebRequest.Proxy.Credentials = Me.wssCred
            myHttpWebRequest.ServicePoint.Expect100Continue = True

            ' 1800000 ms is a 30-minute limit applied to getting the request stream and the
            ' response.
            myHttpWebRequest.Timeout = 1800000

            Try

                ' Whatever AttachCookie sets on the request must be in place before
                ' GetRequestStream, after which headers can no longer be changed.
                requestClient.AttachCookie(myHttpWebRequest)

                'Send a soap message to Web Service 
                myStream = myHttpWebRequest.GetRequestStream()

                Dim offset As Integer = 0
                While soapEnvelopeLength > 0

                    If soapEnvelopeLength > 4096 Then

                        myStream.Write(soapEnvelopereq, offset, 4096)

                        soapEnvelopeLength = soapEnvelopeLength - 4096

                        offset = offset + 4096


                    Else

                        myStream.Write(soapEnvelopereq, offset, soapEnvelopeLength)
                        Exit While
                    End If
                End While

                ' Drops this method's reference to the envelope bytes before the wait for the
                ' reply.
                soapEnvelopereq = Nothing

                myStream.Close()

                myHttpWebResponse = CType(myHttpWebRequest.GetResponse(), Net.HttpWebResponse)

                'Return response message.
                resStream = myHttpWebResponse.GetResponseStream()
                resStmReader = New IO.StreamReader(resStream)
                response = resStmReader.ReadToEnd()
                ' Decompressor.cge is the closing text appended to every outgoing envelope. In the
                ' reply it is replaced with Decompressor.bjy before the text is HTML-decoded and
                ' searched.
                response = response.Replace(Decompressor.cge(), Decompressor.bjy())
                response = SharePointRequestClient.HtmlDecodeToUtf8(response)
                Dim retval As String = GetTagValue(response, Decompressor.cgl())

                ' A non-empty Decompressor.cgl value replaces the reply in response and yields
                ' False. An empty one leaves the whole reply in response and yields True.
                If "" <> retval Then
                    response = retval
                    reqerror = False
                Else

                    reqerror = True
                End If


            Catch ex As System.Exception

                ' The whole outgoing envelope text is logged with the failure, and then the
                ' exception message becomes the reply.
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.cfa(), Decompressor.cgo(), sbsoapenveolpe.ToString)
                response = ex.Message
                reqerror = False

            Finally
                ' The reader, response stream and response are closed here on both paths. The
                ' request stream is closed only on the success path, inside the Try.
                If (resStmReader IsNot Nothing) Then
                    resStmReader.Close()
                    resStmReader.Dispose()
                    resStmReader = Nothing
                End If

                If (resStream IsNot Nothing) Then
                    resStream.Close()
                    resStream.Dispose()
                    resStream = Nothing
                End If

                If (myHttpWebResponse IsNot Nothing) Then
                    myHttpWebResponse.Close()
                    myHttpWebResponse = Nothing
                End If

                myHttpWebRequest = Nothing
            End Try

            Return reqerror

        End Function

        ''' <summary>
        ''' Posts soapAction with the envelope body to wssSvr plus Decompressor.cgf and returns the
        ''' same True/False signal as SendSiteRequest. When docContents is given, its bytes from the
        ''' current position to the end are written after the envelope in the same request body. The
        ''' stream is neither rewound nor closed here.
        ''' </summary>
        Private Function SendSoapRequest(ByVal wssSvr As String, ByVal soapAction As String, ByVal soapEnvelope As String, ByVal docContents As System.IO.Stream) As Boolean


            Dim reqerror As Boolean = False

            Dim sbsoapenveolpe As System.Text.StringBuilder

            Dim myHttpWebRequest As Net.HttpWebRequest = Nothing

            Dim myHttpWebResponse As Net.HttpWebResponse = Nothing

            Dim myStream As IO.Stream = Nothing

            Dim resStream As IO.Stream = Nothing

            Dim resStmReader As IO.StreamReader = Nothing


            sbsoapenveolpe = New System.Text.StringBuilder
            ' Before ReadRectangle has set wssServer, the header carries Decompressor.cgc in its
            ' place.
            sbsoapenveolpe.AppendFormat(Decompressor.cgb(), SharePointRequestClient.EncodeForSharePoint(soapAction), IIf(wssServer IsNot Nothing AndAlso wssServer <> "", wssServer, Decompressor.cgc()))
            sbsoapenveolpe.Append(Decompressor.cgd())


            sbsoapenveolpe.Append(soapEnvelope & Decompressor.cge())

            Dim soapEnvelopereq As Byte() = System.Text.Encoding.UTF8.GetBytes(sbsoapenveolpe.ToString)

            Dim soapEnvelopeLength As Integer = soapEnvelopereq.Length


            'Create HttpRequest 
            myHttpWebRequest = CType(Net.WebRequest.Create(wssSvr & Decompressor.cgf()), Net.HttpWebRequest)
            myHttpWebRequest.ContentType = Decompressor.cgg()
            myHttpWebRequest.Credentials = Me.wssCred

            myHttpWebRequest.Headers.Add(Decompressor.cgh(), Decompressor.cgi())
            myHttpWebRequest.Method = Decompressor.cgj()

            myHttpWebRequest.Proxy.Credentials = Me.wssCred
            myHttpWebRequest.ServicePoint.Expect100Continue = True

            myHttpWebRequest.Timeout = 1800000

            Try

                requestClient.AttachCookie(myHttpWebRequest)

                'Send a soap message to Web Service 
                myStream = myHttpWebRequest.GetRequestStream()

                Dim offset As Integer = 0
                While soapEnvelopeLength > 0

                    If soapEnvelopeLength > 4096 Then

                        myStream.Write(soapEnvelopereq, offset, 4096)

                        soapEnvelopeLength = soapEnvelopeLength - 4096

                        offset = offset + 4096


                    Else

                        myStream.Write(soapEnvelopereq, offset, soapEnvelopeLength)
                        Exit While
                    End If
                End While

                soapEnvelopereq = Nothing

                If docContents IsNot Nothing Then

                    Dim buffer(4095) As Byte

                    ' Only the count returned by Read is written, so a short final block sends no
                    ' stale bytes.
                    Dim read As Integer = docContents.Read(buffer, 0, buffer.Length)
                    While (read > 0)

                        myStream.Write(buffer, 0, read)

                        Array.Clear(buffer, 0, buffer.Length)
                        read = docContents.Read(buffer, 0, buffer.Length)
                    End While

                End If

                myStream.Close()

                myHttpWebResponse = CType(myHttpWebRequest.GetResponse(), Net.HttpWebResponse)

                'Return response message.
                resStream = myHttpWebResponse.GetResponseStream()
                resStmReader = New IO.StreamReader(resStream)
                response = resStmReader.ReadToEnd()
                response = response.Replace(Decompressor.cge(), Decompressor.bjy())
                response = SharePointRequestClient.HtmlDecodeToUtf8(response)
                ' The same result rule applies as in SendSiteRequest; callers treat False as a
                ' failure.
                Dim retval As String = GetTagValue(response, Decompressor.cgl())

                If "" <> retval Then
                    response = retval
                    reqerror = False
                Else

                    reqerror = True
                End If


            Catch ex As System.Exception

                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.cfa(), Decompressor.cgm(), sbsoapenveolpe.ToString)
                response = ex.Message
                reqerror = False

            Finally
                If (resStmReader IsNot Nothing) Then
                    resStmReader.Close()
                    resStmReader.Dispose()
                    resStmReader = Nothing
                End If

                If (resStream IsNot Nothing) Then
                    resStream.Close()
                    resStream.Dispose()
                    resStream = Nothing
                End If

                If (myHttpWebResponse IsNot Nothing) Then
                    myHttpWebResponse.Close()
                    myHttpWebResponse = Nothing
                End If

                myHttpWebRequest = Nothing
            End Try

            Return reqerror

        End Function


        ''' <summary>
        ''' Downloading form of SendSoapRequest: nothing is uploaded, and docContents receives part
        ''' of the reply. The reply is read one byte at a time into metadata until the text since
        ''' the last '&lt;' equals Decompressor.cgk, and then one more byte is taken. All bytes
        ''' after that are copied into docContents, which is rewound to position 0. Only the
        ''' metadata part is HTML-decoded, placed in response and checked for the Decompressor.cgl
        ''' tag.
        ''' </summary>
        Private Function SendSoapRequest(ByVal wssSvr As String, ByVal soapAction As String, ByVal soapEnvelope As String, ByRef docContents As System.IO.Stream, ByRef metadata As String) As Boolean


            Dim reqerror As Boolean = False

            Dim sbsoapenveolpe As System.Text.StringBuilder

            Dim myHttpWebRequest As Net.HttpWebRequest = Nothing

            Dim myHttpWebResponse As Net.HttpWebResponse = Nothing

            Dim myStream As IO.Stream = Nothing

            Dim resStream As IO.Stream = Nothing

            Dim resStmReader As IO.StreamReader = Nothing


            sbsoapenveolpe = New System.Text.StringBuilder
            sbsoapenveolpe.AppendFormat(Decompressor.cgb(), SharePointRequestClient.EncodeForSharePoint(soapAction), IIf(wssServer IsNot Nothing AndAlso wssServer <> "", wssServer, Decompressor.cgc()))
            sbsoapenveolpe.Append(Decompressor.cgd())


            sbsoapenveolpe.Append(soapEnvelope & Decompressor.cge())

            Dim soapEnvelopereq As Byte() = System.Text.Encoding.UTF8.GetBytes(sbsoapenveolpe.ToString)

            Dim soapEnvelopeLength As Integer = soapEnvelopereq.Length


            'Create HttpRequest 
            myHttpWebRequest = CType(Net.WebRequest.Create(wssSvr & Decompressor.cgf()), Net.HttpWebRequest)
            myHttpWebRequest.ContentType = Decompressor.cgg()
            myHttpWebRequest.Credentials = Me.wssCred

            myHttpWebRequest.Headers.Add(Decompressor.cgh(), Decompressor.cgi())
            myHttpWebRequest.Method = Decompressor.cgj()

            myHttpWebRequest.Proxy.Credentials = Me.wssCred
            myHttpWebRequest.ServicePoint.Expect100Continue = True

            myHttpWebRequest.Timeout = 1800000

            Try

                requestClient.AttachCookie(myHttpWebRequest)

                'Send a soap message to Web Service 
                myStream = myHttpWebRequest.GetRequestStream()

                Dim offset As Integer = 0
                While soapEnvelopeLength > 0

                    If soapEnvelopeLength > 4096 Then

                        myStream.Write(soapEnvelopereq, offset, 4096)

                        soapEnvelopeLength = soapEnvelopeLength - 4096

                        offset = offset + 4096


                    Else

                        myStream.Write(soapEnvelopereq, offset, soapEnvelopeLength)
                        Exit While
                    End If
                End While

                soapEnvelopereq = Nothing

                myStream.Close()

                myHttpWebResponse = CType(myHttpWebRequest.GetResponse(), Net.HttpWebResponse)

                'Return response message.
                resStream = myHttpWebResponse.GetResponseStream()


                Dim valueString As System.Text.StringBuilder
                valueString = New System.Text.StringBuilder()

                Dim indicatore As Boolean = False
                Dim retstring1 As String = Nothing
                ' Each byte becomes the character with the same code, so this part is read as
                ' single-byte text, and a multi-byte UTF-8 sequence comes out as several
                ' characters.
                Dim output As Integer = resStream.ReadByte

                While output >= 0

                    valueString.Append(Convert.ToChar(output))

                    ' retstring1 restarts at every '<' and then grows byte by byte, so it always
                    ' begins with '<'. A match is only possible when the Decompressor.cgk text
                    ' begins with '<' and contains no other '<'.
                    If output = Convert.ToByte("<"c) Then
                        indicatore = True
                        retstring1 = String.Empty
                    End If

                    If (indicatore = True) Then
                        retstring1 &= Convert.ToChar(output)

                        If (retstring1 = Decompressor.cgk()) Then

                            output = resStream.ReadByte
                            valueString.Append(Convert.ToChar(output))
                            Exit While
                        End If
                    End If

                    output = resStream.ReadByte

                End While

                ' If the stream ends before the marker is found, output is -1 here and
                ' Convert.ToChar throws, so the call ends in the Catch and returns False.
                valueString.Append(Convert.ToChar(output))
                metadata = valueString.ToString()

                If docContents IsNot Nothing Then

                    ' buffer(4096) declares 4097 bytes. Only the count returned by Read is
                    ' written, so the exact size does not affect the copied data.
                    Dim buffer(4096) As Byte

                    Dim read As Integer = resStream.Read(buffer, 0, buffer.Length)
                    While (read > 0)

                        docContents.Write(buffer, 0, read)

                        Array.Clear(buffer, 0, buffer.Length)
                        read = resStream.Read(buffer, 0, buffer.Length)
                    End While


                    ' The rewind requires a seekable stream and lets the caller read the
                    ' downloaded bytes from the start.
                    docContents.Position = 0

                End If


                ' Only the text before the downloaded bytes is decoded and searched; the bytes in
                ' docContents are never inspected.
                metadata = SharePointRequestClient.HtmlDecodeToUtf8(metadata)

                response = metadata

                Dim retval As String = GetTagValue(response, Decompressor.cgl())

                If "" <> retval Then
                    response = retval
                    reqerror = False
                Else

                    reqerror = True
                End If


            Catch ex As System.Exception

                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.cfa(), Decompressor.cgm(), sbsoapenveolpe.ToString)
                response = ex.Message
                reqerror = False

            Finally
                If (resStmReader IsNot Nothing) Then
                    resStmReader.Close()
                    resStmReader.Dispose()
                    resStmReader = Nothing
                End If

                If (resStream IsNot Nothing) Then
                    resStream.Close()
                    resStream.Dispose()
                    resStream = Nothing
                End If

                If (myHttpWebResponse IsNot Nothing) Then
                    myHttpWebResponse.Close()
                    myHttpWebResponse = Nothing
                End If

                myHttpWebRequest = Nothing
            End Try

            Return reqerror

        End Function

        ''' <summary>
        ''' Parses the field table after Decompressor.cft with the same offsets as
        ''' ParseRecordIntoTable, but first assigns a new collection to the caller's variable. The
        ''' caller therefore always ends up with a fresh collection, which is empty when the markers
        ''' are missing. NameValueCollection.Add joins repeated names into one comma-separated value
        ''' rather than replacing the first.
        ''' </summary>
        Private Sub ParseFields(ByVal flTable As String, ByRef file_foder As System.Collections.Specialized.NameValueCollection)

            Dim indexof_allfields As Integer

            Dim allfields As String
            allfields = Decompressor.cft()


            file_foder = New System.Collections.Specialized.NameValueCollection
            indexof_allfields = flTable.IndexOf(allfields)
            If (-1 = indexof_allfields) Then
                Return
            End If
            flTable = flTable.Substring(indexof_allfields + allfields.Length)
            If flTable.IndexOf(Decompressor.cfu()) = -1 Then Return
            flTable = flTable.Substring(flTable.IndexOf(Decompressor.cfu()) - 1)
            flTable = flTable.Substring(1, flTable.LastIndexOf(Decompressor.cfg()) - 1)
            Dim fieldName As String
            Dim fieldValue As String
            Dim fieldType As String
            Dim indexof_nextField As Integer
            While ("" <> flTable)
                Try
                    indexof_nextField = flTable.IndexOf(Decompressor.cfu(), 2)
                    fieldName = flTable.Substring(6, indexof_nextField - 6)
                    ' Unlike ParseRecordIntoTable, the name is decoded before trimming; the trim
                    ' happens when it is added.
                    fieldName = System.Web.HttpUtility.HtmlDecode(fieldName)
                    flTable = flTable.Substring(indexof_nextField + 2)
                    indexof_nextField = flTable.IndexOf(Decompressor.cfu())
                    If -1 = indexof_nextField Then
                        indexof_nextField = flTable.IndexOf(Decompressor.cfg())
                        If -1 = indexof_nextField Then
                            If flTable.StartsWith(Decompressor.cfv()) Then
                                fieldValue = flTable.Substring(4)
                            Else
                                fieldValue = flTable
                            End If
                        Else
                            fieldValue = flTable.Substring(4, indexof_nextField - 4)
                        End If
                        flTable = ""
                    Else
                        fieldValue = flTable.Substring(4, indexof_nextField - 4)
                        flTable = flTable.Substring(indexof_nextField)
                    End If
                    If Not String.IsNullOrEmpty(fieldValue) Then
                        fieldType = fieldValue.Substring(0, 1)
                        If (fieldValue.Length > 2 AndAlso fieldValue.ToString.Chars(2) = "|"c) Then
                            fieldValue = System.Web.HttpUtility.HtmlDecode(fieldValue.Substring(3))
                        End If
                    End If

                    If (fieldType = Decompressor.cfj()) Then
                        Dim endIndex As Integer = fieldValue.Length - 6
                        If (endIndex < 0) Then
                            endIndex = 0
                        End If
                        fieldValue = fieldValue.ToString.Substring(0, endIndex)

                    End If
                    file_foder.Add(fieldName.Trim, fieldValue.Trim)

                Catch ex As System.Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.cfa(), Decompressor.cga(), ex.Message)
                End Try
            End While

            Return

        End Sub

        ''' <summary>
        ''' Hashtable overload. The table passed in is not replaced, so fields are merged into its
        ''' existing entries and a repeated name overwrites the earlier value. Values of type
        ''' Decompressor.cfj are trimmed again after their last 6 characters are cut. If the table
        ''' is Nothing, every assignment throws and is only logged.
        ''' </summary>
        Private Sub ParseFields(ByVal flTable As String, ByRef file_folder_specs As System.Collections.Hashtable)

            Dim indexof_allfields As Integer

            Dim allfields As String
            allfields = Decompressor.cft()

            indexof_allfields = flTable.IndexOf(allfields)
            If (-1 = indexof_allfields) Then
                Return
            End If
            flTable = flTable.Substring(indexof_allfields + allfields.Length)
            If flTable.IndexOf(Decompressor.cfu()) = -1 Then Return

            flTable = flTable.Substring(flTable.IndexOf(Decompressor.cfu()) - 1)
            flTable = flTable.Substring(1, flTable.LastIndexOf(Decompressor.cfg()) - 1)


            Dim fieldName As String
            Dim fieldValue As String
            Dim fieldType As String
            Dim indexof_nextField As Integer
            While ("" <> flTable)
                Try
                    indexof_nextField = flTable.IndexOf(Decompressor.cfu(), 2)
                    fieldName = flTable.Substring(6, indexof_nextField - 6)

                    fieldName = System.Web.HttpUtility.HtmlDecode(fieldName.Trim)
                    flTable = flTable.Substring(indexof_nextField + 2)
                    indexof_nextField = flTable.IndexOf(Decompressor.cfu())
                    If -1 = indexof_nextField Then
                        indexof_nextField = flTable.IndexOf(Decompressor.cfg())
                        If -1 = indexof_nextField Then
                            If flTable.StartsWith(Decompressor.cfv()) Then
                                fieldValue = flTable.Substring(4)
                            Else
                                fieldValue = flTable
                            End If
                        Else
                            fieldValue = flTable.Substring(4, indexof_nextField - 4)
                        End If
                        flTable = ""
                    Else
                        fieldValue = flTable.Substring(4, indexof_nextField - 4)
                        flTable = flTable.Substring(indexof_nextField)
                    End If
                    If Not String.IsNullOrEmpty(fieldValue) Then
                        fieldType = fieldValue.Substring(0, 1)
                        If (fieldValue.Length > 2 AndAlso fieldValue.ToString.Chars(2) = "|"c) Then
                            fieldValue = System.Web.HttpUtility.HtmlDecode(fieldValue.Substring(3))
                        End If
                    End If
                    If (fieldType = Decompressor.cfj()) Then
                        Dim endIndex As Integer = fieldValue.Length - 6
                        If (endIndex < 0) Then
                            endIndex = 0
                        End If
                        fieldValue = fieldValue.ToString.Substring(0, endIndex).Trim

                    End If
                    file_folder_specs.Item(fieldName.Trim) = fieldValue.Trim

                Catch ex As System.Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.cfa(), Decompressor.cga(), ex.Message)
                End Try
            End While

            Return


        End Sub

        ''' <summary>
        ''' Same offsets as the NameValueCollection ParseFields, but the table starts after
        ''' Decompressor.cfy and failures are logged under Decompressor.cfz. QueryTwoValues reads
        ''' its two fields through it.
        ''' </summary>
        Private Sub ParseResultFields(ByVal flTable As String, ByRef file_foder As System.Collections.Specialized.NameValueCollection)

            Dim indexof_allfields As Integer

            Dim allfields As String
            allfields = Decompressor.cfy()

            file_foder = New System.Collections.Specialized.NameValueCollection
            indexof_allfields = flTable.IndexOf(allfields)
            If (-1 = indexof_allfields) Then
                Return
            End If
            flTable = flTable.Substring(indexof_allfields + allfields.Length)
            If flTable.IndexOf(Decompressor.cfu()) = -1 Then Return
            flTable = flTable.Substring(flTable.IndexOf(Decompressor.cfu()) - 1)
            flTable = flTable.Substring(1, flTable.LastIndexOf(Decompressor.cfg()) - 1)
            Dim fieldName As String
            Dim fieldValue As String
            Dim fieldType As String
            Dim indexof_nextField As Integer
            While ("" <> flTable)
                Try
                    indexof_nextField = flTable.IndexOf(Decompressor.cfu(), 2)
                    fieldName = flTable.Substring(6, indexof_nextField - 6)
                    fieldName = System.Web.HttpUtility.HtmlDecode(fieldName)
                    flTable = flTable.Substring(indexof_nextField + 2)
                    indexof_nextField = flTable.IndexOf(Decompressor.cfu())
                    If -1 = indexof_nextField Then
                        indexof_nextField = flTable.IndexOf(Decompressor.cfg())
                        If -1 = indexof_nextField Then
                            If flTable.StartsWith(Decompressor.cfv()) Then
                                fieldValue = flTable.Substring(4)
                            Else
                                fieldValue = flTable
                            End If
                        Else
                            fieldValue = flTable.Substring(4, indexof_nextField - 4)
                        End If
                        flTable = ""
                    Else
                        fieldValue = flTable.Substring(4, indexof_nextField - 4)
                        flTable = flTable.Substring(indexof_nextField)
                    End If
                    If Not String.IsNullOrEmpty(fieldValue) Then
                        fieldType = fieldValue.Substring(0, 1)
                        If (fieldValue.Length > 2 AndAlso fieldValue.ToString.Chars(2) = "|"c) Then
                            fieldValue = System.Web.HttpUtility.HtmlDecode(fieldValue.Substring(3))
                        End If
                    End If

                    If (fieldType = Decompressor.cfj()) Then
                        Dim endIndex As Integer = fieldValue.Length - 6
                        If (endIndex < 0) Then
                            endIndex = 0
                        End If
                        fieldValue = fieldValue.ToString.Substring(0, endIndex)

                    End If
                    file_foder.Add(fieldName.Trim, fieldValue.Trim)

                Catch ex As System.Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.cfa(), Decompressor.cfz(), ex.Message)
                End Try
            End While

            Return


        End Sub

        ''' <summary>
        ''' Guarded variant of the field scan, used by QueryPairsAlt and UploadFileWithValueRef.
        ''' Name and value offsets match ParseFields, but each name is stored with Set, so a
        ''' repeated name keeps only its last value. A '|'-flagged value is HTML-decoded whole and
        ''' keeps its three-character prefix. Values of type Decompressor.cfw have Decompressor.bjx
        ''' replaced by Decompressor.bjy, and no type has characters trimmed off its end.
        ''' </summary>
        Private Sub ParseAndSetFields(ByVal flTable As String, ByRef file_foder As System.Collections.Specialized.NameValueCollection)

            Dim indexof_allfields As Integer
            Dim indexof_nextField As Integer
            Dim indexof_valueEnd As Integer
            Dim indexof_valueStart As Integer

            Dim allfields As String
            Dim fieldName As String
            Dim fieldType As String
            Dim fieldValue As String
            allfields = Decompressor.cft()

            ' The caller's collection is replaced before anything is checked, so a reply without
            ' the markers leaves it empty.
            file_foder = New System.Collections.Specialized.NameValueCollection
            indexof_allfields = flTable.IndexOf(allfields)
            If (-1 = indexof_allfields) Then
                Return
            End If
            flTable = flTable.Substring(indexof_allfields + allfields.Length)
            If flTable.IndexOf(Decompressor.cfu()) = -1 Then Return
            flTable = flTable.Substring(flTable.IndexOf(Decompressor.cfu()) - 1)
            flTable = flTable.Substring(1, flTable.LastIndexOf(Decompressor.cfg()) - 1)
            While ("" <> flTable)
                Try
                    indexof_nextField = flTable.IndexOf(Decompressor.cfu(), 2)
                    indexof_valueStart = indexof_nextField + 2
                    ' indexof_valueEnd is the name length, 6 less than the second marker's
                    ' position: a marker at 15 gives a 9-character name starting at offset 6.
                    indexof_valueEnd = indexof_nextField - 6
                    fieldName = String.Empty
                    fieldType = String.Empty
                    fieldValue = String.Empty

                    ' Entries that fail these bounds are skipped without any value being added: the
                    ' table moves on to the next marker, or ends when there is none.
                    If (indexof_nextField >= 0 And indexof_valueStart >= 0 And indexof_valueEnd >= 0 And indexof_valueEnd <= flTable.Length) Then
                        fieldName = flTable.Substring(6, indexof_valueEnd)

                        fieldName = System.Web.HttpUtility.HtmlDecode(fieldName)
                        flTable = flTable.Substring(indexof_valueStart)
                        indexof_nextField = flTable.IndexOf(Decompressor.cfu())
                        If -1 = indexof_nextField Then
                            indexof_nextField = flTable.IndexOf(Decompressor.cfg())
                            If -1 = indexof_nextField Then
                                If flTable.StartsWith(Decompressor.cfv()) Then
                                    fieldValue = flTable.Substring(4)
                                Else
                                    fieldValue = flTable
                                End If
                            Else
                                fieldValue = flTable.Substring(4, indexof_nextField - 4)
                            End If
                            flTable = ""
                        Else
                            fieldValue = flTable.Substring(4, indexof_nextField - 4)
                            flTable = flTable.Substring(indexof_nextField)
                        End If
                        If Not String.IsNullOrEmpty(fieldValue) Then
                            fieldType = fieldValue.Substring(0, 1)
                            If (fieldValue.Length > 2 AndAlso fieldValue.ToString.Chars(2) = "|"c) Then
                                fieldValue = System.Web.HttpUtility.HtmlDecode(fieldValue)
                            End If
                        End If

                        If (fieldType = Decompressor.cfw()) Then
                            fieldValue = fieldValue.Replace(Decompressor.bjx(), Decompressor.bjy())

                        End If
                        file_foder.Set(fieldName.Trim, fieldValue.Trim)
                    ElseIf indexof_nextField >= 0 Then
                        flTable = flTable.Substring(indexof_nextField)
                    Else
                        flTable = ""
                    End If

                Catch ex As System.Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.cfa(), Decompressor.cfx(), ex.Message)
                End Try
            End While

            Return

        End Sub

        ''' <summary>
        ''' Returns the trimmed text between a tag name followed by Decompressor.cfr and the next
        ''' Decompressor.cfs, or "" when the name is not found. The value is taken to start one
        ''' character after the name, which lines up with the end of Decompressor.cfr only when that
        ''' text is one character long. For example, a 2-character name found at 10 gives a value
        ''' start of 13, and a Decompressor.cfs at 20 yields the 7 characters from 13 to 19. If no
        ''' Decompressor.cfs follows, the negative length makes Substring throw.
        ''' </summary>
        Private Function GetTagValue(ByVal sptable As String, ByVal tagname As String) As String
            Dim indexof_open As Integer
            Dim indexof_close As Integer
            Dim collectionstart As String
            collectionstart = tagname & Decompressor.cfr()
            indexof_open = sptable.IndexOf(collectionstart)
            If (-1 = indexof_open) Then
                Return ""
            Else
                Dim indexof_valueStart As Integer
                indexof_valueStart = indexof_open + tagname.Length + 1
                indexof_close = sptable.IndexOf(Decompressor.cfs(), indexof_open)
                Dim retstr As String
                retstr = sptable.Substring(indexof_valueStart, indexof_close - indexof_valueStart)
                Return retstr.Trim
            End If

        End Function

        ''' <summary>
        ''' Builds the metadata block for uploads. After the Decompressor.TextAt324Len2 text, each
        ''' entry is the encoded key, Decompressor.bhq, the encoded first three characters of the
        ''' value and the encoded rest; entries are separated by Decompressor.bhq. The
        ''' Decompressor.cfm and Decompressor.cfo entries carry the process's Environment.UserName
        ''' with Decompressor.bjb replaced by Decompressor.cfn, which names the local account, not
        ''' anything in the request credentials. The block ends with Decompressor.azl and is
        ''' prefixed with Decompressor.cfp.
        ''' </summary>
        Private Function BuildMetadataFields(ByVal file_foderOptions As System.Collections.Specialized.NameValueCollection) As String

            Dim fFirst As Boolean = True
            Dim sb As New System.Text.StringBuilder()

            sb.Append(Decompressor.TextAt324Len2())

            If Not (file_foderOptions Is Nothing) Then

                For Each _key As String In file_foderOptions.Keys
                    Try

                        If (fFirst) Then

                            fFirst = False

                        Else

                            sb.Append(Decompressor.bhq())

                        End If

                        ' A value shorter than three characters makes Substring throw. The entry
                        ' is logged and left out, though a separator already appended for it stays
                        ' in the text.
                        sb.Append(SharePointRequestClient.EncodeForSharePoint(_key) & Decompressor.bhq() & SharePointRequestClient.EncodeForSharePoint(file_foderOptions(_key).Substring(0, 3)) & SharePointRequestClient.EncodeForSharePoint(file_foderOptions(_key).Substring(3)))
                    Catch ex1 As System.Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.cfa(), Decompressor.cfq(), ex1.Message)
                    End Try
                Next

            End If

            ' The separator is added only when at least one key was visited, so the user entries
            ' follow the last key entry.
            If (Not fFirst) Then
                sb.Append(Decompressor.bhq())
            End If

            sb.Append(Decompressor.cfm() & SharePointRequestClient.EncodeForSharePoint(System.Environment.UserName.Replace(Decompressor.bjb(), Decompressor.cfn())))
            sb.Append(Decompressor.cfo() & SharePointRequestClient.EncodeForSharePoint(System.Environment.UserName.Replace(Decompressor.bjb(), Decompressor.cfn())))
            sb.Append(Decompressor.azl())

            Return Decompressor.cfp() & sb.ToString

        End Function

        ''' <summary>
        ''' Same layout as BuildMetadataFields, used for the query in QueryTwoValues. A value of
        ''' exactly three characters that begins with Decompressor.cfj is copied as is. Any other
        ''' value keeps its first character, has Decompressor.cfk in place of its second and third
        ''' characters, and then the rest. For example, "Xyzabc" is sent as "X", Decompressor.cfk
        ''' and "abc", each part encoded.
        ''' </summary>
        Private Function BuildTypedMetadataFields(ByVal file_foderOptions As System.Collections.Specialized.NameValueCollection) As String

            Dim fFirst As Boolean = True
            Dim sb As New System.Text.StringBuilder()

            sb.Append(Decompressor.TextAt324Len2())

            If Not (file_foderOptions Is Nothing) Then


                For Each _key As String In file_foderOptions.Keys
                    Try

                        If (fFirst) Then

                            fFirst = False

                        Else

                            sb.Append(Decompressor.bhq())

                        End If

                        If file_foderOptions(_key).StartsWith(Decompressor.cfj()) AndAlso file_foderOptions(_key).Length = 3 Then
                            sb.Append(SharePointRequestClient.EncodeForSharePoint(_key) & Decompressor.bhq() & SharePointRequestClient.EncodeForSharePoint(file_foderOptions(_key).Substring(0, 3)) & SharePointRequestClient.EncodeForSharePoint(file_foderOptions(_key).Substring(3)))
                        Else
                            ' Values shorter than three characters throw in Substring(3); the
                            ' exception is logged and the entry skipped, as in
                            ' BuildMetadataFields.
                            sb.Append(SharePointRequestClient.EncodeForSharePoint(_key) & Decompressor.bhq() & SharePointRequestClient.EncodeForSharePoint(file_foderOptions(_key).Substring(0, 1)) & Decompressor.cfk() & SharePointRequestClient.EncodeForSharePoint(file_foderOptions(_key).Substring(3)))
                        End If

                    Catch ex1 As System.Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.cfa(), Decompressor.cfl(), ex1.Message)
                    End Try
                Next

            End If

            If (Not fFirst) Then
                sb.Append(Decompressor.bhq())
            End If

            sb.Append(Decompressor.cfm() & SharePointRequestClient.EncodeForSharePoint(System.Environment.UserName.Replace(Decompressor.bjb(), Decompressor.cfn())))
            sb.Append(Decompressor.cfo() & SharePointRequestClient.EncodeForSharePoint(System.Environment.UserName.Replace(Decompressor.bjb(), Decompressor.cfn())))
            sb.Append(Decompressor.azl())

            Return Decompressor.cfp() & sb.ToString

        End Function

        ''' <summary>
        ''' Exposes the credentials read at construction; PostFormAndReadResponse uses this property
        ''' for its request.
        ''' </summary>
        Public ReadOnly Property Credentials() As System.Net.ICredentials
            Get
                Return wssCred
            End Get
        End Property

        ''' <summary>
        ''' Each pass cuts the next record at its first closing marker, closes it again with the
        ''' fixed text and hands it to ParseRecordIntoTable. Records are returned in reply order.
        ''' </summary>
        Public Function GetRecords(ByVal _wssSvr As String, ByVal listName As String) As List(Of Hashtable)

            Dim retval As New List(Of Hashtable)
            Dim response As String = SendAndGetResponse(_wssSvr, listName)
            Dim pos As Integer
            Dim fields As String = response
            ' Everything up to and including the first character of Decompressor.cfd is dropped;
            ' when that text is absent, IndexOf gives -1 and the whole reply is kept. The
            ' remaining text must contain Decompressor.cfe, or Substring(-1) throws to the caller.
            fields = fields.Substring((fields.IndexOf(Decompressor.cfd()) + 1))
            fields = fields.Substring(fields.IndexOf(Decompressor.cfe()))
            While ("" <> fields)
                ' The search starts at offset 2 so the record start already at the front is not
                ' found again. The text is never cut at a record's end, only moved forward to the
                ' next start.
                pos = fields.IndexOf(Decompressor.cff(), 2)
                If (-1 = pos) Then
                    Exit While
                End If
                fields = fields.Substring(pos)
                pos = fields.IndexOf(Decompressor.cfg())
                If (-1 = pos) Then
                    Exit While
                End If
                Dim props As New Hashtable
                ' ParseRecordIntoTable catches its own per-field errors, but an exception before
                ' its loop is not caught here and ends GetRecords.
                ParseRecordIntoTable(fields.Substring(0, pos) & Decompressor.cfh(), props)
                retval.Add(props)
            End While
            Return retval

        End Function

        ''' <summary>
        ''' Keyed form of GetRecords: each record is stored under its Decompressor.bii field, and
        ''' records without that field are left out. A record whose key is already present makes
        ''' Dictionary.Add throw; the Try logs it and the scan continues, so the first record with a
        ''' given key wins.
        ''' </summary>
        Public Function GetRecordsByKey(ByVal _wssSvr As String, ByVal listName As String) As Dictionary(Of String, Hashtable)
            Dim retval As New Dictionary(Of String, Hashtable)
            Dim response As String = SendAndGetResponse(_wssSvr, listName)
            Dim pos As Integer
            Dim fields As String = response
            fields = fields.Substring((fields.IndexOf(Decompressor.cfd()) + 1))
            fields = fields.Substring(fields.IndexOf(Decompressor.cfe()))

            While ("" <> fields)
                Try
                    ' Unlike GetRecords, each pass runs inside the Try. fields has already moved
                    ' to the record start before any failure can occur, so the next pass searches
                    ' past that record.
                    pos = fields.IndexOf(Decompressor.cff(), 2)
                    If (-1 = pos) Then
                        Exit While
                    End If
                    fields = fields.Substring(pos)
                    pos = fields.IndexOf(Decompressor.cfg())
                    If (-1 = pos) Then
                        Exit While
                    End If
                    Dim item As String = fields.Substring(0, pos)
                    item &= Decompressor.cfh()
                    Dim props As New Hashtable
                    ParseRecordIntoTable(item, props)

                    Dim key As String = CStr(props(Decompressor.bii()))
                    If Not (key Is Nothing) Then
                        retval.Add(key, props)
                    End If

                Catch ex As System.Exception
                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.cfa(), Decompressor.cfi(), ex.Message)
                End Try

            End While
            Return retval

        End Function

        ''' <summary>
        ''' Public wrapper over the Hashtable QueryPairs. Fields are merged into file_foldern, and
        ''' the result is True only when the table holds more than one entry afterwards.
        ''' </summary>
        Public Function GetPairs(ByVal _wssSvr As String, ByVal listName As String, ByRef file_foldern As Hashtable) As Boolean

            Dim ret As Boolean = QueryPairs(_wssSvr, listName, file_foldern)

            Return (ret)

        End Function

        ''' <summary>
        ''' Reads a timestamp by fixed positions: year from characters 0-3, month 5-6, day 8-9, hour
        ''' 11-12, minute 14-15 and second 17-18, with the characters between them unchecked. If
        ''' that fails, it logs and tries Date.Parse with the invariant culture. If that fails too,
        ''' it logs the first exception's message and returns the current time instead of throwing.
        ''' A Nothing argument throws from ToString before the Try.
        ''' </summary>
        Public Shared Function ParseDateTime(ByVal dateTimeObject As Object) As Date

            Dim dateTime As String = dateTimeObject.ToString()
            Dim returnMe As Date = Date.Now

            Dim year As Integer
            Dim month As Integer
            Dim day As Integer
            Dim hour24 As Integer
            Dim minute As Integer
            Dim seconds As Integer

            Try


                year = CInt(dateTime.Substring(0, 4))
                month = CInt(dateTime.Substring(5, 2))
                day = CInt(dateTime.Substring(8, 2))

                hour24 = CInt(dateTime.Substring(11, 2))
                minute = CInt(dateTime.Substring(14, 2))
                seconds = CInt(dateTime.Substring(17, 2))

                ' The Date is built from the parsed parts without any time zone conversion, so the
                ' clock time comes back exactly as written in the text.
                returnMe = New Date(year, month, day, hour24, minute, seconds)


            Catch ex As System.Exception

                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.cfa(), Decompressor.cfb(), ex.Message)


                Try


                    returnMe = Date.Parse(dateTime, System.Globalization.CultureInfo.InvariantCulture)


                Catch


                    Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.cfa(), Decompressor.cfc(), ex.Message)

                    returnMe = Date.Now

                End Try
            End Try

            Return returnMe

        End Function
    End Class

End Namespace
