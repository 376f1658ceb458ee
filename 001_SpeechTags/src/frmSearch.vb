Public Class frmSearch

    ''' <summary>
    ''' Runs the search of the owner frmMain (the default instance when there is no owner) on its
    ''' srchThread, and closes itself when that thread ends; Stop or closing only asks it to end.
    ''' </summary>
    Private search As ThreadSearch
    Private searchEnded As Boolean

    Private Sub frmSearch_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim fm As frmMain = TryCast(Me.Owner, frmMain)
        If fm Is Nothing Then fm = My.Forms.frmMain
        search = New ThreadSearch(fm, Me)
        fm.srchThread = New System.Threading.Thread(AddressOf search.Run)
        fm.srchThread.IsBackground = True
        fm.srchThread.Start()
    End Sub

    ' The three below run on the UI thread, called through Invoke by ThreadSearch.
    Friend Sub ShowFolder(ByVal folder As String)
        LabelFolder.Text = folder
    End Sub

    Friend Sub ShowFound(ByVal count As Integer)
        LabelFound.Text = "Found: " & count
    End Sub

    Friend Sub EndSearch()
        searchEnded = True
        Me.Close()
    End Sub

    Private Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStop.Click
        If search IsNot Nothing Then search.RequestStop()
        ButtonStop.Enabled = False
    End Sub

    ' The caller reads searchFoundList as soon as the dialog returns, so it stays open until the
    ' thread has ended.
    Private Sub frmSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If searchEnded Then Return
        e.Cancel = True
        ButtonStop_Click(ButtonStop, EventArgs.Empty)
    End Sub

End Class
