' Stand-in for the ERP's data library NSNFileControL, written for this project from its callers.
' A table is a UTF-8 text file: the first line names the fields, separated by tabs, and each
' further line is one record. Field 0 is the record's key, whose parts are separated by "\".
Imports System.Collections.Generic
Imports System.IO

Namespace NSNFileControL
    Public Class NSFile
        Private Nombres As String() = {}
        Private Registros As New List(Of String())
        Private Seleccion As New List(Of String())
        Private Actual As Integer

        ' A missing file is an empty table.
        Public Sub OpenFile(ByVal file As String, ByVal folder As String)
            Registros.Clear()
            If System.IO.File.Exists(file) Then
                Dim lineas As String() = System.IO.File.ReadAllLines(file, System.Text.Encoding.UTF8)
                If lineas.Length > 0 Then Nombres = lineas(0).Split(ControlChars.Tab)
                For i As Integer = 1 To lineas.Length - 1
                    If lineas(i).Trim() <> "" Then Registros.Add(lineas(i).Split(ControlChars.Tab))
                Next
            End If
            Seleccion = New List(Of String())(Registros)
            Actual = 0
        End Sub

        Public Sub CloseDB()
            Registros.Clear()
            Seleccion.Clear()
        End Sub

        ' "\n\value" selects the records whose key part n equals value; "field = value" those whose
        ' named field equals value. Each filter selects from the whole table.
        Public Sub Filter(ByVal condicion As String)
            Seleccion = New List(Of String())
            Dim campo As Integer = 0, parte As Integer = 0, valor As String
            If condicion.StartsWith("\") Then
                Dim fin As Integer = condicion.IndexOf("\", 1)
                parte = CInt(condicion.Substring(1, fin - 1))
                valor = condicion.Substring(fin + 1)
            Else
                Dim igual As Integer = condicion.IndexOf("=")
                campo = Indice(condicion.Substring(0, igual))
                valor = condicion.Substring(igual + 1)
            End If
            For Each registro As String() In Registros
                If String.Equals(ParteDe(registro, campo, parte).Trim(), valor.Trim(), StringComparison.OrdinalIgnoreCase) Then Seleccion.Add(registro)
            Next
            Actual = 0
        End Sub

        Public ReadOnly Property RecordCount As Integer
            Get
                Return Seleccion.Count
            End Get
        End Property

        Public Sub MoveFirst()
            Actual = 0
        End Sub

        Public Sub MoveNext()
            Actual += 1
        End Sub

        ' Part p of field i of the current record; "" with no current record.
        Public Function KField(ByVal i As Integer, ByVal p As Integer) As String
            If Actual >= Seleccion.Count Then Return ""
            Return ParteDe(Seleccion(Actual), i, p)
        End Function

        Public Function Fields(ByVal nombre As String) As String
            If Actual >= Seleccion.Count Then Return ""
            Return ParteDe(Seleccion(Actual), Indice(nombre), -1)
        End Function

        Private Function Indice(ByVal nombre As String) As Integer
            For i As Integer = 0 To Nombres.Length - 1
                If String.Equals(Nombres(i).Trim(), nombre.Trim(), StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        ' p = -1 gives the whole field.
        Private Shared Function ParteDe(ByVal registro As String(), ByVal i As Integer, ByVal p As Integer) As String
            If i < 0 OrElse i >= registro.Length Then Return ""
            If p < 0 Then Return registro(i)
            Dim partes As String() = registro(i).Split("\"c)
            If p >= partes.Length Then Return ""
            Return partes(p)
        End Function
    End Class
End Namespace
