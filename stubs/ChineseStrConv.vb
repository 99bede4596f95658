' Stand-in for the Chinese conversions of Visual Basic's StrConv, which Mono's runtime can't do.
' The program's unqualified StrConv calls bind here; TraditionalChinese and SimplifiedChinese go
' through Debian's libopencc, every other conversion to Microsoft.VisualBasic's own StrConv.
Imports System.Runtime.InteropServices
Imports System.Text

Public Module ChineseStrConv
    Private Const OpenCC As String = "libopencc.so.1.1"

    <DllImport(OpenCC)> Private Function opencc_open(ByVal configFile As String) As IntPtr
    End Function
    <DllImport(OpenCC)> Private Function opencc_convert_utf8(ByVal opencc As IntPtr, ByVal input As Byte(), ByVal length As UIntPtr) As IntPtr
    End Function
    <DllImport(OpenCC)> Private Sub opencc_convert_utf8_free(ByVal str As IntPtr)
    End Sub
    <DllImport(OpenCC)> Private Function opencc_close(ByVal opencc As IntPtr) As Integer
    End Function

    Public Function StrConv(ByVal str As String, ByVal Conversion As VbStrConv, Optional ByVal LocaleID As Integer = 0) As String
        ' LocaleID is ignored here for the two Chinese conversions, whereas Visual Basic's own
        ' StrConv uses it for them.
        If Conversion = VbStrConv.TraditionalChinese Then Return Convert(str, "s2t.json")
        If Conversion = VbStrConv.SimplifiedChinese Then Return Convert(str, "t2s.json")
        Return Strings.StrConv(str, Conversion, LocaleID)
    End Function

    Private Function Convert(ByVal str As String, ByVal config As String) As String
        Dim converter As IntPtr = opencc_open(config)
        If converter = New IntPtr(-1) Then Throw New ArgumentException("OpenCC can't open " & config)
        Dim input As Byte() = Encoding.UTF8.GetBytes(str)
        Dim output As IntPtr = opencc_convert_utf8(converter, input, New UIntPtr(CUInt(input.Length)))
        Try
            Dim bytes As New List(Of Byte)
            Do While Marshal.ReadByte(output, bytes.Count) <> 0
                bytes.Add(Marshal.ReadByte(output, bytes.Count))
            Loop
            Return Encoding.UTF8.GetString(bytes.ToArray())
        Finally
            opencc_convert_utf8_free(output)
            opencc_close(converter)
        End Try
    End Function
End Module
