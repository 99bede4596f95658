' Progress window that Form2 and Form4 show, fill through ProgressBar1 and close around their long
' loops. On load it asks DWM to extend the frame into the client area, and a failure to load
' dwmapi.dll is caught.
Imports System.Runtime.InteropServices
Public Class Form3

    <DllImport("dwmapi.dll")> _
    Public Shared Function DwmExtendFrameIntoClientArea(ByVal hWnd As IntPtr, ByRef pMarinset As MARGINS) As Integer
    End Function

    <StructLayout(LayoutKind.Explicit)> _
    Public Structure MARGINS
        <FieldOffset(0)> Public Margin As Integer
        <FieldOffset(4)> Public RightMargin As Integer
        <FieldOffset(8)> Public TopMargin As Integer
        <FieldOffset(12)> Public BottomMargin As Integer
    End Structure
    Private Sub me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim v As New MARGINS
        v.Margin = -1
        Try
            DwmExtendFrameIntoClientArea(Me.Handle, v)
        Catch ex As Exception
        End Try
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' An empty override skips base painting, so no Paint handlers run.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

End Class
