''' <summary>
''' A preferences dialog that, on load, takes its owner as frmMain, copies that form's settings into
''' local fields and controls, lets the user edit them, and writes them back only when OK is
''' pressed, while Cancel just closes. Font, colour and background choices sit in private fields
''' until ApplyPreferences copies them across. The auto-correct list is copied item by item, so
''' changes to Active flags, additions and deletions stay local until the copied list is handed to
''' frmMain. CheckedListBoxACL must stay index-aligned with myAutoCorrList, because the check and
''' delete handlers use list-box indices directly as list positions.
''' </summary>
Public Class Preferences
    ''' <summary>
    ''' Assigned from Owner in Preferences_Load; LoadPreferences and ApplyPreferences both
    ''' dereference it, so they rely on the form having been shown with a frmMain owner.
    ''' </summary>
    Private myFrmMain As frmMain = Nothing

    Private SpeechCommandFont As Font 'SpeechTag command font
    Private SpeechCommandColor As Color 'SpeechTag command color

    Private selectedCBBackColor As Color 'Selected checkbox color
    Private selectedTBBackColor As Color 'Selected textbox color

    ''' <summary>
    ''' Working copy of the auto-correct items; row N of CheckedListBoxACL always shows item N of
    ''' this list.
    ''' </summary>
    Private myAutoCorrList As ArrayList

    ''' <summary>
    ''' Settings are applied before the form closes; Cancel skips ApplyPreferences, so the local
    ''' copies are simply discarded.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        'Apply preferences
        ApplyPreferences()

        ' Finished changing preferences, close the form
        Preferences_Exit()
    End Sub

    Private Sub Preferences_Exit()
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Preferences_Exit()
    End Sub

    Private Sub LoadPreferences()
        'Set non-limited checkbox settings...
        CheckBoxUCaseFilename.Checked = myFrmMain.UCaseFilename
        CheckBoxUCaseCaption.Checked = myFrmMain.UCaseCaption
        CheckBoxAddPeriodToCaption.Checked = myFrmMain.AddPeriodToCaption
        CheckBoxJumpFilenameCaption.Checked = myFrmMain.JumpToCaptionOnFilenameChange
        CheckBoxAutoStopListeningOnFocusLoss.Checked = myFrmMain.AutoStopListeningOnAppFocusLoss

        'Set font / color options...
        SpeechCommandFont = myFrmMain.SpeechCommandFont
        SpeechCommandColor = myFrmMain.SpeechCommandColor
        LabelSampleSpeechCommand.Font = SpeechCommandFont
        LabelSampleSpeechCommand.ForeColor = SpeechCommandColor

        'Set checkbox / textbox backgrounds...
        selectedCBBackColor = myFrmMain.selectedCBBackColor
        selectedTBBackColor = myFrmMain.selectedTBBackColor
        CheckBoxSpeechSelected.BackColor = selectedCBBackColor
        TextBoxSpeechSelected.BackColor = selectedTBBackColor

        'Set AutoCorrectList (a copy of its items, so that Cancel leaves frmMain's list unchanged)
        myAutoCorrList = New ArrayList()
        For Each myListItem As AutoCorrListItem In myFrmMain.AutoCorrList
            myAutoCorrList.Add(New AutoCorrListItem(myListItem.ToReplace, myListItem.ReplaceWith, myListItem.Active))
        Next
        Call RefreshCheckedListBoxACL()
    End Sub

    Private Sub ApplyPreferences()
        'Modify non-limited application settings...
        myFrmMain.JumpToCaptionOnFilenameChange = CheckBoxJumpFilenameCaption.Checked
        myFrmMain.UCaseFilename = CheckBoxUCaseFilename.Checked
        myFrmMain.UCaseCaption = CheckBoxUCaseCaption.Checked
        myFrmMain.AddPeriodToCaption = CheckBoxAddPeriodToCaption.Checked
        myFrmMain.AutoStopListeningOnAppFocusLoss = CheckBoxAutoStopListeningOnFocusLoss.Checked

        'Set font / color options...
        myFrmMain.SpeechCommandFont = SpeechCommandFont
        myFrmMain.SpeechCommandColor = SpeechCommandColor
        ' Runs only after both the new font and the new colour have been stored on frmMain.
        myFrmMain.UpdateSpeechCommandsFont()
        myFrmMain.selectedCBBackColor = selectedCBBackColor
        myFrmMain.selectedTBBackColor = selectedTBBackColor

        'Set auto-correct list.
        myFrmMain.AutoCorrList = myAutoCorrList
    End Sub


    ''' <summary>
    ''' Rebuilds every row from myAutoCorrList in order, showing each as 'from' =&gt; 'to' and
    ''' checked when Active. For example, item ("teh", "the", True) appears as 'teh' =&gt; 'the',
    ''' checked.
    ''' </summary>
    Private Sub RefreshCheckedListBoxACL()
        CheckedListBoxACL.Items.Clear()
        Dim active As Boolean
        For Each objMyListItem As Object In myAutoCorrList

            Dim myListItem As AutoCorrListItem = objMyListItem

            If myListItem.Active = True Then
                active = True
            Else
                active = False
            End If

            CheckedListBoxACL.Items.Add("'" & myListItem.ToReplace & "' => '" & myListItem.ReplaceWith & "'", active)
        Next
    End Sub

    ''' <summary>
    ''' The owner reference has to be set first, because LoadPreferences reads every value from
    ''' myFrmMain.
    ''' </summary>
    Private Sub Preferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set myFrmMain reference
        myFrmMain = Owner
        Call LoadPreferences()
    End Sub

    Private Sub ButtonSpeechCommFontSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpeechCommFontSel.Click
        FontDialog1.Font = SpeechCommandFont
        FontDialog1.Color = SpeechCommandColor
        FontDialog1.ShowColor = True
        If (FontDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            SpeechCommandFont = FontDialog1.Font
            SpeechCommandColor = FontDialog1.Color
            LabelSampleSpeechCommand.Font = SpeechCommandFont
            LabelSampleSpeechCommand.ForeColor = SpeechCommandColor
        End If
    End Sub

    ''' <summary>
    ''' A single colour pick sets both the checkbox and textbox backgrounds, so the two are equal
    ''' after this dialog applies, even if frmMain held different values.
    ''' </summary>
    Private Sub ButtonSpeechColorSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpeechColorSelect.Click
        ColorDialog1.Color = selectedCBBackColor
        If (ColorDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            selectedCBBackColor = ColorDialog1.Color
            selectedTBBackColor = ColorDialog1.Color
            CheckBoxSpeechSelected.BackColor = selectedCBBackColor
            TextBoxSpeechSelected.BackColor = selectedTBBackColor
        End If
    End Sub

    ''' <summary>
    ''' e.NewValue is used because ItemCheck fires before the row's checked state changes; e.Index
    ''' is used directly as a myAutoCorrList position, relying on the row alignment.
    ''' </summary>
    Private Sub CheckedListBoxACL_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CheckedListBoxACL.ItemCheck
        Dim myListItem As AutoCorrListItem = myAutoCorrList.Item(e.Index)
        If (e.NewValue = CheckState.Checked) Then
            myListItem.Active = True
        Else
            myListItem.Active = False
        End If
    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        ' Only whitespace-only input is rejected; the stored text itself is not trimmed, so " teh"
        ' keeps its leading space.
        If (Trim(TextBoxToReplace.Text) = "") Then
            MessageBox.Show("Must specify a non-empty string to replace!", "Problem", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim eachACLI As AutoCorrListItem
        For Each objAutoCorrListItem As Object In myAutoCorrList
            eachACLI = objAutoCorrListItem
            ' The duplicate test ignores case but not spaces: "Teh" clashes with "teh", while "
            ' teh" does not.
            If (LCase(eachACLI.ToReplace) = LCase(TextBoxToReplace.Text)) Then
                MessageBox.Show("There is already an existing replacement item for '" & TextBoxToReplace.Text & "'. Please deleted it first before updating.", "Problem", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next

        Dim myACLI As New AutoCorrListItem(TextBoxToReplace.Text, TextBoxReplaceWith.Text, True)
        myAutoCorrList.Add(myACLI)
        ' Appending to both the list and the list box keeps the row indices matched to
        ' myAutoCorrList.
        CheckedListBoxACL.Items.Add("'" & myACLI.ToReplace & "' => '" & myACLI.ReplaceWith & "'", myACLI.Active)

    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        Dim index As Integer
        Dim deleteIndices As New ArrayList
        For Each index In CheckedListBoxACL.SelectedIndices
            deleteIndices.Add(index)
        Next

        'Delete them from highest to lowest indices
        deleteIndices.Sort()
        deleteIndices.Reverse()

        For Each index In deleteIndices
            myAutoCorrList.RemoveAt(index)
            CheckedListBoxACL.Items.RemoveAt(index)
        Next
    End Sub
End Class
