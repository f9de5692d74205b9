''' <summary>
''' Tests the per-company INI settings. The signature form must round-trip its file and password
''' without writing the password in the clear, and must still read a clear one. Principal must
''' rewrite only its own section and keep the rest. An old unnamed ElectronicInvoice.Ini must be
''' moved to the company's name.
''' </summary>
Public Class FicherosINITests
    <Fact>
    Public Sub ConfigurarFirmaGuardaYLeeFicheroYClave()
        Empresa.Prepara()
        Dim Fr As New Fr_ConfigFirma
        ' The trailing space is dropped on save, as the reloaded value shows.
        Fr.Cl_NameFB2.Text = "/certs/empresa.p12 "
        Fr.Cl_Pass.Text = "clave secreta"
        Fr.Graba_Valores()

        Dim Otra As New Fr_ConfigFirma
        Otra.Carga_Valores()
        Assert.Equal("/certs/empresa.p12", Otra.Cl_NameFB2.Text)
        Assert.Equal("clave secreta", Otra.Cl_Pass.Text)
        Assert.Equal("/certs/empresa.p12", NameFicheroFB2)
        Dim Ini As String = Path.Combine(Direc, "ElectronicInvoice" & CoMun & ".Ini")
        ' The password must not be written in the clear.
        Assert.DoesNotContain("clave secreta", File.ReadAllText(Ini))

        ' A password kept in the clear before is read as it is.
        File.WriteAllLines(Ini, {"[ElectronicInvoice]", "PassFile=clave antigua"})
        ' The same form rereads the file, so a later load replaces the values it showed.
        Otra.Carga_Valores()
        Assert.Equal("clave antigua", Otra.Cl_Pass.Text)
    End Sub

    <Fact>
    Public Sub AceptarGuardaSinTocarLoDemas()
        Dim Carpeta As String = Empresa.Prepara()
        Dim Ini As String = Path.Combine(Carpeta, "ElectronicInvoice" & CoMun & ".Ini")
        ' The section is found regardless of case. The key keeps its place but takes the program's
        ' casing, and a new key goes at the end of the section, before the blank line.
        File.WriteAllLines(Ini, {"[Otra]", "FolderXML=no", "[electronicinvoice]", "folderxml=/viejo", "NameFile=/c.p12", "", "[Final]", "x=1"})
        Dim P As New Principal
        P.Lbl_Fold.Text = "/nuevo"
        P.Ch_ActivSiGN.Checked = True
        P.GrabarLosDatosINI()

        Assert.Equal({"[Otra]", "FolderXML=no", "[electronicinvoice]", "FolderXML=/nuevo", "NameFile=/c.p12", "ActivSign=1", "", "[Final]", "x=1"}, File.ReadAllLines(Ini))
    End Sub

    <Fact>
    Public Sub SinFicheroOClaveDaElValorPorDefecto()
        Dim Carpeta As String = Empresa.Prepara()
        Dim Fr As New Fr_ConfigFirma
        ' With no INI file, the fields stay empty.
        Fr.Carga_Valores()
        Assert.Equal("", Fr.Cl_NameFB2.Text)

        ' An old ElectronicInvoice.Ini is moved to the company's name and read from there.
        File.WriteAllLines(Path.Combine(Carpeta, "ElectronicInvoice.Ini"), {"[ElectronicInvoice]", "FolderXML=/salida", "ActivSign=1"})
        Dim P As New Principal
        P.Carga_Datos_INI()
        ' After the move, the old file no longer exists.
        Assert.False(File.Exists(Path.Combine(Carpeta, "ElectronicInvoice.Ini")))
        Assert.Equal("/salida", P.Lbl_Fold.Text)
        Assert.True(P.Ch_ActivSiGN.Checked)
        ' The moved file has no password entry, so PassWordFB2 stays empty.
        Assert.Equal("", PassWordFB2)
    End Sub
End Class
