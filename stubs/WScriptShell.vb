' Stand-in, not the real WScript.Shell COM object: where COM is missing, CreateObject("WScript.Shell")
' finds this class by its ProgId (on Windows the real one is found first). Compiled into EvreRio.
<System.Runtime.InteropServices.ProgId("WScript.Shell")> _
Public Class WScriptShell
    ''' <summary>Runs the command through the interpreter that ComSpec names, waiting when asked.</summary>
    Public Function Run(ByVal command As String, Optional ByVal style As Integer = 1, Optional ByVal wait As Boolean = False) As Integer
        Dim p As Process = Process.Start(Environment.GetEnvironmentVariable("ComSpec"), "/c """ & command & """")
        If wait Then
            p.WaitForExit()
            Return p.ExitCode
        End If
        Return 0
    End Function
End Class
