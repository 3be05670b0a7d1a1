Namespace App.VersionHistory
    ''' <summary>
    ''' Represents a collection of documents
    ''' </summary>
    Public Class PackageList
        Inherits CollectionBase

        ''' <summary>
        ''' The owner is set once by the Friend constructor and only read afterwards; it is Nothing
        ''' if the caller passed Nothing.
        ''' </summary>
        Private m_Owner As RemoteObject

        ''' <summary>
        ''' Creates a new instance of PackageList
        ''' </summary>
        ''' <param name="Owner">Object that owns the collection</param>
        Friend Sub New(ByVal Owner As RemoteObject)
            m_Owner = Owner

        End Sub

        ''' <summary>
        ''' Gets the object that owns the collection
        ''' </summary>
        ''' <returns>Owner of the collection</returns>
        Public ReadOnly Property Owner() As RemoteObject
            Get
                Return m_Owner
            End Get
        End Property

        ''' <summary>
        ''' Adds a document to the collection
        ''' </summary>
        ''' <param name="objDocument">Document object</param>
        ''' <returns>Integer</returns>
        Friend Function AddItem(ByVal objDocument As RemoteDocument) As Integer
            ' Documents are appended in call order with no duplicate check, so the same document
            ' can be added twice.
            Return InnerList.Add(objDocument)

        End Function

    End Class
End Namespace
