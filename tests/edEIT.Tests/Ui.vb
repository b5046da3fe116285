Imports System.Reflection
Imports System.Threading

' Windows Forms under Mono takes one UI thread at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: run a test on a UI thread of its own, reach the program's forms, controls and
''' routines, answer its modal windows and make small .eit files.
''' </summary>
Public Module Ui
    ''' <summary>The program's key, written as the program writes it (Mono keeps one cache per spelling).</summary>
    Public Const RegPath As String = "Software\norleNex\edEIT\"
    Public Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Runs body on a new STA thread, so My.Forms hands out new default instances, after removing
    ''' the program's settings (a first start); rethrows what the body threw.
    ''' </summary>
    Public Sub OnUi(body As Action)
        Dim err As Exception = Nothing
        ' An exception in a handler that the message loop would only report fails the test.
        Dim onThread As ThreadExceptionEventHandler = Sub(s, e) err = If(err, e.Exception)
        Dim t As New Thread(Sub()
                                AddHandler Application.ThreadException, onThread
                                Try
                                    Dim key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegPath)
                                    For Each n As String In key.GetValueNames
                                        key.DeleteValue(n)
                                    Next
                                    body()
                                Catch ex As Exception
                                    err = ex
                                Finally
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                        f.Dispose()
                                    Next
                                    RemoveHandler Application.ThreadException, onThread
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If err IsNot Nothing Then Throw New Exception(err.ToString, err)
    End Sub

    ''' <summary>The program's My.Forms of this thread.</summary>
    Public Function Forms() As Object
        Return GetType(edEIT.EitEditorForm).Assembly.GetType("edEIT.My.MyProject") _
            .GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
    End Function

    ''' <summary>The main form as My.Application creates it (the default instance).</summary>
    Public Function Main() As edEIT.EitEditorForm
        Return Forms().EitEditorForm
    End Function

    ''' <summary>Closes the main form and starts the program's main form anew, as a new start of
    ''' the program would (frm_critical takes the links again).</summary>
    Public Function Restart() As edEIT.EitEditorForm
        Forms().EitEditorForm = Nothing
        Forms().frm_critical = Nothing
        Return Main()
    End Function

    ''' <summary>A Friend control or menu item of a form, by its field name.</summary>
    Public Function C(Of T)(o As Object, name As String) As T
        Return CType(o.GetType.GetProperty(name, Flags).GetValue(o), T)
    End Function

    ''' <summary>A control of a form, by its field name.</summary>
    Public Function Txt(f As edEIT.EitEditorForm, name As String) As Control
        Return C(Of Control)(f, name)
    End Function

    ''' <summary>Clicks a menu item or button of the main form, by its field name.</summary>
    Public Sub Click(f As edEIT.EitEditorForm, name As String)
        Dim o As Object = f.GetType.GetProperty(name, Flags).GetValue(f)
        If TypeOf o Is ToolStripItem Then CType(o, ToolStripItem).PerformClick() Else CType(o, Button).PerformClick()
    End Sub

    ''' <summary>The file on display.</summary>
    Public Function Cur(f As edEIT.EitEditorForm) As edEIT.EitEditorForm.uEITfileType
        Return f.EitFiles(f.iCurEIT)
    End Function

    ''' <summary>Calls a routine of a form, private ones too.</summary>
    Public Function Cl(o As Object, name As String, ParamArray args() As Object) As Object
        Return o.GetType.GetMethod(name, Flags).Invoke(o, args)
    End Function

    ''' <summary>Raises a control's event through its protected On... method, as a user would.</summary>
    Public Sub Raise(o As Object, onName As String, e As EventArgs)
        o.GetType.GetMethod(onName, Flags, Nothing, New Type() {e.GetType}, Nothing).Invoke(o, New Object() {e})
    End Sub

    ''' <summary>A setting of the program as it stands in the registry.</summary>
    Public Function Setting(name As String) As String
        Return CStr(Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegPath).GetValue(name))
    End Function

    ''' <summary>A new empty folder for a test's files.</summary>
    Public Function TempDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath, "edEIT-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    Public ReadOnly Latin1 As Text.Encoding = Text.Encoding.GetEncoding(1252)

    ''' <summary>Bytes of a text in the program's single-byte code page.</summary>
    Public Function B(s As String) As Byte()
        Return Latin1.GetBytes(s)
    End Function

    ''' <summary>An EIT file: header with event id, UTC start, duration, CA flag, then descriptors.</summary>
    Public Function Eit(start As Date, duration As TimeSpan, ParamArray descs()() As Byte) As Byte()
        Dim body As Byte() = descs.SelectMany(Function(d) d).ToArray
        Dim mjd As Integer = CInt((start.Date - New Date(1858, 11, 17)).TotalDays)
        Dim h As Byte() = {&H12, &H34, CByte(mjd >> 8), CByte(mjd And 255),
            Bcd(start.Hour), Bcd(start.Minute), Bcd(start.Second),
            Bcd(duration.Hours), Bcd(duration.Minutes), Bcd(duration.Seconds),
            CByte(body.Length >> 8), CByte(body.Length And 255)}
        Return h.Concat(body).ToArray
    End Function

    Public Function Bcd(n As Integer) As Byte
        Return CByte((n \ 10) * 16 + n Mod 10)
    End Function

    ''' <summary>A descriptor: tag, length, body.</summary>
    Public Function Desc(tag As Byte, ParamArray parts()() As Byte) As Byte()
        Dim body As Byte() = parts.SelectMany(Function(p) p).ToArray
        Return New Byte() {tag, CByte(body.Length)}.Concat(body).ToArray
    End Function

    ''' <summary>A length byte followed by the bytes.</summary>
    Public Function L(bytes As Byte()) As Byte()
        Return New Byte() {CByte(bytes.Length)}.Concat(bytes).ToArray
    End Function

    Public Function ShortEvent(lang As String, title As Byte(), text As Byte()) As Byte()
        Return Desc(&H4D, B(lang), L(title), L(text))
    End Function

    Public Function ExtEvent(number As Integer, last As Integer, lang As String, items As Byte(), text As Byte()) As Byte()
        Return Desc(&H4E, {CByte(number * 16 + last)}, B(lang), L(items), L(text))
    End Function

    Public Function Component(stream As Byte, type As Byte, tag As Byte, lang As String, text As Byte()) As Byte()
        Return Desc(&H50, {CByte(&HF0 Or stream), type, tag}, B(lang), text)
    End Function

    ''' <summary>show.eit of the tests: every descriptor kind, ISO-8859-9 texts with umlauts.</summary>
    Public Function ShowEit() As Byte()
        Return Eit(New Date(2026, 12, 15, 20, 15, 0), New TimeSpan(1, 30, 0),
            ShortEvent("deu", B(ChrW(5) & "Grüße aus Köln"), B(ChrW(5) & "Eine Beschreibung")),
            ExtEvent(0, 0, "deu", L(B(ChrW(5) & "Regie")).Concat(L(B(ChrW(5) & "Hans Müller"))).ToArray, B(ChrW(5) & "Ein Text über alles.")),
            Component(1, 3, 1, "deu", B(ChrW(5) & "Video")),
            Component(2, 3, 2, "deu", B(ChrW(5) & "Stereo")),
            Desc(&H54, {&H14, 0}),
            Desc(&H55, B("DEU"), {12}))
    End Function

    ''' <summary>Writes show.eit (and, if given, the lines of show.ts.meta) into a new folder.</summary>
    Public Function WriteShow(Optional meta As String() = Nothing) As String
        Dim f As String = Path.Combine(TempDir, "show.eit")
        File.WriteAllBytes(f, ShowEit)
        If meta IsNot Nothing Then File.WriteAllLines(Path.ChangeExtension(f, ".ts.meta"), meta)
        Return f
    End Function

    ''' <summary>The ten lines of show.ts.meta.</summary>
    Public Function ShowMeta() As String()
        Return {"1:0:19:283D:3FB:1:C00000:0:0:0:", "Grüße aus Köln", "Eine Beschreibung", "1765829700", "",
                "486000000", "123456", "f:0,c:00000", "188", "0"}
    End Function
End Module

''' <summary>
''' Acts on the modal windows the program opens during a call, from a Windows Forms Timer started
''' before that call: each step takes the next window that it fits, in order. Seen holds caption
''' and text of every message box answered, and folder|name that a file dialog offered.
''' </summary>
Public Class Modal
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly steps As New Queue(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private ReadOnly answered As New HashSet(Of Form)
    Private WithEvents tmr As New Windows.Forms.Timer With {.Interval = 20}

    Public Sub New()
        tmr.Start()
    End Sub

    ''' <summary>True when every step has been taken.</summary>
    Public ReadOnly Property Done As Boolean
        Get
            Return steps.Count = 0
        End Get
    End Property

    Private Sub Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Visible OrElse answered.Contains(f) Then Continue For
            If steps.Count > 0 AndAlso steps.Peek.Key(f) Then
                ' Run from the message loop, not inside the tick, so that a window the action opens
                ' is seen by the next tick.
                ' What the action throws goes to Application.ThreadException, as a user's click would.
                Dim act As Action(Of Form) = steps.Dequeue.Value
                f.BeginInvoke(New Action(Sub()
                                             Try
                                                 act(f)
                                             Catch ex As Exception
                                                 Application.OnThreadException(ex)
                                             End Try
                                         End Sub))
                Exit For
            ElseIf steps.Count = 0 AndAlso f.GetType.Name = "MessageBoxForm" Then
                ' A message box no step waits for is noted and closed, so a test fails, not hangs.
                Box(DialogResult.OK)
            End If
        Next
    End Sub

    ''' <summary>Answers a message box and notes its caption and text.</summary>
    Public Function Box(answer As DialogResult) As Modal
        steps.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(
            Function(f) f.GetType.Name = "MessageBoxForm",
            Sub(f)
                answered.Add(f)
                Seen.Add(f.Text & ": " & CStr(f.GetType.GetField("msgbox_text", Ui.Flags).GetValue(f)))
                f.DialogResult = answer
            End Sub))
        Return Me
    End Function

    ''' <summary>Acts on the program's dialog of that name (fills its fields, presses a button).</summary>
    Public Function Dlg(name As String, act As Action(Of Form)) As Modal
        steps.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) f.Name = name, act))
        Return Me
    End Function

    ''' <summary>Picks a file in the open or save dialog, or cancels it when fileName is Nothing.</summary>
    Public Function File(fileName As String) As Modal
        steps.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(
            Function(f) f.GetType.Name = "DialogForm",
            Sub(f)
                answered.Add(f)
                Dim dlgObj As Object = f.GetType.GetField("owner", Ui.Flags).GetValue(f)
                Dim nameBox As ComboBox = Nothing
                If TypeOf dlgObj Is FileDialog Then
                    nameBox = CType(GetType(FileDialog).GetField("fileNameComboBox", Ui.Flags).GetValue(dlgObj), ComboBox)
                    Seen.Add(CType(dlgObj, FileDialog).InitialDirectory & "|" & nameBox.Text)
                End If
                If fileName Is Nothing Then
                    f.DialogResult = DialogResult.Cancel
                ElseIf TypeOf dlgObj Is FolderBrowserDialog Then
                    CType(dlgObj, FolderBrowserDialog).SelectedPath = fileName
                    f.DialogResult = DialogResult.OK
                Else
                    nameBox.Text = fileName
                    CType(GetType(FileDialog).GetField("openSaveButton", Ui.Flags).GetValue(dlgObj), Button).PerformClick()
                End If
            End Sub))
        Return Me
    End Function
End Class
