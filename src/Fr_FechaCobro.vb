''' <summary>
''' Dialog that collects a payment date and a bank code, and returns them through the shared string
''' Z_FacturaE.FechaDiaPagos. The date comes from the calendar or from typing. Pressing Enter in the
''' code field, or the search button, looks the code up in a bank file whose path is built from
''' Z_FacturaE.Direc and Z_FacturaE.CoMun, and fills two labels. Accepting with a positive code
''' stores the date plus the tail of the bank label; cancelling or a non-positive code stores an
''' empty string.
''' </summary>
Public Class Fr_FechaCobro

    Public Sub New()
        InitializeComponent()
        AddHandler Bot_BuscaBanco.Click, AddressOf Bot_BuscaBanco_Click
    End Sub

    Private Sub Fr_FechaCobro_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Cl_Fecha.Focus() 'salta la imagen default
    End Sub


    Public Sub Busca_Codigo()
        ' A blank or whitespace-only code trims to an empty string, which sorts below a space, so
        ' the method returns without opening the file.
        If Trim(Cl_CodBanco.Text) < " " Then Exit Sub

        Dim DataBase As New NSNFileControL.NSFile
        DataBase.OpenFile(Z_FacturaE.Direc & "\bancm" & Z_FacturaE.CoMun & ".nsd", Z_FacturaE.Direc)
        DataBase.Filter("codigo = " & Trim(Cl_CodBanco.Text))

        If DataBase.RecordCount = 0 Then
            Lbl_DaTBanco.Text = ""
            Lbl_Name_Banco.Text = ""
        Else
            ' The account fields are joined with no separators after two spaces, so the bank
            ' details sit at the end of this label.
            Lbl_Name_Banco.Text = Trim(DataBase.Fields("descripcion entidad")) & "  " & Trim(DataBase.Fields("bic")) & Trim(DataBase.Fields("iban")) & Trim(DataBase.Fields("entidad")) & Trim(DataBase.Fields("oficina")) & Trim(DataBase.Fields("dc")) & Trim(DataBase.Fields("cuenta c"))
            Lbl_DaTBanco.Text = Trim(DataBase.Fields("dirección")) & vbNewLine & Trim(DataBase.Fields("población")) & vbNewLine & Trim(DataBase.Fields("provincia")) & vbNewLine & Trim(DataBase.Fields("nacionalidad"))
            Bot_Aceptar.Focus() 'salta la imagen default
        End If
        DataBase.CloseDB()
    End Sub

    Private Sub Bot_BuscaBanco_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Busca_Codigo()
    End Sub

    Private Sub Cl_CodBanco_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Cl_CodBanco.KeyPress

        If e.KeyChar = Chr(Keys.Return) Then 'Enter 
            Busca_Codigo()
        End If

    End Sub

    ''' <summary>
    ''' Escape closes without touching FechaDiaPagos, unlike Cancel, so any earlier value is left as
    ''' it was.
    ''' </summary>
    Private Sub fr_FechaCobro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub Bot_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bot_Cancelar.Click
        Z_FacturaE.FechaDiaPagos = ""
        Me.Close()
    End Sub

    Private Sub Bot_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bot_Aceptar.Click
        ' Val reads leading digits only, so "12abc" gives 12 and "abc" gives 0, which clears the
        ' result.
        If Val(Cl_CodBanco.Text) > 0 Then
            Z_FacturaE.FechaDiaPagos = Cl_Fecha.Text
            ' The code is looked up again, so the name label is the typed code's bank. Keeps the
            ' last 24 characters of the label, where the bank fields end; an unfound code leaves
            ' the label empty, so only the date and a line break remain.
            Busca_Codigo()
            Z_FacturaE.FechaDiaPagos = Z_FacturaE.FechaDiaPagos & vbNewLine & Strings.Right(Lbl_Name_Banco.Text, 24)
        Else
            Z_FacturaE.FechaDiaPagos = ""
        End If
        Me.Close()
    End Sub

    Public Sub Configuracion_General()

    End Sub

    Private Sub Fr_FechaCobro_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Configuracion_General()
    End Sub

    Private Sub Calendario_DateChanged(sender As Object, e As DateRangeEventArgs) Handles Calendario.DateChanged
        ' The time part is midnight, so the converted text shows only the date in the current
        ' culture's format.
        Cl_Fecha.Text = Calendario.SelectionEnd.Date
    End Sub

    Private Sub Cl_Fecha_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Cl_Fecha.KeyPress
        ' Enter moves to the bank code field, where a second Enter runs the lookup.
        If e.KeyChar = Chr(Keys.Return) Then
            Cl_CodBanco.Focus()
        End If
    End Sub
End Class
