' Stands in for SpeechLib, the COM interop of the Microsoft Speech API (SAPI 5) shared recognizer.
' The microphone is the program's standard input: each line is one utterance. A line that equals a
' phrase of an active rule of a loaded SAPI XML command grammar is recognized as that command;
' otherwise, where dictation is active, as dictation. The I-names are classes here, not interfaces.
Imports System.Linq
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml

Public Enum SpeechLoadOption
    SLOStatic = 0
    SLODynamic = 1
End Enum

Public Enum SpeechRuleState
    SGDSInactive = 0
    SGDSActive = 1
End Enum

Public Enum SpeechRecognitionType
    SRTStandard = 0
End Enum

Public Enum SpeechEngineConfidence
    SECLowConfidence = -1
    SECNormalConfidence = 0
    SECHighConfidence = 1
End Enum

Public Interface ISpeechGrammarRule
End Interface

Public Class SpSharedRecoContext
    Public Event Hypothesis(StreamNumber As Integer, StreamPosition As Object, Result As ISpeechRecoResult)
    Public Event Recognition(StreamNumber As Integer, StreamPosition As Object, RecognitionType As SpeechRecognitionType, Result As ISpeechRecoResult)
    Public ReadOnly Recognizer As New SpSharedRecognizer
    Private ReadOnly grammars As New List(Of ISpeechRecoGrammar)
    Private ReadOnly sync As SynchronizationContext = If(SynchronizationContext.Current, New SynchronizationContext)
    Private ReadOnly owner As Thread = Thread.CurrentThread
    ' Every context made so far, oldest first; weak, so that a context dropped with its form goes.
    Private Shared ReadOnly contexts As New List(Of WeakReference)
    Private Shared reader As Thread

    Public Sub New()
        SyncLock contexts
            contexts.Add(New WeakReference(Me))
            If reader Is Nothing Then
                reader = New Thread(AddressOf ReadInput) With {.IsBackground = True}
                reader.Start()
            End If
        End SyncLock
    End Sub

    Public Function CreateGrammar(Optional GrammarId As Object = 0) As ISpeechRecoGrammar
        Dim g As New ISpeechRecoGrammar
        grammars.Add(g)
        Return g
    End Function

    Private Shared Sub ReadInput()
        Using r As New IO.StreamReader(Console.OpenStandardInput())
            Dim line As String = r.ReadLine()
            While line IsNot Nothing
                Hear(line)
                line = r.ReadLine()
            End While
        End Using
    End Sub

    ' Hears one utterance, as a line of standard input is heard. The choice of the receiving context
    ' and its Recognition event run on the thread of the newest context: at once when the caller is
    ' on that thread (a test on the UI thread), else posted through its SynchronizationContext.
    Public Shared Sub Hear(text As String)
        Dim newest As SpSharedRecoContext = Live().FirstOrDefault()
        If newest Is Nothing Then Return
        If Thread.CurrentThread Is newest.owner Then Recognize(text) Else newest.sync.Post(Sub(s) Recognize(text), Nothing)
    End Sub

    Private Shared Function Live() As List(Of SpSharedRecoContext)
        SyncLock contexts
            contexts.RemoveAll(Function(w) Not w.IsAlive)
            Return contexts.Select(Function(w) TryCast(w.Target, SpSharedRecoContext)).Where(Function(c) c IsNot Nothing).Reverse().ToList()
        End SyncLock
    End Function

    ' A phrase of an active rule goes to the newest context holding it; else dictation to the newest
    ' context dictating; else nothing is recognized.
    Private Shared Sub Recognize(text As String)
        Dim result As New ISpeechRecoResult(text.Trim())
        Dim all As List(Of SpSharedRecoContext) = Live()
        For Each c As SpSharedRecoContext In all
            For Each g As ISpeechRecoGrammar In c.grammars
                Dim p As String() = g.Match(result.PhraseInfo.Text)
                If p IsNot Nothing Then
                    result.PhraseInfo.Properties.Add(New ISpeechPhraseProperty With {.Name = p(1), .Value = p(2)})
                    c.Raise(result)
                    Return
                End If
            Next
        Next
        Dim d As SpSharedRecoContext = all.FirstOrDefault(Function(c) c.grammars.Any(Function(g) g.Dictating))
        If d IsNot Nothing Then d.Raise(result)
    End Sub

    ' A whole line is heard at once, so its one hypothesis, the whole phrase, comes just before it is recognized.
    Private Sub Raise(result As ISpeechRecoResult)
        If Thread.CurrentThread Is owner Then
            RaiseEvent Hypothesis(0, 0, result)
            RaiseEvent Recognition(0, 0, SpeechRecognitionType.SRTStandard, result)
        Else
            sync.Post(Sub(s) Raise(result), Nothing)
        End If
    End Sub
End Class

Public Class SpSharedRecoContextClass
    Inherits SpSharedRecoContext
End Class

Public Class SpSharedRecognizer
    ' Shows the engine's window for the UI asked for: titled Title, showing ExtraData, closed with OK.
    Public Sub DisplayUI(hWndParent As Integer, Title As String, TypeOfUI As String, Optional ExtraData As Object = Nothing)
        Using f As New Form With {.Text = Title, .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False,
                                  .ShowInTaskbar = False, .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Drawing.Size(280, 90)}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Drawing.Point(190, 55)}
            f.Controls.Add(New Label With {.Text = CStr(ExtraData), .Location = New Drawing.Point(12, 15), .AutoSize = True})
            f.Controls.Add(ok)
            f.AcceptButton = ok
            f.ShowDialog(Control.FromHandle(New IntPtr(hWndParent)))
        End Using
    End Sub
End Class

Public Class ISpeechRecoGrammar
    Public ReadOnly Rules As New ISpeechGrammarRules
    Friend Dictating As Boolean
    Private dictationLoaded As Boolean
    ' Each phrase as {rule name, property name, property value, words}.
    Private ReadOnly phrases As New List(Of String())
    Private ReadOnly active As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    ' Dictation takes any words here, so no topic has data to load.
    Public Sub DictationLoad(Optional TopicName As String = "", Optional LoadOption As SpeechLoadOption = SpeechLoadOption.SLOStatic)
        dictationLoaded = True
    End Sub

    Public Sub DictationSetState(State As SpeechRuleState)
        Dictating = dictationLoaded AndAlso State = SpeechRuleState.SGDSActive
    End Sub

    ' Reads <GRAMMAR><RULE NAME><L PROPNAME><P VAL>words</P>; throws on a missing or malformed file.
    Public Sub CmdLoadFromFile(FileName As String, Optional LoadOption As SpeechLoadOption = SpeechLoadOption.SLOStatic)
        Dim doc As New XmlDocument
        Using s As New IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.Read)
            doc.Load(s)
        End Using
        If doc.DocumentElement.Name <> "GRAMMAR" Then Throw New XmlException("Not a speech grammar: " & FileName)
        For Each r As XmlElement In doc.DocumentElement.SelectNodes("RULE")
            For Each l As XmlElement In r.SelectNodes("L")
                For Each p As XmlElement In l.SelectNodes("P")
                    phrases.Add({r.GetAttribute("NAME"), l.GetAttribute("PROPNAME"), p.GetAttribute("VAL"), p.InnerText.Trim()})
                Next
            Next
        Next
    End Sub

    Public Sub CmdSetRuleState(RuleName As String, State As SpeechRuleState)
        If State = SpeechRuleState.SGDSActive Then active.Add(RuleName) Else active.Remove(RuleName)
    End Sub

    Friend Function Match(text As String) As String()
        Return phrases.Find(Function(p) active.Contains(p(0)) AndAlso String.Equals(p(3), text, StringComparison.OrdinalIgnoreCase))
    End Function
End Class

Public Class ISpeechGrammarRules
    ' Rules take effect as they are loaded here; nothing is left to commit.
    Public Sub Commit()
    End Sub
End Class

Public Class ISpeechRecoResult
    Public ReadOnly PhraseInfo As ISpeechPhraseInfo

    Friend Sub New(text As String)
        PhraseInfo = New ISpeechPhraseInfo With {.Text = text}
    End Sub
End Class

Public Class ISpeechPhraseInfo
    Public ReadOnly Rule As New ISpeechPhraseRule
    Public ReadOnly Properties As New List(Of ISpeechPhraseProperty)
    Friend Text As String

    Public Function GetText(Optional StartElement As Integer = 0, Optional Elements As Integer = -1, Optional UseReplacements As Boolean = True) As String
        Dim words As String() = Text.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        Return String.Join(" ", words.Skip(StartElement).Take(If(Elements < 0, words.Length, Elements)))
    End Function
End Class

Public Class ISpeechPhraseRule
    Public Confidence As SpeechEngineConfidence = SpeechEngineConfidence.SECHighConfidence
End Class

Public Class ISpeechPhraseProperty
    Public Name As String
    Public Value As Object
End Class
