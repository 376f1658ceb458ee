Public Class frmAutoCorrect
    Public inStr As String
    Public outStr As String
    Public myFrmMain As frmMain
    Public returnCode As DialogResult

#Region "Variables"
    Private acli As AutoCorrListItem
    Private curACLidx As Integer
    Private lastPosition As Integer
#End Region

#Region "Form"
    ''' <summary>
    ''' Deactivating the rule on close stops the shared recognizer from delivering commands to a
    ''' closed dialog.
    ''' </summary>
    Private Sub frmAutoCorrect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clean up
        Me.switchToInactiveMode()
    End Sub

    Private Sub frmAutoCorrect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' init form vars
        Me.curACLidx = -1
        ' Starting at -1 makes the first NextCorrection call advance to list item 0.
        Me.lastPosition = -1
        Me.acli = Nothing

        ' assume cancel
        Me.returnCode = Windows.Forms.DialogResult.Cancel

        ' get ptr to parent obj
        myFrmMain = CType(Me.Owner, frmMain)

        ' init local vars
        If Me.inStr Is Nothing Then
            Me.inStr = ""
        End If
        ' outStr begins as the unchanged input, so Cancel or closing the window returns the
        ' original text.
        Me.outStr = inStr

        ' set text on form
        Me.TextBoxText.Text = Me.outStr
        Me.LabelPrompt.Text = ""

        ' init speech
        Me.InitSpeech()

        ' update speech command font
        Me.UpdateSpeechCommandFont()

        ' start off by correcting the first item
        Me.NextCorrection()
    End Sub
#End Region

#Region "Speech"
    Private Sub InitSpeech()
        ' The recognition context and grammar are created only once per form instance.
        If Me.RecoContext2 Is Nothing Then
            ' Create a new shared reco context
            Me.RecoContext2 = New SpeechLib.SpSharedRecoContextClass()

            ' Create a new grammar for that reco context
            Me.Grammar2 = Me.RecoContext2.CreateGrammar(m_GrammarId)

            ' Init the command set
            Try
                ' If the grammar fails to load, a message is shown and End then terminates the
                ' whole application.
                Me.Grammar2.CmdLoadFromFile(Util.AppPath() & "speechtags-cmds-autocorrbox.xml", SpeechLib.SpeechLoadOption.SLODynamic)
            Catch ex As Exception
                MessageBox.Show("Problem loading grammar file 'speechtags-cmds-autocorrbox.xml' (it may be corrupt or missing) : " & ex.Message.ToString)
                End
            End Try
            Me.Grammar2.Rules.Commit()
        End If

        ' switch to command mode
        Me.switchToCommandMode()
    End Sub

    Private Sub switchToCommandMode()
        ' The dialog's command rule is only activated while the main window's speech toggle is
        ' unchecked.
        If Not (Me.myFrmMain.ToolStripButtonSpeechEnable.Checked) Then
            Me.Grammar2.CmdSetRuleState("AUTOCORRBOX", SpeechLib.SpeechRuleState.SGDSActive)
        End If
    End Sub

    Private Sub switchToInactiveMode()
        Me.Grammar2.CmdSetRuleState("AUTOCORRBOX", SpeechLib.SpeechRuleState.SGDSInactive)
    End Sub
#End Region

#Region "Buttons"
    ''' <summary>
    ''' The text box content is taken as-is, so manual edits are kept along with accepted
    ''' replacements.
    ''' </summary>
    Private Sub ButtonDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDone.Click
        ' set exit code
        Me.outStr = Me.TextBoxText.Text

        ' flag done
        Me.returnCode = Windows.Forms.DialogResult.OK

        ' close
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' reset out text
        Me.outStr = inStr

        ' flag cancel
        Me.returnCode = Windows.Forms.DialogResult.Cancel

        ' close
        Me.Close()
    End Sub

    ''' <summary>
    ''' lastPosition is the state flag. When it is 0 or more, the current list item is still being
    ''' scanned from that position. When it is -1, the dialog moves on to the next list item. Each
    ''' miss and each inactive item recurses once, so the call depth grows with the length of the
    ''' correction list.
    ''' </summary>
    Private Sub NextCorrection()
        ' Clear prompt
        Me.LabelPrompt.Text = ""
        ' Both buttons stay disabled until a match is selected. Clicks and voice commands
        ' therefore never act on a stale selection.
        Me.ButtonReplace.Enabled = False
        Me.ButtonNext.Enabled = False

        If Me.lastPosition >= 0 Then
            ' we are in the process of checking for corrections that already in progress
            Me.lastPosition = Me.TextBoxText.Text.ToUpper.IndexOf(Me.acli.ToReplace.ToString.ToUpper, Me.lastPosition)
            If Me.lastPosition >= 0 Then
                ' we found a string to replace
                ' select it
                Me.TextBoxText.SelectionStart = Me.lastPosition
                Me.TextBoxText.SelectionLength = Me.acli.ToReplace.ToString.Length
                Me.TextBoxText.ScrollToCaret()

                ' prompt to replace
                Dim tmpStrRemoved As String = Me.TextBoxText.Text.Substring(Me.lastPosition, Me.acli.ToReplace.ToString.Length)
                Dim tmpStrReplacement As String = getReplacementString(tmpStrRemoved, Me.acli.ReplaceWith.ToString)
                Me.LabelPrompt.Text = "Replace """ & tmpStrRemoved & """ with """ & tmpStrReplacement & """?"
                Me.ButtonReplace.Enabled = True
                Me.ButtonNext.Enabled = True
            Else
                ' Nope
                ' remove the focus and go to the next correction, if any
                NextCorrection()
            End If
        Else
            ' check for start of next correction action
            Me.curACLidx += 1
            If Me.curACLidx < Me.myFrmMain.AutoCorrList.Count Then
                ' we have a correction to check for
                Me.acli = CType(Me.myFrmMain.AutoCorrList(Me.curACLidx), AutoCorrListItem)
                ' Inactive items get -1, so the recursive call skips straight to the next item.
                If Me.acli.Active = True Then
                    Me.lastPosition = 0
                Else
                    Me.lastPosition = -1
                End If
                NextCorrection()
            Else
                ' we are done
                Me.ButtonReplace.Enabled = False
                Me.ButtonNext.Enabled = False
                Me.LabelPrompt.Text = "All corrections complete. Click ""Done"" to accept, or ""Cancel"" to discard changes."
            End If
        End If
    End Sub

    Private Sub ButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNext.Click
        ' increment last position
        If Me.lastPosition >= 0 Then
            ' Moving one character past the skipped match's start keeps IndexOf from finding the
            ' same match again. Overlapping matches can still be found.
            Me.lastPosition += 1
        End If

        ' deselect and get the next correction
        Me.TextBoxText.SelectionStart = 0
        Me.TextBoxText.SelectionLength = 0
        NextCorrection()
    End Sub

    ''' <summary>
    ''' Only the ASCII letters A-Z and a-z set the case. Any other first character, or an empty
    ''' match, leaves the replacement as stored. For example, "Teh" with "the" gives "The".
    ''' </summary>
    Private Function getReplacementString(ByVal strRemoved As String, ByVal strReplacement As String) As String
        ' for case sensitivity, do some quick corrections to upper/lower case based on the case of the first char of the string to replace
        If strRemoved.Length > 0 Then
            Dim tmpFirstCharAsc As Integer = Asc(strRemoved.Substring(0, 1))
            If tmpFirstCharAsc >= Asc("A") And tmpFirstCharAsc <= Asc("Z") Then
                ' upper case
                strReplacement = Util.UCaseFirstChar(strReplacement)
            ElseIf tmpFirstCharAsc >= Asc("a") And tmpFirstCharAsc <= Asc("z") Then
                ' lower case
                strReplacement = Util.LCaseFirstChar(strReplacement)
            End If
        End If

        ' return
        Return strReplacement
    End Function

    ''' <summary>
    ''' The guard only lets a replace happen while a match is pending. When no match is pending, the
    ''' click just advances.
    ''' </summary>
    Private Sub ButtonReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReplace.Click
        ' replace / skip
        If Me.lastPosition >= 0 And Me.lastPosition < Me.TextBoxText.Text.Length Then
            ' for case sensitivity, do some quick corrections to upper/lower case based on the case of the first char of the string to replace
            Dim tmpStrRemoved As String = Me.TextBoxText.Text.Substring(Me.lastPosition, Me.acli.ToReplace.ToString.Length)
            Dim tmpStrReplacement As String = getReplacementString(tmpStrRemoved, Me.acli.ReplaceWith.ToString)

            Me.TextBoxText.Text = Me.TextBoxText.Text.Remove(Me.lastPosition, Me.acli.ToReplace.ToString.Length)
            ' The scan resumes after the inserted text so the replacement itself is not matched.
            ' For example, "a teh b" with a match at 2 and "teh" replaced by "the" continues from
            ' 5.
            Me.TextBoxText.Text = Me.TextBoxText.Text.Insert(Me.lastPosition, tmpStrReplacement)

            ' increment last position
            Me.lastPosition += Me.acli.ReplaceWith.ToString.Length

            ' deselect
            Me.TextBoxText.SelectionStart = 0
            Me.TextBoxText.SelectionLength = 0
        End If

        ' get the next correction
        NextCorrection()
    End Sub
#End Region

#Region "Speech Input"
    Public WithEvents RecoContext2 As SpeechLib.SpSharedRecoContext
    Private Grammar2 As SpeechLib.ISpeechRecoGrammar
    Private TopRule As SpeechLib.ISpeechGrammarRule
    Private PhotoCommandsRule As SpeechLib.ISpeechGrammarRule
    Private Const m_GrammarId As Integer = 30

    Private Sub RecoContext2_Recognition(ByVal StreamNumber As Integer, ByVal StreamPosition As Object, ByVal RecognitionType As SpeechLib.SpeechRecognitionType, ByVal Result As SpeechLib.ISpeechRecoResult) Handles RecoContext2.Recognition
        ' make sure we are at least x percent confident
        If CInt(Result.PhraseInfo.Rule.Confidence) < Me.myFrmMain.speechMinConfidence Then
            Exit Sub
        End If

        ' get first level command
        Dim strActionKey As String = Result.PhraseInfo.Properties.Item(0).Name

        ' handle action
        Select Case strActionKey
            Case "Type"
                ' Command entry point
                Select Case Result.PhraseInfo.Properties.Item(0).Value
                    Case "CMDREPLACE"
                        ' replace phrase
                        If Me.ButtonReplace.Enabled Then
                            ' Voice presses only fire on enabled buttons, which matches what a
                            ' mouse click allows.
                            Me.ButtonReplace.PerformClick()
                        End If

                    Case "CMDNEXT"
                        ' skip to next phrase
                        If Me.ButtonNext.Enabled Then
                            Me.ButtonNext.PerformClick()
                        End If

                    Case "CMDDONE"
                        ' accept changes
                        If Me.ButtonDone.Enabled Then
                            Me.ButtonDone.PerformClick()
                        End If

                    Case "CMDCANCEL"
                        ' discard changes
                        If Me.ButtonCancel.Enabled Then
                            Me.ButtonCancel.PerformClick()
                        End If

                End Select

        End Select

    End Sub

    Private Sub UpdateSpeechCommandFont()
        If Me.myFrmMain Is Nothing Then
            Return
        End If
        ' Any failure here is swallowed, and the buttons keep their designer font and color.
        Try
            Me.ButtonDone.Font = myFrmMain.SpeechCommandFont
            Me.ButtonCancel.Font = myFrmMain.SpeechCommandFont
            Me.ButtonReplace.Font = myFrmMain.SpeechCommandFont
            Me.ButtonNext.Font = myFrmMain.SpeechCommandFont

            Me.ButtonDone.ForeColor = myFrmMain.SpeechCommandColor
            Me.ButtonCancel.ForeColor = myFrmMain.SpeechCommandColor
            Me.ButtonReplace.ForeColor = myFrmMain.SpeechCommandColor
            Me.ButtonNext.ForeColor = myFrmMain.SpeechCommandColor
        Catch ex As Exception

        End Try
    End Sub


#End Region


End Class
