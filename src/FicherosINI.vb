Imports System.IO

''' <summary>
''' Reads and writes the settings files. Sections and keys are found ignoring case, as in Windows'
''' profile files.
''' </summary>
Public Class FicherosINI
    ''' <summary>
    ''' The key's value in that section, or Defecto when the file, the section or the key is missing.
    ''' </summary>
    Public Function LeeINI(ByVal Fichero As String, ByVal Seccion As String, ByVal Clave As String, Optional ByVal Defecto As String = "") As String
        If Not File.Exists(Fichero) Then Return Defecto
        Dim Lineas As New List(Of String)(File.ReadAllLines(Fichero))
        Dim Posi As Integer = BuscaClave(Lineas, Seccion, Clave)
        If Posi < 0 Then Return Defecto
        Return Trim(Mid(Lineas(Posi), InStr(Lineas(Posi), "=") + 1))
    End Function

    ''' <summary>
    ''' Replaces the key where it stands, adds it at the end of its section, or adds the section at
    ''' the end of the file (creating it), keeping every other line.
    ''' </summary>
    Public Sub GrabaINI(ByVal Fichero As String, ByVal Seccion As String, ByVal Clave As String, ByVal Valor As String)
        Dim Lineas As New List(Of String)
        If File.Exists(Fichero) Then Lineas.AddRange(File.ReadAllLines(Fichero))
        Dim Posi As Integer = BuscaClave(Lineas, Seccion, Clave)
        If Posi >= 0 Then
            Lineas(Posi) = Clave & "=" & Valor
        Else
            Dim Inicio As Integer = BuscaSeccion(Lineas, Seccion)
            If Inicio < 0 Then
                Lineas.Add("[" & Seccion & "]")
                Lineas.Add(Clave & "=" & Valor)
            Else
                ' After the section's last non-blank line.
                Dim Fin As Integer = Inicio
                For I As Integer = Inicio + 1 To Lineas.Count - 1
                    If Lineas(I).Trim.StartsWith("[") Then Exit For
                    If Lineas(I).Trim <> "" Then Fin = I
                Next
                Lineas.Insert(Fin + 1, Clave & "=" & Valor)
            End If
        End If
        File.WriteAllLines(Fichero, Lineas.ToArray)
    End Sub

    ''' <summary>
    ''' A secret, such as the certificate's password, is kept protected for the current user
    ''' (DPAPI) and read back in the clear. A value kept in the clear before is read as it is.
    ''' </summary>
    Public Sub GrabaClaveINI(ByVal Fichero As String, ByVal Seccion As String, ByVal Clave As String, ByVal Valor As String)
        GrabaINI(Fichero, Seccion, Clave, Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(Valor), Nothing, DataProtectionScope.CurrentUser)))
    End Sub

    Public Function LeeClaveINI(ByVal Fichero As String, ByVal Seccion As String, ByVal Clave As String) As String
        Dim Valor As String = LeeINI(Fichero, Seccion, Clave)
        Try
            Return Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(Valor), Nothing, DataProtectionScope.CurrentUser))
        Catch ex As Exception
            Return Valor
        End Try
    End Function

    Private Function BuscaSeccion(ByVal Lineas As List(Of String), ByVal Seccion As String) As Integer
        For I As Integer = 0 To Lineas.Count - 1
            If LCase(Lineas(I).Trim) = "[" & LCase(Seccion.Trim) & "]" Then Return I
        Next
        Return -1
    End Function

    Private Function BuscaClave(ByVal Lineas As List(Of String), ByVal Seccion As String, ByVal Clave As String) As Integer
        Dim Inicio As Integer = BuscaSeccion(Lineas, Seccion)
        If Inicio < 0 Then Return -1
        For I As Integer = Inicio + 1 To Lineas.Count - 1
            If Lineas(I).Trim.StartsWith("[") Then Exit For
            If InStr(Lineas(I), "=") > 0 AndAlso LCase(Trim(Strings.Left(Lineas(I), InStr(Lineas(I), "=") - 1))) = LCase(Clave.Trim) Then Return I
        Next
        Return -1
    End Function
End Class
