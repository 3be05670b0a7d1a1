' Converts between strings and the SharePoint remoting permission and version types. It also turns
' rights bit sets into base permission flags. Text goes in through the parse methods, which split,
' match and OR tokens into flag masks or build a Version or Boolean, logging and falling back to a
' default when an exception is caught. Flag values go out through the naming methods, which append
' one resource string per set flag and then drop the final character. Rights are expanded by
' calling the single-right mapper once for each right that is present. The class holds no fields,
' and every public member is Shared, so calls need no set-up and no particular order.
Imports System.Text
Imports Pelvera.Office.SharePoint.Remoting

Namespace App.VersionHistory
    ''' <summary>
    ''' utility function for product
    ''' </summary>
    Public Class PermissionParser


        ''' <summary>
        ''' parse a server version
        ''' </summary>
        ''' <param name="strVersion"> version number value </param>        
        ''' <returns> return proper microsoft standard version </returns>        
        Public Shared Function ParseVersion(ByVal strVersion As String) As Version
            Dim iIndex As Integer = -1
            ' Both parts start at 0, so a part that is missing or that Integer.TryParse rejects
            ' reads as zero instead of raising an error.
            Dim iMajorVersion As Integer = 0
            Dim iMinorVersion As Integer = 0
            ' The parameterless Version() gives 0.0. That is what the caller gets if anything in
            ' the Try throws, because the assignment at the end of the Try is then skipped.
            Dim _version As Version = New Version()

            Try
                ' A Nothing argument throws a NullReferenceException here. The Catch logs it and
                ' the method returns the 0.0 default instead of passing the error on.
                iIndex = strVersion.IndexOf("."c)
                ' Only the first dot is used. A leading dot gives iIndex 0, so Substring(0, 0) is
                ' empty and the major part falls back to 0; for example ".5" becomes 0.5.
                If iIndex > -1 Then
                    Integer.TryParse(strVersion.Substring(0, iIndex), iMajorVersion)
                    ' Everything after the first dot is parsed as one number. So "1.2.3" passes
                    ' "2.3" to TryParse, which fails and leaves minor at 0, giving 1.0. Extra
                    ' version parts never become build or revision numbers.
                    Integer.TryParse(strVersion.Substring(iIndex + 1), iMinorVersion)
                Else
                    ' With no dot, the whole string is the major number and minor stays 0. For
                    ' example, "3" becomes 3.0 and "abc" becomes 0.0.
                    Integer.TryParse(strVersion, iMajorVersion)
                End If
                ' Version rejects negative parts with ArgumentOutOfRangeException. So an input
                ' such as "-1.2" reaches the Catch and the method returns 0.0, not a negative
                ' version.
                _version = New Version(iMajorVersion, iMinorVersion)

            Catch ex As Exception
                ' The log entry holds two fixed resource strings, the exception message and the
                ' raw input string, so the value that failed can be found from the log. The
                ' exception goes no further than this.
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.bem(), App.Resources.Decompressor.bhc(), _
              ex.Message, strVersion)
            End Try

            ' The result is never Nothing. However, 0.0 stands both for input that really is zero
            ' and for every failure, so callers cannot tell the two apart from the return value
            ' alone.
            Return _version
        End Function

        ''' <summary>
        ''' convert a string value to boolean
        ''' </summary>
        ''' <param name="strBoolValue"> boolean string </param>
        ''' <param name="defaultValue"> default value </param>
        ''' <returns> boolean value </returns>        
        Public Shared Function ParseBool(ByVal strBoolValue As String, _
                                            ByVal defaultValue As Boolean) _
                                            As Boolean

            ' Accepts whatever Boolean.TryParse accepts, which is True or False in any letter case
            ' with surrounding white space allowed. It falls back to the caller's default for
            ' everything else, including Nothing.
            Dim _stringToBoolean As Boolean = defaultValue
            Try
                ' On failure TryParse writes False into its output argument, which overwrites the
                ' default placed in _stringToBoolean above. That is why the default is assigned
                ' again below.
                If (Boolean.TryParse(strBoolValue, _stringToBoolean) = False) Then
                    ' Without this reset, a default of True would come back as False for text such
                    ' as "yes" or "1".
                    _stringToBoolean = defaultValue
                End If
            Catch exception As Exception
                ' The exception is logged with two resource strings and its message and then
                ' swallowed. The method still returns whatever _stringToBoolean holds.
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.bem(), App.Resources.Decompressor.bhb(), _
              exception.Message)

            End Try

            ' The result is either the parsed value or defaultValue, so bad text is never reported
            ' to the caller as an error.
            Return _stringToBoolean

        End Function

#Region "SharePoint Remoting End Users"


        ''' <summary>
        ''' convert rights to web permissions
        ''' </summary>
        ''' <param name="rights"></param>
        ''' <returns></returns>
        Public Shared Function ToBasePermissions(ByVal rights As SPRights) _
                                As SPBasePermissions

            ' Builds the result from EmptyMask. Each known right is tested with a
            ' mask-and-compare, and for every right that is present, ToBasePermission supplies
            ' that one right's base flags, which are ORed in. Because OR is used, rights that map
            ' to the same base flag simply overlap. Bits in rights that match none of the tests
            ' below add nothing to the result.
            Dim webPermissions As SPBasePermissions = SPBasePermissions.EmptyMask

            'Check for Master permission
            If rights = SPRights.FullMask Then
                ' Only a value exactly equal to FullMask takes this shortcut. It returns the full
                ' base mask at once and skips the tests below. A value that differs from FullMask
                ' in any bit is translated right by right.
                webPermissions = webPermissions Or SPBasePermissions.FullMask
                Return webPermissions
            End If

            'Check if AddAndCustomizePages right exists
            If ((rights And SPRights.AddAndCustomizePages) = SPRights.AddAndCustomizePages) Then
                ' The And isolates one right and the compare checks that it is fully present,
                ' whatever other rights are set. ToBasePermission is then called with that single
                ' right, because it matches by equality and would return EmptyMask for a combined
                ' value.
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.AddAndCustomizePages)
            End If

            'Check if AddDelPrivateWebParts right exists
            If ((rights And SPRights.AddDelPrivateWebParts) = SPRights.AddDelPrivateWebParts) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.AddDelPrivateWebParts)
            End If

            'Check if AddListItems right exists
            If ((rights And SPRights.AddListItems) = SPRights.AddListItems) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.AddListItems)
            End If

            'Check if ApplyStyleSheets right exists
            If ((rights And SPRights.ApplyStyleSheets) = SPRights.ApplyStyleSheets) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.ApplyStyleSheets)
            End If

            'Check if ApplyThemeAndBorder right exists
            If ((rights And SPRights.ApplyThemeAndBorder) = SPRights.ApplyThemeAndBorder) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.ApplyThemeAndBorder)
            End If

            'Check if BrowseDirectories right exists
            If ((rights And SPRights.BrowseDirectories) = SPRights.BrowseDirectories) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.BrowseDirectories)
            End If

            'Check if BrowseUserInfo right exists
            If ((rights And SPRights.BrowseUserInfo) = SPRights.BrowseUserInfo) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.BrowseUserInfo)
            End If

            'Check if CancelCheckOut right exists
            If ((rights And SPRights.CancelCheckOut) = SPRights.CancelCheckOut) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.CancelCheckOut)
            End If

            'Check if CreatePersonalGroups right exists
            If ((rights And SPRights.CreatePersonalGroups) = SPRights.CreatePersonalGroups) Then
                ' ToBasePermission gives EmptyMask for CreatePersonalGroups, so this OR leaves the
                ' result unchanged.
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.CreatePersonalGroups)
            End If

            'Check if CreateSSCSite right exists
            If ((rights And SPRights.CreateSSCSite) = SPRights.CreateSSCSite) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.CreateSSCSite)
            End If

            'Check if DeleteListItems right exists
            If ((rights And SPRights.DeleteListItems) = SPRights.DeleteListItems) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.DeleteListItems)
            End If

            'Check if EditListItems right exists
            If ((rights And SPRights.EditListItems) = SPRights.EditListItems) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.EditListItems)
            End If

            'Check if ManageListPermissions right exists
            If ((rights And SPRights.ManageListPermissions) = SPRights.ManageListPermissions) Then
                ' ToBasePermission also gives EmptyMask for ManageListPermissions, so this right
                ' adds no base permission of its own.
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.ManageListPermissions)
            End If

            'Check if ManageLists right exists
            If ((rights And SPRights.ManageLists) = SPRights.ManageLists) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.ManageLists)
            End If

            'Check if ManagePersonalViews right exists
            If ((rights And SPRights.ManagePersonalViews) = SPRights.ManagePersonalViews) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.ManagePersonalViews)
            End If

            'Check if ManageRoles right exists
            If ((rights And SPRights.ManageRoles) = SPRights.ManageRoles) Then
                ' Through ToBasePermission, ManageRoles expands to two base flags,
                ' ManagePermissions and EnumeratePermissions.
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.ManageRoles)
            End If

            'Check if ManageSubWebs right exists
            If ((rights And SPRights.ManageSubWebs) = SPRights.ManageSubWebs) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.ManageSubWebs)
            End If

            'Check if ManageWeb right exists
            If ((rights And SPRights.ManageWeb) = SPRights.ManageWeb) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.ManageWeb)
            End If

            'Check if OpenWeb right exists
            If ((rights And SPRights.OpenWeb) = SPRights.OpenWeb) Then
                ' Through ToBasePermission, OpenWeb expands to Open, ViewFormPages,
                ' UseClientIntegration and UseRemoteAPIs. Worked example: rights = OpenWeb Or
                ' ViewPages gives those four flags plus ViewPages, and the two flags both rights
                ' share appear only once, because OR is idempotent.
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.OpenWeb)
            End If

            'Check if UpdatePersonalWebParts right exists
            If ((rights And SPRights.UpdatePersonalWebParts) = SPRights.UpdatePersonalWebParts) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.UpdatePersonalWebParts)
            End If

            'Check if ViewListItems right exists
            If ((rights And SPRights.ViewListItems) = SPRights.ViewListItems) Then
                ' ViewListItems brings in OpenItems, ViewVersions and CreateAlerts as well as the
                ' ViewListItems base flag.
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.ViewListItems)
            End If

            'Check if ViewPages right exists
            If ((rights And SPRights.ViewPages) = SPRights.ViewPages) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.ViewPages)
            End If

            'Check if ViewUsageData right exists
            If ((rights And SPRights.ViewUsageData) = SPRights.ViewUsageData) Then
                webPermissions = webPermissions Or _
                                ToBasePermission(SPRights.ViewUsageData)
            End If

            ' When none of the tested rights is present, the result is still EmptyMask, the
            ' starting value.
            Return webPermissions
        End Function

        ''' <summary>
        ''' Helper function to convert SPRights to SPBasePermissions
        ''' </summary>
        ''' <param name="rights"></param>
        ''' <returns></returns>
        Public Shared Function ToBasePermission(ByVal rights As SPRights) _
                                   As SPBasePermissions

            ' Maps exactly one SPRights value to its SPBasePermissions equivalent. Every test uses
            ' equality, not a mask test, so a value made of several rights ORed together returns
            ' EmptyMask unless it happens to equal one of the tested members. Many rights map to
            ' the base flag of the same name, while OpenWeb, ViewListItems, ViewPages,
            ' ManageRoles, ManageLists, ManageWeb, DeleteListItems and EditListItems also add
            ' related flags.
            Dim webPermissions As SPBasePermissions = SPBasePermissions.EmptyMask

            'Check if ManageListPermissions right exists
            If rights = SPRights.ManageListPermissions Then
                ' Both branches assign EmptyMask, the value the variable already holds, so these
                ' two rights grant no base permission here.
                webPermissions = SPBasePermissions.EmptyMask

                'Check if CreatePersonalGroups right exists
            ElseIf rights = SPRights.CreatePersonalGroups Then
                webPermissions = SPBasePermissions.EmptyMask
            End If

            'Check if OpenWeb right exists
            If rights = SPRights.OpenWeb Then
                ' Each block ORs onto webPermissions instead of assigning to it. The blocks stay
                ' independent of one another, and changing their order does not change the result.
                webPermissions = webPermissions Or SPBasePermissions.open Or _
                SPBasePermissions.ViewFormPages Or SPBasePermissions.UseClientIntegration Or SPBasePermissions.UseRemoteAPIs

            End If

            'Check if ViewListItems right exists
            If rights = SPRights.ViewListItems Then
                ' Viewing list items also grants opening items, viewing versions and creating
                ' alerts. Change what this right implies here, because ToBasePermissions only
                ' forwards each right to this method.
                webPermissions = webPermissions Or SPBasePermissions.ViewListItems Or _
                            SPBasePermissions.OpenItems Or SPBasePermissions.ViewVersions Or SPBasePermissions.CreateAlerts
            End If

            'Check if ViewPages right exists
            If rights = SPRights.ViewPages Then
                ' ViewPages repeats UseClientIntegration and UseRemoteAPIs from the OpenWeb block.
                ' When both rights are present the repeated bits do no harm under OR.
                webPermissions = webPermissions Or SPBasePermissions.ViewPages Or _
                                SPBasePermissions.UseClientIntegration Or SPBasePermissions.UseRemoteAPIs
            End If

            'Check if ManageRoles right exists
            If rights = SPRights.ManageRoles Then
                ' ManageRoles grants both changing and listing permissions.
                webPermissions = webPermissions Or SPBasePermissions.ManagePermissions Or _
                            SPBasePermissions.EnumeratePermissions
            End If

            'Check if ManageLists right exists
            If rights = SPRights.ManageLists Then
                ' Managing lists also carries ApproveItems.
                webPermissions = webPermissions Or SPBasePermissions.ApproveItems Or _
                SPBasePermissions.ManageLists
            End If

            'Check if ManageWeb right exists
            If rights = SPRights.ManageWeb Then
                ' Managing the web also carries ManageAlerts.
                webPermissions = webPermissions Or SPBasePermissions.ManageWeb Or _
                            SPBasePermissions.ManageAlerts
            End If

            'Check if DeleteListItems right exists
            If rights = SPRights.DeleteListItems Then
                ' Deleting list items also grants deleting versions.
                webPermissions = webPermissions Or SPBasePermissions.DeleteListItems Or _
                            SPBasePermissions.DeleteVersions
            End If

            'Check if EditListItems right exists
            If rights = SPRights.EditListItems Then
                ' Editing list items also grants EditMyUserInfo.
                webPermissions = webPermissions Or SPBasePermissions.EditListItems Or _
                            SPBasePermissions.EditMyUserInfo
            End If

            'Check if AddAndCustomizePages right exists
            If rights = SPRights.AddAndCustomizePages Then
                ' From here on, each right maps one-to-one to the base flag with the same name.
                webPermissions = webPermissions Or SPBasePermissions.AddAndCustomizePages
            End If

            'Check if AddDelPrivateWebParts right exists
            If rights = SPRights.AddDelPrivateWebParts Then
                webPermissions = webPermissions Or SPBasePermissions.AddDelPrivateWebParts
            End If

            'Check if AddListItems right exists
            If rights = SPRights.AddListItems Then
                webPermissions = webPermissions Or SPBasePermissions.AddListItems
            End If

            'Check if ApplyStyleSheets right exists
            If rights = SPRights.ApplyStyleSheets Then
                webPermissions = webPermissions Or SPBasePermissions.ApplyStyleSheets
            End If

            'Check if ApplyThemeAndBorder right exists
            If rights = SPRights.ApplyThemeAndBorder Then
                webPermissions = webPermissions Or SPBasePermissions.ApplyThemeAndBorder
            End If

            'Check if BrowseDirectories right exists
            If rights = SPRights.BrowseDirectories Then
                webPermissions = webPermissions Or SPBasePermissions.BrowseDirectories
            End If

            'Check if BrowseUserInfo right exists
            If rights = SPRights.BrowseUserInfo Then
                webPermissions = webPermissions Or SPBasePermissions.BrowseUserInfo
            End If

            'Check if CancelCheckOut right exists
            If rights = SPRights.CancelCheckOut Then
                webPermissions = webPermissions Or SPBasePermissions.CancelCheckOut
            End If

            'Check if CreateSSCSite right exists
            If rights = SPRights.CreateSSCSite Then
                webPermissions = webPermissions Or SPBasePermissions.CreateSSCSite
            End If

            'Check if ManagePersonalViews right exists
            If rights = SPRights.ManagePersonalViews Then
                webPermissions = webPermissions Or SPBasePermissions.ManagePersonalViews
            End If

            'Check if ManageSubWebs right exists
            If rights = SPRights.ManageSubWebs Then
                webPermissions = webPermissions Or SPBasePermissions.ManageSubWebs
            End If

            'Check if UpdatePersonalWebParts right exists
            If rights = SPRights.UpdatePersonalWebParts Then
                webPermissions = webPermissions Or SPBasePermissions.UpdatePersonalWebParts
            End If

            'Check if ViewUsageData right exists
            If rights = SPRights.ViewUsageData Then
                webPermissions = webPermissions Or SPBasePermissions.ViewUsageData
            End If

            ' Any value that no test matched falls through to EmptyMask, including combinations of
            ' rights.
            Return webPermissions
        End Function

        ''' <summary>
        ''' get the complete permission list
        ''' </summary>
        ''' <param name="enumPermissions">permission</param>
        ''' <returns>The complete permission list</returns>
        ''' <remarks></remarks>
        Public Shared Function ToPermissionNames(ByVal enumPermissions As SPBasePermissionsComplete, Optional ByVal hidden As Boolean = False) As String

            ' Turns an SPBasePermissionsComplete value into one string of resource-text names. The
            ' empty, full and complete-full masks are caught first, and each is returned as a
            ' single name. Otherwise one resource string is appended for each set flag in a fixed
            ' order, with hidden flags added only when hidden is True. The last character of the
            ' joined text is then removed before the method returns.
            Dim perList As System.Text.StringBuilder
            perList = New StringBuilder()
            perList.AppendFormat(App.Resources.Decompressor.bfi(), DirectCast(App.Resources.Decompressor.bcp(), Object))
            perList.ToString(0, perList.Length)
            Dim list As String = String.Empty
            'Check for Master permission
            If enumPermissions = SPBasePermissionsComplete.EmptyMask Then

                ' The three early-return names use the same resource members that
                ' ParseCompletePermission maps back to EmptyMask, FullMask and FullMaskComplete.
                ' These three cases therefore round-trip through ParseCompletePermissions.
                list = App.Resources.Decompressor.bcn()
                Return list
            ElseIf (enumPermissions And SPBasePermissionsComplete.FullMask) = SPBasePermissionsComplete.FullMask Then

                ' FullMask is tested before FullMaskComplete, so a value containing both masks
                ' gets the FullMask name. The early returns also skip the trimming at the end of
                ' the method, so these strings come back whole.
                list = list + App.Resources.Decompressor.bcp()
                Return list
            ElseIf (enumPermissions And SPBasePermissionsComplete.FullMaskComplete) = SPBasePermissionsComplete.FullMaskComplete Then

                ' This test checks that the mask is contained in the value, not equal to it. Any
                ' extra bits set alongside FullMaskComplete are not named.
                list = list + App.Resources.Decompressor.bcq()
                Return list
            Else

                'Check if AddAndCustomizePages right exists
                If (enumPermissions And SPBasePermissionsComplete.AddAndCustomizePages) = SPBasePermissionsComplete.AddAndCustomizePages Then
                    ' Each flag test runs on its own, so names appear in the order of these
                    ' blocks, whatever the bit order. The names here come from resource members
                    ' other than the ones ParseCompletePermission compares against. Apart from the
                    ' three mask names, this text is therefore not guaranteed to parse back.
                    list = list + App.Resources.Decompressor.beo()
                End If

                'Check if AddDelPrivateWebParts right exists
                If (enumPermissions And SPBasePermissionsComplete.AddDelPrivateWebParts) = SPBasePermissionsComplete.AddDelPrivateWebParts Then
                    list = list + App.Resources.Decompressor.bep()
                End If

                'Check if AddListItems right exists
                If (enumPermissions And SPBasePermissionsComplete.AddListItems) = SPBasePermissionsComplete.AddListItems Then
                    list = list + App.Resources.Decompressor.bfj()
                End If

                'Check if ApplyStyleSheets right exists
                If (enumPermissions And SPBasePermissionsComplete.ApplyStyleSheets) = SPBasePermissionsComplete.ApplyStyleSheets Then
                    list = list + App.Resources.Decompressor.beq()
                End If

                'Check if ApplyThemeAndBorder right exists
                If (enumPermissions And SPBasePermissionsComplete.ApplyThemeAndBorder) = SPBasePermissionsComplete.ApplyThemeAndBorder Then
                    list = list + App.Resources.Decompressor.ber()
                End If

                'Check if ApproveItems right exists
                If (enumPermissions And SPBasePermissionsComplete.ApproveItems) = SPBasePermissionsComplete.ApproveItems Then
                    list = list + App.Resources.Decompressor.bfk()
                End If

                'Check if BrowseDirectories right exists
                If (enumPermissions And SPBasePermissionsComplete.BrowseDirectories) = SPBasePermissionsComplete.BrowseDirectories Then
                    list = list + App.Resources.Decompressor.bes()
                End If

                'Check if BrowseUserInfo right exists
                If (enumPermissions And SPBasePermissionsComplete.BrowseUserInfo) = SPBasePermissionsComplete.BrowseUserInfo Then
                    list = list + App.Resources.Decompressor.bet()
                End If

                'Check if CancelCheckOut right exists
                If (enumPermissions And SPBasePermissionsComplete.CancelCheckOut) = SPBasePermissionsComplete.CancelCheckOut Then
                    list = list + App.Resources.Decompressor.bfl()
                End If

                'Check if CreateAlerts right exists
                If (enumPermissions And SPBasePermissionsComplete.CreateAlerts) = SPBasePermissionsComplete.CreateAlerts Then
                    list = list + App.Resources.Decompressor.bfm()
                End If


                'Check if CreateGroups right exists
                If (enumPermissions And SPBasePermissionsComplete.CreateGroups) = SPBasePermissionsComplete.CreateGroups Then
                    list = list + App.Resources.Decompressor.beu()
                End If

                'Check if CreateSSCSite right exists
                If (enumPermissions And SPBasePermissionsComplete.CreateSSCSite) = SPBasePermissionsComplete.CreateSSCSite Then
                    list = list + App.Resources.Decompressor.bev()
                End If

                'Check if DeleteListItems right exists
                If (enumPermissions And SPBasePermissionsComplete.DeleteListItems) = SPBasePermissionsComplete.DeleteListItems Then
                    list = list + App.Resources.Decompressor.bfn()
                End If

                'Check if DeleteVersions right exists
                If (enumPermissions And SPBasePermissionsComplete.DeleteVersions) = SPBasePermissionsComplete.DeleteVersions Then
                    list = list + App.Resources.Decompressor.bfo()
                End If


                'Check if EditListItems right exists
                If (enumPermissions And SPBasePermissionsComplete.EditListItems) = SPBasePermissionsComplete.EditListItems Then
                    list = list + App.Resources.Decompressor.bfp()
                End If

                'Check if EditMyUserInfo right exists
                If (enumPermissions And SPBasePermissionsComplete.EditMyUserInfo) = SPBasePermissionsComplete.EditMyUserInfo Then
                    list = list + App.Resources.Decompressor.bew()
                End If


                'Check if EnumeratePermissions right exists
                If (enumPermissions And SPBasePermissionsComplete.EnumeratePermissions) = SPBasePermissionsComplete.EnumeratePermissions Then
                    list = list + App.Resources.Decompressor.bex()
                End If

                'Check if ManageAlerts right exists
                If (enumPermissions And SPBasePermissionsComplete.ManageAlerts) = SPBasePermissionsComplete.ManageAlerts Then
                    list = list + App.Resources.Decompressor.bey()
                End If


                'Check if ManageLists right exists
                If (enumPermissions And SPBasePermissionsComplete.ManageLists) = SPBasePermissionsComplete.ManageLists Then
                    list = list + App.Resources.Decompressor.bfq()
                End If


                'Check if ManagePermissions right exists
                If (enumPermissions And SPBasePermissionsComplete.ManagePermissions) = SPBasePermissionsComplete.ManagePermissions Then
                    list = list + App.Resources.Decompressor.bez()
                End If

                'Check if ManagePersonalViews right exists
                If (enumPermissions And SPBasePermissionsComplete.ManagePersonalViews) = SPBasePermissionsComplete.ManagePersonalViews Then
                    list = list + App.Resources.Decompressor.bfr()
                End If

                'Check if ManageSubWebs right exists
                If (enumPermissions And SPBasePermissionsComplete.ManageSubWebs) = SPBasePermissionsComplete.ManageSubWebs Then

                    list = list + App.Resources.Decompressor.bfa()
                End If

                'Check if ManageWeb right exists
                If (enumPermissions And SPBasePermissionsComplete.ManageWeb) = SPBasePermissionsComplete.ManageWeb Then
                    list = list + App.Resources.Decompressor.bfb()
                End If

                'Check if Open right exists
                If (enumPermissions And SPBasePermissionsComplete.Open) = SPBasePermissionsComplete.Open Then
                    ' Open uses a different resource member here than ToSitePermissionNames uses
                    ' for its open flag, so the two methods may spell this flag differently.
                    list = list + App.Resources.Decompressor.bfs()
                End If

                'Check if OpenItems right exists
                If (enumPermissions And SPBasePermissionsComplete.OpenItems) = SPBasePermissionsComplete.OpenItems Then
                    list = list + App.Resources.Decompressor.bft()
                End If

                'Check if UpdatePersonalWebParts right exists
                If (enumPermissions And SPBasePermissionsComplete.UpdatePersonalWebParts) = SPBasePermissionsComplete.UpdatePersonalWebParts Then
                    list = list + App.Resources.Decompressor.bfd()
                End If

                'Check if UseClientIntegration right exists
                If (enumPermissions And SPBasePermissionsComplete.UseClientIntegration) = SPBasePermissionsComplete.UseClientIntegration Then
                    list = list + App.Resources.Decompressor.bfe()
                End If

                'Check if UseRemoteAPIs right exists
                If (enumPermissions And SPBasePermissionsComplete.UseRemoteAPIs) = SPBasePermissionsComplete.UseRemoteAPIs Then
                    list = list + App.Resources.Decompressor.bff()
                End If

                'Check if ViewFormPages right exists
                If (enumPermissions And SPBasePermissionsComplete.ViewFormPages) = SPBasePermissionsComplete.ViewFormPages Then
                    list = list + App.Resources.Decompressor.bfu()
                End If

                'Check if ViewListItems right exists
                If (enumPermissions And SPBasePermissionsComplete.ViewListItems) = SPBasePermissionsComplete.ViewListItems Then
                    list = list + App.Resources.Decompressor.bfv()
                End If

                'Check if ViewPages right exists
                If (enumPermissions And SPBasePermissionsComplete.ViewPages) = SPBasePermissionsComplete.ViewPages Then
                    list = list + App.Resources.Decompressor.bfg()
                End If

                'Check if ViewUsageData right exists
                If (enumPermissions And SPBasePermissionsComplete.ViewUsageData) = SPBasePermissionsComplete.ViewUsageData Then
                    list = list + App.Resources.Decompressor.bfh()
                End If


                'Check if ViewVersions right exists
                If (enumPermissions And SPBasePermissionsComplete.ViewVersions) = SPBasePermissionsComplete.ViewVersions Then
                    list = list + App.Resources.Decompressor.bfw()
                End If


                ' Hidden flags are named only when asked for. With hidden False, any hidden bits
                ' in the value are left out of the text without notice.
                If (hidden = True) Then

                    'Enumerate permissions
                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission1) = SPBasePermissionsComplete.HiddenEnumeratePermission1 Then
                        ' Hidden names always follow all the visible names and are added in the
                        ' order of this block.
                        list = list + App.Resources.Decompressor.bfx()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission2) = SPBasePermissionsComplete.HiddenEnumeratePermission2 Then
                        list = list + App.Resources.Decompressor.bfy()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission3) = SPBasePermissionsComplete.HiddenEnumeratePermission3 Then
                        list = list + App.Resources.Decompressor.bfz()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission4) = SPBasePermissionsComplete.HiddenEnumeratePermission4 Then
                        list = list + App.Resources.Decompressor.bga()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission5) = SPBasePermissionsComplete.HiddenEnumeratePermission5 Then
                        list = list + App.Resources.Decompressor.bgb()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission6) = SPBasePermissionsComplete.HiddenEnumeratePermission6 Then
                        list = list + App.Resources.Decompressor.bgc()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission7) = SPBasePermissionsComplete.HiddenEnumeratePermission7 Then
                        list = list + App.Resources.Decompressor.bgd()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission8) = SPBasePermissionsComplete.HiddenEnumeratePermission8 Then
                        list = list + App.Resources.Decompressor.bge()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission9) = SPBasePermissionsComplete.HiddenEnumeratePermission9 Then
                        list = list + App.Resources.Decompressor.bgf()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission10) = SPBasePermissionsComplete.HiddenEnumeratePermission10 Then
                        list = list + App.Resources.Decompressor.bgg()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission11) = SPBasePermissionsComplete.HiddenEnumeratePermission11 Then
                        list = list + App.Resources.Decompressor.bgh()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission12) = SPBasePermissionsComplete.HiddenEnumeratePermission12 Then
                        list = list + App.Resources.Decompressor.bgi()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission13) = SPBasePermissionsComplete.HiddenEnumeratePermission13 Then
                        list = list + App.Resources.Decompressor.bgj()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission14) = SPBasePermissionsComplete.HiddenEnumeratePermission14 Then
                        list = list + App.Resources.Decompressor.bgk()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission15) = SPBasePermissionsComplete.HiddenEnumeratePermission15 Then
                        list = list + App.Resources.Decompressor.bgl()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission16) = SPBasePermissionsComplete.HiddenEnumeratePermission16 Then
                        list = list + App.Resources.Decompressor.bgm()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission17) = SPBasePermissionsComplete.HiddenEnumeratePermission17 Then
                        list = list + App.Resources.Decompressor.bgn()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission18) = SPBasePermissionsComplete.HiddenEnumeratePermission18 Then
                        list = list + App.Resources.Decompressor.bgo()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission19) = SPBasePermissionsComplete.HiddenEnumeratePermission19 Then
                        list = list + App.Resources.Decompressor.bgp()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission20) = SPBasePermissionsComplete.HiddenEnumeratePermission20 Then
                        list = list + App.Resources.Decompressor.bgq()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenEnumeratePermission21) = SPBasePermissionsComplete.HiddenEnumeratePermission21 Then
                        list = list + App.Resources.Decompressor.bgr()
                    End If

                    ' The hidden manage-lists bit is tested separately from the visible
                    ' ManageLists flag, so a value can produce both names.
                    If (enumPermissions And SPBasePermissionsComplete.HiddenManageLists) = SPBasePermissionsComplete.HiddenManageLists Then
                        list = list + App.Resources.Decompressor.bgs()
                    End If

                    'Open
                    If (enumPermissions And SPBasePermissionsComplete.HiddenOpen1) = SPBasePermissionsComplete.HiddenOpen1 Then
                        ' There are three hidden open bits, each tested on its own.
                        list = list + App.Resources.Decompressor.bgt()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenOpen2) = SPBasePermissionsComplete.HiddenOpen2 Then
                        list = list + App.Resources.Decompressor.bgu()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenOpen3) = SPBasePermissionsComplete.HiddenOpen3 Then
                        list = list + App.Resources.Decompressor.bgv()
                    End If

                    'UseClientIntegration
                    If (enumPermissions And SPBasePermissionsComplete.HiddenUseClientIntegration1) = SPBasePermissionsComplete.HiddenUseClientIntegration1 Then
                        ' There are five hidden client-integration bits, each named separately.
                        list = list + App.Resources.Decompressor.bgw()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenUseClientIntegration2) = SPBasePermissionsComplete.HiddenUseClientIntegration2 Then
                        list = list + App.Resources.Decompressor.bgx()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenUseClientIntegration3) = SPBasePermissionsComplete.HiddenUseClientIntegration3 Then
                        list = list + App.Resources.Decompressor.bgy()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenUseClientIntegration4) = SPBasePermissionsComplete.HiddenUseClientIntegration4 Then
                        list = list + App.Resources.Decompressor.bgz()
                    End If

                    If (enumPermissions And SPBasePermissionsComplete.HiddenUseClientIntegration5) = SPBasePermissionsComplete.HiddenUseClientIntegration5 Then
                        list = list + App.Resources.Decompressor.bha()
                    End If


                End If


            End If


            Dim strWithOutspace As String = String.Empty
            Dim i As Integer = 0


            ' Copies characters 0 through Length-2, which drops the final one. A 10-character list
            ' gives indices 0 to 8, so 9 characters are kept. An empty list gives an upper bound
            ' of -2, so the loop never runs and an empty string is returned.
            For i = 0 To list.Length - 2 'drop the last character
                strWithOutspace += list(i)
            Next

            ' The result is the untrimmed mask name from an early return, an empty string when no
            ' flag matched, or the joined names without their last character.
            Return strWithOutspace
        End Function


        ''' <summary>
        ''' Builds names the same way for a SitePermissions value. An exact FullMask returns the
        ''' full-mask name untrimmed. Otherwise one resource string is appended for each set flag
        ''' and the last character is dropped. There is no empty-mask shortcut. The method is
        ''' Private and not Shared, so only an instance of this class can call it.
        ''' </summary>
        Private Function ToSitePermissionNames(ByVal enumPermissions As SitePermissions) As String

            Dim perList As String = String.Empty


            ' Unlike ToPermissionNames, this compares FullMask by equality. A value with every
            ' FullMask bit plus any other bit is spelled out flag by flag instead.
            If enumPermissions = SitePermissions.FullMask Then
                perList = App.Resources.Decompressor.bcp()
                Return perList

            Else
                    ' Most flags call the same resource members as the matching flags in
                    ' ToPermissionNames, so the two methods give the same names for them. The open
                    ' flag is the exception.
                    If (enumPermissions And SitePermissions.AddAndCustomizePages) = SitePermissions.AddAndCustomizePages Then
                        perList = perList + App.Resources.Decompressor.beo()

                    End If

                    If (enumPermissions And SitePermissions.AddDelPrivateWebParts) = SitePermissions.AddDelPrivateWebParts Then
                        perList = perList + App.Resources.Decompressor.bep()

                    End If

                    If (enumPermissions And SitePermissions.ApplyStyleSheets) = SitePermissions.ApplyStyleSheets Then
                        perList = perList + App.Resources.Decompressor.beq()

                    End If

                    If (enumPermissions And SitePermissions.ApplyThemeAndBorder) = SitePermissions.ApplyThemeAndBorder Then
                        perList = perList + App.Resources.Decompressor.ber()

                    End If

                    If (enumPermissions And SitePermissions.BrowseDirectories) = SitePermissions.BrowseDirectories Then
                        perList = perList + App.Resources.Decompressor.bes()

                    End If

                    If (enumPermissions And SitePermissions.BrowseUserInfo) = SitePermissions.BrowseUserInfo Then
                        perList = perList + App.Resources.Decompressor.bet()

                    End If

                    If (enumPermissions And SitePermissions.CreateGroups) = SitePermissions.CreateGroups Then
                        perList = perList + App.Resources.Decompressor.beu()

                    End If

                    If (enumPermissions And SitePermissions.CreateSSCSite) = SitePermissions.CreateSSCSite Then
                        perList = perList + App.Resources.Decompressor.bev()

                    End If

                    If (enumPermissions And SitePermissions.EditMyUserInfo) = SitePermissions.EditMyUserInfo Then
                        perList = perList + App.Resources.Decompressor.bew()

                    End If

                    If (enumPermissions And SitePermissions.EnumeratePermissions) = SitePermissions.EnumeratePermissions Then
                        perList = perList + App.Resources.Decompressor.bex()

                    End If

                    If (enumPermissions And SitePermissions.ManageAlerts) = SitePermissions.ManageAlerts Then
                        perList = perList + App.Resources.Decompressor.bey()

                    End If


                    If (enumPermissions And SitePermissions.ManagePermissions) = SitePermissions.ManagePermissions Then
                        perList = perList + App.Resources.Decompressor.bez()

                    End If

                    If (enumPermissions And SitePermissions.ManageSubWebs) = SitePermissions.ManageSubWebs Then
                        perList = perList + App.Resources.Decompressor.bfa()

                    End If

                    If (enumPermissions And SitePermissions.ManageWeb) = SitePermissions.ManageWeb Then
                        perList = perList + App.Resources.Decompressor.bfb()

                    End If

                    ' This member differs from the one ToPermissionNames uses for Open.
                    If (enumPermissions And SitePermissions.open) = SitePermissions.open Then
                        perList = perList + App.Resources.Decompressor.bfc()

                    End If

                    If (enumPermissions And SitePermissions.UpdatePersonalWebParts) = SitePermissions.UpdatePersonalWebParts Then
                        perList = perList + App.Resources.Decompressor.bfd()


                    End If

                    If (enumPermissions And SitePermissions.UseClientIntegration) = SitePermissions.UseClientIntegration Then
                        perList = perList + App.Resources.Decompressor.bfe()


                    End If

                    If (enumPermissions And SitePermissions.UseRemoteAPIs) = SitePermissions.UseRemoteAPIs Then
                        perList = perList + App.Resources.Decompressor.bff()


                    End If

                    If (enumPermissions And SitePermissions.ViewPages) = SitePermissions.ViewPages Then
                        perList = perList + App.Resources.Decompressor.bfg()


                    End If

                    If (enumPermissions And SitePermissions.ViewUsageData) = SitePermissions.ViewUsageData Then
                        perList = perList + App.Resources.Decompressor.bfh()


                    End If

            End If

            Dim strWithOutspace As String = String.Empty
            Dim i As Integer = 0


            ' This is the same trimming as in ToPermissionNames. An empty perList makes the upper
            ' bound -2, so an empty string is returned.
            For i = 0 To perList.Length - 2 'drop the last character
                strWithOutspace = strWithOutspace + perList(i)
            Next
            Return strWithOutspace

        End Function

        ''' <summary>
        ''' Does the reverse of ToPermissionNames. It splits the input on a resource-defined
        ''' delimiter, parses each token with ParseCompletePermission and ORs the results into one
        ''' mask, returned as ULong. Unknown tokens add nothing, so a list that is only partly
        ''' recognised still yields the flags of the names it does know. The hidden argument is
        ''' passed through, so hidden names are accepted only when the caller asks.
        ''' </summary>
        Public Shared Function ParseCompletePermissions(ByVal strPermissions As String, Optional ByVal hidden As Boolean = False) As ULong

            Dim permission As SPBasePermissionsComplete = SPBasePermissionsComplete.EmptyMask

            Try
                Dim iCount As Integer = 0
                Dim strPermissionList() As String

                ' This is the Visual Basic runtime Split. Tokens are not trimmed, so a space next
                ' to a delimiter becomes part of the token and stops it from matching.
                strPermissionList = Split(strPermissions, App.Resources.Decompressor.bel())

                ' Repeated names do no harm, because ORing the same flag twice leaves the mask
                ' unchanged. Example: a list with the ViewPages token twice and the Open token
                ' once gives ViewPages Or Open.
                For iCount = 0 To strPermissionList.Length - 1
                    permission = permission Or ParseCompletePermission(strPermissionList(iCount), hidden)
                Next
            Catch ex As Exception
                ' Any exception throws away the flags gathered so far and resets the mask to
                ' EmptyMask. The caller gets all of the flags or none of them, never a partial
                ' mask.
                permission = SPBasePermissionsComplete.EmptyMask

                ' The failure is logged with two fixed resource strings and the exception message.
                ' Unlike in ParseVersion, the input string is not included.
                Global.Logging.LogManager.GetInstance().WriteToLog(App.Resources.Decompressor.bem(), App.Resources.Decompressor.ben(),
                                                          ex.Message)
            End Try

            ' CULng gives the caller the enum's underlying value as an unsigned 64-bit number.
            Return CULng(permission)
        End Function

        ''' <summary>
        ''' Matches one token against a fixed list of resource strings and returns the flag for the
        ''' first match, as ULong. A match can also give the full or complete-full mask. Matching
        ''' uses the Visual Basic = operator, so the whole string must match under the file's Option
        ''' Compare setting. A token that matches no resource string returns EmptyMask.
        ''' </summary>
        Public Shared Function ParseCompletePermission(ByVal strPermission As String, Optional ByVal hidden As Boolean = False) As ULong

            Dim permission As SPBasePermissionsComplete = SPBasePermissionsComplete.EmptyMask

            If strPermission = App.Resources.Decompressor.bbx() Then
                permission = permission Or SPBasePermissionsComplete.AddAndCustomizePages
            ElseIf strPermission = App.Resources.Decompressor.bby() Then
                permission = permission Or SPBasePermissionsComplete.AddDelPrivateWebParts
            ElseIf strPermission = App.Resources.Decompressor.bbz() Then
                permission = permission Or SPBasePermissionsComplete.AddListItems
            ElseIf strPermission = App.Resources.Decompressor.bca() Then
                permission = permission Or SPBasePermissionsComplete.ApplyStyleSheets
            ElseIf strPermission = App.Resources.Decompressor.bcb() Then
                permission = permission Or SPBasePermissionsComplete.ApplyThemeAndBorder
            ElseIf strPermission = App.Resources.Decompressor.bcc() Then
                permission = permission Or SPBasePermissionsComplete.ApproveItems
            ElseIf strPermission = App.Resources.Decompressor.bcd() Then
                permission = permission Or SPBasePermissionsComplete.BrowseDirectories
            ElseIf strPermission = App.Resources.Decompressor.bce() Then
                permission = permission Or SPBasePermissionsComplete.BrowseUserInfo
            ElseIf strPermission = App.Resources.Decompressor.bcf() Then
                permission = permission Or SPBasePermissionsComplete.CancelCheckOut
            ElseIf strPermission = App.Resources.Decompressor.bcg() Then
                permission = permission Or SPBasePermissionsComplete.CreateAlerts
            ElseIf strPermission = App.Resources.Decompressor.bch() Then
                permission = permission Or SPBasePermissionsComplete.CreateGroups
            ElseIf strPermission = App.Resources.Decompressor.bci() Then
                permission = permission Or SPBasePermissionsComplete.CreateSSCSite
            ElseIf strPermission = App.Resources.Decompressor.bcj() Then
                permission = permission Or SPBasePermissionsComplete.DeleteListItems
            ElseIf strPermission = App.Resources.Decompressor.bck() Then
                permission = permission Or SPBasePermissionsComplete.DeleteVersions
            ElseIf strPermission = App.Resources.Decompressor.bcl() Then
                permission = permission Or SPBasePermissionsComplete.EditListItems
            ElseIf strPermission = App.Resources.Decompressor.bcm() Then
                permission = permission Or SPBasePermissionsComplete.EditMyUserInfo
            ElseIf strPermission = App.Resources.Decompressor.bcn() Then
                ' ORing EmptyMask into a variable that starts as EmptyMask leaves it unchanged.
                ' The empty-mask name therefore gives the same result as an unrecognised token.
                permission = permission Or SPBasePermissionsComplete.EmptyMask
            ElseIf strPermission = App.Resources.Decompressor.bco() Then
                permission = permission Or SPBasePermissionsComplete.EnumeratePermissions
            ElseIf strPermission = App.Resources.Decompressor.bcp() Then
                ' The two full masks are returned whole. Their names are the ones
                ' ToPermissionNames produces for these masks, so they round-trip.
                permission = permission Or SPBasePermissionsComplete.FullMask
            ElseIf strPermission = App.Resources.Decompressor.bcq() Then
                permission = permission Or SPBasePermissionsComplete.FullMaskComplete
            ElseIf strPermission = App.Resources.Decompressor.bcr() Then
                permission = permission Or SPBasePermissionsComplete.ManageAlerts
            ElseIf strPermission = App.Resources.Decompressor.bcs() Then
                permission = permission Or SPBasePermissionsComplete.ManageLists
            ElseIf strPermission = App.Resources.Decompressor.bct() Then
                permission = permission Or SPBasePermissionsComplete.ManagePermissions
            ElseIf strPermission = App.Resources.Decompressor.bcu() Then
                permission = permission Or SPBasePermissionsComplete.ManagePersonalViews
            ElseIf strPermission = App.Resources.Decompressor.bcv() Then
                permission = permission Or SPBasePermissionsComplete.ManageSubWebs
            ElseIf strPermission = App.Resources.Decompressor.bcw() Then
                permission = permission Or SPBasePermissionsComplete.ManageWeb
            ElseIf strPermission = App.Resources.Decompressor.bcx() Then
                permission = permission Or SPBasePermissionsComplete.Open
            ElseIf strPermission = App.Resources.Decompressor.bcy() Then
                permission = permission Or SPBasePermissionsComplete.OpenItems
            ElseIf strPermission = App.Resources.Decompressor.bcz() Then
                permission = permission Or SPBasePermissionsComplete.UpdatePersonalWebParts
            ElseIf strPermission = App.Resources.Decompressor.bda() Then
                permission = permission Or SPBasePermissionsComplete.UseClientIntegration
            ElseIf strPermission = App.Resources.Decompressor.bdb() Then
                permission = permission Or SPBasePermissionsComplete.UseRemoteAPIs
            ElseIf strPermission = App.Resources.Decompressor.bdc() Then
                permission = permission Or SPBasePermissionsComplete.ViewFormPages
            ElseIf strPermission = App.Resources.Decompressor.bdd() Then
                permission = permission Or SPBasePermissionsComplete.ViewListItems
            ElseIf strPermission = App.Resources.Decompressor.bde() Then
                permission = permission Or SPBasePermissionsComplete.ViewPages
            ElseIf strPermission = App.Resources.Decompressor.bdf() Then
                permission = permission Or SPBasePermissionsComplete.ViewUsageData
            ElseIf strPermission = App.Resources.Decompressor.bdg() Then
                permission = permission Or SPBasePermissionsComplete.ViewVersions
            ElseIf hidden = True Then
                ' Hidden names are checked only when hidden is True and no visible name matched.
                ' With hidden False, these tokens fall through and return EmptyMask.
                If strPermission = App.Resources.Decompressor.bdh() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission1
                ElseIf strPermission = App.Resources.Decompressor.bdi() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission2
                ElseIf strPermission = App.Resources.Decompressor.bdj() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission3
                ElseIf strPermission = App.Resources.Decompressor.bdk() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission4
                ElseIf strPermission = App.Resources.Decompressor.bdl() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission5
                ElseIf strPermission = App.Resources.Decompressor.bdm() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission6
                ElseIf strPermission = App.Resources.Decompressor.bdn() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission7
                ElseIf strPermission = App.Resources.Decompressor.bdo() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission8
                ElseIf strPermission = App.Resources.Decompressor.bdp() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission9
                ElseIf strPermission = App.Resources.Decompressor.bdq() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission10
                ElseIf strPermission = App.Resources.Decompressor.bdr() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission11
                ElseIf strPermission = App.Resources.Decompressor.bds() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission12
                ElseIf strPermission = App.Resources.Decompressor.bdt() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission13
                ElseIf strPermission = App.Resources.Decompressor.bdu() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission14
                ElseIf strPermission = App.Resources.Decompressor.bdv() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission15
                ElseIf strPermission = App.Resources.Decompressor.bdw() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission16
                ElseIf strPermission = App.Resources.Decompressor.bdx() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission17
                ElseIf strPermission = App.Resources.Decompressor.bdy() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission18
                ElseIf strPermission = App.Resources.Decompressor.bdz() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission19
                ElseIf strPermission = App.Resources.Decompressor.bea() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission20
                ElseIf strPermission = App.Resources.Decompressor.beb() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission21
                ElseIf strPermission = App.Resources.Decompressor.bdv() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission15
                ElseIf strPermission = App.Resources.Decompressor.bdw() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission16
                ElseIf strPermission = App.Resources.Decompressor.bdx() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenEnumeratePermission17
                ElseIf strPermission = App.Resources.Decompressor.bec() Then
                    ' The hidden manage-lists name maps to its own flag, separate from the visible
                    ' ManageLists.
                    permission = permission Or SPBasePermissionsComplete.HiddenManageLists
                ElseIf strPermission = App.Resources.Decompressor.bed() Then
                    ' Each of the three hidden open names maps to its own flag.
                    permission = permission Or SPBasePermissionsComplete.HiddenOpen1
                ElseIf strPermission = App.Resources.Decompressor.bee() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenOpen2
                ElseIf strPermission = App.Resources.Decompressor.bef() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenOpen3
                ElseIf strPermission = App.Resources.Decompressor.beg() Then
                    ' Each of the five hidden client-integration names maps to its own flag.
                    permission = permission Or SPBasePermissionsComplete.HiddenUseClientIntegration1
                ElseIf strPermission = App.Resources.Decompressor.beh() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenUseClientIntegration2
                ElseIf strPermission = App.Resources.Decompressor.bei() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenUseClientIntegration3
                ElseIf strPermission = App.Resources.Decompressor.bej() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenUseClientIntegration4
                ElseIf strPermission = App.Resources.Decompressor.bek() Then
                    permission = permission Or SPBasePermissionsComplete.HiddenUseClientIntegration5
                End If


            End If


            ' The ElseIf chain runs at most one assignment, so the result is either EmptyMask or
            ' the single enum member that matched. ParseCompletePermissions combines these single
            ' results with OR.
            Return permission

        End Function

#End Region

    End Class
End Namespace
