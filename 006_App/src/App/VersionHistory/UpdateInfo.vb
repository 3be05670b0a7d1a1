Imports System.ComponentModel
Imports App.Resources
Imports Logging

Namespace App.VersionHistory
    ''' <summary>
    ''' Represents a file version history
    ''' </summary>
    Public Class UpdateInfo
        Implements IDisposable
        Private disposed As Boolean = False
        '''<exclude/>
        Private m_Comments As String
        '''<exclude/>
        Private m_Created As Date
        '''<exclude/>
        Private m_CreatedBy As String
        '''<exclude/>
        Private m_File As RemoteDocument
        '''<exclude/>
        Private m_FileVersion As System.Version
        '''<exclude/>
        Private m_SizeInBytes As Integer
        '''<exclude/>
        Private m_ItemChecksum As String
        '''<exclude/>
        Private m_Properties As Hashtable

        Private m_Title As String = Nothing
        Private m_Summary As String = Nothing
        Private m_Link As String = Nothing

        ''' <summary>
        ''' Creates a new instance of UpdateInfo
        ''' </summary>
        ''' <param name="VersionData">XmlElement that contains version information</param>
        ''' <param name="properties">Properites collection</param>
        ''' <param name="parent">Parent file for which version history information is retreived</param>
        Friend Sub New(ByVal VersionData As System.Xml.XmlElement, ByVal properties As Hashtable, ByVal parent As RemoteDocument)

            ' InitializeData sets m_File to Nothing, so the parent is assigned after it.
            ' LoadVersionData needs m_File set, because it resolves the author through m_File.Web.
            InitializeData()
            m_File = parent
            ' Properties load before version data. Title, Summary and Link read them only later,
            ' on first access.
            LoadProperties(properties)
            LoadVersionData(VersionData)
        End Sub

        ''' <summary>
        ''' Gets version history comments
        ''' </summary>
        ''' <returns>Version history comments</returns>
        Public ReadOnly Property Name() As String
            Get
                Return m_Comments
            End Get
        End Property

        ''' <summary>
        ''' Gets the datetime in UTC on which the version has been created
        ''' </summary>
        ''' <returns>Version creation date and time</returns>
        Public ReadOnly Property ReleaseDate() As Date
            Get
                Return m_Created
            End Get
        End Property


        ''' <summary>
        ''' Gets the file version history author
        ''' </summary>
        ''' <returns>Version history author</returns>
        Public ReadOnly Property Author() As String
            Get
                Return m_CreatedBy
            End Get
        End Property


        ''' <summary>
        ''' Gets the file for which the version history to be accessed.
        ''' </summary>
        ''' <returns>The file vresion history item.</returns>
        Public ReadOnly Property Source() As RemoteDocument
            Get
                Return m_File
            End Get
        End Property


        ''' <summary>
        ''' Gets the file version of the specified file object.
        ''' </summary>
        ''' <returns>The file version object.</returns>
        Public ReadOnly Property Version() As System.Version
            Get
                Return m_FileVersion
            End Get
        End Property


        ''' <summary>
        ''' Gets the file size of the specified file object in bytes
        ''' </summary>
        ''' <returns>Size of the file.</returns>
        Public ReadOnly Property Size() As Integer
            Get
                Return m_SizeInBytes
            End Get
        End Property


        ''' <summary>
        ''' Gets the item checksum of the specified file version object.
        ''' </summary>
        ''' <returns>The item checksum.</returns>
        Public ReadOnly Property Description() As String
            Get
                Return m_ItemChecksum
            End Get
        End Property

        ''' <summary>
        ''' Gets the properties collection of version history
        ''' </summary>
        ''' <returns>Version history properties</returns>
        Public ReadOnly Property Attributes() As Hashtable
            Get
                ' This is the internal cloned table, not a copy. Changes made through it affect
                ' Title, Summary and Link until those are cached. It is Nothing when no properties
                ' were given, and after Dispose.
                Return m_Properties
            End Get
        End Property

        ''' <summary>
        ''' Gets version history properties title
        ''' </summary>
        ''' <returns>Version history properties title</returns>
        Public ReadOnly Property Title() As String
            Get
                ' Nothing means not yet looked up. When the key is absent, m_Title stays Nothing,
                ' so the lookup repeats on every call and Nothing is returned.
                If m_Title Is Nothing Then
                    Dim hash As Hashtable
                    hash = Me.Attributes
                    Try
                        If Not (hash Is Nothing) AndAlso hash.ContainsKey(Decompressor.azq()) Then
                            m_Title = hash(Decompressor.azq()).ToString()
                        End If
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt28664Len26(), Decompressor.bjf(), ex.Message)
                        ' After a failure, an empty string is cached so the failing lookup is not
                        ' retried.
                        m_Title = System.String.Empty
                    Finally
                        hash = Nothing
                    End Try
                End If
                Return m_Title
            End Get
        End Property

        ''' <summary>
        ''' Gets version history summary
        ''' </summary>
        ''' <returns>Version history summary</returns>
        Public ReadOnly Property Summary() As String
            Get
                If m_Summary Is Nothing Then
                    Dim hash As Hashtable
                    hash = Me.Attributes
                    Try
                        If Not (hash Is Nothing) AndAlso hash.ContainsKey(Decompressor.azn()) Then
                            m_Summary = hash(Decompressor.azn()).ToString()
                        End If
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt28664Len26(), Decompressor.bjf(), ex.Message)
                        m_Summary = System.String.Empty
                    Finally
                        hash = Nothing
                    End Try
                End If
                Return m_Summary
            End Get
        End Property

        ''' <summary>
        ''' Gets version history version name
        ''' </summary>
        ''' <returns>Version history version</returns>
        Public ReadOnly Property Link() As String
            Get
                If m_Link Is Nothing Then
                    Dim hash As Hashtable
                    hash = Me.Attributes
                    Try
                        If Not (hash Is Nothing) AndAlso hash.ContainsKey(Decompressor.bje()) Then
                            m_Link = hash(Decompressor.bje()).ToString()
                        End If
                    Catch ex As Exception
                        Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt28664Len26(), Decompressor.bjf(), ex.Message)
                        m_Link = System.String.Empty
                    Finally
                        hash = Nothing
                    End Try
                End If
                Return m_Link
            End Get
        End Property

        ''' <summary>
        ''' Gets the file content
        ''' </summary>
        ''' <returns>A stream that represents the content of the corresponding file version item</returns>
        Public Function OpenStream() As System.IO.Stream

            ' The version is passed as text, e.g. Version(3, 1) gives "3.1". If parsing failed,
            ' the default 0.0 is sent as "0.0".
            Return Me.m_File.Download(m_FileVersion.ToString())

        End Function

        ''' <summary>
        ''' Initializes the fields
        ''' </summary>
        Private Sub InitializeData()
            m_Comments = String.Empty
            m_Created = Nothing
            m_CreatedBy = String.Empty
            m_File = Nothing
            ' These defaults remain for every field that LoadVersionData does not reach. m_Created
            ' = Nothing is DateTime.MinValue.
            m_FileVersion = New System.Version(0, 0)
            m_SizeInBytes = 0
            m_ItemChecksum = String.Empty
            m_Properties = Nothing
        End Sub

        ''' <summary>
        ''' Loads version data
        ''' </summary>
        ''' <param name="VersionData">XmlElement that contains version information</param>
        Private Sub LoadVersionData(ByVal VersionData As System.Xml.XmlElement)
            Try
                m_Comments = GetAttributeValue(Decompressor.biq(), VersionData)
                Dim strDate As String = GetAttributeValue(Decompressor.bir(), VersionData)
                ' A missing attribute yields an empty string, so the creation time falls back to
                ' the current UTC time. A parsed date of unspecified kind is treated as local time
                ' before conversion.
                If Not strDate Is Nothing AndAlso strDate <> String.Empty Then
                    m_Created = Convert.ToDateTime(strDate).ToUniversalTime()
                Else
                    m_Created = System.DateTime.UtcNow
                End If
                m_CreatedBy = GetAttributeValue(Decompressor.bis(), VersionData)
                ' Names containing the marker are kept as they are. Other names are replaced by
                ' the display name looked up through the owning web.
                If Not m_CreatedBy.Contains(Decompressor.bjb()) Then
                    m_CreatedBy = m_File.Web.GetUserName(m_CreatedBy, Pelvera.Office.SharePoint.Remoting.RequestManagement.UserNameQueryType.DisplayName)
                End If
                m_ItemChecksum = GetAttributeValue(Decompressor.biv(), VersionData)
                Dim strVersion As String = GetAttributeValue(Decompressor.bit(), VersionData)
                ' Only the first character is removed, e.g. a value of the form prefix + "2.0"
                ' becomes "2.0" before parsing.
                If strVersion.StartsWith(Decompressor.biu()) Then
                    strVersion = strVersion.Substring(1)
                End If
                m_FileVersion = PermissionParser.ParseVersion(strVersion)
                m_SizeInBytes = GetAttributeValueInt(Decompressor.bjc(), VersionData)
            Catch ex As Exception
                ' Any exception ends loading at that step and is only logged. Later fields keep
                ' their defaults, e.g. a failed author lookup leaves version 0.0 and size 0.
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt28664Len26(), Decompressor.boo(), ex)
            End Try
        End Sub

        ''' <summary>
        ''' Loads properties to collection
        ''' </summary>
        ''' <param name="properties">Hashtable object that contains the properties</param>
        Private Sub LoadProperties(ByVal properties As Hashtable)
            Try
                If Not properties Is Nothing Then
                    ' Clone is shallow. Keys and values are shared with the caller's table, but
                    ' adding or removing entries there does not change this copy, and Dispose
                    ' clears only the copy.
                    m_Properties = CType(properties.Clone(), Hashtable)
                Else
                    m_Properties = Nothing
                End If
            Catch ex As Exception
                Global.Logging.LogManager.GetInstance().WriteToLog(Decompressor.TextAt28664Len26(), Decompressor.bja(), ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Gets the attribute value
        ''' </summary>
        ''' <param name="attrName">Name of the attribute</param>
        ''' <param name="Data">Xml element that contains data</param>
        ''' <returns>Attribute value in string</returns>
        Private Function GetAttributeValue(ByVal attrName As String, ByVal Data As System.Xml.XmlElement) As String
            Dim value As String = String.Empty
            If (Data.HasAttribute(attrName)) Then
                value = Data.Attributes(attrName).Value
            End If
            Return value
        End Function

        ''' <summary>
        ''' Gets the attribute value
        ''' </summary>
        ''' <param name="attrName">Name of the attribute</param>
        ''' <param name="Data">Xml element that contains data</param>
        ''' <returns>Attribute value in int</returns>
        Private Function GetAttributeValueInt(ByVal attrName As String, ByVal Data As System.Xml.XmlElement) As Integer
            Dim valueStr As String = String.Empty
            Dim value As Integer = 0
            If (Data.HasAttribute(attrName)) Then
                valueStr = Data.Attributes(attrName).Value
            End If
            Try
                ' An empty, non-numeric or out-of-range value throws here and is turned into 0. A
                ' missing attribute, or a size above 2,147,483,647, therefore reads as 0.
                value = Convert.ToInt32(valueStr)
            Catch ex As Exception
                value = 0
            End Try
            Return value
        End Function

#Region "IDisposable Members"

        ' Protected implementation of Dispose pattern.
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' A second Dispose call does nothing. Only the cloned properties table is released;
            ' m_File is left untouched.
            If Not Me.disposed Then
                If disposing Then
                    If Not (Me.m_Properties Is Nothing) Then
                        Me.m_Properties.Clear()
                        Me.m_Properties = Nothing
                    End If
                End If
            End If

            Me.disposed = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            ' This class declares no finalizer, so this call only has an effect if a derived class
            ' adds one.
            GC.SuppressFinalize(Me)
        End Sub

#End Region
    End Class
End Namespace
