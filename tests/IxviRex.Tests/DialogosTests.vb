''' <summary>
''' Drives the endorsement and payment-date dialogs through their text boxes and buttons, each test
''' calling Empresa.Prepara first, then checks the labels the bank search fills and the values
''' accepting leaves in EntidadToEndosar and FechaDiaPagos.
''' </summary>
Public Class DialogosTests
    <Fact>
    Public Sub EndosarBuscaElBancoConInterrogacion()
        Empresa.Prepara()
        Dim Fr As New FrEndosar
        Fr.Show()
        ' Code 7 finds no bank, so both labels are expected to stay empty.
        Fr.Cl_CodBanco.Text = "7"
        Fr.Bot_BuscaBanco.PerformClick()
        Assert.Equal("", Fr.Lbl_Name_Banco.Text)
        Assert.Equal("", Fr.Lbl_DaTBanco.Text)

        Fr.Cl_CodBanco.Text = "1"
        Fr.Bot_BuscaBanco.PerformClick()
        ' The name label shows the bank's account split by dashes, unlike the unbroken account in
        ' FechaDiaPagos below.
        Assert.Equal("Banco de Pruebas  BPRUESMMXXX-ES91-2100-0418-45-0200051332", Fr.Lbl_Name_Banco.Text)
        Assert.StartsWith("Calle Mayor 10", Fr.Lbl_DaTBanco.Text)
        Fr.Bot_Aceptar.PerformClick()
        Assert.Equal("1", EntidadToEndosar)
    End Sub

    <Fact>
    Public Sub FechaDePagoConBancoBuscadoConInterrogacion()
        Empresa.Prepara()
        Dim Fr As New Fr_FechaCobro
        Fr.Show()
        Fr.Cl_Fecha.Text = "30/04/2024"
        Fr.Cl_CodBanco.Text = "1"
        Fr.Bot_BuscaBanco.PerformClick()
        Fr.Bot_Aceptar.PerformClick()
        ' FechaDiaPagos holds the date and the account on two lines.
        Assert.Equal("30/04/2024" & vbNewLine & "ES9121000418450200051332", FechaDiaPagos)

        ' A code typed without looking it up still gives its bank's account.
        Dim Otra As New Fr_FechaCobro
        Otra.Show()
        Otra.Cl_Fecha.Text = "31/05/2024"
        Otra.Cl_CodBanco.Text = "1"
        Otra.Bot_Aceptar.PerformClick()
        Assert.Equal("31/05/2024" & vbNewLine & "ES9121000418450200051332", FechaDiaPagos)
    End Sub
End Class
