''' <summary>
''' Decides whether the user may continue to frmMain based on the state of the license file object
''' LFile1. On load it reads the stored photo-update counter, then checks the license in order. An
''' expired license disables Continue. A demo license ends the process on a turned-back clock or too
''' many installs, and otherwise allows Continue only while days remain. A non-demo license hides
''' the trial controls and asks the licensing server whether the stored license is still valid.
''' Activation sends credentials from frmActivate to the server, feeds the returned codes to LFile1,
''' and stores the credentials that LicenseCheck reads on later runs. Many failure paths end the
''' whole process with End rather than returning.
''' </summary>
Public Class frmLicense

    ''' <summary>
    ''' Mirrors a user-defined numeric variable in the license file; it is loaded in frmLicense_Load
    ''' and must be written back whenever it changes, as decreasePhotoUpdatesLeft does.
    ''' </summary>
    Public photoUpdatesLeft As Integer

    ''' <summary>
    ''' Sent with both server requests; the status check answers ResultCode 200 when the stored
    ''' license does not belong to this value.
    ''' </summary>
    Public Const ProductID As Integer = 86464

    Private Sub ButtonContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonContinue.Click
        ContinueToMain()
    End Sub

    ''' <summary>
    ''' Hides this form instead of closing it, so its public counter and decreasePhotoUpdatesLeft
    ''' stay reachable while frmMain runs.
    ''' </summary>
    Private Sub ContinueToMain()
        ButtonExit.Visible = False
        Me.Visible = False
        frmMain.Show()
    End Sub

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        ' End terminates the process right after Close, so no other open form keeps the
        ' application running.
        Me.Close()
        End
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            ' The link target is taken from the Tag; a missing Tag or a failed launch throws, and
            ' both are caught below.
            System.Diagnostics.Process.Start(LinkLabel1.Tag.ToString)
        Catch ex As Exception
            MessageBox.Show("Could not launch email app! " + ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a server status code into text for LicenseCheck's message; any unlisted code yields
    ''' "Unknown status."
    ''' </summary>
    Private Function GetLicenseStatusDesc(ByVal status As String) As String

        Dim desc As String = ""

        Select Case status
            Case "OK"
                desc = "License is valid"
            Case "DUP" 'Duplicate order was detected
                desc = "License was voided as a duplicate order"
            Case "VOI" 'manually voided
                desc = "License was voided"
            Case "FRD" 'fraudulent charge (manually set)
                desc = "License marked as a fraudulent charge"
            Case "RET" 'Ret - product was returned for credit (manually set)
                desc = "The product was returned for credit"
            Case "EXP" 'License has expired
                desc = "License has expired"
            Case "CHK" 'Check - License should be checked/validater
                desc = "License should be checked/validater"
            Case "UPG" ' The license has been upgraded
                desc = "License has been upgraded"
            Case "DEL" 'The license has been deleted.
                desc = "License has been deleted."
            Case Else
                desc = "Unknown status."
        End Select

        Return desc

    End Function

    ''' <summary>
    ''' Returns True only when the server answers ResultCode 0 with status "OK". Missing credentials
    ''' or a failed request return False with emsg set. A non-OK status, 100 or 200 shows a message
    ''' and ends the process. Any other ResultCode returns False with emsg empty.
    ''' </summary>
    Private Function LicenseCheck(ByRef emsg As String) As Boolean
        Dim valid As Boolean = False
        Dim licInfo As ConSoft.SOLOServer.Components.ClientServices.LicenseInfoCheck

        emsg = ""

        ' These values are written only by a successful activation, so before activation they are
        ' absent and the check stops here.
        Dim licID As Integer = LFile1.GetVarNum(FENRALIX.SKGETVARNUM.SK_VAR_LICENSEID) '(28)
        Dim licPwd As String = LFile1.GetVarChar(FENRALIX.SKGETVARCHAR.SK_VAR_LICENSEPW) '(33)

        If (licID = 0 Or licPwd = "") Then
            emsg = "No licenseID/password stored. This product may not have been activated correctly!"
            valid = False
            ' Exit Function returns the default False, leaving the caller with the message in
            ' emsg.
            Exit Function
        End If


        Try
            ' The constructor performs the server query, so connectivity failures surface as
            ' exceptions here.
            licInfo = New ConSoft.SOLOServer.Components.ClientServices.LicenseInfoCheck(licID, licPwd, ProductID)
        Catch ex As Exception
            valid = False
            emsg = "Problem checking license status (please check your connectivity to the Internet): " + ex.Message.ToString + " : " + If(ex.InnerException IsNot Nothing, ex.InnerException.Message.ToString, "")
            Exit Function
        End Try

        Select Case licInfo.ResultCode
            Case 0
                Select Case licInfo.Status
                    Case "OK"
                        valid = True
                    Case Else
                        ' On a non-OK status, the local license file is changed through
                        ' CPDelete(-1) and ExpireMode "D" before the process ends.
                        LFile1.CPDelete(-1)
                        LFile1.ExpireMode = "D"
                        emsg = "License Status is not OK. (Status = " + licInfo.Status + ", " + GetLicenseStatusDesc(licInfo.Status) + ")"
                        MessageBox.Show(emsg)
                        valid = False
                        End
                End Select
            Case 100
                emsg = "LicenseID is blank or could not be found in the database. (" & licInfo.ResultCode & ")"
                valid = False
                MessageBox.Show(emsg)
                End
            Case 200
                emsg = "This LicenseID is not for this product. (" & licInfo.ResultCode & ")"
                valid = False
                MessageBox.Show(emsg)
                End
        End Select

        Return valid

    End Function

    Private Sub frmLicense_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim retCode As Integer
        Dim emsg As String

        If LFile1.IsLFOpen = False Then
            MessageBox.Show("Unable to open license file, please contact support.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If

        ' Read before the expiry test so the label shows the counter even when the license has
        ' expired.
        photoUpdatesLeft = LFile1.GetVarNum(FENRALIX.SKGETVARNUM.SK_VAR_UDEF_NUM_1)
        LabelPhotosLeft.Text = photoUpdatesLeft

        ' An expired license leaves only Exit usable and skips the demo and retail branches
        ' entirely.
        If (LFile1.IsExpired = True) Then
            ButtonContinue.Enabled = False
            ButtonExit.Enabled = True

            LabelDaysLeft.Text = 0
            LabelDaysLeft.BackColor = Color.Pink
            Exit Sub
        End If

        If (LFile1.IsDemo) Then

            If (LFile1.IsClockTurnedBack) Then
                MessageBox.Show("System clock has been turned back. License is no longer valid.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End
            End If

            ' For example, 3 installs against 2 allowed ends the process; equal counts pass.
            If (LFile1.InstallCount > LFile1.InstallsAllowed) Then
                MessageBox.Show("Number of installations (" & LFile1.InstallCount & ") exceed maximum allowed (" & LFile1.InstallsAllowed & "). License is no longer valid.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End
            End If

            ' Zero or negative days disables Continue and marks the label pink, without updating
            ' its text.
            If (LFile1.DaysLeft > 0) Then
                ButtonContinue.Enabled = True
                LabelDaysLeft.Text = LFile1.DaysLeft
            Else
                ButtonContinue.Enabled = False
                ButtonExit.Enabled = True

                LabelDaysLeft.BackColor = Color.Pink
            End If

        Else
            ' A non-demo license hides every trial-related control, including Exit and Activate.
            LabelDaysLeft.Visible = False
            LabelPhotosLeft.Visible = False
            LabelDRC.Visible = False
            LabelPUR.Visible = False

            ButtonBuyNow.Visible = False

            ButtonExit.Visible = False
            ButtonActivate.Visible = False
            ButtonContinue.Enabled = True

            LinkLabel1.Visible = False

            emsg = ""
            ' The return value is not examined here. Continue stays enabled unless LicenseCheck
            ' ends the process itself, so a server that cannot be reached still lets the user in.
            LicenseCheck(emsg)

        End If


    End Sub

    ''' <summary>
    ''' Clamps at zero. With 5 left and amount 8, the counter becomes 0. It then updates both the
    ''' label and the license file, so the next load sees the new value.
    ''' </summary>
    Public Sub decreasePhotoUpdatesLeft(ByVal amount As Integer)
        photoUpdatesLeft -= amount
        If photoUpdatesLeft < 0 Then
            photoUpdatesLeft = 0
        End If
        LabelPhotosLeft.Text = photoUpdatesLeft
        LFile1.SetVarNum(FENRALIX.SKGETVARNUM.SK_VAR_UDEF_NUM_1, photoUpdatesLeft)
    End Sub

    Private Sub LFile1_StatusChanged(ByVal startup As Boolean) Handles LFile1.StatusChanged

    End Sub

    ''' <summary>
    ''' Describes the ResultCode returned by the activation request; any unlisted code gives the
    ''' generic support text.
    ''' </summary>
    Private Function GetActivateResultDescription(ByVal retCode As Integer) As String
        Dim desc As String = ""

        Select Case retCode
            Case 50
                desc = "Invalid Parameters. Contact Support."
            Case 75
                desc = "Invalid Computer ID. Contact Support."
            Case 100
                desc = "Invalid LicenseID/Password. Please check the licenseID/password that you entered is correct."
            Case 150
                desc = "Unregistered Customer. Contact Support."
            Case 200
                desc = "Invalid ProductID. Contact Support."
            Case 300
                desc = "No More Keys Available"
            Case 400
                desc = "Invalid Option Type. Contact Support."
            Case Else
                desc = "Unknown Code. Contact support."
        End Select
        Return desc
    End Function

    Private Sub ButtonActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonActivate.Click
        ' Runs modally; the outcome is read afterwards from frmActivate's returnCode, licenseID
        ' and password fields.
        frmActivate.ShowDialog(Me)
        Dim retCode As Integer
        If (frmActivate.returnCode <> DialogResult.OK) Then
            Exit Sub
        End If

        Dim licenseID As Integer = frmActivate.licenseID
        Dim password As String = frmActivate.password

        ' The same session code and computer number go both to the server and to TCode below, so
        ' the returned registration codes match this machine's session.
        Dim tcSession As Integer = LFile1.TCSessionCode
        Dim compNo As Integer = LFile1.CPCompNo

        Dim retryID As Boolean
        Dim activateLic As ConSoft.SOLOServer.Components.ClientServices.ActivateLicense

        Try
            activateLic = New ConSoft.SOLOServer.Components.ClientServices.ActivateLicense(licenseID, password, SpeechTags.frmLicense.ProductID, tcSession, compNo, 0, False)
        Catch ex As Exception
            MessageBox.Show("Problem with activation process (Please check connectivity to the Internet): " + ex.Message.ToString + " : " + If(ex.InnerException IsNot Nothing, ex.InnerException.ToString, ""), "Activation Problem", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        If (activateLic.ResultCode <> 0) Then
            MessageBox.Show("Activation failed (resultCode=" + activateLic.ResultCode.ToString + ", " + GetActivateResultDescription(activateLic.ResultCode) + ")", "Failure", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Applies the server's two registration codes to the local license file; only a return of
        ' 31 is treated as success.
        retCode = LFile1.TCode(activateLic.RegCode1, activateLic.RegCode2, tcSession, compNo, 0)

        If (retCode = 31) Then
            ' Storing the credentials is what lets LicenseCheck query the server on later non-demo
            ' starts.
            LFile1.SetVarNum(FENRALIX.SKGETVARNUM.SK_VAR_LICENSEID, licenseID)
            LFile1.SetVarChar(FENRALIX.SKGETVARCHAR.SK_VAR_LICENSEPW, password)

            ' The process ends on both outcomes; a restart re-runs frmLicense_Load against the
            ' updated license file.
            MessageBox.Show("SpeechTags has been activated to retail version. Please restart the application to proceed.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End
        Else
            MessageBox.Show("Activation failed (retCode=" & retCode & "). Please contact support.", "Failure", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End
        End If

    End Sub

    Private Sub ButtonBuyNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBuyNow.Click
        LFile1.GotoURL(0, 0, "http://secure.softwarekey.com/solo/products/b1_author.asp?A=YOUR_AUTHOR_ID")
    End Sub

    Private Sub frmLicense_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub
End Class
