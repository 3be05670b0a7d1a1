Namespace Pelvera.Office.SharePoint.Remoting.UserGroupManagement
    ''' <summary>
    ''' Each Get operation here completes with its own typed args object, while the Add, Update and
    ''' Remove operations below complete with plain AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetUserCollectionFromSiteCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserCollectionFromSiteCompletedEventArgs)

    ''' <summary>
    ''' Users read from a web have a handler separate from the site-scoped one above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetUserCollectionFromWebCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserCollectionFromWebCompletedEventArgs)

    ''' <summary>
    ''' The all-users read from a web is a different operation from GetUserCollectionFromWeb and
    ''' takes a different args type, so each event needs its own handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetAllUserCollectionFromWebCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllUserCollectionFromWebCompletedEventArgs)

    ''' <summary>
    ''' Group membership reads come back through GetUserCollectionFromGroupCompletedEventArgs rather
    ''' than through any of the site or web args types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetUserCollectionFromGroupCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserCollectionFromGroupCompletedEventArgs)

    ''' <summary>
    ''' Role membership reads likewise have their own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetUserCollectionFromRoleCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserCollectionFromRoleCompletedEventArgs)

    ''' <summary>
    ''' The unscoped GetUserCollection completion is separate from every scoped variant above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetUserCollectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserCollectionCompletedEventArgs)

    ''' <summary>
    ''' GetUserInfo completes through its own typed args, as the collection reads do.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetUserInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserInfoCompletedEventArgs)

    ''' <summary>
    ''' AsyncCompletedEventArgs carries only Error, Cancelled and UserState. An AddUserToGroup
    ''' handler therefore learns whether the call failed or was cancelled, and which call it was,
    ''' but gets no result back.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub AddUserToGroupCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Single and collection adds share the args type but are distinct delegate types, so the two
    ''' events need separate subscriptions. One method with matching parameters can still be bound
    ''' to both through AddressOf.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub AddUserCollectionToGroupCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Role adds follow the same shape. A failure reaches the handler in e.Error instead of being
    ''' thrown, so a handler that skips that check treats a failed add as done.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub AddUserToRoleCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' AddUserCollectionToRole completes the same way as the single-user role add.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub AddUserCollectionToRoleCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' UpdateUserInfo's args carry no user data, so the handler cannot read back from e what was
    ''' stored.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateUserInfoCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Site removals, single and collection, each have their own delegate type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RemoveUserFromSiteCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RemoveUserCollectionFromSiteCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' RemoveUserFromWeb completes with the same plain args as the site removals.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RemoveUserFromWebCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Group removals pair a single-user delegate with a collection delegate, as the group adds do.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RemoveUserFromGroupCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RemoveUserCollectionFromGroupCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Role removals pair the same way as role adds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RemoveUserFromRoleCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RemoveUserCollectionFromRoleCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Group reads, whether from site, web, role, user or unscoped, each complete with a typed args
    ''' object of their own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetGroupCollectionFromSiteCompletedEventHandler(ByVal sender As Object, ByVal e As GetGroupCollectionFromSiteCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetGroupCollectionFromWebCompletedEventHandler(ByVal sender As Object, ByVal e As GetGroupCollectionFromWebCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetGroupCollectionFromRoleCompletedEventHandler(ByVal sender As Object, ByVal e As GetGroupCollectionFromRoleCompletedEventArgs)

    ''' <summary>
    ''' GetGroupCollectionFromUser and GetUserCollectionFromGroup above are separate operations with
    ''' different args types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetGroupCollectionFromUserCompletedEventHandler(ByVal sender As Object, ByVal e As GetGroupCollectionFromUserCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetGroupCollectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetGroupCollectionCompletedEventArgs)

    ''' <summary>
    ''' GetGroupInfo completes through its own typed args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetGroupInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetGroupInfoCompletedEventArgs)

    ''' <summary>
    ''' Group creation, update and removal, and adding a group to a role or removing it from one,
    ''' all complete with plain AsyncCompletedEventArgs and return no result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub AddGroupCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub AddGroupToRoleCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateGroupInfoCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RemoveGroupCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RemoveGroupFromRoleCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Role reads, whether from web, group, user or unscoped, and GetRoleInfo each have their own
    ''' typed args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetRoleCollectionFromWebCompletedEventHandler(ByVal sender As Object, ByVal e As GetRoleCollectionFromWebCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetRoleCollectionFromGroupCompletedEventHandler(ByVal sender As Object, ByVal e As GetRoleCollectionFromGroupCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetRoleCollectionFromUserCompletedEventHandler(ByVal sender As Object, ByVal e As GetRoleCollectionFromUserCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetRoleCollectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetRoleCollectionCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetRoleInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetRoleInfoCompletedEventArgs)

    ''' <summary>
    ''' AddRole and AddRoleDef are separate operations with separate delegates, and both complete
    ''' with plain AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub AddRoleCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub AddRoleDefCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' UpdateRoleInfo and UpdateRoleDefInfo likewise differ only in operation, not in args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateRoleInfoCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub UpdateRoleDefInfoCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' RemoveRole is the last plain completion in this namespace; the delegates after it carry
    ''' typed results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub RemoveRoleCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' GetUserLoginFromEmail returns its answer through a typed args object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetUserLoginFromEmailCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserLoginFromEmailCompletedEventArgs)

    ''' <summary>
    ''' Roles and permissions for the current user and for the site are separate operations, each
    ''' with its own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetRolesAndPermissionsForCurrentUserCompletedEventHandler(ByVal sender As Object, ByVal e As GetRolesAndPermissionsForCurrentUserCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
    Public Delegate Sub GetRolesAndPermissionsForSiteCompletedEventHandler(ByVal sender As Object, ByVal e As GetRolesAndPermissionsForSiteCompletedEventArgs)
End Namespace
