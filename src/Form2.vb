' Shows the play history kept in PlayedSongs.txt under the startup folder, newest entry first, and
' lets the user replay an entry or clear the file. Form1._playedWriter appends to that same file,
' so each method here closes that writer before touching the file and reopens it in append mode
' afterwards. Form3 acts as a progress window while the list loads, and a chosen entry is handed
' to Form1.NextSong.
Imports System.Runtime.InteropServices
Imports System.IO
Public Class Form2

    Private Sub Form2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape here closes with DialogResult.No, while the Escape path in ListView1_KeyDown
            ' closes without setting it.
            Me.DialogResult = System.Windows.Forms.DialogResult.No
            Me.Close()
        End If
    End Sub

    <DllImport("dwmapi.dll")> _
    Public Shared Function DwmExtendFrameIntoClientArea(ByVal hWnd As IntPtr, ByRef pMarinset As MARGINS) As Integer
    End Function

    <StructLayout(LayoutKind.Explicit)> _
    Public Structure MARGINS
        <FieldOffset(0)> Public Margin As Integer
    End Structure
    Private Sub me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Control.CheckForIllegalCrossThreadCalls = False
            Form3.Show()
            Me.Visible = False
            Form1._playedWriter.Close()
            Dim sr2 As New StreamReader(Application.StartupPath + "\PlayedSongs.txt")
            Dim q() As String = sr2.ReadToEnd().Split(vbLf)
            Form3.ProgressBar1.Maximum = q.Length
            ' Splitting on line feeds leaves an empty piece after the final newline, so the walk
            ' starts one before the end and goes backwards to put the newest song first; for
            ' "a\nb\nc\n" the pieces are a, b, c, "" and the rows become c, b, a while the bar
            ' reads 2, 3, 4 of 4.
            For i = q.Length - 2 To 0 Step -1
                ListView1.Items.Add(q(i))
                Form3.ProgressBar1.Value = q.Length - i
                Application.DoEvents()
            Next
            sr2.Close()
            ' Past 1000 pieces the file is truncated through Button1_Click, which reopens the
            ' writer itself, so the reopening below is skipped.
            If q.Length > 1000 Then
                MsgBox("The recorded file is very large now. Press OK to clear it.")
                Me.Button1_Click(Me, EventArgs.Empty)
                Exit Sub
            End If
            Try
                Form1._playedWriter = New StreamWriter(Application.StartupPath + "\PlayedSongs.txt", True)
                ' Selects the second row; with fewer than two rows the exception is swallowed
                ' here.
                ListView1.Items(1).Selected = True
                ListView1.Select()
                Me.Focus()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        Finally
            Form3.Close()

        End Try
        Me.Activate()
        Me.Visible = True
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Dim text As String = Nothing
        For Each item In ListView1.SelectedItems
            ' Trim strips a carriage return the line-feed split leaves on CRLF lines; the last
            ' selected item wins, and with no selection Nothing is passed on.
            text = item.text.trim
        Next
        Form1.NextSong(text)
        Me.Close()
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ListView1_DoubleClick(Me, EventArgs.Empty)
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Form1._playedWriter.Close()
            ' Opening with append set to False empties the file before the append writer is
            ' reopened.
            Dim a As New StreamWriter(Application.StartupPath + "\PlayedSongs.txt", False)
            a.Write("")
            a.Close()
            Form1._playedWriter = New StreamWriter(Application.StartupPath + "\PlayedSongs.txt", True)
            ListView1.Clear()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub
End Class
