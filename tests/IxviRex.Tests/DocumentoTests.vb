''' <summary>
''' Tests that loading a sample document fills the main window and that writing it produces a
''' Facturae XML with the expected lines, taxes, totals, buyer centres, payment and assignment data.
''' Each test first calls Empresa.Prepara, which gives it a fresh copy of the sample company and
''' clears the shared globals. It then loads a document with Empresa.Carga and writes and rereads it
''' with Empresa.Escribe. Valores turns an XPath query into plain strings so that each expectation
''' is a single Assert.
''' </summary>
Public Class DocumentoTests
    ''' <summary>
    ''' Returns the trimmed InnerText of each node matching Camino, in document order. When nothing
    ''' matches, the list is empty, which is what the Assert.Empty checks rely on.
    ''' </summary>
    Private Shared Function Valores(ByVal Doc As XmlDocument, ByVal Camino As String) As List(Of String)
        Dim Lista As New List(Of String)
        For Each Nodo As XmlNode In Doc.SelectNodes(Camino)
            Lista.Add(Nodo.InnerText.Trim)
        Next
        Return Lista
    End Function

    <Fact>
    Public Sub ElInicioMuestraComprador_CodigosFACe_YNombre()
        Empresa.Prepara()
        Dim P As Principal = Empresa.Carga("1001", "fac")
        ' CargaDatosFRA is what fills the labels checked below; Carga alone is not enough for
        ' them.
        P.CargaDatosFRA()

        ' The buyer block is an exact match: one value per CRLF line, a blank line, and the total
        ' with a comma decimal. Any change of order or spacing breaks it.
        Assert.Equal("0001" & vbCrLf & "Ayuntamiento de Villaejemplo" & vbCrLf & "Plaza Mayor 1" & vbCrLf & "Villaejemplo" & vbCrLf & "910000001" & vbCrLf & vbCrLf & "Total Importe...: 1309,00" & vbCrLf & vbCrLf, P.Lbl_DaTF.Text)
        Assert.Contains("Oficina Contable = L01280001", P.Lbl_DatosFACE.Text)
        Assert.Contains("Unidad Tramitadora = L01280003", P.Lbl_DatosFACE.Text)
        Assert.Equal("Certificado Digital Documento 0001_150324_A1001", P.Cl_NameXML.Text)
        Assert.Equal(0, TheEnd)

        ' A company whose settings hold no values: a message, and generation is blocked.
        File.WriteAllLines(Path.Combine(Direc, "ges00net" & CoMun & ".ini"), {"[EMPRESA]", "1=", "5="})
        ' Mensajes counts the modal boxes closed during the load, so exactly one message must
        ' appear.
        Assert.Equal(1, Empresa.Mensajes(Sub() Empresa.Carga("1001", "fac")))
        ' TheEnd is 0 after the good load above and -1 after the blocked one.
        Assert.Equal(-1, TheEnd)
    End Sub

    <Fact>
    Public Sub FacturaConLineasImpuestosPorTipoYTotales()
        Dim Carpeta As String = Empresa.Prepara()
        Dim Doc As XmlDocument = Empresa.Escribe(Empresa.Carga("1001", "fac"), Carpeta)

        ' The XML file takes the Cl_NameXML text plus ".xml" and goes in the folder passed to
        ' Escribe.
        Assert.Equal(Path.Combine(Carpeta, "Certificado Digital Documento 0001_150324_A1001.xml"), NameFacturaE.Replace("\", "/"))
        Assert.Equal({"Servicio de mantenimiento", "Material de oficina"}, Valores(Doc, "//Items/InvoiceLine/ItemDescription"))
        ' Picks every child of the second line's Discount except the first, so both remaining
        ' values must be 10.00.
        Assert.Equal({"10.00", "10.00"}, Valores(Doc, "//Items/InvoiceLine[2]/DiscountsAndRebates/Discount/*[position() > 1]"))
        ' One Tax element per rate, in the order the rates first appear.
        Assert.Equal({"21.00", "10.00"}, Valores(Doc, "//Invoice/TaxesOutputs/Tax/TaxRate"))
        Assert.Equal({"1000.00", "90.00"}, Valores(Doc, "//Invoice/TaxesOutputs/Tax/TaxableBase/TotalAmount"))
        ' 21% of 1000.00 is 210.00, and 10% of 90.00 is 9.00. Bases plus taxes give 1000 + 90 +
        ' 210 + 9 = 1309, the total in the start label and below.
        Assert.Equal({"210.00", "9.00"}, Valores(Doc, "//Invoice/TaxesOutputs/Tax/TaxAmount/TotalAmount"))
        Assert.Equal({"1309.00", "1309.00", "1309.00"}, Valores(Doc, "//InvoiceTotals/*[self::InvoiceTotal or self::TotalOutstandingAmount or self::TotalExecutableAmount]"))
        ' The batch total carries eight decimals, while the invoice totals carry two.
        Assert.Equal("1309.00000000", Valores(Doc, "//Batch/TotalInvoicesAmount/TotalAmount")(0))
        Assert.Equal({"L01280001", "L01280002", "L01280003"}, Valores(Doc, "//BuyerParty/AdministrativeCentres/AdministrativeCentre/CentreCode"))
        ' Prepara clears FechaDiaPagos, so no payment block is written.
        Assert.Empty(Valores(Doc, "//PaymentDetails"))
    End Sub

    <Fact>
    Public Sub AlbaranTomaSusLineasDeApunt()
        Dim Carpeta As String = Empresa.Prepara()
        Dim Doc As XmlDocument = Empresa.Escribe(Empresa.Carga("2001", "fdv"), Carpeta)

        Assert.Equal({"Tornillos", "Libros"}, Valores(Doc, "//Items/InvoiceLine/ItemDescription"))
        Assert.Equal({"21.00", "4.00"}, Valores(Doc, "//Invoice/TaxesOutputs/Tax/TaxRate"))
        Assert.Equal("44.15", Valores(Doc, "//InvoiceTotals/InvoiceTotal")(0))
        ' Unlike the "fac" document, this "fdv" one carries no buyer centres.
        Assert.Empty(Valores(Doc, "//AdministrativeCentres"))
    End Sub

    <Fact>
    Public Sub FechaDePagoYEndosoEnElFichero()
        Dim Carpeta As String = Empresa.Prepara()
        Dim P As Principal = Empresa.Carga("1001", "fac")
        ' Date and account go on two lines. The date comes out as 2024-04-30, and the second line
        ' reappears unchanged as the last Installment value.
        FechaDiaPagos = "30/04/2024" & vbNewLine & "ES9121000418450200051332"
        ' A non-empty EntidadToEndosar makes the writer add FactoringAssignmentData, with the
        ' assignee taken from the company data.
        EntidadToEndosar = "1"
        Dim Doc As XmlDocument = Empresa.Escribe(P, Carpeta)

        Assert.Equal({"2024-04-30", "1309.00", "04", "ES9121000418450200051332"}, Valores(Doc, "//Invoice/PaymentDetails/Installment/*"))
        Assert.Equal("A28000008", Valores(Doc, "//FactoringAssignmentData/Assignee/TaxIdentification/TaxIdentificationNumber")(0))
        Assert.Equal("Banco de Pruebas", Valores(Doc, "//FactoringAssignmentData/Assignee/LegalEntity/CorporateName")(0))
    End Sub

    <Fact>
    Public Sub DatosFACeModificadosLlegaAlFichero()
        Dim Carpeta As String = Empresa.Prepara()
        Dim P As Principal = Empresa.Carga("2001", "fdv")
        Dim Fr As New Fr_DatosFACE
        Fr.Show()
        Fr.Cl_OficinaContable.Text = "GE0000001"
        Fr.Cl_OrganoGestor.Text = "GE0000002"
        Fr.Cl_UnidadTramitadora.Text = "GE0000003"
        ' With this option set, the address boxes apply to the centre written with RoleTypeCode
        ' 02, as the assertions below show.
        Fr.Opt_DirOG.Checked = True
        Fr.TextBox_01.Text = "Intervención General"
        Fr.TextBox_05.Text = "28071"
        ' Stores the typed address in the selected centre before Aceptar copies the form into the
        ' globals.
        Fr.GrabarDireccionFACE()
        ' A click on a plain label, such as the one for the accounting office, does nothing.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Fr.Label1, {EventArgs.Empty})
        Fr.Bot_Aceptar.PerformClick()
        Dim Doc As XmlDocument = Empresa.Escribe(P, Carpeta)

        Assert.Equal({"GE0000001", "GE0000002", "GE0000003"}, Valores(Doc, "//AdministrativeCentre/CentreCode"))
        Assert.Equal("Intervención General", Valores(Doc, "//AdministrativeCentre[RoleTypeCode='02']/Name")(0))
        ' Only the middle centre takes the new post code; the other two keep their loaded value.
        Assert.Equal({"09001", "28071", "09001"}, Valores(Doc, "//AdministrativeCentre/AddressInSpain/PostCode"))
    End Sub

    <Fact>
    Public Sub ImpuestoSegunLaFechaDelDocumento()
        Empresa.Prepara()
        Dim P As New Principal
        P.Carga_Datos_del_IVA()

        ' Same first two arguments, different dates: 21 for a 2024 date, 18 for a 2012 date.
        Assert.Equal("21", P.Dat_IVAM(1, 1, "15/03/24"))
        Assert.Equal("18", P.Dat_IVAM(1, 1, "31/08/12"))
        Assert.Equal("1", P.Dat_IVAM(1, 4, "15/03/24"))
        Assert.Equal("0", P.Dat_IVAM(4, 4, "15/03/24"))
        ' A combination with no value gives an empty string rather than an error.
        Assert.Equal("", P.Dat_IVAM(4, 1, "15/03/18"))
        Assert.Equal("1", P.Dat_IVAM(1, 0, "15/03/24"))

        ' The table takes a file of 21 lines.
        For Clave As Integer = 5 To 19
            ' Each added line has the tab-separated fields of the sample file, with its key from 5
            ' to 19 and rate 5.
            File.AppendAllText(Path.Combine(Direc, "IVADAT.CON"), Clave & vbTab & "5" & vbTab & "IVA" & vbTab & "0" & vbTab & "477" & vbTab & "01/01/00" & vbTab & vbTab & vbCrLf)
        Next
        ' A new Principal is needed because the table is read only when Carga_Datos_del_IVA runs.
        Dim Otro As New Principal
        Otro.Carga_Datos_del_IVA()
        Assert.Equal("5", Otro.Dat_IVAM(19, 1, "15/03/24"))
    End Sub
End Class
