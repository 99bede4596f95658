' Searches the entries of Form1._playlist and lists the matches, hiding itself and showing Form3
' as a progress window during the scan. Enter in the text box and Button1 search with the query
' converted both to Simplified and to Traditional Chinese, while Button15 searches the lowercased
' text only. A chosen result is handed to Form1.NextSong and the window is minimized rather than
' closed.
Imports System.Runtime.InteropServices
Public Class Form4

    Private Sub Form4_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = System.Windows.Forms.DialogResult.No
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Gives a label the stretched te7_1 resource as background and black text; load applies it to
    ''' Label11.
    ''' </summary>
    Public Sub MakeNewLabel(ByVal l As Label)
        l.BackgroundImageLayout = ImageLayout.Stretch
        l.BackgroundImage = My.Resources.te7_1
        l.ForeColor = Color.Black
    End Sub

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
        Control.CheckForIllegalCrossThreadCalls = False
        MakeNewLabel(Label11)
        Dim v As New MARGINS
        ' Only the first margin field is set, to -1; if dwmapi.dll cannot be loaded the exception
        ' is caught and load goes on.
        v.Margin = -1
        Try
            DwmExtendFrameIntoClientArea(Me.Handle, v)
        Catch ex As Exception
        End Try
        Me.Activate()
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            If TextBox1.Text = "" Then Exit Sub
            ' Searching both conversions lets text typed in either script match entries written in
            ' the other.
            Dim text1 As String = StrConv(TextBox1.Text, VbStrConv.SimplifiedChinese)
            Dim text0 As String = StrConv(TextBox1.Text, VbStrConv.TraditionalChinese)
            Search(text1, text0)
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        If TextBox1.Text = "" Then Exit Sub
        Search(TextBox1.Text.ToLower)
    End Sub

    ''' <summary>
    ''' Case-insensitive substring scan of Form1._playlist. When str2 is given, an entry matching either
    ''' string is listed once.
    ''' </summary>
    Sub search(ByVal str As String, Optional ByVal str2 As String = Nothing)
        Dim files() As String
        Dim i As Integer
        Try
            ListView1.Clear()
            Me.Visible = False
            Form3.Show()
            Form3.ProgressBar1.Maximum = Form1._playlist.Length
            files = Form1._playlist
            ' Only str is lowercased here; str2 is lowered per entry inside the loop.
            str = str.ToLower()
            For i = 0 To files.Length - 1
                ' An error on one entry, such as a Nothing path, is swallowed so the scan
                ' continues.
                Try
                    If files(i).ToLower.Contains(str) Then
                        ' The jump to rr still updates the progress bar for this entry.
                        ListView1.Items.Add(files(i)) : GoTo rr
                    ElseIf str2 <> Nothing Then
                        If files(i).ToLower.Contains(str2.ToLower) Then ListView1.Items.Add(files(i))
                    End If
                Catch ex As Exception
                End Try
' The bar reaches Length - 1 at most; with an empty playlist the loop never runs.
rr:             Form3.ProgressBar1.Value = i
                Application.DoEvents()
            Next

            Me.Visible = True
            Form3.Close()
            Me.Activate()
            Me.Text = "Found " & ListView1.Items.Count & " Files"
        Catch ex As Exception
            ' On a failure before or during the scan, only the progress window is closed here.
            Form3.Close()
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim text1 As String = StrConv(TextBox1.Text, VbStrConv.SimplifiedChinese)
        Dim text0 As String = StrConv(TextBox1.Text, VbStrConv.TraditionalChinese)
        If TextBox1.Text = "" Then Exit Sub
        Search(text1, text0)
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The handler never reads its event args, so Nothing can be passed.
            Me.ListView1_MouseDoubleClick(Me, Nothing)
        End If
    End Sub

    Private Sub ListView1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                                          Handles ListView1.MouseDoubleClick
        ' Only the first selected item is used, and with no selection nothing happens.
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim str As String = ListView1.SelectedItems.Item(0).Text
        Form1.NextSong(str)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
