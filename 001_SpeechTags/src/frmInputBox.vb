' Shows a dialog whose text box is filled by dictation and whose buttons can also be pressed by
' spoken commands. Two shared recognition contexts are used, one holding a dictation grammar and
' one holding a command grammar loaded from an XML file, and the mode switches keep only one of
' them active at a time. Loading starts dictation together with a timer; when the timer elapses,
' the form switches to command mode, so a spoken command can click OK, Cancel or Enter. After the
' form closes, the caller reads returnCode and myInput.
Option Explicit On
Imports SpeechLib

Public Class frmInputBox

    Private WithEvents RecoContext As SpeechLib.SpSharedRecoContext
    Private Grammar As SpeechLib.ISpeechRecoGrammar
    Public WithEvents RecoContext2 As SpeechLib.SpSharedRecoContext
    Private Grammar2 As SpeechLib.ISpeechRecoGrammar
    Private TopRule As SpeechLib.ISpeechGrammarRule
    Private PhotoCommandsRule As SpeechLib.ISpeechGrammarRule

    ''' <summary>
    ''' Grammar id for the command grammar; the dictation grammar is created with id 1.
    ''' </summary>
    Const m_GrammarId As Integer = 20

    Public myFrmMain As frmMain
    Public myInput As String
    Public returnCode As DialogResult
    Public promptText As String
    Public title As String

    Private Sub frmInputBox_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        switchToInactiveMode()
    End Sub

    Private Sub frmInputBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        returnCode = DialogResult.Cancel    ' default is cancel unless OK is clicked
        ' The speech methods below use myFrmMain without a null check, so the form is expected to
        ' be shown with a frmMain owner.
        myFrmMain = CType(Me.Owner, frmMain)

        If promptText Is Nothing Then
            promptText = ""
        End If
        LabelPrompt.Text = promptText

        If myInput Is Nothing Then
            myInput = ""
        End If

        If title Is Nothing Then
            title = ""
        End If
        Me.Text = title

        UpdateSpeechCommandFont()
        InitSpeech()
    End Sub

    Private Sub UpdateSpeechCommandFont()
        If Not myFrmMain Is Nothing Then
            ' Any failure while styling the buttons is swallowed, and the buttons keep their
            ' designer font and color.
            Try
                ButtonOK.Font = myFrmMain.SpeechCommandFont
                ButtonCancel.Font = myFrmMain.SpeechCommandFont
                ButtonEnter.Font = myFrmMain.SpeechCommandFont
                ButtonOK.ForeColor = myFrmMain.SpeechCommandColor
                ButtonCancel.ForeColor = myFrmMain.SpeechCommandColor
                ButtonEnter.ForeColor = myFrmMain.SpeechCommandColor
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub InitSpeech()
        ' Each context and its grammar is built only once per form instance and is reused
        ' afterwards.
        If RecoContext Is Nothing Then
            RecoContext = New SpeechLib.SpSharedRecoContext
            Grammar = RecoContext.CreateGrammar(1)
            Grammar.DictationLoad()
        End If

        If RecoContext2 Is Nothing Then
            RecoContext2 = New SpeechLib.SpSharedRecoContext
            Grammar2 = RecoContext2.CreateGrammar(m_GrammarId)
            Try
                ' SLODynamic loads the rules so they can still be changed; Commit below applies
                ' them. If loading fails, End terminates the whole application, not just this
                ' dialog.
                Grammar2.CmdLoadFromFile(AppPath() & "speechtags-cmds-inputbox.xml", SpeechLib.SpeechLoadOption.SLODynamic)
            Catch ex As Exception
                MessageBox.Show("Problem loading grammar file 'speechtags-cmds-inputbox.xml' (it may be corrupt or missing) : " & ex.Message.ToString)
                End
            End Try
            Grammar2.Rules.Commit()
        End If

        StartInputBySpeech()
    End Sub

    Private Sub StartInputBySpeech()
        switchToDictationMode()
        TextBoxInput.BackColor = myFrmMain.selectedTBBackColor
        ' The first interval is the time allowed before any speech arrives; after each recognized
        ' phrase a different interval is used.
        TimerSpeechEnd.Interval = myFrmMain.speechEndTimeMSWaitFilename
        TimerSpeechEnd.Enabled = True
    End Sub

    Private Sub switchToCommandMode()
        ' Both mode switches do nothing while the main form's ToolStripButtonSpeechEnable is
        ' checked.
        If Not myFrmMain.ToolStripButtonSpeechEnable.Checked Then
            TimerSpeechEnd.Enabled = False
            Grammar.DictationSetState(SpeechRuleState.SGDSInactive)
            Grammar2.CmdSetRuleState("INPUTBOX", SpeechRuleState.SGDSActive)
        End If
    End Sub

    Private Sub switchToInactiveMode()
        ' Runs on closing and deactivates both grammars, whatever the state of the main form's
        ' button.
        Grammar.DictationSetState(SpeechRuleState.SGDSInactive)
        Grammar2.CmdSetRuleState("INPUTBOX", SpeechRuleState.SGDSInactive)
    End Sub

    Private Sub switchToDictationMode()
        If Not myFrmMain.ToolStripButtonSpeechEnable.Checked Then
            Grammar.DictationSetState(SpeechRuleState.SGDSActive)
            Grammar2.CmdSetRuleState("INPUTBOX", SpeechRuleState.SGDSInactive)
        End If
    End Sub

    Private Sub TimerSpeechEnd_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerSpeechEnd.Tick
        ' The timer elapsed with no speech in progress, so the form leaves dictation for commands
        ' and drops the input highlight.
        switchToCommandMode()
        TimerSpeechEnd.Enabled = False
        TextBoxInput.BackColor = myFrmMain.origTBBackColor
    End Sub

    Private Sub RecoContext_Hypothesis(ByVal StreamNumber As Integer, ByVal StreamPosition As Object, ByVal Result As SpeechLib.ISpeechRecoResult) Handles RecoContext.Hypothesis
        ' A partial hypothesis stops the timer, so command mode cannot start in the middle of a
        ' phrase.
        TimerSpeechEnd.Enabled = False
    End Sub

    Private Sub RecoContext_Recognition(ByVal StreamNumber As Integer, ByVal StreamPosition As Object, ByVal RecognitionType As SpeechLib.SpeechRecognitionType, ByVal Result As SpeechLib.ISpeechRecoResult) Handles RecoContext.Recognition
        Dim sinputBoxText As String, selPos As Integer
        ' Start 0 and count -1 take the whole phrase, and True applies the engine's display
        ' replacements.
        sinputBoxText = Result.PhraseInfo.GetText(0, -1, True)
        selPos = 0
        ' The phrase is inserted with a space separator, using padding patterns taken from the
        ' main form.
        Call InsertTextInTextbox(TextBoxInput, sinputBoxText, " ", myFrmMain.noPadPatternL, myFrmMain.noPadPatternR)

        If myFrmMain.UCaseFilename Then
            ' ucase 1st letter if last char typed is a period space followed by not a lcase letter
            selPos = TextBoxInput.SelectionStart
            TextBoxInput.Text = UCaseFirstChar(TextBoxInput.Text)
            TextBoxInput.SelectionStart = selPos
        End If


        TimerSpeechEnd.Interval = myFrmMain.speechEndTimeMSFilename
        ' Restarting the timer means command mode begins only after silence that follows the last
        ' dictated phrase.
        TimerSpeechEnd.Enabled = True
    End Sub

    Private Sub RecoContext2_Recognition(ByVal StreamNumber As Integer, ByVal StreamPosition As Object, ByVal RecognitionType As SpeechLib.SpeechRecognitionType, ByVal Result As SpeechLib.ISpeechRecoResult) Handles RecoContext2.Recognition
        ' Results below the main form's minimum confidence are ignored.
        If Result.PhraseInfo.Rule.Confidence < myFrmMain.speechMinConfidence Then
            Exit Sub
        End If

        ' Only the first phrase property is checked; when it is named "Type", its value picks the
        ' button, and unknown values do nothing.
        If Result.PhraseInfo.Properties.Item(0).Name = "Type" Then
            Select Case Result.PhraseInfo.Properties.Item(0).Value
                '-------------- COMMAND HANDLER ----------------
                Case "CMDOK"
                    ' PerformClick runs the same click handler as a mouse click.
                    ButtonOK.PerformClick()
                Case "CMDCANCEL"
                    ButtonCancel.PerformClick()
                Case "CMDENTER"
                    ButtonEnter.PerformClick()
            End Select
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        returnCode = DialogResult.Cancel
        ' On cancel, myInput is cleared, so the caller gets an empty string.
        myInput = ""
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        returnCode = DialogResult.OK
        myInput = TextBoxInput.Text
        Me.Close()
    End Sub

    Private Sub ButtonEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEnter.Click
        ' Clearing the text and restarting dictation returns the form from command mode to a fresh
        ' round of input.
        TextBoxInput.Text = ""
        StartInputBySpeech()
    End Sub
End Class
