Imports System.Diagnostics
Imports System.Security.Cryptography.Xml

''' <summary>FirmarConJAVA.FirmaXML signs NameFacturaE with the PKCS#12 file NameFicheroFB2 into a .Xsig beside it.</summary>
Public Class FirmaXMLTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own folder, which Dispose
    ''' removes.
    ''' </summary>
    Private ReadOnly carpeta As String = Path.Combine(Path.GetTempPath(), "firmaxml-" & Guid.NewGuid().ToString("N"))

    <Fact>
    Public Sub FirmaLaFacturaConLaPoliticaFacturae31()
        ' Whitespace is kept because signature checking runs over the exact bytes that were
        ' signed.
        Dim firmada As New XmlDocument With {.PreserveWhitespace = True}
        firmada.Load(FirmarCon("prueba.p12"))

        Dim firma As New SignedXml(firmada)
        firma.LoadXml(CType(firmada.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)(0), XmlElement))
        ' CheckSignature with no arguments verifies against the key carried in the signature's
        ' KeyInfo.
        Assert.True(firma.CheckSignature())
        Dim ns As New XmlNamespaceManager(firmada.NameTable)
        ns.AddNamespace("xades", "http://uri.etsi.org/01903/v1.3.2#")
        ' The XAdES signed properties must name the Facturae 3.1 signing policy.
        Assert.Equal("http://www.facturae.es/politica_de_firma_formato_facturae/politica_de_firma_formato_facturae_v3_1.pdf",
                     firmada.SelectSingleNode("//xades:SignedProperties//xades:SigPolicyId/xades:Identifier", ns).InnerText)
    End Sub

    <Fact>
    Public Sub SinCertificadoConClavePrivadaNoEscribeNada()
        ' Any exception type is accepted; what matters is that no signed file appears.
        Assert.ThrowsAny(Of Exception)(Sub() FirmarCon("nokey.p12"))
        Assert.False(File.Exists(Path.Combine(carpeta, "factura.Xsig")))
    End Sub

    ''' <summary>
    ''' ACEPTAR with signing on and a file that is no certificate store: a message, and the unsigned
    ''' XML stays.
    ''' </summary>
    <Fact>
    Public Sub FirmaFallidaConservaElXMLSinFirmar()
        Dim Datos As String = Empresa.Prepara()
        Dim P As Principal = Empresa.Carga("1001", "fac")
        P.Lbl_Fold.Text = Datos
        P.Ch_ActivSiGN.Checked = True
        ' This file is not a certificate store, so signing fails.
        NameFicheroFB2 = Path.Combine(Datos, "IVADAT.CON")
        PassWordFB2 = "clave"
        Assert.Equal(1, Empresa.Mensajes(Sub()
                                             ' The private click handler is invoked directly, as a
                                             ' click on ACEPTAR would run it.
                                             GetType(Principal).GetMethod("Bot_Aceptar_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(P, {P.Bot_Aceptar, EventArgs.Empty})
                                             ' Pumping messages while the worker runs lets the
                                             ' timer in Mensajes close the error box.
                                             Do While P.BackP1.IsBusy : Application.DoEvents() : Loop
                                         End Sub))
        ' The unsigned XML written before signing must remain.
        Assert.True(File.Exists(NameFacturaE))
    End Sub

    ''' <summary>
    ''' In a new folder, makes a certificate with its key (prueba.p12) and the certificate alone
    ''' (nokey.p12), both with password "clave", and a small invoice; signs it with the given store
    ''' and returns where the signed copy goes.
    ''' </summary>
    Private Function FirmarCon(ByVal almacen As String) As String
        Directory.CreateDirectory(carpeta)
        ' Needs openssl on the PATH. With -nodes the key PEM is unencrypted, so the next export
        ' can read it without a password.
        Openssl("req -x509 -newkey rsa:2048 -nodes -subj /CN=Prueba -keyout k.pem -out c.pem -days 30")
        Openssl("pkcs12 -export -legacy -in c.pem -inkey k.pem -out prueba.p12 -passout pass:clave")
        ' With -nokeys the store holds only the certificate, which the second test uses for the
        ' failing case.
        Openssl("pkcs12 -export -legacy -nokeys -in c.pem -out nokey.p12 -passout pass:clave")
        File.WriteAllText(Path.Combine(carpeta, "factura.xml"),
            "<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf &
            "<fe:Facturae xmlns:ds=""http://www.w3.org/2000/09/xmldsig#"" xmlns:fe=""http://www.facturae.es/Facturae/2014/v3.2.1/Facturae"">" & vbLf &
            "  <FileHeader><SchemaVersion>3.2.1</SchemaVersion><Modality>I</Modality></FileHeader>" & vbLf &
            "  <Invoices><Invoice><InvoiceHeader><InvoiceNumber>1</InvoiceNumber></InvoiceHeader></Invoice></Invoices>" & vbLf &
            "</fe:Facturae>" & vbLf)

        ' FirmaXML takes its inputs only from these globals, so they must be set before the call.
        NameFicheroFB2 = Path.Combine(carpeta, almacen)
        PassWordFB2 = "clave"
        NameFacturaE = Path.Combine(carpeta, "factura.xml")
        FirmarConJAVA.FirmaXML()
        ' Only the path is returned; whether the file exists depends on the signing above.
        Return Path.Combine(carpeta, "factura.Xsig")
    End Function

    Private Sub Openssl(ByVal argumentos As String)
        Using proceso As Process = Process.Start(New ProcessStartInfo("openssl", argumentos) With {
                .WorkingDirectory = carpeta, .UseShellExecute = False, .RedirectStandardError = True})
            ' Standard error is read to its end before waiting, so a full pipe cannot block the
            ' child process.
            proceso.StandardError.ReadToEnd()
            proceso.WaitForExit()
            ' A non-zero exit fails the test at setup, before any signing runs.
            Assert.Equal(0, proceso.ExitCode)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Recursive delete removes the PEM, store and invoice files together.
        If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
    End Sub
End Class
