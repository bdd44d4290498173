' STAND-IN for Windows Script Host's shell object (COM ProgId "WScript.Shell"), which does not
' exist away from Windows. Compiled into the program when it is not built on Windows, so that
' CreateObject("WScript.Shell") finds it. Only the member the program calls: Run.
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell"), ComVisible(True)>
Public Class WScriptShell

    ''' <summary>
    ''' Starts the command (a program, quoted or not, then its arguments); with bWaitOnReturn it
    ''' waits for the program to end and returns its exit code, otherwise 0. The window style is
    ''' not used here.
    ''' </summary>
    Public Function Run(ByVal strCommand As String, Optional ByVal intWindowStyle As Integer = 1, Optional ByVal bWaitOnReturn As Boolean = False) As Integer
        Dim programa As String = strCommand.Trim()
        Dim argumentos As String = ""
        Dim fin As Integer
        If programa.StartsWith("""") Then
            fin = programa.IndexOf(""""c, 1)
            argumentos = programa.Substring(fin + 1).Trim()
            programa = programa.Substring(1, fin - 1)
        ElseIf programa.Contains(" ") Then
            fin = programa.IndexOf(" "c)
            argumentos = programa.Substring(fin + 1).Trim()
            programa = programa.Substring(0, fin)
        End If
        Using proceso As Process = Process.Start(New ProcessStartInfo(programa, argumentos) With {.UseShellExecute = False})
            If Not bWaitOnReturn Then Return 0
            proceso.WaitForExit()
            Return proceso.ExitCode
        End Using
    End Function

End Class
