Namespace Pelvera.Office.SharePoint.Remoting.ListManagement
    ''' <summary>
    ''' These delegates are the completion callbacks for the asynchronous calls on the list web
    ''' service. Each handler takes the sender and an args type named after its operation, so a new
    ''' operation needs a matching args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub CheckInFileCompletedEventHandler(ByVal sender As Object, ByVal e As CheckInFileCompletedEventArgs)
    ''' <summary>
    ''' UpdateListItems gets its own delegate type even though its parameter list has the same shape
    ''' as CheckInFile's. A delegate instance of one type cannot be stored in a variable or event of
    ''' another type, so each completion must be wired with a handler of its own delegate type. The
    ''' GeneratedCodeAttribute on every delegate here is metadata only and changes nothing about how
    ''' the handler is invoked.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateListItemsCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateListItemsCompletedEventArgs)
    ''' <summary>
    ''' DeleteList is one of exactly two list operations, the other being DeleteAttachment, whose
    ''' handler receives plain System.ComponentModel.AsyncCompletedEventArgs instead of an
    ''' operation-named type. With no result property to read, the handler learns the outcome only
    ''' from Error being set or Cancelled being True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub DeleteListCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub AddDiscussionBoardItemCompletedEventHandler(ByVal sender As Object, ByVal e As AddDiscussionBoardItemCompletedEventArgs)
    ''' <summary>
    ''' UndoCheckOut, CheckInFile and CheckOutFile each complete through a different args type. A
    ''' handler that reacts to every change of a file's checkout state therefore has to be attached
    ''' once per delegate type, not once for all three.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UndoCheckOutCompletedEventHandler(ByVal sender As Object, ByVal e As UndoCheckOutCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub AddAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As AddAttachmentCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub ApplyContentTypeToListCompletedEventHandler(ByVal sender As Object, ByVal e As ApplyContentTypeToListCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub AddListFromFeatureCompletedEventHandler(ByVal sender As Object, ByVal e As AddListFromFeatureCompletedEventArgs)
    ''' <summary>
    ''' GetListItemChangesSinceToken and the GetListItemChanges handler further down are separate
    ''' delegate types with separate args types. A handler written for one cannot be attached to the
    ''' other's completion, even though the operations look related.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetListItemChangesSinceTokenCompletedEventHandler(ByVal sender As Object, ByVal e As GetListItemChangesSinceTokenCompletedEventArgs)
    ''' <summary>
    ''' UpdateContentTypeXmlDocument, with a singular name, is a different delegate type from
    ''' UpdateContentTypesXmlDocument, with a plural name, further down. Their names differ by one
    ''' letter, so check which completion a handler is attached to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateContentTypeXmlDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateContentTypeXmlDocumentCompletedEventArgs)
    ''' <summary>
    ''' Unlike DeleteList and DeleteAttachment, DeleteContentType completes with a dedicated args
    ''' type. Deletes in this namespace therefore do not share one handler signature.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub DeleteContentTypeCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteContentTypeCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateListCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateListCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub AddListCompletedEventHandler(ByVal sender As Object, ByVal e As AddListCompletedEventArgs)
    ''' <summary>
    ''' GetListAndView and GetList each have their own delegate and args type. Code that handles
    ''' both completions needs one handler method per type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetListAndViewCompletedEventHandler(ByVal sender As Object, ByVal e As GetListAndViewCompletedEventArgs)
    ''' <summary>
    ''' DeleteAttachment gets plain AsyncCompletedEventArgs, as DeleteList does. UserState on these
    ''' args carries back whatever object the caller supplied when starting the call, which is how
    ''' one handler can tell apart several deletions running at once.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub DeleteAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetListItemsCompletedEventHandler(ByVal sender As Object, ByVal e As GetListItemsCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetAttachmentCollectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetAttachmentCollectionCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetListCompletedEventHandler(ByVal sender As Object, ByVal e As GetListCompletedEventArgs)
    ''' <summary>
    ''' UpdateContentTypesXmlDocument, with a plural name, is distinct from the singular
    ''' UpdateContentTypeXmlDocument above. Each has its own args type, so the two completions are
    ''' not interchangeable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateContentTypesXmlDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateContentTypesXmlDocumentCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateContentTypeCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateContentTypeCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub CheckOutFileCompletedEventHandler(ByVal sender As Object, ByVal e As CheckOutFileCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetVersionCollectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionCollectionCompletedEventArgs)
    ''' <summary>
    ''' GetListContentTypes, with a plural name, and GetListContentType, with a singular name,
    ''' further down complete through different args types. A handler of one delegate type cannot be
    ''' attached to the other's completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetListContentTypesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListContentTypesCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetListItemChangesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListItemChangesCompletedEventArgs)
    ''' <summary>
    ''' DeleteContentTypeXmlDocument completes with its own args type rather than the plain args
    ''' used by DeleteList and DeleteAttachment.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub DeleteContentTypeXmlDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteContentTypeXmlDocumentCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetListContentTypeCompletedEventHandler(ByVal sender As Object, ByVal e As GetListContentTypeCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub CreateContentTypeCompletedEventHandler(ByVal sender As Object, ByVal e As CreateContentTypeCompletedEventArgs)
    ''' <summary>
    ''' GetListCollection closes the list namespace. Of its 28 handlers, 26 take an operation-named
    ''' args type and 2 take plain AsyncCompletedEventArgs. In every handler, sender is typed
    ''' Object, so any code that needs the raising object must cast it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetListCollectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetListCollectionCompletedEventArgs)
End Namespace

Namespace Pelvera.Office.SharePoint.Remoting.AreaManagement
    ''' <summary>
    ''' These are the completion callbacks for the portal area web service. The Get…AreaID handlers
    ''' each have their own args type, even though their shapes look alike.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetSitesDirectoryAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetSitesDirectoryAreaIDCompletedEventArgs)
    ''' <summary>
    ''' Of the 18 area handlers, 14 take an operation-named args type. The other 4, SetAreaData,
    ''' DeleteArea, DeleteAreaListing and SetAreaListingData, take plain AsyncCompletedEventArgs.
    ''' CreateArea is among those with a dedicated args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub CreateAreaCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAreaCompletedEventArgs)
    ''' <summary>
    ''' CreateAreaListing and CreateArea each complete with their own args type. Creating an area
    ''' and creating a listing are handled by separate delegate types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub CreateAreaListingCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAreaListingCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetMySiteAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetMySiteAreaIDCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetKeywordsAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetKeywordsAreaIDCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetSearchAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetSearchAreaIDCompletedEventArgs)
    ''' <summary>
    ''' SetAreaData returns nothing. Its handler receives plain AsyncCompletedEventArgs, so only
    ''' Error, Cancelled and UserState carry information.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub SetAreaDataCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    ''' <summary>
    ''' GetAreaListings and GetAreaListingData, which follows, are different delegate types with
    ''' different args types. A handler for one cannot be attached to the other's completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetAreaListingsCompletedEventHandler(ByVal sender As Object, ByVal e As GetAreaListingsCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetAreaListingDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetAreaListingDataCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetHomeAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetHomeAreaIDCompletedEventArgs)
    ''' <summary>
    ''' DeleteArea, DeleteAreaListing and SetAreaListingData also complete without a value and share
    ''' the same plain args shape.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub DeleteAreaCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    ''' <summary>
    ''' GetAreaData completes with a dedicated args type, while its counterpart SetAreaData above
    ''' gets plain args with nothing beyond Error, Cancelled and UserState.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetAreaDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetAreaDataCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetNewsAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetNewsAreaIDCompletedEventArgs)
    ''' <summary>
    ''' GetSubAreas has its own args type, separate from the single-ID lookups above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetSubAreasCompletedEventHandler(ByVal sender As Object, ByVal e As GetSubAreasCompletedEventArgs)
    ''' <summary>
    ''' GetTopicsAreaID is another of the single-ID lookups. Each of these lookups has a delegate
    ''' type of its own, so one handler method per lookup is needed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetTopicsAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetTopicsAreaIDCompletedEventArgs)
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetDocumentsAreaIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetDocumentsAreaIDCompletedEventArgs)
    ''' <summary>
    ''' DeleteAreaListing receives plain AsyncCompletedEventArgs. A handler can only check Error and
    ''' Cancelled, and use UserState to identify which listing deletion finished.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub DeleteAreaListingCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    ''' <summary>
    ''' SetAreaListingData gets plain args, while GetAreaListingData above has a dedicated type. The
    ''' same split between reads and writes appears for GetAreaData and SetAreaData.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub SetAreaListingDataCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
End Namespace

Namespace Pelvera.Office.SharePoint.Remoting.AuthenticationManagement
    ''' <summary>
    ''' The authentication service has two completions: Mode, which queries the server's mode, and
    ''' Login. Each has a dedicated args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub ModeCompletedEventHandler(ByVal sender As Object, ByVal e As ModeCompletedEventArgs)
    ''' <summary>
    ''' Login has its own delegate and args type, separate from Mode. A handler attached for the
    ''' mode query is never invoked with a login result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub LoginCompletedEventHandler(ByVal sender As Object, ByVal e As LoginCompletedEventArgs)
End Namespace

Namespace Pelvera.Office.SharePoint.Remoting.PeopleManagement
    ''' <summary>
    ''' The people service completes searches and resolutions separately. The search arrives through
    ''' SearchPrincipalsCompletedEventArgs, and resolution through
    ''' ResolvePrincipalsCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub SearchPrincipalsCompletedEventHandler(ByVal sender As Object, ByVal e As SearchPrincipalsCompletedEventArgs)
    ''' <summary>
    ''' ResolvePrincipals completes through a different delegate type from SearchPrincipals. A
    ''' handler written for search completions cannot be attached where resolution completions are
    ''' raised.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub ResolvePrincipalsCompletedEventHandler(ByVal sender As Object, ByVal e As ResolvePrincipalsCompletedEventArgs)
End Namespace
