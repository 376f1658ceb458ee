' Declares the designer-side half of the main window, holding no logic: its controls and the state
' that the window's other code shares. A tree view shows albums beneath a fixed root node, with
' nodes nested by the depth constants below. Controls for search options sit next to search state:
' a worker thread, result lists, a folder and regular expressions. Speech recognition state is
' held as SAPI grammar and rule objects. Constants supply the XML element names and folder layout
' used for saving albums.
#Region "Imports statements"

Imports System.Threading
Imports System.Xml
Imports SpeechLib
Imports Microsoft.Win32


#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Components"

    ''' <summary>
    ''' The Windows Forms designer keeps components that are not controls in this container, so they
    ''' can be disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Public Const Copyright As String = "SpeechTags, Copyright Telvarex Ltd. 2007-"


    Public licFrm As frmLicense

#End Region

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls. Assigning a new
    ''' object to one of these fields moves its handlers to that object and detaches them from the
    ''' old one.
    ''' </summary>
    Friend WithEvents FilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonAutoChangeNone As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAutoChangeCaption As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAutoChangeFilename As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TrackBarWaitFilename As System.Windows.Forms.TrackBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TrackBarSpeechEndFilename As System.Windows.Forms.TrackBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TrackBarSpeechEnd As System.Windows.Forms.TrackBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TrackBarConfidence As System.Windows.Forms.TrackBar
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents AnnotationPanel As System.Windows.Forms.Panel
    Friend WithEvents LabelOrigDateTime As System.Windows.Forms.Label
    Friend WithEvents CaptionTB As System.Windows.Forms.TextBox
    Friend WithEvents ButtonResetCaption As System.Windows.Forms.Button
    Friend WithEvents CheckBoxCaption As System.Windows.Forms.CheckBox
    Friend WithEvents FilenameTB As System.Windows.Forms.TextBox
    Friend WithEvents ButtonResetFilename As System.Windows.Forms.Button
    Friend WithEvents CheckBoxFilename As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SearchPanel As System.Windows.Forms.Panel
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonRefreshAlbumList As System.Windows.Forms.Button
    Friend WithEvents ComboBoxAlbumsList As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButtonResultsInSelected As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonResultsInAutomatic As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonResultsInCurrent As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxWholeWords As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSearchIgnoreSpace As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonFilenameAND As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFilenameOR As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonBrowseForSearchFolder As System.Windows.Forms.Button
    Friend WithEvents TextBoxSearchFolder As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxSearchSubdirectories As System.Windows.Forms.CheckBox
    Friend WithEvents FirstDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LastDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButtonTools As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SpeechTrainingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RadioButtonFCOR As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFCAND As System.Windows.Forms.RadioButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonCaptionAND As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCaptionOR As System.Windows.Forms.RadioButton
    Friend WithEvents ToolStripButtonAbout As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonBuyActivate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' This equals the Win32 WM_ACTIVATEAPP message number (0x001C), which Windows sends when
    ''' activation moves to or from another application's window.
    ''' </summary>
    Public Const WM_ACTIVATEAPP As Integer = 28
    Private myFrmEdit As frmEdit
    ''' <summary>
    ''' The root node's caption. Nodes at each depth are told apart by the level constants below,
    ''' not by their text.
    ''' </summary>
    Public Const RootTreeNodeText As String = "Albums"
    Public Const NoDateTreeNodeText As String = "No Date"
    ''' <summary>
    ''' These follow TreeNode.Level counting, where the root is 0. An album node is at level 1, a
    ''' date-group node under it at 2, and an item node at 3. A node's depth alone therefore tells
    ''' which kind it is.
    ''' </summary>
    Public Const AlbumTreeNodeLevel As Integer = 1
    Public Const GroupDateTreeNodeLevel As Integer = 2
    Public Const AlbumItemTreeNodeLevel As Integer = 3
    Private Albums As System.Collections.ArrayList
    ''' <summary>
    ''' There are two recognition grammars plus a top rule and a photo-commands rule. Their use
    ''' depends on bSpeechInitialized, which is False until set.
    ''' </summary>
    Private Grammar As SpeechLib.ISpeechRecoGrammar
    Public currentItem As AlbumItem
    Public currentAlbum As Album
    Private Grammar2 As SpeechLib.ISpeechRecoGrammar
    Private TopRule As SpeechLib.ISpeechGrammarRule
    Private PhotoCommandsRule As SpeechLib.ISpeechGrammarRule
    Private curPhotoFilePath As String
    Private resetTime As Double
    Private prevNode As System.Windows.Forms.TreeNode
    Private rightClickNode As System.Windows.Forms.TreeNode
    Public SpeechCommandFont As System.Drawing.Font
    Public SpeechCommandColor As System.Drawing.Color
    Private srchForm As System.Windows.Forms.Form
    Public srchThread As System.Threading.Thread
    Public searchFoundList As System.Collections.ArrayList
    Public searchAlbumsList As System.Collections.ArrayList
    Public searchFolder As String
    ''' <summary>
    ''' Each filename and caption pattern has an Excl counterpart, one for each kind of match.
    ''' </summary>
    Public fnameRegEx As System.Text.RegularExpressions.Regex
    Public fnameRegExExcl As System.Text.RegularExpressions.Regex
    Public captionRegEx As System.Text.RegularExpressions.Regex
    Public captionRegExExcl As System.Text.RegularExpressions.Regex
    ''' <summary>
    ''' Color is a structure, so each of these fields holds its own copy of the saved values. Later
    ''' changes to a control's colours do not alter them.
    ''' </summary>
    Private origSpeechEnabledBackColor As System.Drawing.Color
    Private origSpeechEnabledForeColor As System.Drawing.Color
    Private origLabelConfBackColor As System.Drawing.Color
    Public origCBBackColor As System.Drawing.Color
    Public origTBBackColor As System.Drawing.Color
    Public origMCBForeColor As System.Drawing.Color
    Public origMCBFont As System.Drawing.Font
    ''' <summary>
    ''' This uses the file-dialog filter format "description|pattern", so only files ending in .jpg
    ''' are listed.
    ''' </summary>
    Public Const fileFilter As String = "Image Files (*.jpg)|*.jpg"
    Private Const m_GrammarId As Integer = 10
    Private Const RESET_SECS As Integer = 3
    Private Const RESET_SECS_ERR As Integer = 10
    Public statusNormForeColor As System.Drawing.Color
    Public statusNormBackColor As System.Drawing.Color
    Private Const INF_SECS As Integer = 10000
    ''' <summary>
    ''' These are three mode strings, one for each of the three RadioButtonAutoChange controls
    ''' above.
    ''' </summary>
    Public Const AUTO_CHANGE_NONE As String = "None"
    Public Const AUTO_CHANGE_FILENAME As String = "Filename"
    Public Const AUTO_CHANGE_CAPTION As String = "Caption"
    ''' <summary>
    ''' These match SAPI's user-interface type identifiers, which name the add/remove-word dialog
    ''' and the user-training wizard.
    ''' </summary>
    Public Const SPDUI_AddRemoveWord As String = "AddRemoveWord"
    Public Const SPDUI_UserTraining As String = "UserTraining"
    ''' <summary>
    ''' This is an absolute path to the speech control panel applet. The folder is used as written
    ''' and is not resolved from the system's Program Files setting.
    ''' </summary>
    Public Const SAPI_CPL_PATH As String = "C:\Program Files\Common Files\Microsoft Shared\Speech\sapi.cpl"
    ''' <summary>
    ''' These are the element and attribute names in the albums XML. Reading and writing must use
    ''' the same names, or saved albums will not be found when loaded.
    ''' </summary>
    Private Const XML_ALBUMS As String = "albums"
    Private Const XML_ALBUM As String = "album"
    Private Const XML_ALBUM_NAME As String = "name"
    Private Const XML_FULL_PATH As String = "fullpath"
    Private Const XML_FILE_TYPE As String = "type"
    Private Const XML_FILE_TYPE_PHOTO As String = "photo"
    Private Const XML_ALBUM_ITEM As String = "item"
    Private Const XML_PREF_ST As String = "speechtags_pref"
    ''' <summary>
    ''' The leading and trailing backslashes let this value sit between a base folder and a file
    ''' name. For example, "C:\Data" + "\albums\" + "Trip" + ".xml" gives "C:\Data\albums\Trip.xml".
    ''' </summary>
    Private Const albumsXMLSubDir As String = "\albums\"
    Private Const ext_XML As String = ".xml"
    ''' <summary>
    ''' This is False by default, so speech stays marked as not set up until code sets it.
    ''' </summary>
    Private bSpeechInitialized As Boolean

End Class
