''' <summary>
''' A form for choosing the bank entity a document is endorsed to: a bank code is looked up in a
''' data file, and the bank's name, account parts and address are shown in two labels. On load, any
''' code already kept in EntidadToEndosar is put back in the box and looked up again. Pressing Enter
''' or the search button runs the same lookup. Accept keeps a code whose Val is positive and marks
''' Principal's Endosar button. Cancel, or a code whose Val is zero, clears the kept code and
''' restores the button text.
''' </summary>
Public Class FrEndosar

    Private Sub FrEndosar_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        Cl_CodBanco.Focus()
    End Sub
    Public Sub Busca_Codigo()
        ' An empty or all-blank code skips the lookup entirely, so both labels keep whatever they
        ' showed before.
        If Trim(Cl_CodBanco.Text) >= " " Then
            ' ABRE FILE DE DATOS
            Dim NsFile As New NSNFileControL.NSFile
            NsFile.OpenFile(Direc + "\bancm" & CoMun & ".nsd", Direc)
            NsFile.Filter("codigo = " & Trim(Cl_CodBanco.Text))
            ' An unknown code blanks both labels rather than leaving the previous bank's details
            ' visible.
            If NsFile.RecordCount = 0 Then
                Lbl_DaTBanco.Text = ""
                Lbl_Name_Banco.Text = ""
            Else
                ' The first line shows the bank name, then its BIC and account parts joined by
                ' dashes.
                Lbl_Name_Banco.Text = Trim(NsFile.Fields("descripcion entidad")) + "  " + Trim(NsFile.Fields("bic")) + "-" + Trim(NsFile.Fields("iban")) + "-" + Trim(NsFile.Fields("entidad")) + "-" + Trim(NsFile.Fields("oficina")) + "-" + Trim(NsFile.Fields("dc")) + "-" + Trim(NsFile.Fields("cuenta c"))
                Lbl_DaTBanco.Text = Trim(NsFile.Fields("dirección")) + vbCrLf + Trim(NsFile.Fields("población")) + vbCrLf + Trim(NsFile.Fields("provincia")) + vbCrLf + Trim(NsFile.Fields("nacionalidad"))
            End If
            ' The file is opened and closed on every lookup, so no handle is held between
            ' searches.
            NsFile.CloseDB()
        End If
    End Sub

    Private Sub Cl_CodBanco_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Cl_CodBanco.KeyPress
        If e.KeyChar = Chr(Keys.Return) Then
            Busca_Codigo()
        End If
    End Sub

    Private Sub FrEndosar_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub Bot_Cancelar_Click(sender As Object, e As EventArgs) Handles Bot_Cancelar.Click
        Principal.Bot_Endosar.Text = "Endosar"
        EntidadToEndosar = ""
        Me.Close()
    End Sub

    Private Sub Bot_Aceptar_Click(sender As Object, e As EventArgs) Handles Bot_Aceptar.Click
        ' Val reads only leading digits, so "abc" or "0" gives 0 and clears the endorsement.
        If Val(Cl_CodBanco.Text) > 0 Then
            EntidadToEndosar = Cl_CodBanco.Text
            Principal.Bot_Endosar.Text = "***ENDOSADA***"
        Else
            Principal.Bot_Endosar.Text = "Endosar"
            EntidadToEndosar = ""
        End If
        Me.Close()
    End Sub
    Sub Configuracion_General()
        If Val(EntidadToEndosar) > 0 Then
            Cl_CodBanco.Text = EntidadToEndosar
            Busca_Codigo()
        End If
    End Sub


    Private Sub Bot_BuscaBanco_Click(sender As Object, e As EventArgs) Handles Bot_BuscaBanco.Click
        Busca_Codigo()
    End Sub

    Private Sub FrEndosar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Configuracion_General()
    End Sub

End Class
