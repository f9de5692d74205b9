Imports es.mityc.firmaJava.libreria.utilidades
Imports es.mityc.firmaJava.libreria.xades
Imports es.mityc.javasign.pkstore
Imports es.mityc.javasign.pkstore.keystore
Imports java.io
Imports java.security.cert
Imports java.security
Imports java.util
Imports es.mityc.javasign.xml.refs
Imports es.mityc.javasign.xml.xades.policy.facturae
Imports es.mityc.javasign.xml.xades.policy
Imports org.w3c.dom
Imports es.mityc.firmaJava.libreria.xades.elementos.xades
Imports java.net
Imports es.mityc.javasign.trust
Imports javax.xml.parsers

Module FirmarConJAVA
    Sub FirmaXML()
        Dim privateKey As PrivateKey = Nothing
        Dim provider As Provider = Nothing

        'para leer un fichero pfx
        privateKey = Nothing
        provider = Nothing
        ' This runs outside the Try, so a missing file, a wrong password or a store without one
        ' signing certificate raises to the caller instead of reaching the message box below.
        Dim certificado As X509Certificate = LoadCertificate(NameFicheroFB2, PassWordFB2, privateKey, provider)
        If certificado Is Nothing Then Throw New Exception("El fichero de la firma no tiene un único certificado con su clave privada")

        Try
            Dim dataToSign As DataToSign
            Dim firma As es.mityc.firmaJava.libreria.xades.FirmaXML
            Dim docsFirmados As Object()

            If Not certificado Is Nothing Then
                ' These are shared fields, so the trust and Facturae 3.1 policy settings hold for
                ' every later signature in the process.
                TrustFactory.instance = TrustFactory.newInstance()
                TrustFactory.truster = PropsTruster.getInstance()

                PoliciesManager.POLICY_SIGN = New Facturae31Manager
                PoliciesManager.POLICY_VALIDATION = New Facturae31Manager

                firma = New es.mityc.firmaJava.libreria.xades.FirmaXML
                dataToSign = New DataToSign()
                dataToSign.setXadesFormat(EnumFormatoFirma.XAdES_BES)
                dataToSign.setEsquema(XAdESSchemas.XAdES_132)
                dataToSign.setPolicyKey("facturae31")
                dataToSign.setAddPolicy(True)
                dataToSign.setXMLEncoding("UTF-8")
                dataToSign.setEnveloped(True)

                dataToSign.addObject(New ObjectToSign(New AllXMLToSign(), "contenido comprobante", CType(Nothing, ObjectIdentifier), "text/xml", CType(Nothing, URI)))

                dataToSign.setDocument(LoadXML(NameFacturaE))

                ' The signed copy goes next to the invoice with the extension "Xsig", so
                ' "C:\f\fac.xml" becomes "C:\f\fac.Xsig".
                docsFirmados = firma.signFile(certificado, dataToSign, privateKey, provider)

                'Almacenar el documento firmado
                Dim salida As New FileOutputStream(IO.Path.ChangeExtension(NameFacturaE, "Xsig"))
                UtilidadTratarNodo.saveDocumentToOutputStream(docsFirmados(0), salida, True)
                salida.close()
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            ' The caller keeps the unsigned XML when signing fails.
            Throw
        End Try

    End Sub
    Private Function LoadXML(ByVal path As String) As Document
        Dim dbf As DocumentBuilderFactory = DocumentBuilderFactory.newInstance()
        ' XAdES and XML-DSig elements are identified by namespace, so the parser must keep
        ' namespaces.
        dbf.setNamespaceAware(True)
        Dim db As DocumentBuilder = dbf.newDocumentBuilder()
        Dim entrada As New BufferedInputStream(New FileInputStream(path))
        Try
            Return db.parse(entrada)
        Finally
            entrada.close()
        End Try
    End Function

    Private Function LoadCertificate(ByVal path As String, ByVal password As String, ByRef privateKey As PrivateKey, ByRef provider As Provider) As X509Certificate
        Dim certificate As X509Certificate = Nothing

        'opcional
        provider = Nothing

        privateKey = Nothing
        Dim pkStoreManager As IPKStoreManager
        Dim store As java.security.KeyStore

        Dim certificates As List


        store = java.security.KeyStore.getInstance("PKCS12")
        ' The same password opens the PKCS#12 store and is handed on for reading the private key.
        Dim entrada As New BufferedInputStream(New FileInputStream(path))
        Try
            store.load(entrada, password.ToCharArray())
        Finally
            entrada.close()
        End Try
        pkStoreManager = New KSStore(store, New sviudes.blogspot.com.PassStoreKS(password))

        'leer el certificado
        certificates = pkStoreManager.getSignCertificates()

        ' Only a store with exactly one signing certificate is used. With none or several, Nothing
        ' is returned, and FirmaXML then writes nothing and raises an error.
        If certificates.size() = 1 Then
            certificate = certificates.get(0)

            privateKey = pkStoreManager.getPrivateKey(certificate)
            provider = pkStoreManager.getProvider(certificate)
        End If

        Return certificate
    End Function

End Module
