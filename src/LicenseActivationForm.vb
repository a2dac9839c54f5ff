' Runs a dialog where the user enters a license code. A typed code, or one taken from the
' clipboard when the dialog is shown, goes through mLicensing.d, and a result of
' ActivationStatus.a leads to Unlock, which applies the code with mLicensing.j, shows an HTML
' thank-you message and closes the form. mUnlockSuccessful is set only on that path, and
' FormClosing uses it to refuse an OK close until an unlock has happened. For any other result,
' the Unlock button handler picks a follow-up message or offer from the session's edition and the
' shape of the code, while the Close button checks the typed code once before a second click
' really closes.
Imports Tellenia.Stdlw

Partial Friend Class LicenseActivationForm
    ''' <summary>
    ''' Filled once in the constructor from AppContext3.Instance.Licensing and read afresh through
    ''' its License property by every check, so each check sees the current license state.
    ''' </summary>
    Private ReadOnly mLicensing As LicenseManager2

    ''' <summary>
    ''' Set to True only in CheckUnlockCode after Unlock returns, and read by FormClosing and the
    ''' UnlockSuccessful property.
    ''' </summary>
    Private mUnlockSuccessful As Boolean

    ''' <summary>
    ''' Makes the Close button two-step: the first click checks the typed code, and any later click
    ''' closes the form.
    ''' </summary>
    Private mCheckedSavedLicenseCode As Boolean = False

    Public Property LicenseCode() As String
        Get
            ' Reads pass the textbox text through TextHelper.d while the setter stores the value
            ' unchanged, so callers of the getter never see the raw text.
            Return TextHelper.d(Me.uiInputCode.Text)
        End Get
        Set(ByVal Value As String)
            Me.uiInputCode.Text = Value
        End Set
    End Property

    Public ReadOnly Property UnlockSuccessful() As Boolean
        Get
            Return Me.mUnlockSuccessful
        End Get
    End Property

    Public Sub New()
        ' This call is required by the Dialog Designer.
        InitializeComponent()

        Me.mLicensing = AppContext3.Instance.Licensing
    End Sub

    Private Sub DisplayCurrentLicenseCode()
        Dim lic As LicenseInfo = Me.mLicensing.License

        ' Only an unregistered or expiring license gets the clipboard check, and the clipboard
        ' text is checked before it is placed in the box, so text that does not give
        ' ActivationStatus.a never lands in the input.
        If Not lic.IsRegistered OrElse Me.mLicensing.License.IsExpiring Then
            Dim strClbd As String = TextHelper.d(Clipboard.GetText)
            Dim res As ActivationResult = Me.mLicensing.d(strClbd)
            If res.Result = ActivationStatus.a Then
                ' Setting the text fires TextChanged, which updates the Unlock button, and
                ' CheckUnlockCode then reads the code back through LicenseCode.
                Me.uiInputCode.Text = strClbd
                Me.CheckUnlockCode()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the code now in the box and, on ActivationStatus.a, applies it and closes the form;
    ''' the result is returned either way so callers can branch on it. mUnlockSuccessful is set
    ''' before Close so that FormClosing does not cancel an OK close.
    ''' </summary>
    Private Function CheckUnlockCode() As ActivationResult
        Dim res As ActivationResult

        Dim strCode As String = Me.LicenseCode

        res = Me.mLicensing.d(strCode)

        Select Case res.Result
            Case ActivationStatus.a
                Me.Unlock(strCode)
                Me.mUnlockSuccessful = True

                Me.Close()
        End Select

        Return res
    End Function

    Private Sub Unlock(ByVal lcd As String)
        Dim lic As LicenseInfo = Me.mLicensing.License

        ' The old product and registration state are captured before mLicensing.j changes the
        ' license, because they decide the wording of the message below.
        Dim bWasMultiUser As Boolean = (lic.Product = "PRODUCT_CODE_A")
        Dim bWasEnterprise As Boolean = (lic.Product = "PRODUCT_CODE_B")
        Dim bWasRegistered As Boolean = lic.IsRegistered

        Dim log As Text.StringBuilder

        Me.mLicensing.j(lcd)
        AppContext.Settings.z.ca.CheckForUpdates = True

        ' Re-read after j so that lic describes the newly applied license, not the old one.
        lic = Me.mLicensing.License

        log = New Text.StringBuilder
        log.Append("<html>")

        Dim bEV As Boolean = False

        ' Worked cases: a registered PRODUCT_CODE_A moving to PRODUCT_CODE_B, or a registered A or
        ' B moving to PRODUCT_CODE_C, sets bEV; an unregistered copy moving to any product, or A
        ' staying A, leaves it False.
        If bWasRegistered Then
            If lic.Product = "PRODUCT_CODE_B" AndAlso bWasMultiUser Then
                bEV = True
            ElseIf lic.Product = "PRODUCT_CODE_C" Then
                If bWasEnterprise OrElse bWasMultiUser Then
                    bEV = True
                End If
            End If
        End If

        If bEV Then
            Dim prodn As String
            ' PRODUCT_CODE_C gets the floating wording, and PRODUCT_CODE_B the plain enterprise
            ' wording.
            prodn = If(lic.Product = "PRODUCT_CODE_C", "Floating Enterprise Edition ", "Enterprise Edition ")
            log.Append("<b>" & AppServices.FeatureManager.j(True, False) & "</b> was successfully unlocked as " & prodn & "license!")
        Else
            log.Append("<b>" & AppServices.FeatureManager.j(True, False) & "</b> was successfully unlocked!")
        End If

        log.Append("<br>")

        If lic.IsNamedLicense Then
            log.Append("<br>Thank you, " & lic.FirstName & "!")
        Else
            log.Append("<br>Thank you!")
        End If

        log.Append("<br><br>Enjoy your genuine copy of " & AppServices.FeatureManager.j(True, False) & "!")
        log.Append("<br>")
        log.Append("<br>Please go to our web site http://www.vendor.example for free product updates and support.")
        log.Append("<br>")
        log.Append("<br>Best Regards,<br>Tellenia Support Team")
        log.Append("<br>")

        If lic.IsNamedLicense Then
            log.Append("<br>The license is registered to " & lic.FirstName & "!</html>")
        Else
            log.Append("<br>This is a named license.</html>")
        End If

        MessageService.a(Me).a(log.ToString, Nothing)
    End Sub

    ''' <summary>
    ''' Splits the text on commas after removing CRLF pairs, then tests each trimmed piece; for
    ''' example, a 39-character piece with five dashes ending in 0012 gives Val 12 and returns True,
    ''' while an ending of 0000 or ABCD gives 0 and that piece fails.
    ''' </summary>
    Private Function IsLicenseCodeEV(ByVal lyc As String) As Boolean
        Dim lics() As String = Split(lyc.Replace(vbCrLf, ""), ",")

        For Each line As String In lics
            Dim s As String = line
            s = s.Trim()

            If s.Length = 39 Then
                If s.Split("-"c).Length = 6 Then
                    If CInt(Val(Strings.Right(s, 4))) > 0 Then
                        Return True
                    End If
                End If
            End If
        Next

        Return False
    End Function

    Private Sub uiForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs the header title and description through ToolTipBinder.h once, when the form loads.
        Me.uiFormHeader.Title = ToolTipBinder.h(Me.uiFormHeader.Title)
        Me.uiFormHeader.Description = ToolTipBinder.h(Me.uiFormHeader.Description)
    End Sub

    Private Sub uiForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Focus is set before the clipboard check, so the box is ready for typing when that check
        ' does not close the form.
        Me.uiInputCode.Focus()

        Me.DisplayCurrentLicenseCode()
    End Sub

    Private Sub uiForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only an OK result is held back until an unlock succeeds; any other DialogResult closes
        ' freely.
        Select Case Me.DialogResult
            Case Windows.Forms.DialogResult.OK
                If Not Me.mUnlockSuccessful Then
                    e.Cancel = True
                End If
        End Select
    End Sub

    Private Sub uiInputCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uiInputCode.KeyDown
        Select Case e.KeyCode
            Case Windows.Forms.Keys.Enter
                Select Case e.Modifiers
                    Case Windows.Forms.Keys.None
                        ' Enter with Shift, Ctrl or Alt is ignored here. A plain Enter checks the
                        ' code, and the key press is swallowed only on ActivationStatus.a;
                        ' otherwise it reaches the textbox as usual.
                        If Me.CheckUnlockCode.Result = ActivationStatus.a Then
                            e.SuppressKeyPress = True
                            e.Handled = True
                        End If
                End Select
        End Select
    End Sub

    Private Sub uiInputCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiInputCode.TextChanged
        ' The button state follows TextHelper.a on the raw text, not on the LicenseCode value.
        Me.uiActionUnlock.Enabled = Not TextHelper.a(Me.uiInputCode.Text)
    End Sub

    Private Sub uiActionUnlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiActionUnlock.Click
        Dim nres As Nullable(Of ActivationResult)

        ListRefresher.a(False)
        ' Sleep runs on the UI thread, so the dialog stops responding for one second between
        ' ListRefresher.a(False) and ListRefresher.c().
        Threading.Thread.Sleep(1000)
        ListRefresher.c()
        ' lyc is read before CheckUnlockCode so that the edition checks below work on the same
        ' code string.
        Dim lyc As String = Me.LicenseCode

        Dim res As ActivationResult = Me.CheckUnlockCode

        ' On success the form is already closing, so nothing more is shown.
        If res.Result = ActivationStatus.a Then
            Return
        End If

        ' Branches are tried in order: status b in an IsStdl session, then an
        ' IsLicenseCodeEV-shaped code in such a session, then the DailyToDoList edition with such
        ' a code, then the TreeNotes edition, and otherwise a plain invalid-code message.
        If AppContext2.Session.IsStdl AndAlso res.Result = ActivationStatus.b Then
            ' The edition is looked up from the product in res.License, so this branch needs
            ' res.License to hold a value.
            Select Case AppServices.FeatureManager.a(res.License.Value.Product)
                Case Licensing.StdlEdition.TreeNotes, Licensing.StdlEdition.ToDoList, Licensing.StdlEdition.Add2Do
                    If MessageBoxHelper.g(Me, "To resolve invalid license code error, you can try the license code for version " & 4 & " instead." _
                            & vbCrLf _
                            & vbCrLf & "Would you like to enter the license code now?", _
                            eMyMsgboxTypes.YesNo, eMyMsgboxIcons.QuestionIcon, Tellenia.eConfirmations.None, Nothing, False) = eMyMsgboxResults.Yes Then
                        AppServices.FeatureManager.ad(res, Nothing)
                    End If
                Case Else
                    MessageService.a(Me).g("The product code you've entered is invalid." _
                        & vbCrLf _
                        & vbCrLf & "Please try to be extra careful as the error may have much to do with scrutinizing alphabets." _
                        & vbCrLf _
                        & vbCrLf & "Pay attention: a single letter 'o' in the Serial Number looks identical to a zero ('0') in the SN code.", _
                        "You can purchase Task List Guru online at our web site", _
                        Nothing)
            End Select

        ElseIf AppContext2.Session.IsStdl AndAlso Me.IsLicenseCodeEV(lyc) Then
            If MessageBoxHelper.g(Me, "The license code you are trying to enter is for the Enterprise Edition." _
                    & vbCrLf _
                    & vbCrLf & "Would you like to activate it now?", _
                    eMyMsgboxTypes.YesNo, eMyMsgboxIcons.QuestionIcon, Tellenia.eConfirmations.None, Nothing, False) = eMyMsgboxResults.Yes Then
                ' nres is never assigned, so ad gets an empty Nullable together with the typed
                ' code, unlike the other calls, which pass res and Nothing.
                AppServices.FeatureManager.ad(nres, lyc)
            End If
        ElseIf AppContext2.Session.Edition = Licensing.StdlEdition.DailyToDoList AndAlso Me.IsLicenseCodeEV(lyc) Then
            If MessageBoxHelper.g(Me, "The license code you are trying to enter does not contain task list calendar." _
                & vbCrLf _
                & vbCrLf & "Would you like to get your copy of Task List Guru instead?", _
                eMyMsgboxTypes.YesNo, eMyMsgboxIcons.QuestionIcon, Tellenia.eConfirmations.None, Nothing, False) = eMyMsgboxResults.Yes Then
                EmailUtil.a("http://www.vendor.example/guru/ConsumerReports.html")
            End If
        ElseIf AppContext2.Session.Edition = Licensing.StdlEdition.TreeNotes Then
            ' In a TreeNotes session, status b offers the downgrade and every other result falls
            ' back to the invalid-code message.
            If res.Result = ActivationStatus.b Then
                If MessageBoxHelper.g(Me, "You can downgrade your purchase to To Do List. No additional costs." _
                        & vbCrLf _
                        & vbCrLf & "Would you like to downgrade now?", _
                        eMyMsgboxTypes.YesNo, eMyMsgboxIcons.QuestionIcon, Tellenia.eConfirmations.None, Nothing, False) = eMyMsgboxResults.Yes Then
                    AppServices.FeatureManager.ad(res, Nothing)
                End If
            Else
                MessageService.a(Me).g("The product code you've entered is invalid." _
                    & vbCrLf _
                    & vbCrLf & "Please try to be extra careful as the error may have much to do with scrutinizing alphabets." _
                    & vbCrLf _
                    & vbCrLf & "Pay attention: a single letter 'o' in the Serial Number looks identical to a zero ('0') in the SN code.", _
                    "You can purchase Task List Guru online at our web site", _
                    Nothing)
            End If
        Else
            MessageService.a(Me).g("The product code you've entered is invalid." _
                & vbCrLf _
                & vbCrLf & "Please try to be extra careful as the error may have much to do with scrutinizing alphabets." _
                & vbCrLf _
                & vbCrLf & "Pay attention: a single letter 'o' in the Serial Number looks identical to a zero ('0') in the SN code.", _
                "You can purchase Task List Guru online at our web site", _
                Nothing)
        End If
    End Sub

    Private Sub uiActionPurchase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiActionPurchase.Click
        Dim res As Nullable(Of ActivationResult)
        ' res is never assigned, so ad receives an empty Nullable and no code.
        AppServices.FeatureManager.ad(res, Nothing)
    End Sub

    Private Sub uiActionClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiActionClose.Click
        If Me.mCheckedSavedLicenseCode Then
            Me.Close()
        Else
            Me.mCheckedSavedLicenseCode = True

            Dim lic As LicenseInfo = Me.mLicensing.License

            ' Adds IsTrialExtension to the conditions used by the Shown handler, and unlike that
            ' handler it checks the typed code rather than the clipboard.
            If Not lic.IsRegistered OrElse lic.IsExpiring OrElse lic.IsTrialExtension Then
                Dim res As ActivationResult = Me.mLicensing.d(Me.LicenseCode)

                If res.Result = ActivationStatus.a Then
                    If MessageBoxHelper.g(Me, "The license code is valid." _
                            & vbCrLf _
                            & vbCrLf & "Would you like to unlock " & AppServices.FeatureManager.j(True, False) & " with this license code?", _
                            eMyMsgboxTypes.YesNo, eMyMsgboxIcons.QuestionIcon, Tellenia.eConfirmations.None, Nothing, False) = eMyMsgboxResults.Yes Then

                        ' CheckUnlockCode repeats the check and closes the form on success;
                        ' answering No leaves the form open, and the next Close click closes it
                        ' without asking.
                        Me.CheckUnlockCode()
                    End If
                End If
            End If
        End If
    End Sub

End Class
