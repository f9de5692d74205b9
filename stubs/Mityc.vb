' Stand-in for the Java XAdES signing library (es.mityc.*) that src/FirmarConJAVA.vb calls: a
' small working replacement written for this project, with only the members FirmarConJAVA calls.
' It reads the certificates through the java.* stand-ins (Java.vb) and signs with
' System.Security.Cryptography.Xml.SignedXml: an enveloped XAdES-BES signature of the whole
' document, with the signing certificate, the signature policy and the data object format in
' the signed properties.

Imports System.Globalization
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Xml
Imports java.security
Imports X509Certificate = java.security.cert.X509Certificate
Imports org.w3c.dom

Namespace es.mityc.javasign.pkstore

    ''' <summary>Hands over the password that opens the private key of a certificate.</summary>
    Public Interface IPassStoreKS
        Function getPassword(ByVal certificate As X509Certificate, ByVal aliasName As String) As Char()
    End Interface

    Public Interface IPKStoreManager
        Function getSignCertificates() As java.util.List
        Function getPrivateKey(ByVal certificate As X509Certificate) As PrivateKey
        Function getProvider(ByVal certificate As X509Certificate) As Provider
    End Interface

End Namespace

Namespace es.mityc.javasign.pkstore.keystore

    Public Class KSStore
        Implements IPKStoreManager

        Private ReadOnly store As java.security.KeyStore
        Private ReadOnly passStore As IPassStoreKS

        Public Sub New(ByVal store As java.security.KeyStore, ByVal passStore As IPassStoreKS)
            Me.store = store
            Me.passStore = passStore
        End Sub

        ''' <summary>The store's certificates that hold a private key.</summary>
        Public Function getSignCertificates() As java.util.List Implements IPKStoreManager.getSignCertificates
            Dim certificates As New java.util.List()
            For Each certificate As X509Certificate2 In store.Certificates
                If certificate.HasPrivateKey Then certificates.Items.Add(New X509Certificate(certificate))
            Next
            Return certificates
        End Function

        Public Function getPrivateKey(ByVal certificate As X509Certificate) As PrivateKey Implements IPKStoreManager.getPrivateKey
            Return store.getKey(certificate.Certificate, passStore.getPassword(certificate, certificate.Certificate.FriendlyName))
        End Function

        Public Function getProvider(ByVal certificate As X509Certificate) As Provider Implements IPKStoreManager.getProvider
            Return New Provider()
        End Function
    End Class

End Namespace

Namespace es.mityc.javasign.trust

    ''' <summary>Trust settings are for validating signatures; signing does not read them.</summary>
    Public Class TrustFactory
        Public Shared instance As TrustFactory
        Public Shared truster As PropsTruster

        Public Shared Function newInstance() As TrustFactory
            Return New TrustFactory()
        End Function
    End Class

    Public Class PropsTruster
        Public Shared Function getInstance() As PropsTruster
            Return New PropsTruster()
        End Function
    End Class

End Namespace

Namespace es.mityc.javasign.xml.xades.policy

    ''' <summary>The policy that signatures name (POLICY_SIGN) and the one they are validated against.</summary>
    Public Class PoliciesManager
        Public Shared POLICY_SIGN As facturae.Facturae31Manager
        Public Shared POLICY_VALIDATION As facturae.Facturae31Manager
    End Class

End Namespace

Namespace es.mityc.javasign.xml.xades.policy.facturae

    ''' <summary>The Facturae 3.1 signature policy: its identifier and the SHA-1 digest of the policy document.</summary>
    Public Class Facturae31Manager
        Friend ReadOnly Identifier As String = "http://www.facturae.es/politica_de_firma_formato_facturae/politica_de_firma_formato_facturae_v3_1.pdf"
        Friend ReadOnly DigestMethod As String = SignedXml.XmlDsigSHA1Url
        Friend ReadOnly DigestValue As String = "Ohixl6upD6av8N7pEvDABhEL6hM="
    End Class

End Namespace

Namespace es.mityc.javasign.xml.refs

    ''' <summary>The whole document: a Reference with URI "" (plus the enveloped-signature transform when the signature goes inside it).</summary>
    Public Class AllXMLToSign
    End Class

    Public Class ObjectToSign
        Friend ReadOnly ToSign As AllXMLToSign
        Friend ReadOnly Description As String
        Friend ReadOnly MimeType As String

        ''' <summary>The identifier and the encoding are taken and not used (FirmarConJAVA passes Nothing).</summary>
        Public Sub New(ByVal toSign As AllXMLToSign, ByVal description As String, ByVal identifier As es.mityc.firmaJava.libreria.xades.elementos.xades.ObjectIdentifier, ByVal mimeType As String, ByVal encoding As java.net.URI)
            Me.ToSign = toSign
            Me.Description = description
            Me.MimeType = mimeType
        End Sub
    End Class

End Namespace

Namespace es.mityc.firmaJava.libreria.xades.elementos.xades

    ''' <summary>Only used as a type: FirmarConJAVA passes Nothing.</summary>
    Public Class ObjectIdentifier
    End Class

End Namespace

Namespace es.mityc.firmaJava.libreria.xades

    Public Enum EnumFormatoFirma
        XAdES_BES
    End Enum

    ''' <summary>A XAdES version, by its namespace.</summary>
    Public Class XAdESSchemas
        Public Shared ReadOnly XAdES_132 As New XAdESSchemas("http://uri.etsi.org/01903/v1.3.2#")

        Friend ReadOnly NamespaceUri As String

        Private Sub New(ByVal namespaceUri As String)
            Me.NamespaceUri = namespaceUri
        End Sub
    End Class

    ''' <summary>What to sign and how. XAdES-BES is the one format there is, the policy comes from
    ''' PoliciesManager.POLICY_SIGN and the output is always UTF-8, so the format, the policy key
    ''' and the encoding are taken and not kept.</summary>
    Public Class DataToSign
        Friend Esquema As XAdESSchemas
        Friend AddPolicy As Boolean
        Friend Enveloped As Boolean
        Friend Doc As Document
        Friend ReadOnly Objects As New System.Collections.Generic.List(Of es.mityc.javasign.xml.refs.ObjectToSign)

        Public Sub setXadesFormat(ByVal format As EnumFormatoFirma)
        End Sub

        Public Sub setEsquema(ByVal schema As XAdESSchemas)
            Esquema = schema
        End Sub

        Public Sub setPolicyKey(ByVal key As String)
        End Sub

        Public Sub setAddPolicy(ByVal add As Boolean)
            AddPolicy = add
        End Sub

        Public Sub setXMLEncoding(ByVal encoding As String)
        End Sub

        Public Sub setEnveloped(ByVal isEnveloped As Boolean)
            Enveloped = isEnveloped
        End Sub

        Public Sub setDocument(ByVal toSign As Document)
            Doc = toSign
        End Sub

        Public Sub addObject(ByVal toSign As es.mityc.javasign.xml.refs.ObjectToSign)
            Objects.Add(toSign)
        End Sub
    End Class

    Public Class FirmaXML
        Private Const TypeSignedProperties As String = "http://uri.etsi.org/01903#SignedProperties"

        ''' <summary>
        ''' Signs dataToSign's document in place (XAdES-BES, RSA-SHA256, ds:Signature appended to the
        ''' root element) and returns it as element 0.
        ''' </summary>
        Public Function signFile(ByVal certificate As X509Certificate, ByVal dataToSign As DataToSign, ByVal privateKey As PrivateKey, ByVal provider As Provider) As Object()
            Dim doc As XmlDocument = dataToSign.Doc.Xml
            Dim cert As X509Certificate2 = certificate.Certificate
            Dim xades As String = dataToSign.Esquema.NamespaceUri
            Dim signatureId As String = "Signature-" & Guid.NewGuid().ToString()
            Dim propertiesId As String = signatureId & "-SignedProperties"

            Dim signer As New XadesSignedXml(doc)
            signer.SigningKey = privateKey.Key
            signer.Signature.Id = signatureId
            signer.SignedInfo.SignatureMethod = SignedXml.XmlDsigRSASHA256Url

            Dim qualifying As XmlElement = doc.CreateElement("xades", "QualifyingProperties", xades)
            qualifying.SetAttribute("xmlns:xades", xades)
            qualifying.SetAttribute("xmlns:ds", SignedXml.XmlDsigNamespaceUrl)
            qualifying.SetAttribute("Target", "#" & signatureId)
            Dim properties As XmlElement = Add(qualifying, xades, "SignedProperties")
            properties.SetAttribute("Id", propertiesId)

            Dim signatureProperties As XmlElement = Add(properties, xades, "SignedSignatureProperties")
            Add(signatureProperties, xades, "SigningTime").InnerText = DateTime.Now.ToString("yyyy-MM-dd'T'HH:mm:sszzz", CultureInfo.InvariantCulture)
            Dim certNode As XmlElement = Add(Add(signatureProperties, xades, "SigningCertificate"), xades, "Cert")
            AddDigest(Add(certNode, xades, "CertDigest"), SignedXml.XmlDsigSHA256Url, Convert.ToBase64String(SHA256.Create().ComputeHash(cert.RawData)))
            Dim issuerSerial As XmlElement = Add(certNode, xades, "IssuerSerial")
            Add(issuerSerial, SignedXml.XmlDsigNamespaceUrl, "X509IssuerName").InnerText = cert.Issuer
            Add(issuerSerial, SignedXml.XmlDsigNamespaceUrl, "X509SerialNumber").InnerText = SerialAsDecimal(cert)
            If dataToSign.AddPolicy Then
                Dim policy As es.mityc.javasign.xml.xades.policy.facturae.Facturae31Manager = es.mityc.javasign.xml.xades.policy.PoliciesManager.POLICY_SIGN
                Dim policyId As XmlElement = Add(Add(signatureProperties, xades, "SignaturePolicyIdentifier"), xades, "SignaturePolicyId")
                Add(Add(policyId, xades, "SigPolicyId"), xades, "Identifier").InnerText = policy.Identifier
                AddDigest(Add(policyId, xades, "SigPolicyHash"), policy.DigestMethod, policy.DigestValue)
            End If

            Dim objectProperties As XmlElement = Add(properties, xades, "SignedDataObjectProperties")
            For Each toSign As es.mityc.javasign.xml.refs.ObjectToSign In dataToSign.Objects
                ' An AllXMLToSign: the whole document.
                Dim reference As New Reference("")
                reference.Id = signatureId & "-Reference-" & (signer.SignedInfo.References.Count + 1)
                If dataToSign.Enveloped Then reference.AddTransform(New XmlDsigEnvelopedSignatureTransform())
                reference.DigestMethod = SignedXml.XmlDsigSHA256Url
                signer.AddReference(reference)

                Dim format As XmlElement = Add(objectProperties, xades, "DataObjectFormat")
                format.SetAttribute("ObjectReference", "#" & reference.Id)
                Add(format, xades, "Description").InnerText = toSign.Description
                Add(format, xades, "MimeType").InnerText = toSign.MimeType
            Next

            Dim propertiesReference As New Reference("#" & propertiesId)
            propertiesReference.Type = TypeSignedProperties
            ' Exclusive canonicalization: the SignedProperties are digested here outside the
            ' document, and a verifier digests them inside it, under the root's and the
            ' Signature's namespace declarations; this way both see the same bytes.
            propertiesReference.AddTransform(New XmlDsigExcC14NTransform())
            propertiesReference.DigestMethod = SignedXml.XmlDsigSHA256Url
            signer.AddReference(propertiesReference)
            signer.SignedProperties = properties

            Dim container As New DataObject()
            container.Data = qualifying.SelectNodes(".")
            signer.AddObject(container)

            Dim keyInfo As New KeyInfo()
            keyInfo.AddClause(New KeyInfoX509Data(cert))
            signer.KeyInfo = keyInfo

            signer.ComputeSignature()
            doc.DocumentElement.AppendChild(doc.ImportNode(signer.GetXml(), True))
            Return New Object() {dataToSign.Doc}
        End Function

        Private Shared Function Add(ByVal parent As XmlElement, ByVal namespaceUri As String, ByVal localName As String) As XmlElement
            Dim prefix As String = If(namespaceUri = SignedXml.XmlDsigNamespaceUrl, "ds", "xades")
            Return CType(parent.AppendChild(parent.OwnerDocument.CreateElement(prefix, localName, namespaceUri)), XmlElement)
        End Function

        Private Shared Sub AddDigest(ByVal parent As XmlElement, ByVal method As String, ByVal value As String)
            Add(parent, SignedXml.XmlDsigNamespaceUrl, "DigestMethod").SetAttribute("Algorithm", method)
            Add(parent, SignedXml.XmlDsigNamespaceUrl, "DigestValue").InnerText = value
        End Sub

        ''' <summary>The serial number in decimal.</summary>
        Private Shared Function SerialAsDecimal(ByVal cert As X509Certificate2) As String
            ' GetSerialNumber gives the bytes least significant first, as BigInteger takes them; a
            ' zero on top keeps the number positive.
            Dim bytes As New System.Collections.Generic.List(Of Byte)(cert.GetSerialNumber())
            bytes.Add(0)
            Return New System.Numerics.BigInteger(bytes.ToArray()).ToString(CultureInfo.InvariantCulture)
        End Function

        ''' <summary>SignedXml finds "#id" references only in the document or as a ds:Object's own
        ''' Id; the SignedProperties sit inside the ds:Object, so they are handed over here.</summary>
        Private Class XadesSignedXml
            Inherits SignedXml

            Friend SignedProperties As XmlElement

            Public Sub New(ByVal doc As XmlDocument)
                MyBase.New(doc)
            End Sub

            Public Overrides Function GetIdElement(ByVal document As XmlDocument, ByVal idValue As String) As XmlElement
                If SignedProperties IsNot Nothing AndAlso SignedProperties.GetAttribute("Id") = idValue Then Return SignedProperties
                Return MyBase.GetIdElement(document, idValue)
            End Function
        End Class
    End Class

End Namespace

Namespace es.mityc.firmaJava.libreria.utilidades

    Public Class UtilidadTratarNodo
        ''' <summary>Writes the document as UTF-8 XML, byte for byte as signed (never reformatted,
        ''' whatever the flag says), and closes the stream.</summary>
        Public Shared Sub saveDocumentToOutputStream(ByVal signed As Document, ByVal output As java.io.OutputStream, ByVal formatted As Boolean)
            Dim settings As New XmlWriterSettings With {.Encoding = New System.Text.UTF8Encoding(False)}
            Using writer As XmlWriter = XmlWriter.Create(output.Stream, settings)
                signed.Xml.Save(writer)
            End Using
            output.close()
        End Sub
    End Class

End Namespace
