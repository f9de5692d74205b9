Public Class Fr_ConfigFirma
    Private Sub Fr_ConfigFirma_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            ' KeyPreview lets Escape reach the form from any control; it closes without saving.
            Case Chr(Keys.Escape)
                Me.Close()
        End Select
    End Sub
    Private Sub Fr_ConfigFirma_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Configuracion_General()
    End Sub
    Public Sub Configuracion_General()
        Call Carga_Valores()
    End Sub
    Public Sub Carga_Valores()
        Dim FicINI As New FicherosINI
        ' One settings file per company: Direc "C:\Datos" and CoMun "01" give
        ' "C:\Datos\ElectronicInvoice01.Ini". This only fills the text boxes; the signing globals
        ' change only in Graba_Valores.
        Cl_NameFB2.Text = Trim(FicINI.LeeINI(Direc & "\ElectronicInvoice" & CoMun & ".Ini", "ElectronicInvoice", "NameFile", ""))
        Cl_Pass.Text = Trim(FicINI.LeeClaveINI(Direc & "\ElectronicInvoice" & CoMun & ".Ini", "ElectronicInvoice", "PassFile"))
    End Sub
    Public Sub Graba_Valores()
        Dim FicINI As New FicherosINI
        FicINI.GrabaINI(Direc & "\ElectronicInvoice" & CoMun & ".Ini", "ElectronicInvoice", "NameFile", Cl_NameFB2.Text.Trim)
        ' The password is stored as typed, protected for the current user, but the global keeps
        ' the trimmed value, and Carga_Valores trims it again when reading.
        FicINI.GrabaClaveINI(Direc & "\ElectronicInvoice" & CoMun & ".Ini", "ElectronicInvoice", "PassFile", Cl_Pass.Text)
        NameFicheroFB2 = Cl_NameFB2.Text.Trim
        PassWordFB2 = Cl_Pass.Text.Trim
    End Sub
    Private Sub Bot_Aceptar_Click(sender As Object, e As EventArgs) Handles Bot_Aceptar.Click
        Call Graba_Valores()
        Close()
    End Sub

    Private Sub Bot_FicheroFB_Click(sender As Object, e As EventArgs) Handles Bot_FicheroFB.Click
        Dim dialog As New OpenFileDialog
        dialog.Title = "Seleccione Fichero Con Firma Electrónica"
        Dim ret As DialogResult = dialog.ShowDialog
        If ret = DialogResult.OK Then
            Cl_NameFB2.Text = dialog.FileName
        End If

    End Sub

    Private Sub Bot_Cancelar_Click(sender As Object, e As EventArgs) Handles Bot_Cancelar.Click
        Me.Close()
    End Sub
End Class
