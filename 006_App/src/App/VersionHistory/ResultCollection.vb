' Holds SharePointWeb entries for one owner web: OnCollect wraps each reported result as a
' SharePointWeb linked to that owner, and Url exposes the owner's address through ICollector.
Imports System.Web.UI
Imports System.Web.Services
Imports System.Xml.Serialization
Imports App.SharePoint.Sync
Namespace App.VersionHistory
Public Class ResultCollection
    Inherits CollectionBase
    Implements ICollector
    Dim m_VirtualDirectory As SharePointWeb
    Friend Sub New(ByVal vd As SharePointWeb)
        m_VirtualDirectory = vd
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As SharePointWeb
        Get
            ' An index outside the collected range throws ArgumentOutOfRangeException.
            Return CType(Me.InnerList(index), SharePointWeb)
        End Get
    End Property
    Public ReadOnly Property Owner() As SharePointWeb
        Get
            Return m_VirtualDirectory
        End Get
    End Property
    ''' <summary>
    ''' Private, so within this class entries arrive only through OnCollect.
    ''' </summary>
    Private Function Add(ByVal vdApp As SharePointWeb) As Integer
        Return Me.InnerList.Add(vdApp)
    End Function

    Public Sub OnCollect(ByVal result As CollectResult) Implements ICollector.OnCollect
        ' A result that is not a ScrapeResult throws InvalidCastException here, and nothing is
        ' added.
        Dim info As ScrapeResult = CType(CObj(result), ScrapeResult)
        Add(New SharePointWeb(info.Name, info.Value, m_VirtualDirectory))
    End Sub
    Public ReadOnly Property Url() As String Implements ICollector.Url
        Get
            Return m_VirtualDirectory.Url
        End Get
    End Property
End Class
End Namespace
