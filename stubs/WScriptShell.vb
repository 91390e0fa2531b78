' Stand-in for the Windows Script Host shell object, which is not here: CreateObject("WScript.Shell")
' finds this class by its ProgId. Its one member that ValneTra calls, Run, writes the command it
' was given (here a web address to open) to standard output, one line, and returns 0.
<Runtime.InteropServices.ProgId("WScript.Shell")>
Public Class WScriptShell
    Public Function Run(ByVal command As String) As Integer
        Console.WriteLine(command)
        Return 0
    End Function
End Class
