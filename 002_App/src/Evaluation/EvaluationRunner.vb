' Builds a late-bound component from a ProgID held in StringTable, hands it a credential and the
' product's code, key, activation code, licence file path and title, then reads an evaluation type
' and licence details back into the shared ProductInfo state. ProductInfo fields serve as both
' inputs and outputs, because the component may rewrite the key, activation code and file path
' through ByRef copy-back. The Boolean result tells the caller whether the current licence state
' lets the product run. If the component cannot be created, or any call throws, an error message
' box is shown.
Imports Microsoft.VisualBasic.CompilerServices
Imports App.Localization

Namespace Evaluation
    Public Class EvaluationRunner
        ''' <summary>
        ''' When e is True, the type already held by the component is read; otherwise the key and
        ''' activation code are validated. h picks the third validation argument: 0 when True, 1
        ''' when False. The result stays False unless a branch below sets isAllowed.
        ''' </summary>
        Public Shared Function RunEvaluation(Optional ByVal e As Boolean = False, Optional ByVal h As Boolean = True) As Boolean

            Dim isAllowed As Boolean = False
            Try

                Dim evalType As Integer
                Dim licenseObject As Object = Nothing
                licenseObject = CreateObject(StringTable.DecodeTextAt57110())
                If Not licenseObject Is Nothing Then
                    ' Every member name comes from StringTable, so the component's interface is
                    ' only resolved at runtime, and a missing member throws into the Catch.
                    CallByName(licenseObject, StringTable.DecodeTextAt8154(), CallType.Method, Application2.CredentialResolver.ResolveCredential())
                    CallByName(licenseObject, StringTable.DecodeTextAt7866(), CallType.Let, App.Core.ProductInfo.ProductCode)
                    CallByName(licenseObject, StringTable.DecodeTextAt55210(), CallType.Let, App.Core.ProductInfo.LicenseKey)
                    CallByName(licenseObject, StringTable.DecodeTextAt6792(), CallType.Let, App.Core.ProductInfo.ActivationCode)
                    Dim licenseFileArgs As Object() = {App.Core.ProductInfo.LicenseFilePath}
                    Dim licenseFileCopyBack As Boolean() = {True}
                    ' The copy-back flag asks the binder to write argument 0 back when the
                    ' parameter is ByRef. The flag stays True only then, and only in that case is
                    ' the returned path stored.
                    NewLateBinding.LateCall(licenseObject, Nothing, StringTable.DecodeTextAt5988(), licenseFileArgs, Nothing, Nothing, licenseFileCopyBack, True)
                    If licenseFileCopyBack(0) Then
                        App.Core.ProductInfo.LicenseFilePath = CStr(licenseFileArgs(0))
                    End If
                    CallByName(licenseObject, StringTable.DecodeTextAt27654(), CallType.Method, App.Core.ProductInfo.FullTitle)
                    If e = True Then
                        evalType = CInt(CallByName(licenseObject, StringTable.DecodeTextAt4602(), CallType.Get))
                        ' A zero from the component falls back to the stored type. For example, if
                        ' the component reports 0 and ProductInfo holds 2, then 2 is kept.
                        If evalType = 0 Then
                            evalType = App.Core.ProductInfo.EvalType
                        End If
                    Else
                        Dim validateArgs As Object() = {App.Core.ProductInfo.LicenseKey, App.Core.ProductInfo.ActivationCode, IIf(h = True, 0, 1)}
                        ' Key and activation code may be copied back; the mode flag is passed by
                        ' value.
                        Dim validateCopyBack As Boolean() = {True, True, False}
                        Dim validateResult As Object = NewLateBinding.LateGet(licenseObject, Nothing, StringTable.DecodeTextAt3862(), validateArgs, Nothing, Nothing, validateCopyBack)
                        If validateCopyBack(0) Then
                            App.Core.ProductInfo.LicenseKey = CStr(validateArgs(0))
                        End If
                        If validateCopyBack(1) Then
                            App.Core.ProductInfo.ActivationCode = CStr(validateArgs(1))
                        End If
                        evalType = CInt(validateResult)
                    End If
                    App.Core.ProductInfo.EvalType = evalType
                    App.Core.ProductInfo.IsEvaluationExpired = CBool(CallByName(licenseObject, StringTable.DecodeTextAt52170(), CallType.Get))
                    ' Expired denies. Eval or NFRLicense allows only while the expiry property
                    ' reads False. Any other type allows.
                    If App.Core.ProductInfo.EvalType = Pelvera.SPListM.EvalTypeEnum.Expired Then
                        isAllowed = False
                    ElseIf App.Core.ProductInfo.EvalType = Pelvera.SPListM.EvalTypeEnum.Eval Or App.Core.ProductInfo.EvalType = Pelvera.SPListM.EvalTypeEnum.NFRLicense Then
                        ' The expiry property is fetched again here rather than reusing the stored
                        ' IsEvaluationExpired.
                        If Not CallByName(licenseObject, StringTable.DecodeTextAt52170(), CallType.Get) Then
                            isAllowed = True
                        End If
                    Else
                        isAllowed = True
                    End If
                    App.Core.ProductInfo.LicensedTo = CStr(CallByName(licenseObject, StringTable.DecodeTextAt3180(), CallType.Get))
                    App.Core.ProductInfo.LicensedCompany = CStr(CallByName(licenseObject, StringTable.DecodeTextAt2200(), CallType.Get))
                    App.Core.ProductInfo.LicenseEdition = CStr(CallByName(licenseObject, StringTable.DecodeTextAt50702(), CallType.Get))
                    App.Core.ProductInfo.ExpiryText = CStr(CallByName(licenseObject, StringTable.DecodeTextAt1160(), CallType.Get))
                    App.Core.ProductInfo.RemainingDays = CStr(CallByName(licenseObject, StringTable.DecodeTextAt638(), CallType.Get))
                    App.Core.ProductInfo.AllowedDays = CStr(CallByName(licenseObject, StringTable.DecodeTextAt314(), CallType.Get))
                    ' Title and status join StringTable fragments with the remaining and allowed
                    ' day counts, which are read from the component again.
                    App.Core.ProductInfo.TitleText = CStr(StringTable.DecodeTextAt0() & CallByName(licenseObject, StringTable.DecodeTextAt638(), CallType.Get) & StringTable.DecodeTextAt74742() & App.Core.ProductInfo.ProductCode & StringTable.TextAt302Len2())
                    App.Core.ProductInfo.StatusText = CStr(StringTable.DecodeTextAt21112() & CallByName(licenseObject, StringTable.DecodeTextAt314(), CallType.Get) & StringTable.DecodeTextAt73244() & CallByName(licenseObject, StringTable.DecodeTextAt638(), CallType.Get) & StringTable.DecodeTextAt73086())
                    licenseObject = Nothing
                Else

                    MessageBox.Show(StringTable.DecodeTextAt72330(), App.Core.ProductInfo.FullTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Catch ex As Exception
                ' isAllowed keeps whatever value it had when the exception occurred, so a failure
                ' after the decision above still returns that decision.
                MessageBox.Show(StringTable.DecodeTextAt72330(), App.Core.ProductInfo.FullTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Return isAllowed


        End Function

    End Class
End Namespace
