''' <summary>
''' Runs the app as one copy: if another process has this name, the first one found is killed, then
''' Form1 starts with visual styles.
''' </summary>
Module StartupModule
    Sub Main()
        Dim curProcess As Process = Process.GetCurrentProcess
        Dim name As String = curProcess.ProcessName
        If Process.GetProcessesByName(name).Length > 1 Then
            Process.GetProcessesByName(name).First(Function(p) p.Id <> curProcess.Id).Kill()
        End If
        Application.SetCompatibleTextRenderingDefault(True)
        Application.EnableVisualStyles()
        Application.Run(My.Forms.Form1)
    End Sub
End Module
