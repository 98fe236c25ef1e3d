' Forms on two threads at once hang the run under Mono.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit builds a new instance for each test, so every test gets its own Form1 and temp-file list,
''' and Dispose cleans both up afterwards.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The same cue in two scripts; "发" must become "發" in one word and "髮" in the other, so a
    ''' plain character-by-character table would fail these tests.
    ''' </summary>
    Private Const Simplified As String = "1" & vbCrLf & "00:00:01,000 --> 00:00:02,000" & vbCrLf & "发现头发" & vbCrLf
    Private Const Traditional As String = "1" & vbCrLf & "00:00:01,000 --> 00:00:02,000" & vbCrLf & "發現頭髮" & vbCrLf
    ''' <summary>
    ''' Test files are built from these encodings so each test fixes the exact bytes on disk.
    ''' </summary>
    Private ReadOnly Gbk As Text.Encoding = Text.Encoding.GetEncoding(936)
    Private ReadOnly Big5 As Text.Encoding = Text.Encoding.GetEncoding(950)
    Private ReadOnly form As New Form1()
    ''' <summary>
    ''' Every temp path made by NewFile, deleted in Dispose.
    ''' </summary>
    Private ReadOnly files As New List(Of String)

    Public Sub New()
        ' PerformClick raises Click only on a button that can be selected, and that needs the form
        ' shown.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        files.ForEach(AddressOf IO.File.Delete)
    End Sub

    Private Function NewFile(ByVal bytes As Byte()) As String
        Dim path = IO.Path.GetTempFileName()
        IO.File.WriteAllBytes(path, bytes)
        files.Add(path)
        Return path
    End Function

    ' A timer answers the dialog or message that the button shows: its accept button takes the
    ' FileName set beforehand, or closing it cancels.
    Private Sub ClickPastDialog(ByVal button As Button, Optional ByVal accept As Boolean = True)
        ' The tick runs on the UI thread, inside the message loop of whatever modal window the
        ' click opened; 300 ms gives that window time to appear.
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   ' Stopped first so the answer runs only once, even if it takes
                                   ' longer than the interval.
                                   timer.Stop()
                                   ' ToList takes a copy, because closing forms changes OpenForms
                                   ' while it is being walked.
                                   For Each other In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
                                       If accept AndAlso other.AcceptButton IsNot Nothing Then other.AcceptButton.PerformClick() Else other.Close()
                                   Next
                               End Sub
        timer.Start()
        button.PerformClick()
        ' If the click opened nothing, PerformClick has already returned, and the timer is
        ' disposed before it ever ticks.
        timer.Dispose()
    End Sub

    Private Function OpenFile(ByVal button As Button, ByVal bytes As Byte()) As String
        form.OpenFileDialog1.FileName = NewFile(bytes)
        ClickPastDialog(button)
        ' This is still the temp path when the dialog accepted the preset name unchanged.
        Return form.OpenFileDialog1.FileName
    End Function

    ' Started as the README says, from the program's own build folder (its .exe.config included).
    <Fact>
    Public Sub StartKeepsTheMainWindowRunning()
        ' Goes up four folders from the test output to reach the built program.
        Dim program = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/bin/Debug/net48/GBCovertBig.exe")
        Dim start As New ProcessStartInfo("mono", """" & program & """") With {
            .UseShellExecute = False, .RedirectStandardError = True}
        Using running = Process.Start(start)
            ' Still running after 8 seconds counts as a pass; an earlier exit fails the test, with
            ' its stderr as the failure message.
            Dim exited = running.WaitForExit(8000)
            If Not exited Then running.Kill()
            Assert.False(exited, running.StandardError.ReadToEnd())
        End Using
    End Sub

    <Fact>
    Public Sub OpenSimplifiedShowsGbkTextAndEnablesConverting()
        Dim path = OpenFile(form.Button1, Gbk.GetBytes(Simplified))
        Assert.Equal(Simplified, form.TextBox1.Text)
        Assert.Equal(path & "為ANSI的檔案格式", form.Label3.Text)
        Assert.True(form.Button2.Enabled AndAlso form.Button3.Enabled AndAlso form.Button4.Enabled)
    End Sub

    <Theory>
    <InlineData(65001, "UTF-8", "发现头发")>
    <InlineData(1200, "Unicode", Simplified)>
    Public Sub OpenSimplifiedReadsFilesWithAMark(ByVal codePage As Integer, ByVal format As String, ByVal content As String)
        Dim encoding = Text.Encoding.GetEncoding(codePage)
        ' The UTF-8 mark is EF BB BF and the code page 1200 mark is FF FE; in both cases the
        ' expected text keeps the mark as a leading U+FEFF.
        Dim path = OpenFile(form.Button1, encoding.GetPreamble().Concat(encoding.GetBytes(content)).ToArray())
        Assert.Equal(ChrW(&HFEFF) & content, form.TextBox1.Text)
        Assert.Equal(path & "為" & format & "的檔案格式", form.Label3.Text)
    End Sub

    <Fact>
    Public Sub OpenTraditionalShowsBig5TextAndDisablesConverting()
        ' Opening the simplified file first turns the three buttons on, so the Big5 open must be
        ' what turns them off.
        OpenFile(form.Button1, Gbk.GetBytes(Simplified))
        OpenFile(form.Button5, Big5.GetBytes(Traditional))
        Assert.Equal(Traditional, form.TextBox1.Text)
        Assert.False(form.Button2.Enabled OrElse form.Button3.Enabled OrElse form.Button4.Enabled)
        ' Button5 must also detect the UTF-8 mark rather than always decoding as Big5.
        OpenFile(form.Button5, Text.Encoding.UTF8.GetPreamble().Concat(Text.Encoding.UTF8.GetBytes("發現頭髮")).ToArray())
        Assert.Equal(ChrW(&HFEFF) & "發現頭髮", form.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub ConvertPutsTraditionalTextInTheRightBox()
        OpenFile(form.Button1, Gbk.GetBytes(Simplified))
        form.Button2.PerformClick()
        Assert.Equal(Traditional, form.TextBox2.Text)
    End Sub

    <Fact>
    Public Sub ToSimplifiedChineseTurnsTraditionalToSimplified()
        Assert.Equal("发现头发", form.ToSimplifiedChinese("發現頭髮"))
    End Sub

    <Fact>
    Public Sub SaveWritesBig5OverTheOpenedFileOnce()
        Dim path = OpenFile(form.Button1, Gbk.GetBytes(Simplified))
        ' TextBox2 is still empty here, and this click must leave the opened file's bytes
        ' unchanged.
        form.Button3.PerformClick()
        Assert.Equal(Gbk.GetBytes(Simplified), IO.File.ReadAllBytes(path))
        form.TextBox2.Text = Traditional
        ' A folder in the file's place makes the write fail: the button stays on for another try.
        IO.File.Delete(path)
        IO.Directory.CreateDirectory(path)
        ' The failed write shows a message, which the timer dismisses.
        ClickPastDialog(form.Button3)
        Assert.True(form.Button3.Enabled)
        IO.Directory.Delete(path)
        form.Button3.PerformClick()
        Assert.Equal(Big5.GetBytes(Traditional), IO.File.ReadAllBytes(path))
        Assert.False(form.Button3.Enabled)
    End Sub

    <Fact>
    Public Sub SaveAsWritesBig5ToTheChosenFileAndNothingWhenCancelled()
        OpenFile(form.Button1, Gbk.GetBytes(Simplified))
        form.TextBox2.Text = Traditional
        ' A new name: the dialog asks before it overwrites an existing file.
        Dim path = NewFile({})
        IO.File.Delete(path)
        form.SaveFileDialog1.FileName = path
        ClickPastDialog(form.Button4)
        Assert.Equal(Big5.GetBytes(Traditional), IO.File.ReadAllBytes(path))
        IO.File.WriteAllBytes(path, {})
        ' Closing the dialog cancels it, and the emptied file must stay empty.
        ClickPastDialog(form.Button4, accept:=False)
        Assert.Empty(IO.File.ReadAllBytes(path))
    End Sub

    <Fact>
    Public Sub AboutMenuOpensTheAboutFormThatItsButtonCloses()
        form.關於此軟體ToolStripMenuItem.PerformClick()
        ' Single also checks that exactly one About window is open.
        Application.OpenForms.OfType(Of About)().Single().Button1.PerformClick()
        Assert.Empty(Application.OpenForms.OfType(Of About)())
    End Sub
End Class
