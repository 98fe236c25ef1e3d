''' <summary>
''' Loads a user-chosen text file, picks its encoding from a byte-order mark, and shows the decoded
''' text in TextBox1. Button2 converts that text to Traditional Chinese into TextBox2. Button3
''' writes TextBox2 as Big5 over the opened file, and Button4 writes it to a new path. Button1 and
''' Button5 both open files, but they decode unmarked files with different code pages and leave the
''' buttons in different states. Errors are resumed past, and Err.Number is checked afterward to
''' report failure.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Path of the last opened file, set by both open handlers; Button3 overwrites this path.
    ''' </summary>
    Dim _fileName As String

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Any failing step is skipped and Err.Number stays set, so the checks after fs.Close can
        ' report the failure and decide the button states.
        On Error Resume Next
        If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        TextBox1.Clear()
        TextBox2.Clear()
        Label3.Text = ""
        Dim str As String

        If OpenFileDialog1.FileName <> "" Then
            _fileName = OpenFileDialog1.FileName
            Dim fs As New IO.FileStream(_fileName, IO.FileMode.Open, IO.FileAccess.Read)
            If fs.CanSeek Then
                Dim buffer(3) As Byte
                ' Four bytes cover the longest mark tested, the UTF-32 big-endian one; a shorter
                ' file leaves the rest of the buffer zero.
                fs.Read(buffer, 0, 4)
                If (buffer(0) = &HEF AndAlso buffer(1) = &HBB AndAlso buffer(2) = &HBF) OrElse '- UTF-8 (0xEF, 0xBB, 0xBF)
                   (buffer(0) = &HFF AndAlso buffer(1) = &HFE) OrElse '- Unicode (UTF-16)Little-Endian:intel  
                   (buffer(0) = &HFE AndAlso buffer(1) = &HFF) OrElse '- Unicode Big-Endian (Macintosh) 
                   (buffer(0) = 0 AndAlso buffer(1) = 0 AndAlso buffer(2) = &HFE AndAlso buffer(3) = &HFF) Then '- UTF-32 Big-Endian
                    ' The UTF-8 mark takes the UTF-8 path; the UTF-16 and UTF-32 marks take the
                    ' Unicode path, decoded below in the byte order of the mark.
                    If buffer(0) = &HEF Then
                        str = "UTF-8"
                        Label3.Text = _fileName & "為UTF-8的檔案格式"
                    Else
                        str = "Unicode"
                        Label3.Text = _fileName & "為Unicode的檔案格式"
                    End If

                Else
                    str = "ASCII"
                    Label3.Text = _fileName & "為ANSI的檔案格式"
                End If
                ' Rewinds so the whole file, mark bytes included, is read into b and passed to
                ' Encoding.Convert.
                fs.Seek(0, IO.SeekOrigin.Begin)
            Else
                ' A stream that cannot seek is not probed and is decoded as if it had no mark.
                str = "ASCII"
            End If

            ' A VB upper bound is inclusive, hence the -1: a 10-byte file gives indices 0 to 9.
            Dim b(fs.Length - 1) As Byte
            Dim temp() As Byte

            fs.Read(b, 0, b.Length)

            If str = "ASCII" Then
                ' Unmarked files are decoded with code page 936 here, while Button5 uses 950 for
                ' the same case.
                temp = System.Text.Encoding.Convert(System.Text.Encoding.GetEncoding(936), System.Text.Encoding.Unicode, b, 0, b.Length)
            ElseIf str = "Unicode" Then
                ' The first mark byte picks the decoder: &HFE is UTF-16 big-endian, and 0 is the
                ' UTF-32 big-endian mark, decoded with code page 12001. Anything else, here &HFF,
                ' is UTF-16 little-endian.
                temp = System.Text.Encoding.Convert(If(b(0) = &HFE, System.Text.Encoding.BigEndianUnicode, If(b(0) = 0, System.Text.Encoding.GetEncoding(12001), System.Text.Encoding.Unicode)), System.Text.Encoding.Unicode, b, 0, b.Length)
            ElseIf str = "UTF-8" Then
                temp = System.Text.Encoding.Convert(System.Text.Encoding.UTF8, System.Text.Encoding.Unicode, b, 0, b.Length)
            End If

            ' Every branch yields UTF-16 little-endian bytes, so one GetString call serves them
            ' all.
            TextBox1.Text = System.Text.Encoding.Unicode.GetString(temp)

            fs.Close()
            If Err.Number <> 0 Then Label3.Text = _fileName & "開啟失敗"

            ' Buttons 2 to 4 become usable only if the whole load ran without error.
            Button2.Enabled = (Err.Number = 0)
            Button3.Enabled = (Err.Number = 0)
            Button4.Enabled = (Err.Number = 0)
        End If
    End Sub
    Function ToSimplifiedChinese(ByVal Str As String) As String
        ToSimplifiedChinese = StrConv(Str, VbStrConv.SimplifiedChinese, 2052)
    End Function
    Function ToTraditionalChinese(ByVal Str As String) As String
        ' Button2 calls this to fill TextBox2; StrConv is given 1033 as its LocaleID.
        ToTraditionalChinese = StrConv(Str, VbStrConv.TraditionalChinese, 1033)
    End Function

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error Resume Next
        ' Nothing is converted yet: writing would empty the opened file.
        If TextBox2.Text = "" Then Exit Sub
        ' FileMode.Create truncates the opened file, so its old bytes and encoding are replaced by
        ' Big5 text.
        Dim fs As New IO.FileStream(_fileName, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
        Using sw As New IO.StreamWriter(fs, System.Text.Encoding.GetEncoding(950)) 'Big5
            sw.Write(TextBox2.Text)
            ' StreamWriter.Close also closes fs, so the Using block and both Close calls all end
            ' the same stream.
            sw.Close()
            fs.Close()
        End Using
        If Err.Number <> 0 Then
            MsgBox(_fileName & "儲存失敗")
            Exit Sub
        End If
        ' The opened file cannot be overwritten again until the next Button1 open, but saving to
        ' another path stays available.
        Button3.Enabled = False
        Button4.Enabled = True
    End Sub

    Private Sub 關於此軟體ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 關於此軟體ToolStripMenuItem.Click
        About.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        On Error Resume Next
        ' Button3 and Button4 write whatever text ends up here.
        TextBox2.Text = ToTraditionalChinese(TextBox1.Text)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        On Error Resume Next
        If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        If SaveFileDialog1.FileName <> "" Then
            ' Writes to the chosen path and leaves _fileName unchanged, so a later Button3 still
            ' targets the opened file.
            Dim fs As New IO.FileStream(SaveFileDialog1.FileName, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
            Using sw As New IO.StreamWriter(fs, System.Text.Encoding.GetEncoding(950)) 'Big5
                sw.Write(TextBox2.Text)
                sw.Close()
                fs.Close()
            End Using
            ' Unlike Button3, this handler leaves the button states unchanged on both success and
            ' failure.
            If Err.Number <> 0 Then MsgBox(SaveFileDialog1.FileName & "儲存失敗")
        End If
    End Sub

    ''' <summary>
    ''' Loads a file the same way as Button1 but decodes unmarked files with code page 950 and
    ''' disables buttons 2 to 4 afterward.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        On Error Resume Next
        If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        TextBox1.Clear()
        TextBox2.Clear()
        Label3.Text = ""
        Dim str As String

        If OpenFileDialog1.FileName <> "" Then
            _fileName = OpenFileDialog1.FileName
            Dim fs As New IO.FileStream(_fileName, IO.FileMode.Open, IO.FileAccess.Read)
            If fs.CanSeek Then
                Dim buffer(3) As Byte
                fs.Read(buffer, 0, 4)
                If (buffer(0) = &HEF AndAlso buffer(1) = &HBB AndAlso buffer(2) = &HBF) OrElse '- UTF-8 (0xEF, 0xBB, 0xBF)
                   (buffer(0) = &HFF AndAlso buffer(1) = &HFE) OrElse '- Unicode (UTF-16)Little-Endian:intel  
                   (buffer(0) = &HFE AndAlso buffer(1) = &HFF) OrElse '- Unicode Big-Endian (Macintosh) 
                   (buffer(0) = 0 AndAlso buffer(1) = 0 AndAlso buffer(2) = &HFE AndAlso buffer(3) = &HFF) Then '- UTF-32 Big-Endian
                    If buffer(0) = &HEF Then
                        str = "UTF-8"
                        Label3.Text = _fileName & "為UTF-8的檔案格式"
                    Else
                        str = "Unicode"
                        Label3.Text = _fileName & "為Unicode的檔案格式"
                    End If

                Else
                    str = "ASCII"
                    Label3.Text = _fileName & "為ANSI的檔案格式"
                End If
                fs.Seek(0, IO.SeekOrigin.Begin)
            Else
                str = "ASCII"
            End If

            Dim b(fs.Length - 1) As Byte
            Dim temp() As Byte

            fs.Read(b, 0, b.Length)

            If str = "ASCII" Then
                ' Unmarked files are read as Big5, the same encoding Button3 and Button4 write.
                temp = System.Text.Encoding.Convert(System.Text.Encoding.GetEncoding(950), System.Text.Encoding.Unicode, b, 0, b.Length)
            ElseIf str = "Unicode" Then
                temp = System.Text.Encoding.Convert(If(b(0) = &HFE, System.Text.Encoding.BigEndianUnicode, If(b(0) = 0, System.Text.Encoding.GetEncoding(12001), System.Text.Encoding.Unicode)), System.Text.Encoding.Unicode, b, 0, b.Length)
            ElseIf str = "UTF-8" Then
                temp = System.Text.Encoding.Convert(System.Text.Encoding.UTF8, System.Text.Encoding.Unicode, b, 0, b.Length)
            End If

            TextBox1.Text = System.Text.Encoding.Unicode.GetString(temp)

            fs.Close()
            If Err.Number <> 0 Then Label3.Text = _fileName & "開啟失敗"

            ' All three are disabled after this open whether it failed or not, so the loaded text
            ' can only be viewed.
            Button2.Enabled = False
            Button3.Enabled = False
            Button4.Enabled = False
        End If
    End Sub
End Class
