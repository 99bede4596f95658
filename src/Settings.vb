' Lets the user flip three boolean settings (SubDir, ToolTips, TradChinese) by clicking labels.
' Each label shows a background image while its setting is True and no image while it is False. On
' load, every top-level label is restyled, and the window frame is extended through DWM. Then the
' three toggle labels are synced to the stored values. Clicking Label1 or pressing Escape saves
' the settings and closes the form.
Imports System.Runtime.InteropServices

Public Class Settings
    ''' <summary>
    ''' Label1 works as a close button; saving first keeps the toggles made by the click handlers.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        My.Settings.Save()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Gives a label the image, so every styled label starts in the True look until CheckSettings
    ''' corrects it.
    ''' </summary>
    Public Sub MakeNewLabel(ByVal l As Label)
        l.BackgroundImageLayout = ImageLayout.Stretch
        l.BackgroundImage = My.Resources.te7_1
        l.ForeColor = Color.Black
    End Sub
    Public Sub CheckSettings(ByVal SettingsToBeChecked As Boolean, ByVal Label As Label)
        If SettingsToBeChecked Then
            Label.BackgroundImage = My.Resources.te7_1
        Else
            Label.BackgroundImage = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Escape does the same as Label1, saving before closing.
    ''' </summary>
    Private Sub Settings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            My.Settings.Save()
            Me.Close()
        End If
    End Sub
    Private Sub Settings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Control.CheckForIllegalCrossThreadCalls = False

        ' Me.Controls holds only direct children, so labels inside containers keep their designer
        ' look.
        For Each c As Control In Me.Controls
            Try
                If TypeOf c Is Label Then
                    MakeNewLabel(CType(c, Label))
                End If
            Catch ex As Exception

            End Try
        Next

        ' A negative margin makes DWM extend the frame over the whole client area.
        Dim frameMargins As New MARGINS
        frameMargins.LeftWidth = -1

        ' The exception is swallowed, so the form still loads where dwmapi.dll cannot be called.
        Try
            DwmExtendFrameIntoClientArea(Me.Handle, frameMargins)

        Catch ex As Exception

        End Try

        ' This must run after the styling loop; otherwise MakeNewLabel's image would mark False
        ' settings as True.
        CheckSettings(My.Settings.SubDir, Me.subdir)
        CheckSettings(My.Settings.ToolTips, Me.Tooltips)
        CheckSettings(My.Settings.TradChinese, Me.TradChinese)

        Me.Activate()
    End Sub
    ''' <summary>
    ''' The change stays in memory until Label1 or Escape saves it.
    ''' </summary>
    Private Sub Tooltips_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tooltips.Click
        If My.Settings.ToolTips Then
            My.Settings.ToolTips = False
        Else
            My.Settings.ToolTips = True
        End If
        CheckSettings(My.Settings.ToolTips, Me.Tooltips)
    End Sub
    Private Sub Subdir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles subdir.Click
        If My.Settings.SubDir Then
            My.Settings.SubDir = False
        Else
            My.Settings.SubDir = True
        End If
        CheckSettings(My.Settings.SubDir, Me.subdir)
    End Sub
    Private Sub TradChinese_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TradChinese.Click
        If My.Settings.TradChinese Then
            My.Settings.TradChinese = False
        Else
            My.Settings.TradChinese = True
        End If
        CheckSettings(My.Settings.TradChinese, Me.TradChinese)
    End Sub

    <DllImport("dwmapi.dll", EntryPoint:="DwmExtendFrameIntoClientArea")> _
    Public Shared Function DwmExtendFrameIntoClientArea(ByVal hWnd As IntPtr, ByRef pMarinset As MARGINS) As Integer
    End Function

    ''' <summary>
    ''' The explicit offsets lay out four consecutive 4-byte integers, matching the native MARGINS
    ''' that is passed ByRef.
    ''' </summary>
    <StructLayout(LayoutKind.Explicit)> _
    Public Structure MARGINS
        <FieldOffset(0)> _
        Public LeftWidth As Integer
        <FieldOffset(4)> _
        Public RightWidth As Integer
        <FieldOffset(8)> _
        Public TopHeight As Integer
        <FieldOffset(12)> _
        Public BottomHeight As Integer
    End Structure
End Class
