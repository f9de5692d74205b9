' Stand-in for the ERP's company locator NSGUTIL, written for this project from its caller.
' The company is the data folder named by the environment variable NSG_EMPRESA; its code is the
' one in the name of its settings file ges00net<code>.ini, and its name is key 1 of that file.
Imports System.IO

Namespace NSGUTIL
    Public Class Util
        Public Sub LocalizaEMpresa(ByVal n As Integer, ByRef Direc As String, ByRef DirExe As String, ByRef CoMun As String, ByRef NameEmp As String)
            DirExe = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
            Direc = Path.GetFullPath(If(Environment.GetEnvironmentVariable("NSG_EMPRESA"), DirExe))
            CoMun = ""
            NameEmp = ""
            For Each ini As String In Directory.GetFiles(Direc, "ges00net*.ini")
                CoMun = Path.GetFileNameWithoutExtension(ini).Substring(8)
                For Each linea As String In File.ReadAllLines(ini, System.Text.Encoding.UTF8)
                    If linea.StartsWith("1=") Then NameEmp = linea.Substring(2).Trim()
                Next
            Next
        End Sub
    End Class
End Namespace
