' Stand-in for the Chinese conversions of Microsoft.VisualBasic's StrConv, built only off Windows:
' there the runtime hands them to LCMapString in kernel32, which Mono does not have. This Module in
' the root namespace is what Form1's unqualified StrConv calls; it hands the work to OpenCC (Debian's
' libopencc1.1, configs s2t.json and t2s.json). LocaleID is taken and not checked, as on Windows.
Module OpenCCStrConv
    <Runtime.InteropServices.DllImport("libopencc.so.1.1")>
    Private Function opencc_open(ByVal configFileName As String) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libopencc.so.1.1")>
    Private Function opencc_convert_utf8(ByVal opencc As IntPtr, ByVal input As Byte(), ByVal length As UIntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libopencc.so.1.1")>
    Private Sub opencc_convert_utf8_free(ByVal str As IntPtr)
    End Sub
    <Runtime.InteropServices.DllImport("libopencc.so.1.1")>
    Private Function opencc_close(ByVal opencc As IntPtr) As Integer
    End Function

    Public Function StrConv(ByVal Str As String, ByVal Conversion As VbStrConv, Optional ByVal LocaleID As Integer = 0) As String
        Dim config As String
        If Conversion = VbStrConv.TraditionalChinese Then
            config = "s2t.json"
        ElseIf Conversion = VbStrConv.SimplifiedChinese Then
            config = "t2s.json"
        Else
            Return Strings.StrConv(Str, Conversion, LocaleID)
        End If
        Dim od As IntPtr = opencc_open(config)
        If od = New IntPtr(-1) Then Throw New InvalidOperationException("OpenCC cannot open " & config)
        Try
            Dim input As Byte() = Text.Encoding.UTF8.GetBytes(Str)
            Dim output As IntPtr = opencc_convert_utf8(od, input, New UIntPtr(CUInt(input.Length)))
            Dim length As Integer = 0
            While Runtime.InteropServices.Marshal.ReadByte(output, length) <> 0
                length += 1
            End While
            Dim bytes(length - 1) As Byte
            Runtime.InteropServices.Marshal.Copy(output, bytes, 0, length)
            opencc_convert_utf8_free(output)
            Return Text.Encoding.UTF8.GetString(bytes)
        Finally
            opencc_close(od)
        End Try
    End Function
End Module
