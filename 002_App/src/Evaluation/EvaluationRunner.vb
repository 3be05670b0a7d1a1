Imports Microsoft.VisualBasic.CompilerServices
Imports App.Localization

Namespace Evaluation
    Public Class EvaluationRunner
        Public Shared Function RunEvaluation(Optional ByVal e As Boolean = False, Optional ByVal h As Boolean = True) As Boolean

            ' Stays False unless a valid licence type is reached, so a missing component or any
            ' exception makes the caller deny use.
            Dim isAllowed As Boolean = False
            Try

                Dim evalType As Integer
                Dim licenseObject As Object = Nothing
                licenseObject = CreateObject(StringTable.DecodeTextAt57110())
                If Not licenseObject Is Nothing Then
                    CallByName(licenseObject, StringTable.DecodeTextAt8154(), CallType.Method, Application2.CredentialResolver.ResolveCredential())
                    CallByName(licenseObject, StringTable.DecodeTextAt7866(), CallType.Let, Application2.Options.ProductCode)
                    CallByName(licenseObject, StringTable.DecodeTextAt55210(), CallType.Let, Application2.Options.SerialNumber)
                    CallByName(licenseObject, StringTable.DecodeTextAt6792(), CallType.Let, Application2.Options.ActivationCode)
                    Dim licenseFileArgs As Object() = {Application2.Options.LicenseFilePath}
                    Dim licenseFileCopyBack As Boolean() = {True}
                    ' The component may rewrite the licence file path it is given; the path is
                    ' stored back only when the copy-back flag is still set after the call.
                    NewLateBinding.LateCall(licenseObject, Nothing, StringTable.DecodeTextAt5988(), licenseFileArgs, Nothing, Nothing, licenseFileCopyBack, True)
                    If licenseFileCopyBack(0) Then
                        Application2.Options.LicenseFilePath = CStr(licenseFileArgs(0))
                    End If
                    CallByName(licenseObject, StringTable.DecodeTextAt27654(), CallType.Method, Application2.Options.ProductTitle())
                    ' With e set, the type is only read from the component without validating; a
                    ' zero result falls back to the type stored in the options.
                    If e = True Then
                        evalType = CInt(CallByName(licenseObject, StringTable.DecodeTextAt4602(), CallType.Get))
                        If evalType = 0 Then
                            evalType = Application2.Options.EvaluationType
                        End If
                    Else
                        ' The third argument is 0 when h is True and 1 otherwise.
                        Dim validateArgs As Object() = {Application2.Options.SerialNumber, Application2.Options.ActivationCode, IIf(h = True, 0, 1)}
                        ' Serial number and activation code may be rewritten by the validation
                        ' call and are written back below; the third argument is never copied
                        ' back.
                        Dim validateCopyBack As Boolean() = {True, True, False}
                        Dim validateResult As Object = NewLateBinding.LateGet(licenseObject, Nothing, StringTable.DecodeTextAt3862(), validateArgs, Nothing, Nothing, validateCopyBack)
                        If validateCopyBack(0) Then
                            Application2.Options.SerialNumber = CStr(validateArgs(0))
                        End If
                        If validateCopyBack(1) Then
                            Application2.Options.ActivationCode = CStr(validateArgs(1))
                        End If
                        evalType = CInt(validateResult)
                    End If
                    Application2.Options.EvaluationType = evalType
                    Application2.Options.IsEvaluationExpired = CBool(CallByName(licenseObject, StringTable.DecodeTextAt52170(), CallType.Get))
                    ' Invalid always denies use, the two trial types are allowed only while the
                    ' component reports them as not expired, and any other type is allowed.
                    If Application2.Options.EvaluationType = Pelvera.SPListM.EvalTypeEnum.Invalid Then
                        isAllowed = False
                    ElseIf Application2.Options.EvaluationType = Pelvera.SPListM.EvalTypeEnum.Trial Or Application2.Options.EvaluationType = Pelvera.SPListM.EvalTypeEnum.ExtendedTrial Then
                        If Not CallByName(licenseObject, StringTable.DecodeTextAt52170(), CallType.Get) Then
                            isAllowed = True
                        End If
                    Else
                        isAllowed = True
                    End If
                    ' These texts are copied into the options even when use is denied, so they can
                    ' still be shown.
                    Application2.Options.LicensedTo = CStr(CallByName(licenseObject, StringTable.DecodeTextAt3180(), CallType.Get))
                    Application2.Options.LicensedCompany = CStr(CallByName(licenseObject, StringTable.DecodeTextAt2200(), CallType.Get))
                    Application2.Options.LicenseEdition = CStr(CallByName(licenseObject, StringTable.DecodeTextAt50702(), CallType.Get))
                    Application2.Options.ExpiryText = CStr(CallByName(licenseObject, StringTable.DecodeTextAt1160(), CallType.Get))
                    Application2.Options.RemainingDays = CStr(CallByName(licenseObject, StringTable.DecodeTextAt638(), CallType.Get))
                    Application2.Options.AllowedDays = CStr(CallByName(licenseObject, StringTable.DecodeTextAt314(), CallType.Get))
                    Application2.Options.TitleText = CStr(StringTable.DecodeTextAt0() & CallByName(licenseObject, StringTable.DecodeTextAt638(), CallType.Get) & StringTable.DecodeTextAt74742() & Application2.Options.ProductCode & StringTable.TextAt302Len2())
                    Application2.Options.StatusText = CStr(StringTable.DecodeTextAt21112() & CallByName(licenseObject, StringTable.DecodeTextAt314(), CallType.Get) & StringTable.DecodeTextAt73244() & CallByName(licenseObject, StringTable.DecodeTextAt638(), CallType.Get) & StringTable.DecodeTextAt73086())
                    licenseObject = Nothing
                Else

                    ' A missing component and a failed call below show the same error message.
                    MessageBox.Show(StringTable.DecodeTextAt72330(), Application2.Options.ProductTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Catch ex As Exception
                MessageBox.Show(StringTable.DecodeTextAt72330(), Application2.Options.ProductTitle(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Return isAllowed


        End Function

    End Class
End Namespace
