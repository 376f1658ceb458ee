Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Albums    ")
        Me.importNewPicsFromFolderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.tmrResetStatus = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSpeechEnd = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonACCSearch = New System.Windows.Forms.Button
        Me.ButtonACFNSearch = New System.Windows.Forms.Button
        Me.ButtonRefreshAlbumList = New System.Windows.Forms.Button
        Me.ComboBoxAlbumsList = New System.Windows.Forms.ComboBox
        Me.RadioButtonResultsInSelected = New System.Windows.Forms.RadioButton
        Me.RadioButtonResultsInAutomatic = New System.Windows.Forms.RadioButton
        Me.RadioButtonResultsInCurrent = New System.Windows.Forms.RadioButton
        Me.CheckBoxWholeWords = New System.Windows.Forms.CheckBox
        Me.CheckBoxSearchIgnoreSpace = New System.Windows.Forms.CheckBox
        Me.RadioButtonFilenameAND = New System.Windows.Forms.RadioButton
        Me.RadioButtonFilenameOR = New System.Windows.Forms.RadioButton
        Me.ButtonBrowseForSearchFolder = New System.Windows.Forms.Button
        Me.TextBoxSearchFolder = New System.Windows.Forms.TextBox
        Me.CheckBoxSearchSubdirectories = New System.Windows.Forms.CheckBox
        Me.CheckBoxSearchFolder = New System.Windows.Forms.CheckBox
        Me.CheckBoxSearchAlbums = New System.Windows.Forms.CheckBox
        Me.ButtonSearchAlbumsRefresh = New System.Windows.Forms.Button
        Me.ButtonSearchAlbumsSelectNone = New System.Windows.Forms.Button
        Me.ButtonSearchAlbumsSelectAll = New System.Windows.Forms.Button
        Me.CheckedListBoxSearchAlbums = New System.Windows.Forms.CheckedListBox
        Me.ButtonStartSearch = New System.Windows.Forms.Button
        Me.CheckBoxCaptionSearch = New System.Windows.Forms.CheckBox
        Me.CheckBoxFilenameSearch = New System.Windows.Forms.CheckBox
        Me.FilenameSearchTB = New System.Windows.Forms.TextBox
        Me.CaptionSearchTB = New System.Windows.Forms.TextBox
        Me.ButtonACFN = New System.Windows.Forms.Button
        Me.ButtonACC = New System.Windows.Forms.Button
        Me.CaptionTB = New System.Windows.Forms.TextBox
        Me.ButtonResetCaption = New System.Windows.Forms.Button
        Me.CheckBoxCaption = New System.Windows.Forms.CheckBox
        Me.FilenameTB = New System.Windows.Forms.TextBox
        Me.ButtonResetFilename = New System.Windows.Forms.Button
        Me.CheckBoxFilename = New System.Windows.Forms.CheckBox
        Me.LabelConf = New System.Windows.Forms.Label
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.RadioButtonAutoChangeNone = New System.Windows.Forms.RadioButton
        Me.RadioButtonAutoChangeCaption = New System.Windows.Forms.RadioButton
        Me.RadioButtonAutoChangeFilename = New System.Windows.Forms.RadioButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ThumbnailListView1 = New Aurigma.GraphicsMill.WinControls.ThumbnailListView
        Me.RadioButtonCaptionOR = New System.Windows.Forms.RadioButton
        Me.RadioButtonCaptionAND = New System.Windows.Forms.RadioButton
        Me.selectSearchFolderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.ContextMenuStripAlbum = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemRenameAlbum = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemRemoveAlbum = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseAlbumToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.ImportFilesOpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.SplitContainerMain = New System.Windows.Forms.SplitContainer
        Me.ToolStripMain = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonSpeechEnable = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonAddDeleteWords = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonPreferences = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonExit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripDropDownButtonTools = New System.Windows.Forms.ToolStripDropDownButton
        Me.SpeechTrainingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripDropDownButtonAlbumMenu = New System.Windows.Forms.ToolStripDropDownButton
        Me.NewAlbumToolStripMenuItemNewAlbum1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RenameAlbumToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseAlbumToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveAlbumToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAllAlbumsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.NextAlbumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreviousAlbumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FirstAlbumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LastAlbumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.NextDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreviousDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FirstDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LastDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripDropDownButtonSortPhotos = New System.Windows.Forms.ToolStripDropDownButton
        Me.SortByDateModifiedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SortByFileNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SortByOriginalDateAndTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ReverseOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripDropDownButtonImport = New System.Windows.Forms.ToolStripDropDownButton
        Me.FilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TrackBarWaitFilename = New System.Windows.Forms.TrackBar
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TrackBarSpeechEndFilename = New System.Windows.Forms.TrackBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.TrackBarSpeechEnd = New System.Windows.Forms.TrackBar
        Me.Label2 = New System.Windows.Forms.Label
        Me.TrackBarConfidence = New System.Windows.Forms.TrackBar
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonAnnotation = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonSearch = New System.Windows.Forms.ToolStripButton
        Me.SearchPanel = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.RadioButtonFCOR = New System.Windows.Forms.RadioButton
        Me.RadioButtonFCAND = New System.Windows.Forms.RadioButton
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.AnnotationPanel = New System.Windows.Forms.Panel
        Me.GroupBoxAnnotButtons = New System.Windows.Forms.GroupBox
        Me.LabelOrigDateTime = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonEdit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonRemove = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonPrint = New System.Windows.Forms.ToolStripButton
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonFirst = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonPrevious = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonNext = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonLast = New System.Windows.Forms.ToolStripButton
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.ImagePrintDocument1 = New Aurigma.GraphicsMill.WinControls.ImagePrintDocument
        Me.ToolStripButtonAbout = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonBuyActivate = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.StatusStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripAlbum.SuspendLayout()
        Me.SplitContainerMain.Panel1.SuspendLayout()
        Me.SplitContainerMain.Panel2.SuspendLayout()
        Me.SplitContainerMain.SuspendLayout()
        Me.ToolStripMain.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.TrackBarWaitFilename, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.TrackBarSpeechEndFilename, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarSpeechEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarConfidence, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.SearchPanel.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.AnnotationPanel.SuspendLayout()
        Me.GroupBoxAnnotButtons.SuspendLayout()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.SuspendLayout()
        '
        'importNewPicsFromFolderBrowser
        '
        Me.importNewPicsFromFolderBrowser.ShowNewFolderButton = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 583)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(862, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(63, 17)
        Me.ToolStripStatusLabel1.Text = "StatusLabel"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar1.Visible = False
        '
        'tmrResetStatus
        '
        Me.tmrResetStatus.Interval = 1000
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 2000
        '
        'ButtonACCSearch
        '
        Me.ButtonACCSearch.Location = New System.Drawing.Point(335, 100)
        Me.ButtonACCSearch.Name = "ButtonACCSearch"
        Me.ButtonACCSearch.Size = New System.Drawing.Size(173, 28)
        Me.ButtonACCSearch.TabIndex = 34
        Me.ButtonACCSearch.Text = "Auto Correct Caption"
        Me.ToolTip1.SetToolTip(Me.ButtonACCSearch, "Automatically correct caption search parameter (see preferences auto correct list" & _
                ").")
        Me.ButtonACCSearch.UseVisualStyleBackColor = True
        '
        'ButtonACFNSearch
        '
        Me.ButtonACFNSearch.Location = New System.Drawing.Point(168, 100)
        Me.ButtonACFNSearch.Name = "ButtonACFNSearch"
        Me.ButtonACFNSearch.Size = New System.Drawing.Size(163, 28)
        Me.ButtonACFNSearch.TabIndex = 33
        Me.ButtonACFNSearch.Text = "Auto Correct File Name"
        Me.ToolTip1.SetToolTip(Me.ButtonACFNSearch, "Automatically correct filename search parameter (see preferences for auto correct" & _
                " list).")
        Me.ButtonACFNSearch.UseVisualStyleBackColor = True
        '
        'ButtonRefreshAlbumList
        '
        Me.ButtonRefreshAlbumList.Location = New System.Drawing.Point(28, 103)
        Me.ButtonRefreshAlbumList.Name = "ButtonRefreshAlbumList"
        Me.ButtonRefreshAlbumList.Size = New System.Drawing.Size(105, 20)
        Me.ButtonRefreshAlbumList.TabIndex = 4
        Me.ButtonRefreshAlbumList.Text = "Refresh List"
        Me.ToolTip1.SetToolTip(Me.ButtonRefreshAlbumList, "Refresh the list of albums.")
        Me.ButtonRefreshAlbumList.UseVisualStyleBackColor = True
        '
        'ComboBoxAlbumsList
        '
        Me.ComboBoxAlbumsList.FormattingEnabled = True
        Me.ComboBoxAlbumsList.Location = New System.Drawing.Point(28, 81)
        Me.ComboBoxAlbumsList.Name = "ComboBoxAlbumsList"
        Me.ComboBoxAlbumsList.Size = New System.Drawing.Size(109, 21)
        Me.ComboBoxAlbumsList.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.ComboBoxAlbumsList, "Select an album to put search results in.")
        '
        'RadioButtonResultsInSelected
        '
        Me.RadioButtonResultsInSelected.AutoSize = True
        Me.RadioButtonResultsInSelected.Location = New System.Drawing.Point(6, 58)
        Me.RadioButtonResultsInSelected.Name = "RadioButtonResultsInSelected"
        Me.RadioButtonResultsInSelected.Size = New System.Drawing.Size(102, 17)
        Me.RadioButtonResultsInSelected.TabIndex = 2
        Me.RadioButtonResultsInSelected.Text = "Selected Album:"
        Me.ToolTip1.SetToolTip(Me.RadioButtonResultsInSelected, "Put search results in the album selected in the drop-down below.")
        Me.RadioButtonResultsInSelected.UseVisualStyleBackColor = True
        '
        'RadioButtonResultsInAutomatic
        '
        Me.RadioButtonResultsInAutomatic.AutoSize = True
        Me.RadioButtonResultsInAutomatic.Checked = True
        Me.RadioButtonResultsInAutomatic.Location = New System.Drawing.Point(6, 42)
        Me.RadioButtonResultsInAutomatic.Name = "RadioButtonResultsInAutomatic"
        Me.RadioButtonResultsInAutomatic.Size = New System.Drawing.Size(129, 17)
        Me.RadioButtonResultsInAutomatic.TabIndex = 1
        Me.RadioButtonResultsInAutomatic.TabStop = True
        Me.RadioButtonResultsInAutomatic.Text = "Automatic New Album"
        Me.ToolTip1.SetToolTip(Me.RadioButtonResultsInAutomatic, "Automatically create a new album for the search results.")
        Me.RadioButtonResultsInAutomatic.UseVisualStyleBackColor = True
        '
        'RadioButtonResultsInCurrent
        '
        Me.RadioButtonResultsInCurrent.AutoSize = True
        Me.RadioButtonResultsInCurrent.Location = New System.Drawing.Point(6, 26)
        Me.RadioButtonResultsInCurrent.Name = "RadioButtonResultsInCurrent"
        Me.RadioButtonResultsInCurrent.Size = New System.Drawing.Size(91, 17)
        Me.RadioButtonResultsInCurrent.TabIndex = 0
        Me.RadioButtonResultsInCurrent.Text = "Current Album"
        Me.ToolTip1.SetToolTip(Me.RadioButtonResultsInCurrent, "Put the search results in currently selected album.")
        Me.RadioButtonResultsInCurrent.UseVisualStyleBackColor = True
        '
        'CheckBoxWholeWords
        '
        Me.CheckBoxWholeWords.AutoSize = True
        Me.CheckBoxWholeWords.Checked = True
        Me.CheckBoxWholeWords.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxWholeWords.Location = New System.Drawing.Point(14, 102)
        Me.CheckBoxWholeWords.Name = "CheckBoxWholeWords"
        Me.CheckBoxWholeWords.Size = New System.Drawing.Size(140, 17)
        Me.CheckBoxWholeWords.TabIndex = 5
        Me.CheckBoxWholeWords.Text = "Match whole words only"
        Me.ToolTip1.SetToolTip(Me.CheckBoxWholeWords, "Should the search patterns be treated as whole words?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.g. ""Jon, Gil"" wi" & _
                "ll match ""Jon"" and/or ""Gil"", but if option is unchecked," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "they will als" & _
                "o match ""Jonathan"" and/or ""Gillian""")
        Me.CheckBoxWholeWords.UseVisualStyleBackColor = True
        '
        'CheckBoxSearchIgnoreSpace
        '
        Me.CheckBoxSearchIgnoreSpace.AutoSize = True
        Me.CheckBoxSearchIgnoreSpace.Checked = True
        Me.CheckBoxSearchIgnoreSpace.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxSearchIgnoreSpace.Location = New System.Drawing.Point(14, 82)
        Me.CheckBoxSearchIgnoreSpace.Name = "CheckBoxSearchIgnoreSpace"
        Me.CheckBoxSearchIgnoreSpace.Size = New System.Drawing.Size(217, 17)
        Me.CheckBoxSearchIgnoreSpace.TabIndex = 4
        Me.CheckBoxSearchIgnoreSpace.Text = "Ignore extra spaces around search items"
        Me.ToolTip1.SetToolTip(Me.CheckBoxSearchIgnoreSpace, "If you check this, spaces in the search parameter will be ignored." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.g. ""john , " & _
                "jerry"" will match ""john"" and/or ""jerry"", but if option is unchecked, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "it will match" & _
                " ""john<space>"" and/or ""jerry""")
        Me.CheckBoxSearchIgnoreSpace.UseVisualStyleBackColor = True
        '
        'RadioButtonFilenameAND
        '
        Me.RadioButtonFilenameAND.AutoSize = True
        Me.RadioButtonFilenameAND.Location = New System.Drawing.Point(193, 7)
        Me.RadioButtonFilenameAND.Name = "RadioButtonFilenameAND"
        Me.RadioButtonFilenameAND.Size = New System.Drawing.Size(48, 17)
        Me.RadioButtonFilenameAND.TabIndex = 1
        Me.RadioButtonFilenameAND.Text = "AND"
        Me.ToolTip1.SetToolTip(Me.RadioButtonFilenameAND, "Should the commas in search parameters mean AND relationship?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.g. ""John, J" & _
                "erry"" will match ""John"" AND ""Jerry"" (both of them have to be present)")
        Me.RadioButtonFilenameAND.UseVisualStyleBackColor = True
        '
        'RadioButtonFilenameOR
        '
        Me.RadioButtonFilenameOR.AutoSize = True
        Me.RadioButtonFilenameOR.Checked = True
        Me.RadioButtonFilenameOR.Location = New System.Drawing.Point(146, 7)
        Me.RadioButtonFilenameOR.Name = "RadioButtonFilenameOR"
        Me.RadioButtonFilenameOR.Size = New System.Drawing.Size(41, 17)
        Me.RadioButtonFilenameOR.TabIndex = 0
        Me.RadioButtonFilenameOR.TabStop = True
        Me.RadioButtonFilenameOR.Text = "OR"
        Me.ToolTip1.SetToolTip(Me.RadioButtonFilenameOR, "Should the commas in search parameters mean OR relationship?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.g. ""John, J" & _
                "erry"" will match ""John"" OR ""Jerry"" (only one of them have to be present)")
        Me.RadioButtonFilenameOR.UseVisualStyleBackColor = True
        '
        'ButtonBrowseForSearchFolder
        '
        Me.ButtonBrowseForSearchFolder.Location = New System.Drawing.Point(109, 86)
        Me.ButtonBrowseForSearchFolder.Name = "ButtonBrowseForSearchFolder"
        Me.ButtonBrowseForSearchFolder.Size = New System.Drawing.Size(81, 20)
        Me.ButtonBrowseForSearchFolder.TabIndex = 3
        Me.ButtonBrowseForSearchFolder.Text = "Browse..."
        Me.ToolTip1.SetToolTip(Me.ButtonBrowseForSearchFolder, "Browse for a folder to search.")
        Me.ButtonBrowseForSearchFolder.UseVisualStyleBackColor = True
        '
        'TextBoxSearchFolder
        '
        Me.TextBoxSearchFolder.Location = New System.Drawing.Point(6, 62)
        Me.TextBoxSearchFolder.Name = "TextBoxSearchFolder"
        Me.TextBoxSearchFolder.Size = New System.Drawing.Size(184, 20)
        Me.TextBoxSearchFolder.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.TextBoxSearchFolder, "Enter the folder you want to search.")
        '
        'CheckBoxSearchSubdirectories
        '
        Me.CheckBoxSearchSubdirectories.AutoSize = True
        Me.CheckBoxSearchSubdirectories.Location = New System.Drawing.Point(6, 42)
        Me.CheckBoxSearchSubdirectories.Name = "CheckBoxSearchSubdirectories"
        Me.CheckBoxSearchSubdirectories.Size = New System.Drawing.Size(131, 17)
        Me.CheckBoxSearchSubdirectories.TabIndex = 1
        Me.CheckBoxSearchSubdirectories.Text = "Include Subdirectories"
        Me.ToolTip1.SetToolTip(Me.CheckBoxSearchSubdirectories, "Search folder's subfolders?")
        Me.CheckBoxSearchSubdirectories.UseVisualStyleBackColor = True
        '
        'CheckBoxSearchFolder
        '
        Me.CheckBoxSearchFolder.AutoSize = True
        Me.CheckBoxSearchFolder.Location = New System.Drawing.Point(88, 14)
        Me.CheckBoxSearchFolder.Name = "CheckBoxSearchFolder"
        Me.CheckBoxSearchFolder.Size = New System.Drawing.Size(44, 17)
        Me.CheckBoxSearchFolder.TabIndex = 0
        Me.CheckBoxSearchFolder.Text = "Yes"
        Me.ToolTip1.SetToolTip(Me.CheckBoxSearchFolder, "Enable/disable folder searching.")
        Me.CheckBoxSearchFolder.UseVisualStyleBackColor = True
        '
        'CheckBoxSearchAlbums
        '
        Me.CheckBoxSearchAlbums.AutoSize = True
        Me.CheckBoxSearchAlbums.Location = New System.Drawing.Point(94, 15)
        Me.CheckBoxSearchAlbums.Name = "CheckBoxSearchAlbums"
        Me.CheckBoxSearchAlbums.Size = New System.Drawing.Size(44, 17)
        Me.CheckBoxSearchAlbums.TabIndex = 5
        Me.CheckBoxSearchAlbums.Text = "Yes"
        Me.ToolTip1.SetToolTip(Me.CheckBoxSearchAlbums, "Enable/disable album searching.")
        Me.CheckBoxSearchAlbums.UseVisualStyleBackColor = True
        '
        'ButtonSearchAlbumsRefresh
        '
        Me.ButtonSearchAlbumsRefresh.Location = New System.Drawing.Point(12, 235)
        Me.ButtonSearchAlbumsRefresh.Name = "ButtonSearchAlbumsRefresh"
        Me.ButtonSearchAlbumsRefresh.Size = New System.Drawing.Size(126, 20)
        Me.ButtonSearchAlbumsRefresh.TabIndex = 4
        Me.ButtonSearchAlbumsRefresh.Text = "Refresh List"
        Me.ToolTip1.SetToolTip(Me.ButtonSearchAlbumsRefresh, "Refresh the list of albums.")
        Me.ButtonSearchAlbumsRefresh.UseVisualStyleBackColor = True
        '
        'ButtonSearchAlbumsSelectNone
        '
        Me.ButtonSearchAlbumsSelectNone.Location = New System.Drawing.Point(79, 39)
        Me.ButtonSearchAlbumsSelectNone.Name = "ButtonSearchAlbumsSelectNone"
        Me.ButtonSearchAlbumsSelectNone.Size = New System.Drawing.Size(59, 20)
        Me.ButtonSearchAlbumsSelectNone.TabIndex = 2
        Me.ButtonSearchAlbumsSelectNone.Text = AUTO_CHANGE_NONE
        Me.ToolTip1.SetToolTip(Me.ButtonSearchAlbumsSelectNone, "Deselect all albums for search.")
        Me.ButtonSearchAlbumsSelectNone.UseVisualStyleBackColor = True
        '
        'ButtonSearchAlbumsSelectAll
        '
        Me.ButtonSearchAlbumsSelectAll.Location = New System.Drawing.Point(12, 39)
        Me.ButtonSearchAlbumsSelectAll.Name = "ButtonSearchAlbumsSelectAll"
        Me.ButtonSearchAlbumsSelectAll.Size = New System.Drawing.Size(61, 20)
        Me.ButtonSearchAlbumsSelectAll.TabIndex = 1
        Me.ButtonSearchAlbumsSelectAll.Text = "All"
        Me.ToolTip1.SetToolTip(Me.ButtonSearchAlbumsSelectAll, "Select all albums for search.")
        Me.ButtonSearchAlbumsSelectAll.UseVisualStyleBackColor = True
        '
        'CheckedListBoxSearchAlbums
        '
        Me.CheckedListBoxSearchAlbums.FormattingEnabled = True
        Me.CheckedListBoxSearchAlbums.Location = New System.Drawing.Point(12, 65)
        Me.CheckedListBoxSearchAlbums.Name = "CheckedListBoxSearchAlbums"
        Me.CheckedListBoxSearchAlbums.Size = New System.Drawing.Size(127, 169)
        Me.CheckedListBoxSearchAlbums.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.CheckedListBoxSearchAlbums, "Check each album you want to search, uncheck those you want to exclude.")
        '
        'ButtonStartSearch
        '
        Me.ButtonStartSearch.Location = New System.Drawing.Point(168, 395)
        Me.ButtonStartSearch.Name = "ButtonStartSearch"
        Me.ButtonStartSearch.Size = New System.Drawing.Size(158, 28)
        Me.ButtonStartSearch.TabIndex = 28
        Me.ButtonStartSearch.Text = "Start Search"
        Me.ToolTip1.SetToolTip(Me.ButtonStartSearch, "Start the search.")
        Me.ButtonStartSearch.UseVisualStyleBackColor = True
        '
        'CheckBoxCaptionSearch
        '
        Me.CheckBoxCaptionSearch.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBoxCaptionSearch.Location = New System.Drawing.Point(5, 61)
        Me.CheckBoxCaptionSearch.Name = "CheckBoxCaptionSearch"
        Me.CheckBoxCaptionSearch.Size = New System.Drawing.Size(88, 33)
        Me.CheckBoxCaptionSearch.TabIndex = 27
        Me.CheckBoxCaptionSearch.Text = "Caption:"
        Me.ToolTip1.SetToolTip(Me.CheckBoxCaptionSearch, "Start/stop changing caption search parameter with speech.")
        Me.CheckBoxCaptionSearch.UseVisualStyleBackColor = True
        '
        'CheckBoxFilenameSearch
        '
        Me.CheckBoxFilenameSearch.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBoxFilenameSearch.Location = New System.Drawing.Point(5, 3)
        Me.CheckBoxFilenameSearch.Name = "CheckBoxFilenameSearch"
        Me.CheckBoxFilenameSearch.Size = New System.Drawing.Size(88, 33)
        Me.CheckBoxFilenameSearch.TabIndex = 26
        Me.CheckBoxFilenameSearch.Text = "Filename:"
        Me.ToolTip1.SetToolTip(Me.CheckBoxFilenameSearch, "Start/stop changing filename search parameter with speech.")
        Me.CheckBoxFilenameSearch.UseVisualStyleBackColor = True
        '
        'FilenameSearchTB
        '
        Me.FilenameSearchTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FilenameSearchTB.Location = New System.Drawing.Point(107, 3)
        Me.FilenameSearchTB.Name = "FilenameSearchTB"
        Me.FilenameSearchTB.Size = New System.Drawing.Size(424, 22)
        Me.FilenameSearchTB.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.FilenameSearchTB, "Enter filename search parameter." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.g.: ""John, Mary, but not Jill, Joanne"" will ma" & _
                "tch all filenames cotnaining " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & """John"" and/or ""Mary"", but not if the f" & _
                "ilename also contains ""Jill"" or ""Jo""")
        '
        'CaptionSearchTB
        '
        Me.CaptionSearchTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CaptionSearchTB.Location = New System.Drawing.Point(107, 46)
        Me.CaptionSearchTB.Multiline = True
        Me.CaptionSearchTB.Name = "CaptionSearchTB"
        Me.CaptionSearchTB.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CaptionSearchTB.Size = New System.Drawing.Size(424, 48)
        Me.CaptionSearchTB.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.CaptionSearchTB, resources.GetString("CaptionSearchTB.ToolTip"))
        '
        'ButtonACFN
        '
        Me.ButtonACFN.Location = New System.Drawing.Point(3, 8)
        Me.ButtonACFN.Name = "ButtonACFN"
        Me.ButtonACFN.Size = New System.Drawing.Size(181, 28)
        Me.ButtonACFN.TabIndex = 33
        Me.ButtonACFN.Text = "Auto Correct File Name"
        Me.ToolTip1.SetToolTip(Me.ButtonACFN, "Automatically correct filename (see Preferences for correction list).")
        Me.ButtonACFN.UseVisualStyleBackColor = True
        '
        'ButtonACC
        '
        Me.ButtonACC.Location = New System.Drawing.Point(190, 8)
        Me.ButtonACC.Name = "ButtonACC"
        Me.ButtonACC.Size = New System.Drawing.Size(183, 28)
        Me.ButtonACC.TabIndex = 34
        Me.ButtonACC.Text = "Auto Correct Caption"
        Me.ToolTip1.SetToolTip(Me.ButtonACC, "Automatically correct caption (see Preferences for correction list).")
        Me.ButtonACC.UseVisualStyleBackColor = True
        '
        'CaptionTB
        '
        Me.CaptionTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CaptionTB.Location = New System.Drawing.Point(127, 75)
        Me.CaptionTB.Multiline = True
        Me.CaptionTB.Name = "CaptionTB"
        Me.CaptionTB.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CaptionTB.Size = New System.Drawing.Size(404, 95)
        Me.CaptionTB.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.CaptionTB, "Enter the IPTC caption for this item.")
        '
        'ButtonResetCaption
        '
        Me.ButtonResetCaption.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonResetCaption.Image = CType(resources.GetObject("ButtonResetCaption.Image"), System.Drawing.Image)
        Me.ButtonResetCaption.Location = New System.Drawing.Point(99, 75)
        Me.ButtonResetCaption.Name = "ButtonResetCaption"
        Me.ButtonResetCaption.Size = New System.Drawing.Size(22, 22)
        Me.ButtonResetCaption.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.ButtonResetCaption, "Restore original caption.")
        Me.ButtonResetCaption.UseVisualStyleBackColor = True
        '
        'CheckBoxCaption
        '
        Me.CheckBoxCaption.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBoxCaption.Location = New System.Drawing.Point(5, 75)
        Me.CheckBoxCaption.Name = "CheckBoxCaption"
        Me.CheckBoxCaption.Size = New System.Drawing.Size(88, 33)
        Me.CheckBoxCaption.TabIndex = 29
        Me.CheckBoxCaption.Text = "Caption:"
        Me.ToolTip1.SetToolTip(Me.CheckBoxCaption, "Start/stop changing caption by speech.")
        Me.CheckBoxCaption.UseVisualStyleBackColor = True
        '
        'FilenameTB
        '
        Me.FilenameTB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FilenameTB.Location = New System.Drawing.Point(127, 32)
        Me.FilenameTB.Name = "FilenameTB"
        Me.FilenameTB.Size = New System.Drawing.Size(404, 22)
        Me.FilenameTB.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.FilenameTB, "Enter the name of the file for this item, without extension or path.")
        '
        'ButtonResetFilename
        '
        Me.ButtonResetFilename.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonResetFilename.Image = CType(resources.GetObject("ButtonResetFilename.Image"), System.Drawing.Image)
        Me.ButtonResetFilename.Location = New System.Drawing.Point(99, 32)
        Me.ButtonResetFilename.Name = "ButtonResetFilename"
        Me.ButtonResetFilename.Size = New System.Drawing.Size(22, 22)
        Me.ButtonResetFilename.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.ButtonResetFilename, "Restore original file name.")
        Me.ButtonResetFilename.UseVisualStyleBackColor = True
        '
        'CheckBoxFilename
        '
        Me.CheckBoxFilename.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBoxFilename.Location = New System.Drawing.Point(5, 32)
        Me.CheckBoxFilename.Name = "CheckBoxFilename"
        Me.CheckBoxFilename.Size = New System.Drawing.Size(88, 33)
        Me.CheckBoxFilename.TabIndex = 28
        Me.CheckBoxFilename.Text = "Filename:"
        Me.ToolTip1.SetToolTip(Me.CheckBoxFilename, "Start/stop changing file name by speech.")
        Me.CheckBoxFilename.UseVisualStyleBackColor = True
        '
        'LabelConf
        '
        Me.LabelConf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelConf.Location = New System.Drawing.Point(98, 82)
        Me.LabelConf.Name = "LabelConf"
        Me.LabelConf.Size = New System.Drawing.Size(25, 21)
        Me.LabelConf.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.LabelConf, "Last voice command's confidence. Turns yellow if it does not meet " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "minimum confidence le" & _
                "vel set above.")
        '
        'TreeView1
        '
        Me.TreeView1.BackColor = System.Drawing.SystemColors.Window
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = RootTreeNodeText
        TreeNode1.NodeFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TreeNode1.Text = "Albums    "
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.TreeView1.Size = New System.Drawing.Size(279, 397)
        Me.TreeView1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TreeView1, resources.GetString("TreeView1.ToolTip"))
        '
        'RadioButtonAutoChangeNone
        '
        Me.RadioButtonAutoChangeNone.AutoSize = True
        Me.RadioButtonAutoChangeNone.Location = New System.Drawing.Point(11, 83)
        Me.RadioButtonAutoChangeNone.Name = "RadioButtonAutoChangeNone"
        Me.RadioButtonAutoChangeNone.Size = New System.Drawing.Size(170, 17)
        Me.RadioButtonAutoChangeNone.TabIndex = 2
        Me.RadioButtonAutoChangeNone.Text = "Do not start changing anything"
        Me.ToolTip1.SetToolTip(Me.RadioButtonAutoChangeNone, "Will not automatically do any of the above when an" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "item is selected.")
        Me.RadioButtonAutoChangeNone.UseVisualStyleBackColor = True
        '
        'RadioButtonAutoChangeCaption
        '
        Me.RadioButtonAutoChangeCaption.AutoSize = True
        Me.RadioButtonAutoChangeCaption.Location = New System.Drawing.Point(11, 62)
        Me.RadioButtonAutoChangeCaption.Name = "RadioButtonAutoChangeCaption"
        Me.RadioButtonAutoChangeCaption.Size = New System.Drawing.Size(207, 17)
        Me.RadioButtonAutoChangeCaption.TabIndex = 1
        Me.RadioButtonAutoChangeCaption.Text = "Start changing caption if caption blank"
        Me.ToolTip1.SetToolTip(Me.RadioButtonAutoChangeCaption, "When you go to a file with blank IPTC caption, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the app will automatically acti" & _
                "vate editing caption" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "by speech.")
        Me.RadioButtonAutoChangeCaption.UseVisualStyleBackColor = True
        '
        'RadioButtonAutoChangeFilename
        '
        Me.RadioButtonAutoChangeFilename.AutoSize = True
        Me.RadioButtonAutoChangeFilename.Checked = True
        Me.RadioButtonAutoChangeFilename.Location = New System.Drawing.Point(11, 41)
        Me.RadioButtonAutoChangeFilename.Name = "RadioButtonAutoChangeFilename"
        Me.RadioButtonAutoChangeFilename.Size = New System.Drawing.Size(211, 17)
        Me.RadioButtonAutoChangeFilename.TabIndex = 0
        Me.RadioButtonAutoChangeFilename.TabStop = True
        Me.RadioButtonAutoChangeFilename.Text = "Start changing filename if caption blank"
        Me.ToolTip1.SetToolTip(Me.RadioButtonAutoChangeFilename, "When you go to a new file, if the IPTC caption in the file is blank, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "it will automat" & _
                "ically activate editing filename by speech.")
        Me.RadioButtonAutoChangeFilename.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Padding = New System.Windows.Forms.Padding(10)
        Me.PictureBox1.Size = New System.Drawing.Size(575, 142)
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "When you select a picture, it will displayed here.")
        '
        'ThumbnailListView1
        '
        Me.ThumbnailListView1.BackColor = System.Drawing.Color.Black
        Me.ThumbnailListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ThumbnailListView1.ForeColor = System.Drawing.Color.White
        Me.ThumbnailListView1.ListItemBackgroundImage = Nothing
        Me.ThumbnailListView1.ListItemForegroundImage = Nothing
        Me.ThumbnailListView1.Location = New System.Drawing.Point(0, 0)
        Me.ThumbnailListView1.MultiSelect = False
        Me.ThumbnailListView1.Name = "ThumbnailListView1"
        Me.ThumbnailListView1.Size = New System.Drawing.Size(575, 89)
        Me.ThumbnailListView1.SortOnColumnClick = True
        Me.ThumbnailListView1.TabIndex = 1
        Me.ThumbnailListView1.Text = "ThumbnailListView1"
        Me.ThumbnailListView1.ThumbnailSize = New System.Drawing.Size(100, 100)
        Me.ToolTip1.SetToolTip(Me.ThumbnailListView1, resources.GetString("ThumbnailListView1.ToolTip"))
        Me.ThumbnailListView1.UseDragToMove = False
        '
        'RadioButtonCaptionOR
        '
        Me.RadioButtonCaptionOR.AutoSize = True
        Me.RadioButtonCaptionOR.Checked = True
        Me.RadioButtonCaptionOR.Location = New System.Drawing.Point(146, 8)
        Me.RadioButtonCaptionOR.Name = "RadioButtonCaptionOR"
        Me.RadioButtonCaptionOR.Size = New System.Drawing.Size(41, 17)
        Me.RadioButtonCaptionOR.TabIndex = 4
        Me.RadioButtonCaptionOR.TabStop = True
        Me.RadioButtonCaptionOR.Text = "OR"
        Me.ToolTip1.SetToolTip(Me.RadioButtonCaptionOR, "Should the commas in search parameters mean OR relationship?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.g. ""John, J" & _
                "erry"" will match ""John"" OR ""Jerry"" (only one of them have to be present)")
        Me.RadioButtonCaptionOR.UseVisualStyleBackColor = True
        '
        'RadioButtonCaptionAND
        '
        Me.RadioButtonCaptionAND.AutoSize = True
        Me.RadioButtonCaptionAND.Location = New System.Drawing.Point(193, 8)
        Me.RadioButtonCaptionAND.Name = "RadioButtonCaptionAND"
        Me.RadioButtonCaptionAND.Size = New System.Drawing.Size(48, 17)
        Me.RadioButtonCaptionAND.TabIndex = 5
        Me.RadioButtonCaptionAND.Text = "AND"
        Me.ToolTip1.SetToolTip(Me.RadioButtonCaptionAND, "Should the commas in search parameters mean AND relationship?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e.g. ""John, J" & _
                "erry"" will match ""John"" AND ""Jerry"" (both of them have to be present)")
        Me.RadioButtonCaptionAND.UseVisualStyleBackColor = True
        '
        'selectSearchFolderBrowser
        '
        Me.selectSearchFolderBrowser.ShowNewFolderButton = False
        '
        'ContextMenuStripAlbum
        '
        Me.ContextMenuStripAlbum.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemRenameAlbum, Me.ToolStripMenuItemRemoveAlbum, Me.CloseAlbumToolStripMenuItem1})
        Me.ContextMenuStripAlbum.Name = "ContextMenuStripAlbum"
        Me.ContextMenuStripAlbum.Size = New System.Drawing.Size(169, 70)
        '
        'ToolStripMenuItemRenameAlbum
        '
        Me.ToolStripMenuItemRenameAlbum.Name = "ToolStripMenuItemRenameAlbum"
        Me.ToolStripMenuItemRenameAlbum.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripMenuItemRenameAlbum.Text = "Rename Album..."
        '
        'ToolStripMenuItemRemoveAlbum
        '
        Me.ToolStripMenuItemRemoveAlbum.Name = "ToolStripMenuItemRemoveAlbum"
        Me.ToolStripMenuItemRemoveAlbum.Size = New System.Drawing.Size(168, 22)
        Me.ToolStripMenuItemRemoveAlbum.Text = "Remove Album"
        '
        'CloseAlbumToolStripMenuItem1
        '
        Me.CloseAlbumToolStripMenuItem1.Name = "CloseAlbumToolStripMenuItem1"
        Me.CloseAlbumToolStripMenuItem1.Size = New System.Drawing.Size(168, 22)
        Me.CloseAlbumToolStripMenuItem1.Text = "Close Album"
        '
        'ImportFilesOpenFileDialog
        '
        Me.ImportFilesOpenFileDialog.Multiselect = True
        Me.ImportFilesOpenFileDialog.Title = "Import files..."
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerMain.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        Me.SplitContainerMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.Controls.Add(Me.ToolStripMain)
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainerMain.Size = New System.Drawing.Size(862, 583)
        Me.SplitContainerMain.SplitterDistance = 25
        Me.SplitContainerMain.TabIndex = 2
        '
        'ToolStripMain
        '
        Me.ToolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonSpeechEnable, Me.ToolStripSeparator4, Me.ToolStripButtonAddDeleteWords, Me.ToolStripSeparator5, Me.ToolStripButtonPreferences, Me.ToolStripButtonExit, Me.ToolStripSeparator12, Me.ToolStripSeparator13, Me.ToolStripButtonAbout, Me.ToolStripDropDownButtonTools, Me.ToolStripSeparator14, Me.ToolStripButtonBuyActivate})
        Me.ToolStripMain.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMain.Name = "ToolStripMain"
        Me.ToolStripMain.Size = New System.Drawing.Size(862, 25)
        Me.ToolStripMain.TabIndex = 1
        Me.ToolStripMain.Text = "ToolStrip3"
        '
        'ToolStripButtonSpeechEnable
        '
        Me.ToolStripButtonSpeechEnable.CheckOnClick = True
        Me.ToolStripButtonSpeechEnable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonSpeechEnable.Image = CType(resources.GetObject("ToolStripButtonSpeechEnable.Image"), System.Drawing.Image)
        Me.ToolStripButtonSpeechEnable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSpeechEnable.Name = "ToolStripButtonSpeechEnable"
        Me.ToolStripButtonSpeechEnable.Size = New System.Drawing.Size(78, 22)
        Me.ToolStripButtonSpeechEnable.Text = "Stop Listening"
        Me.ToolStripButtonSpeechEnable.ToolTipText = "Start/stop recognizing speech."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonAddDeleteWords
        '
        Me.ToolStripButtonAddDeleteWords.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonAddDeleteWords.Image = CType(resources.GetObject("ToolStripButtonAddDeleteWords.Image"), System.Drawing.Image)
        Me.ToolStripButtonAddDeleteWords.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAddDeleteWords.Name = "ToolStripButtonAddDeleteWords"
        Me.ToolStripButtonAddDeleteWords.Size = New System.Drawing.Size(117, 22)
        Me.ToolStripButtonAddDeleteWords.Text = "Add / Delete Words..."
        Me.ToolStripButtonAddDeleteWords.ToolTipText = "Add or delete words in your custom dictionary for speech recognition."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonPreferences
        '
        Me.ToolStripButtonPreferences.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonPreferences.Image = CType(resources.GetObject("ToolStripButtonPreferences.Image"), System.Drawing.Image)
        Me.ToolStripButtonPreferences.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPreferences.Name = "ToolStripButtonPreferences"
        Me.ToolStripButtonPreferences.Size = New System.Drawing.Size(81, 22)
        Me.ToolStripButtonPreferences.Text = "Preferences..."
        Me.ToolStripButtonPreferences.ToolTipText = "View/modify application preferences."
        '
        'ToolStripButtonExit
        '
        Me.ToolStripButtonExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonExit.Image = CType(resources.GetObject("ToolStripButtonExit.Image"), System.Drawing.Image)
        Me.ToolStripButtonExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExit.Name = "ToolStripButtonExit"
        Me.ToolStripButtonExit.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripButtonExit.Text = "Exit"
        Me.ToolStripButtonExit.ToolTipText = "Exit this application."
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripDropDownButtonTools
        '
        Me.ToolStripDropDownButtonTools.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButtonTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SpeechTrainingToolStripMenuItem})
        Me.ToolStripDropDownButtonTools.Image = CType(resources.GetObject("ToolStripDropDownButtonTools.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButtonTools.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonTools.Name = "ToolStripDropDownButtonTools"
        Me.ToolStripDropDownButtonTools.Size = New System.Drawing.Size(45, 22)
        Me.ToolStripDropDownButtonTools.Text = "Tools"
        '
        'SpeechTrainingToolStripMenuItem
        '
        Me.SpeechTrainingToolStripMenuItem.Name = "SpeechTrainingToolStripMenuItem"
        Me.SpeechTrainingToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.SpeechTrainingToolStripMenuItem.Text = "Speech training..."
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Size = New System.Drawing.Size(862, 554)
        Me.SplitContainer1.SplitterDistance = 281
        Me.SplitContainer1.TabIndex = 3
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer6)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.AutoScroll = True
        Me.SplitContainer2.Panel2.Controls.Add(Me.GroupBox1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer2.Panel2MinSize = 0
        Me.SplitContainer2.Size = New System.Drawing.Size(281, 554)
        Me.SplitContainer2.SplitterDistance = 428
        Me.SplitContainer2.TabIndex = 0
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.ToolStrip2)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.TreeView1)
        Me.SplitContainer6.Size = New System.Drawing.Size(279, 426)
        Me.SplitContainer6.SplitterDistance = 25
        Me.SplitContainer6.TabIndex = 7
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButtonAlbumMenu, Me.ToolStripDropDownButtonSortPhotos, Me.ToolStripDropDownButtonImport})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(279, 25)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripDropDownButtonAlbumMenu
        '
        Me.ToolStripDropDownButtonAlbumMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButtonAlbumMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewAlbumToolStripMenuItemNewAlbum1, Me.RenameAlbumToolStripMenuItem1, Me.CloseAlbumToolStripMenuItem2, Me.RemoveAlbumToolStripMenuItem1, Me.SaveAllAlbumsToolStripMenuItem, Me.ToolStripSeparator7, Me.NextAlbumToolStripMenuItem, Me.PreviousAlbumToolStripMenuItem, Me.FirstAlbumToolStripMenuItem, Me.LastAlbumToolStripMenuItem, Me.ToolStripSeparator11, Me.NextDateToolStripMenuItem, Me.PreviousDateToolStripMenuItem, Me.FirstDateToolStripMenuItem, Me.LastDateToolStripMenuItem})
        Me.ToolStripDropDownButtonAlbumMenu.Image = CType(resources.GetObject("ToolStripDropDownButtonAlbumMenu.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButtonAlbumMenu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonAlbumMenu.Name = "ToolStripDropDownButtonAlbumMenu"
        Me.ToolStripDropDownButtonAlbumMenu.Size = New System.Drawing.Size(49, 22)
        Me.ToolStripDropDownButtonAlbumMenu.Text = "Album"
        Me.ToolStripDropDownButtonAlbumMenu.ToolTipText = "Manage Albums."
        '
        'NewAlbumToolStripMenuItemNewAlbum1
        '
        Me.NewAlbumToolStripMenuItemNewAlbum1.Name = "NewAlbumToolStripMenuItemNewAlbum1"
        Me.NewAlbumToolStripMenuItemNewAlbum1.Size = New System.Drawing.Size(168, 22)
        Me.NewAlbumToolStripMenuItemNewAlbum1.Text = "New Album..."
        Me.NewAlbumToolStripMenuItemNewAlbum1.ToolTipText = "Create a new album."
        '
        'RenameAlbumToolStripMenuItem1
        '
        Me.RenameAlbumToolStripMenuItem1.Name = "RenameAlbumToolStripMenuItem1"
        Me.RenameAlbumToolStripMenuItem1.Size = New System.Drawing.Size(168, 22)
        Me.RenameAlbumToolStripMenuItem1.Text = "Rename Album..."
        Me.RenameAlbumToolStripMenuItem1.ToolTipText = "Rename currently selected album."
        '
        'CloseAlbumToolStripMenuItem2
        '
        Me.CloseAlbumToolStripMenuItem2.Name = "CloseAlbumToolStripMenuItem2"
        Me.CloseAlbumToolStripMenuItem2.Size = New System.Drawing.Size(168, 22)
        Me.CloseAlbumToolStripMenuItem2.Text = "Close Album"
        Me.CloseAlbumToolStripMenuItem2.ToolTipText = "Close currently selected album."
        '
        'RemoveAlbumToolStripMenuItem1
        '
        Me.RemoveAlbumToolStripMenuItem1.Name = "RemoveAlbumToolStripMenuItem1"
        Me.RemoveAlbumToolStripMenuItem1.Size = New System.Drawing.Size(168, 22)
        Me.RemoveAlbumToolStripMenuItem1.Text = "Remove Album"
        Me.RemoveAlbumToolStripMenuItem1.ToolTipText = "Remove currently selected album."
        '
        'SaveAllAlbumsToolStripMenuItem
        '
        Me.SaveAllAlbumsToolStripMenuItem.Name = "SaveAllAlbumsToolStripMenuItem"
        Me.SaveAllAlbumsToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.SaveAllAlbumsToolStripMenuItem.Text = "Save All Albums"
        Me.SaveAllAlbumsToolStripMenuItem.ToolTipText = "Save all the albums."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(165, 6)
        '
        'NextAlbumToolStripMenuItem
        '
        Me.NextAlbumToolStripMenuItem.Name = "NextAlbumToolStripMenuItem"
        Me.NextAlbumToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.NextAlbumToolStripMenuItem.Text = "Next Album"
        Me.NextAlbumToolStripMenuItem.ToolTipText = "Move to next album in tree."
        '
        'PreviousAlbumToolStripMenuItem
        '
        Me.PreviousAlbumToolStripMenuItem.Name = "PreviousAlbumToolStripMenuItem"
        Me.PreviousAlbumToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PreviousAlbumToolStripMenuItem.Text = "Previous Album"
        Me.PreviousAlbumToolStripMenuItem.ToolTipText = "Move to previous album in tree."
        '
        'FirstAlbumToolStripMenuItem
        '
        Me.FirstAlbumToolStripMenuItem.Name = "FirstAlbumToolStripMenuItem"
        Me.FirstAlbumToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.FirstAlbumToolStripMenuItem.Text = "First Album"
        Me.FirstAlbumToolStripMenuItem.ToolTipText = "Move to first album in tree."
        '
        'LastAlbumToolStripMenuItem
        '
        Me.LastAlbumToolStripMenuItem.Name = "LastAlbumToolStripMenuItem"
        Me.LastAlbumToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.LastAlbumToolStripMenuItem.Text = "Last Album"
        Me.LastAlbumToolStripMenuItem.ToolTipText = "Move to last album in tree."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(165, 6)
        '
        'NextDateToolStripMenuItem
        '
        Me.NextDateToolStripMenuItem.Name = "NextDateToolStripMenuItem"
        Me.NextDateToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.NextDateToolStripMenuItem.Text = "Next Date"
        Me.NextDateToolStripMenuItem.ToolTipText = "Move to next date group in tree."
        '
        'PreviousDateToolStripMenuItem
        '
        Me.PreviousDateToolStripMenuItem.Name = "PreviousDateToolStripMenuItem"
        Me.PreviousDateToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PreviousDateToolStripMenuItem.Text = "Previous Date"
        Me.PreviousDateToolStripMenuItem.ToolTipText = "Move to previous date group in tree."
        '
        'FirstDateToolStripMenuItem
        '
        Me.FirstDateToolStripMenuItem.Name = "FirstDateToolStripMenuItem"
        Me.FirstDateToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.FirstDateToolStripMenuItem.Text = "First Date"
        Me.FirstDateToolStripMenuItem.ToolTipText = "Move to first date group in tree."
        '
        'LastDateToolStripMenuItem
        '
        Me.LastDateToolStripMenuItem.Name = "LastDateToolStripMenuItem"
        Me.LastDateToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.LastDateToolStripMenuItem.Text = "Last Date"
        Me.LastDateToolStripMenuItem.ToolTipText = "Move to last date group in tree."
        '
        'ToolStripDropDownButtonSortPhotos
        '
        Me.ToolStripDropDownButtonSortPhotos.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripDropDownButtonSortPhotos.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButtonSortPhotos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SortByDateModifiedToolStripMenuItem, Me.SortByFileNameToolStripMenuItem, Me.SortByOriginalDateAndTimeToolStripMenuItem, Me.ToolStripSeparator3, Me.ReverseOrderToolStripMenuItem})
        Me.ToolStripDropDownButtonSortPhotos.Image = CType(resources.GetObject("ToolStripDropDownButtonSortPhotos.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButtonSortPhotos.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonSortPhotos.Name = "ToolStripDropDownButtonSortPhotos"
        Me.ToolStripDropDownButtonSortPhotos.Size = New System.Drawing.Size(76, 22)
        Me.ToolStripDropDownButtonSortPhotos.Text = "Sort Photos"
        Me.ToolStripDropDownButtonSortPhotos.ToolTipText = "Sort Photos."
        '
        'SortByDateModifiedToolStripMenuItem
        '
        Me.SortByDateModifiedToolStripMenuItem.Name = "SortByDateModifiedToolStripMenuItem"
        Me.SortByDateModifiedToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.SortByDateModifiedToolStripMenuItem.Text = "Sort by date modified"
        Me.SortByDateModifiedToolStripMenuItem.ToolTipText = "Sort by the date and time file was modified."
        '
        'SortByFileNameToolStripMenuItem
        '
        Me.SortByFileNameToolStripMenuItem.Name = "SortByFileNameToolStripMenuItem"
        Me.SortByFileNameToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.SortByFileNameToolStripMenuItem.Text = "Sort by file name"
        Me.SortByFileNameToolStripMenuItem.ToolTipText = "Sort by the name of the file."
        '
        'SortByOriginalDateAndTimeToolStripMenuItem
        '
        Me.SortByOriginalDateAndTimeToolStripMenuItem.Name = "SortByOriginalDateAndTimeToolStripMenuItem"
        Me.SortByOriginalDateAndTimeToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.SortByOriginalDateAndTimeToolStripMenuItem.Text = "Sort by original date and time"
        Me.SortByOriginalDateAndTimeToolStripMenuItem.ToolTipText = "Sort by the EXIF Original Date Time field in the picture."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(223, 6)
        '
        'ReverseOrderToolStripMenuItem
        '
        Me.ReverseOrderToolStripMenuItem.Name = "ReverseOrderToolStripMenuItem"
        Me.ReverseOrderToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.ReverseOrderToolStripMenuItem.Text = "Reverse order"
        Me.ReverseOrderToolStripMenuItem.ToolTipText = "Reverse current order."
        '
        'ToolStripDropDownButtonImport
        '
        Me.ToolStripDropDownButtonImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButtonImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FilesToolStripMenuItem, Me.FolderToolStripMenuItem})
        Me.ToolStripDropDownButtonImport.Image = CType(resources.GetObject("ToolStripDropDownButtonImport.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButtonImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonImport.Name = "ToolStripDropDownButtonImport"
        Me.ToolStripDropDownButtonImport.Size = New System.Drawing.Size(52, 22)
        Me.ToolStripDropDownButtonImport.Text = "Import"
        Me.ToolStripDropDownButtonImport.ToolTipText = "Import files or folders."
        '
        'FilesToolStripMenuItem
        '
        Me.FilesToolStripMenuItem.Name = "FilesToolStripMenuItem"
        Me.FilesToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.FilesToolStripMenuItem.Text = "Import Files..."
        Me.FilesToolStripMenuItem.ToolTipText = "Select files to import into currently selected album."
        '
        'FolderToolStripMenuItem
        '
        Me.FolderToolStripMenuItem.Name = "FolderToolStripMenuItem"
        Me.FolderToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.FolderToolStripMenuItem.Text = "Import Folder..."
        Me.FolderToolStripMenuItem.ToolTipText = "Select a single folder from which photos will be imported into selected album."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.RadioButtonAutoChangeNone)
        Me.GroupBox1.Controls.Add(Me.RadioButtonAutoChangeCaption)
        Me.GroupBox1.Controls.Add(Me.RadioButtonAutoChangeFilename)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 357)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(251, 112)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "On Image Load:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.LabelConf)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.TrackBarConfidence)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(251, 347)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Speech:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.TrackBarWaitFilename)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 110)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(239, 83)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(5, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Start Wait Times:"
        '
        'TrackBarWaitFilename
        '
        Me.TrackBarWaitFilename.Location = New System.Drawing.Point(66, 30)
        Me.TrackBarWaitFilename.Name = "TrackBarWaitFilename"
        Me.TrackBarWaitFilename.Size = New System.Drawing.Size(167, 45)
        Me.TrackBarWaitFilename.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Filename:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.TrackBarSpeechEndFilename)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.TrackBarSpeechEnd)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 199)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(239, 139)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(5, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(148, 13)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Terminating Period of Silence:"
        '
        'TrackBarSpeechEndFilename
        '
        Me.TrackBarSpeechEndFilename.Location = New System.Drawing.Point(66, 39)
        Me.TrackBarSpeechEndFilename.Name = "TrackBarSpeechEndFilename"
        Me.TrackBarSpeechEndFilename.Size = New System.Drawing.Size(167, 45)
        Me.TrackBarSpeechEndFilename.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Filename:"
        '
        'TrackBarSpeechEnd
        '
        Me.TrackBarSpeechEnd.Location = New System.Drawing.Point(66, 90)
        Me.TrackBarSpeechEnd.Name = "TrackBarSpeechEnd"
        Me.TrackBarSpeechEnd.Size = New System.Drawing.Size(167, 45)
        Me.TrackBarSpeechEnd.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Caption:"
        '
        'TrackBarConfidence
        '
        Me.TrackBarConfidence.Location = New System.Drawing.Point(98, 38)
        Me.TrackBarConfidence.Name = "TrackBarConfidence"
        Me.TrackBarConfidence.Size = New System.Drawing.Size(138, 45)
        Me.TrackBarConfidence.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Min Confidence:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Last Conf:"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer4)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer3.Panel2.Controls.Add(Me.SplitContainer8)
        Me.SplitContainer3.Size = New System.Drawing.Size(577, 554)
        Me.SplitContainer3.SplitterDistance = 430
        Me.SplitContainer3.TabIndex = 0
        '
        'SplitContainer4
        '
        Me.SplitContainer4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.SplitContainer7)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer4.Size = New System.Drawing.Size(577, 430)
        Me.SplitContainer4.SplitterDistance = 253
        Me.SplitContainer4.TabIndex = 0
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.ToolStrip3)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.Controls.Add(Me.SearchPanel)
        Me.SplitContainer7.Panel2.Controls.Add(Me.AnnotationPanel)
        Me.SplitContainer7.Size = New System.Drawing.Size(575, 251)
        Me.SplitContainer7.SplitterDistance = 25
        Me.SplitContainer7.TabIndex = 5
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonAnnotation, Me.ToolStripSeparator1, Me.ToolStripButtonSearch})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(575, 25)
        Me.ToolStrip3.TabIndex = 0
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripButtonAnnotation
        '
        Me.ToolStripButtonAnnotation.CheckOnClick = True
        Me.ToolStripButtonAnnotation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonAnnotation.Image = CType(resources.GetObject("ToolStripButtonAnnotation.Image"), System.Drawing.Image)
        Me.ToolStripButtonAnnotation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAnnotation.Name = "ToolStripButtonAnnotation"
        Me.ToolStripButtonAnnotation.Size = New System.Drawing.Size(64, 22)
        Me.ToolStripButtonAnnotation.Text = "Annotation"
        Me.ToolStripButtonAnnotation.ToolTipText = "Switch to Annotation Mode." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If you are currently vie" & _
                "wing a picture, you can view/modify the name of the file and/or" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the IPTC capt" & _
                "ion stored in that file."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonSearch
        '
        Me.ToolStripButtonSearch.CheckOnClick = True
        Me.ToolStripButtonSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonSearch.Image = CType(resources.GetObject("ToolStripButtonSearch.Image"), System.Drawing.Image)
        Me.ToolStripButtonSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSearch.Name = "ToolStripButtonSearch"
        Me.ToolStripButtonSearch.Size = New System.Drawing.Size(44, 22)
        Me.ToolStripButtonSearch.Text = "Search"
        Me.ToolStripButtonSearch.ToolTipText = "Switch to Search Mode." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In search mode, you can " & _
                "specify filename or caption search parameters," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and search through your album" & _
                "s and/or a specific directory."
        '
        'SearchPanel
        '
        Me.SearchPanel.AutoScroll = True
        Me.SearchPanel.Controls.Add(Me.Label17)
        Me.SearchPanel.Controls.Add(Me.RadioButtonFCOR)
        Me.SearchPanel.Controls.Add(Me.RadioButtonFCAND)
        Me.SearchPanel.Controls.Add(Me.ButtonACCSearch)
        Me.SearchPanel.Controls.Add(Me.ButtonACFNSearch)
        Me.SearchPanel.Controls.Add(Me.GroupBox8)
        Me.SearchPanel.Controls.Add(Me.GroupBox7)
        Me.SearchPanel.Controls.Add(Me.GroupBox6)
        Me.SearchPanel.Controls.Add(Me.GroupBox5)
        Me.SearchPanel.Controls.Add(Me.ButtonStartSearch)
        Me.SearchPanel.Controls.Add(Me.CheckBoxCaptionSearch)
        Me.SearchPanel.Controls.Add(Me.CheckBoxFilenameSearch)
        Me.SearchPanel.Controls.Add(Me.FilenameSearchTB)
        Me.SearchPanel.Controls.Add(Me.CaptionSearchTB)
        Me.SearchPanel.Location = New System.Drawing.Point(158, 3)
        Me.SearchPanel.Name = "SearchPanel"
        Me.SearchPanel.Size = New System.Drawing.Size(388, 181)
        Me.SearchPanel.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(47, 42)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(12, 13)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "/"
        Me.Label17.Visible = False
        '
        'RadioButtonFCOR
        '
        Me.RadioButtonFCOR.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonFCOR.AutoSize = True
        Me.RadioButtonFCOR.Location = New System.Drawing.Point(60, 37)
        Me.RadioButtonFCOR.Name = "RadioButtonFCOR"
        Me.RadioButtonFCOR.Size = New System.Drawing.Size(33, 23)
        Me.RadioButtonFCOR.TabIndex = 36
        Me.RadioButtonFCOR.Text = "OR"
        Me.RadioButtonFCOR.UseVisualStyleBackColor = True
        Me.RadioButtonFCOR.Visible = False
        '
        'RadioButtonFCAND
        '
        Me.RadioButtonFCAND.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonFCAND.AutoSize = True
        Me.RadioButtonFCAND.Checked = True
        Me.RadioButtonFCAND.Location = New System.Drawing.Point(7, 37)
        Me.RadioButtonFCAND.Name = "RadioButtonFCAND"
        Me.RadioButtonFCAND.Size = New System.Drawing.Size(40, 23)
        Me.RadioButtonFCAND.TabIndex = 35
        Me.RadioButtonFCAND.TabStop = True
        Me.RadioButtonFCAND.Text = "AND"
        Me.RadioButtonFCAND.UseVisualStyleBackColor = True
        Me.RadioButtonFCAND.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label15)
        Me.GroupBox8.Controls.Add(Me.ButtonRefreshAlbumList)
        Me.GroupBox8.Controls.Add(Me.ComboBoxAlbumsList)
        Me.GroupBox8.Controls.Add(Me.RadioButtonResultsInSelected)
        Me.GroupBox8.Controls.Add(Me.RadioButtonResultsInAutomatic)
        Me.GroupBox8.Controls.Add(Me.RadioButtonResultsInCurrent)
        Me.GroupBox8.Location = New System.Drawing.Point(375, 128)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(155, 129)
        Me.GroupBox8.TabIndex = 32
        Me.GroupBox8.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(3, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Put Results In:"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.GroupBox10)
        Me.GroupBox7.Controls.Add(Me.GroupBox9)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Controls.Add(Me.CheckBoxWholeWords)
        Me.GroupBox7.Controls.Add(Me.CheckBoxSearchIgnoreSpace)
        Me.GroupBox7.Location = New System.Drawing.Point(168, 263)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(363, 126)
        Me.GroupBox7.TabIndex = 31
        Me.GroupBox7.TabStop = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label19)
        Me.GroupBox10.Controls.Add(Me.RadioButtonCaptionAND)
        Me.GroupBox10.Controls.Add(Me.RadioButtonCaptionOR)
        Me.GroupBox10.Controls.Add(Me.Label18)
        Me.GroupBox10.Location = New System.Drawing.Point(14, 53)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(324, 26)
        Me.GroupBox10.TabIndex = 14
        Me.GroupBox10.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(238, 10)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 13)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "relationship."
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(128, 13)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "Comma in caption means:"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label6)
        Me.GroupBox9.Controls.Add(Me.RadioButtonFilenameOR)
        Me.GroupBox9.Controls.Add(Me.RadioButtonFilenameAND)
        Me.GroupBox9.Controls.Add(Me.Label7)
        Me.GroupBox9.Location = New System.Drawing.Point(14, 24)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(324, 26)
        Me.GroupBox9.TabIndex = 13
        Me.GroupBox9.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(132, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Comma in filename means:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(238, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "relationship."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 11)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(46, 13)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Options:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.ButtonBrowseForSearchFolder)
        Me.GroupBox6.Controls.Add(Me.TextBoxSearchFolder)
        Me.GroupBox6.Controls.Add(Me.CheckBoxSearchSubdirectories)
        Me.GroupBox6.Controls.Add(Me.CheckBoxSearchFolder)
        Me.GroupBox6.Location = New System.Drawing.Point(168, 128)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(202, 129)
        Me.GroupBox6.TabIndex = 30
        Me.GroupBox6.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 15)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 13)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "Search Folder:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.CheckBoxSearchAlbums)
        Me.GroupBox5.Controls.Add(Me.ButtonSearchAlbumsRefresh)
        Me.GroupBox5.Controls.Add(Me.ButtonSearchAlbumsSelectNone)
        Me.GroupBox5.Controls.Add(Me.ButtonSearchAlbumsSelectAll)
        Me.GroupBox5.Controls.Add(Me.CheckedListBoxSearchAlbums)
        Me.GroupBox5.Location = New System.Drawing.Point(11, 128)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(151, 261)
        Me.GroupBox5.TabIndex = 29
        Me.GroupBox5.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(7, 15)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(81, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Search Albums:"
        '
        'AnnotationPanel
        '
        Me.AnnotationPanel.AutoScroll = True
        Me.AnnotationPanel.Controls.Add(Me.GroupBoxAnnotButtons)
        Me.AnnotationPanel.Controls.Add(Me.LabelOrigDateTime)
        Me.AnnotationPanel.Controls.Add(Me.CaptionTB)
        Me.AnnotationPanel.Controls.Add(Me.ButtonResetCaption)
        Me.AnnotationPanel.Controls.Add(Me.CheckBoxCaption)
        Me.AnnotationPanel.Controls.Add(Me.FilenameTB)
        Me.AnnotationPanel.Controls.Add(Me.ButtonResetFilename)
        Me.AnnotationPanel.Controls.Add(Me.CheckBoxFilename)
        Me.AnnotationPanel.Controls.Add(Me.Label8)
        Me.AnnotationPanel.Location = New System.Drawing.Point(15, 12)
        Me.AnnotationPanel.Name = "AnnotationPanel"
        Me.AnnotationPanel.Size = New System.Drawing.Size(492, 255)
        Me.AnnotationPanel.TabIndex = 0
        '
        'GroupBoxAnnotButtons
        '
        Me.GroupBoxAnnotButtons.Controls.Add(Me.ButtonACFN)
        Me.GroupBoxAnnotButtons.Controls.Add(Me.ButtonACC)
        Me.GroupBoxAnnotButtons.Location = New System.Drawing.Point(127, 170)
        Me.GroupBoxAnnotButtons.Name = "GroupBoxAnnotButtons"
        Me.GroupBoxAnnotButtons.Padding = New System.Windows.Forms.Padding(1)
        Me.GroupBoxAnnotButtons.Size = New System.Drawing.Size(377, 40)
        Me.GroupBoxAnnotButtons.TabIndex = 35
        Me.GroupBoxAnnotButtons.TabStop = False
        '
        'LabelOrigDateTime
        '
        Me.LabelOrigDateTime.Location = New System.Drawing.Point(107, 9)
        Me.LabelOrigDateTime.Name = "LabelOrigDateTime"
        Me.LabelOrigDateTime.Size = New System.Drawing.Size(424, 16)
        Me.LabelOrigDateTime.TabIndex = 26
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(3, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 16)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "Original Date/Time:"
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.PictureBox1)
        Me.SplitContainer5.Size = New System.Drawing.Size(575, 171)
        Me.SplitContainer5.SplitterDistance = 25
        Me.SplitContainer5.TabIndex = 6
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonEdit, Me.ToolStripSeparator2, Me.ToolStripButtonRemove, Me.ToolStripSeparator6, Me.ToolStripButtonPrint})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(575, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonEdit
        '
        Me.ToolStripButtonEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonEdit.Image = CType(resources.GetObject("ToolStripButtonEdit.Image"), System.Drawing.Image)
        Me.ToolStripButtonEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonEdit.Name = "ToolStripButtonEdit"
        Me.ToolStripButtonEdit.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripButtonEdit.Text = "Edit"
        Me.ToolStripButtonEdit.ToolTipText = "Edit the picture." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You can perf" & _
                "orm operations such as rotate, flip, change brightness, contrast, etc."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonRemove
        '
        Me.ToolStripButtonRemove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonRemove.Image = CType(resources.GetObject("ToolStripButtonRemove.Image"), System.Drawing.Image)
        Me.ToolStripButtonRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRemove.Name = "ToolStripButtonRemove"
        Me.ToolStripButtonRemove.Size = New System.Drawing.Size(86, 22)
        Me.ToolStripButtonRemove.Text = "Remove Picture"
        Me.ToolStripButtonRemove.ToolTipText = "Remove this picture from album (does NOT delete the file from your storage device" & _
            ")."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonPrint
        '
        Me.ToolStripButtonPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonPrint.Image = CType(resources.GetObject("ToolStripButtonPrint.Image"), System.Drawing.Image)
        Me.ToolStripButtonPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrint.Name = "ToolStripButtonPrint"
        Me.ToolStripButtonPrint.Size = New System.Drawing.Size(62, 22)
        Me.ToolStripButtonPrint.Text = "Quick Print"
        Me.ToolStripButtonPrint.ToolTipText = "Quick print out of the image."
        '
        'SplitContainer8
        '
        Me.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer8.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer8.Name = "SplitContainer8"
        Me.SplitContainer8.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer8.Panel1
        '
        Me.SplitContainer8.Panel1.Controls.Add(Me.ToolStrip4)
        '
        'SplitContainer8.Panel2
        '
        Me.SplitContainer8.Panel2.Controls.Add(Me.ThumbnailListView1)
        Me.SplitContainer8.Size = New System.Drawing.Size(575, 118)
        Me.SplitContainer8.SplitterDistance = 25
        Me.SplitContainer8.TabIndex = 0
        '
        'ToolStrip4
        '
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonFirst, Me.ToolStripSeparator8, Me.ToolStripButtonPrevious, Me.ToolStripSeparator9, Me.ToolStripButtonNext, Me.ToolStripSeparator10, Me.ToolStripButtonLast})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(575, 25)
        Me.ToolStrip4.TabIndex = 0
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripButtonFirst
        '
        Me.ToolStripButtonFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonFirst.Image = CType(resources.GetObject("ToolStripButtonFirst.Image"), System.Drawing.Image)
        Me.ToolStripButtonFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFirst.Name = "ToolStripButtonFirst"
        Me.ToolStripButtonFirst.Size = New System.Drawing.Size(32, 22)
        Me.ToolStripButtonFirst.Text = "First"
        Me.ToolStripButtonFirst.ToolTipText = "Move to first picture in tree."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonPrevious
        '
        Me.ToolStripButtonPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonPrevious.Image = CType(resources.GetObject("ToolStripButtonPrevious.Image"), System.Drawing.Image)
        Me.ToolStripButtonPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrevious.Name = "ToolStripButtonPrevious"
        Me.ToolStripButtonPrevious.Size = New System.Drawing.Size(52, 22)
        Me.ToolStripButtonPrevious.Text = "Previous"
        Me.ToolStripButtonPrevious.ToolTipText = "Move to previous picture in tree."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonNext
        '
        Me.ToolStripButtonNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonNext.Image = CType(resources.GetObject("ToolStripButtonNext.Image"), System.Drawing.Image)
        Me.ToolStripButtonNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNext.Name = "ToolStripButtonNext"
        Me.ToolStripButtonNext.Size = New System.Drawing.Size(34, 22)
        Me.ToolStripButtonNext.Text = "Next"
        Me.ToolStripButtonNext.ToolTipText = "Move to next picture in tree."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonLast
        '
        Me.ToolStripButtonLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonLast.Image = CType(resources.GetObject("ToolStripButtonLast.Image"), System.Drawing.Image)
        Me.ToolStripButtonLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonLast.Name = "ToolStripButtonLast"
        Me.ToolStripButtonLast.Size = New System.Drawing.Size(31, 22)
        Me.ToolStripButtonLast.Text = "Last"
        Me.ToolStripButtonLast.ToolTipText = "Move to last picture in tree."
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'ImagePrintDocument1
        '
        Me.ImagePrintDocument1.PrintOptions.FooterFont = New System.Drawing.Font("Arial", 10)
        Me.ImagePrintDocument1.PrintOptions.HeaderFont = New System.Drawing.Font("Arial", 10)
        Me.ImagePrintDocument1.PrintOptions.PlaceholderSize = New System.Drawing.Size(0, 0)
        Me.ImagePrintDocument1.Source = Nothing
        '
        'ToolStripButtonAbout
        '
        Me.ToolStripButtonAbout.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonAbout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonAbout.Image = CType(resources.GetObject("ToolStripButtonAbout.Image"), System.Drawing.Image)
        Me.ToolStripButtonAbout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAbout.Name = "ToolStripButtonAbout"
        Me.ToolStripButtonAbout.Size = New System.Drawing.Size(52, 22)
        Me.ToolStripButtonAbout.Text = "About..."
        Me.ToolStripButtonAbout.ToolTipText = "Displays information about this product."
        '
        'ToolStripButtonBuyActivate
        '
        Me.ToolStripButtonBuyActivate.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonBuyActivate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonBuyActivate.Image = CType(resources.GetObject("ToolStripButtonBuyActivate.Image"), System.Drawing.Image)
        Me.ToolStripButtonBuyActivate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonBuyActivate.Name = "ToolStripButtonBuyActivate"
        Me.ToolStripButtonBuyActivate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripButtonBuyActivate.Size = New System.Drawing.Size(73, 22)
        Me.ToolStripButtonBuyActivate.Text = "Buy/Activate"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 25)
        '
        'frmMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(862, 605)
        Me.Controls.Add(Me.SplitContainerMain)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "SpeechTags"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripAlbum.ResumeLayout(False)
        Me.SplitContainerMain.Panel1.ResumeLayout(False)
        Me.SplitContainerMain.Panel1.PerformLayout()
        Me.SplitContainerMain.Panel2.ResumeLayout(False)
        Me.SplitContainerMain.ResumeLayout(False)
        Me.ToolStripMain.ResumeLayout(False)
        Me.ToolStripMain.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel1.PerformLayout()
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.TrackBarWaitFilename, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.TrackBarSpeechEndFilename, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarSpeechEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarConfidence, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel1.PerformLayout()
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        Me.SplitContainer7.ResumeLayout(False)
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.SearchPanel.ResumeLayout(False)
        Me.SearchPanel.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.AnnotationPanel.ResumeLayout(False)
        Me.AnnotationPanel.PerformLayout()
        Me.GroupBoxAnnotButtons.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel1.PerformLayout()
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel1.PerformLayout()
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        Me.SplitContainer8.ResumeLayout(False)
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
