Imports System.Drawing
Imports System.Reflection
Imports System.Threading
Imports Aurigma.GraphicsMill.Codecs

' The windows share one display and the program's settings: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests share: a thread and folders of their own, the program's start, dialogs answered, photos made.</summary>
Module UI
    Public ReadOnly Base As String = AppDomain.CurrentDomain.BaseDirectory
    ' The first failure of the running test, in its body or in a dialog's answer; the test's timers.
    Private failure As Exception
    Private ReadOnly timers As New List(Of Windows.Forms.Timer)

    Sub New()
        ' The program's folder ends with a separator when it runs (Util.AppPath joins file names to
        ' it); the test runner's AppDomain base has none, so Mono's setup of this domain is given one.
        Dim setup = CType(GetType(AppDomain).GetProperty("SetupInformationNoCopy", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(AppDomain.CurrentDomain), AppDomainSetup)
        setup.ApplicationBase = Base.TrimEnd("/"c) & "/"
        ' My.Settings keeps its file under the data folder that is set when it is first used: a fresh
        ' one for the run.
        Dim data = Path.Combine(Path.GetTempPath(), "st-data-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", data)
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() If Directory.Exists(data) Then Directory.Delete(data, True)
    End Sub

    ''' <summary>
    ''' Runs body on a thread of its own (so with its own default form instances) with a fresh HOME and
    ''' XDG_CONFIG_HOME, passed to it, and a fresh copy of the trial licence file; a dialog left open
    ''' 30 seconds fails the test.
    ''' </summary>
    Sub Test(body As Action(Of String))
        Dim dir = Path.Combine(Path.GetTempPath(), "st-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("HOME", dir)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(dir, ".config"))
        File.Copy(Path.Combine(Base, "trial.lf"), Path.Combine(Base, "SpeechTags.lf"), True)
        failure = Nothing
        Dim t As New Thread(Sub()
                                After(30000, Sub()
                                                 For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                                     If failure Is Nothing Then failure = New TimeoutException("Dialog left open: " & f.Text)
                                                     f.Close()
                                                 Next
                                             End Sub)
                                Try
                                    body(dir)
                                Catch ex As Exception
                                    If failure Is Nothing Then failure = ex
                                Finally
                                    timers.ForEach(Sub(x) x.Dispose())
                                    timers.Clear()
                                    For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                        f.Dispose()
                                    Next
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.CurrentCulture = Globalization.CultureInfo.GetCultureInfo("en-US")
        t.Start()
        t.Join()
        ' The recognizer keeps its contexts weakly: the closed test's forms and contexts go.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Directory.Delete(dir, True)
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Each time a form titled title shows (a dialog about to be shown), up to times times, act answers it.</summary>
    Sub Answer(title As String, act As Action(Of Form), Optional times As Integer = 1)
        Dim t As New Windows.Forms.Timer With {.Interval = 50}
        timers.Add(t)
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.Text = title)
                               If f Is Nothing Then Return
                               times -= 1
                               If times = 0 Then t.Dispose()
                               Try
                                   act(f)
                               Catch ex As Exception
                                   If failure Is Nothing Then failure = ex
                                   f.Close()
                               End Try
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Answers the dialog titled title with its button named text.</summary>
    Sub Press(title As String, text As String, Optional times As Integer = 1)
        Answer(title, Sub(f) Buttons(f).First(Function(b) b.Visible AndAlso b.Text.Replace("&", "") = text).PerformClick(), times)
    End Sub

    ''' <summary>Answers the input box titled title with text and OK.</summary>
    Sub Type(title As String, text As String)
        Answer(title, Sub(f)
                          Dim box = CType(f, frmInputBox)
                          box.TextBoxInput.Text = text
                          box.ButtonOK.PerformClick()
                      End Sub)
    End Sub

    ''' <summary>Runs act once, ms milliseconds from now, in the UI thread's message loop.</summary>
    Sub After(ms As Integer, act As Action)
        Dim t As New Windows.Forms.Timer With {.Interval = ms}
        timers.Add(t)
        AddHandler t.Tick, Sub()
                               t.Dispose()
                               act()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Handles the UI thread's messages for ms milliseconds, as the program does while nothing happens.</summary>
    Sub Pump(ms As Long)
        Dim till = Date.Now.AddMilliseconds(ms)
        While Date.Now < till
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>The controls inside c, at every depth.</summary>
    Function Controls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Controls(x)))
    End Function

    Private Function Buttons(c As Control) As IEnumerable(Of Button)
        Return Controls(c).OfType(Of Button)
    End Function

    ''' <summary>The program's start past the splash: the trial licence screen, then Continue.</summary>
    Function StartMain() As frmMain
        Dim lic = SpeechTags.My.MyProject.Forms.frmLicense
        lic.Show()
        lic.ButtonContinue.PerformClick()
        Return SpeechTags.My.MyProject.Forms.frmMain
    End Function

    ''' <summary>Calls a member that is not Friend, as the program's own handlers do.</summary>
    Function Priv(o As Object, name As String, ParamArray args As Object()) As Object
        Return o.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, args)
    End Function

    ''' <summary>Drops files or folders on the main window, as dragged from a file manager.</summary>
    Sub Drop(m As frmMain, ParamArray paths As String())
        Priv(m, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, paths), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>The first tree node showing text (an album, a date or a photo's file name).</summary>
    Function Node(m As frmMain, text As String) As TreeNode
        Return Nodes(m.TreeView1.Nodes).FirstOrDefault(Function(n) n.Text = text)
    End Function

    ''' <summary>The file names of the first album's photos, in the tree's order.</summary>
    Function Items(m As frmMain) As String()
        Return Nodes(m.TreeView1.Nodes(0).Nodes(0).Nodes).Where(Function(n) n.Level = 3).Select(Function(n) n.Text).ToArray()
    End Function

    Private Function Nodes(ns As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return ns.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(Nodes(n.Nodes)))
    End Function

    ''' <summary>
    ''' Makes a small JPEG photo at path: with an IPTC caption (written by the imaging library's JPEG
    ''' writer) and an EXIF original date ("YYYY:MM:DD HH:MM:SS") when given.
    ''' </summary>
    Function Photo(path As String, Optional caption As String = Nothing, Optional taken As String = Nothing) As String
        Using b As New Drawing.Bitmap(40, 30), g = Graphics.FromImage(b), fs As New FileStream(path, FileMode.Create)
            g.Clear(Color.Teal)
            g.FillRectangle(Brushes.Orange, 0, 0, 10, 10)
            b.Save(fs, Imaging.ImageFormat.Jpeg)
        End Using
        If caption IsNot Nothing Then
            Dim bmp As New Aurigma.GraphicsMill.Bitmap
            Using r As New JpegReader(path)
                r.LoadFrame(0).GetBitmap(bmp)
            End Using
            Using fs As New FileStream(path, FileMode.Create), w As New JpegWriter(fs)
                w.Iptc = New IptcDictionary
                w.Iptc(IptcDictionary.Caption) = caption
                w.AddFrame(New JpegFrame(bmp, 90, False))
            End Using
        End If
        If taken IsNot Nothing Then
            ' APP1 "Exif": a little-endian TIFF block whose IFD0 points to an EXIF IFD holding DateTimeOriginal.
            Dim ms As New MemoryStream, bw As New BinaryWriter(ms)
            bw.Write(New Byte() {&HFF, &HE1, 0, 72})
            bw.Write(System.Text.Encoding.ASCII.GetBytes("Exif" & vbNullChar & vbNullChar & "II"))
            bw.Write(CShort(42)) : bw.Write(8)
            bw.Write(CShort(1)) : bw.Write(CUShort(&H8769)) : bw.Write(CShort(4)) : bw.Write(1) : bw.Write(26) : bw.Write(0)
            bw.Write(CShort(1)) : bw.Write(CUShort(&H9003)) : bw.Write(CShort(2)) : bw.Write(20) : bw.Write(44) : bw.Write(0)
            bw.Write(System.Text.Encoding.ASCII.GetBytes(taken & vbNullChar))
            Dim d = File.ReadAllBytes(path)
            File.WriteAllBytes(path, d.Take(2).Concat(ms.ToArray()).Concat(d.Skip(2)).ToArray())
        End If
        Return path
    End Function
End Module
