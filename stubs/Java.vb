' Stand-in for the Java classes that src/FirmarConJAVA.vb takes (java.io, java.security,
' java.security.cert, java.util, java.net, javax.xml.parsers, org.w3c.dom), which the original
' reached through a Java-to-.NET bridge: a small working replacement written for this project,
' with only the members FirmarConJAVA calls, doing the work through .NET (FileStream,
' X509Certificate2Collection, XmlDocument).

Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml

Namespace java.io

    Public MustInherit Class InputStream
        Friend ReadOnly Stream As Stream

        Protected Sub New(ByVal stream As Stream)
            Me.Stream = stream
        End Sub

        Public Sub close()
            Stream.Close()
        End Sub
    End Class

    Public Class FileInputStream
        Inherits InputStream

        Public Sub New(ByVal name As String)
            MyBase.New(New FileStream(name, FileMode.Open, FileAccess.Read))
        End Sub
    End Class

    Public Class BufferedInputStream
        Inherits InputStream

        Public Sub New(ByVal input As InputStream)
            MyBase.New(New BufferedStream(input.Stream))
        End Sub
    End Class

    Public MustInherit Class OutputStream
        Friend ReadOnly Stream As Stream

        Protected Sub New(ByVal stream As Stream)
            Me.Stream = stream
        End Sub

        Public Sub close()
            Stream.Close()
        End Sub
    End Class

    Public Class FileOutputStream
        Inherits OutputStream

        Public Sub New(ByVal name As String)
            MyBase.New(New FileStream(name, FileMode.Create, FileAccess.Write))
        End Sub
    End Class

End Namespace

Namespace java.security

    ''' <summary>A PKCS#12 key store read into an X509Certificate2Collection.</summary>
    Public Class KeyStore
        Private data As Byte()
        Friend Certificates As X509Certificate2Collection

        Private Sub New()
        End Sub

        ''' <summary>Only "PKCS12" is asked for; the type is not looked at.</summary>
        Public Shared Function getInstance(ByVal type As String) As KeyStore
            Return New KeyStore()
        End Function

        ''' <summary>Reads the whole stream (and closes it, as nobody else does) and opens it with the password.</summary>
        Public Sub load(ByVal stream As java.io.InputStream, ByVal password As Char())
            Using buffer As New MemoryStream()
                stream.Stream.CopyTo(buffer)
                data = buffer.ToArray()
            End Using
            stream.close()
            Certificates = New X509Certificate2Collection()
            Certificates.Import(data, New String(password), X509KeyStorageFlags.Exportable)
        End Sub

        ''' <summary>The private key of the given certificate, read again from the store with the key's password.</summary>
        Friend Function getKey(ByVal certificate As X509Certificate2, ByVal password As Char()) As PrivateKey
            Dim entries As New X509Certificate2Collection()
            entries.Import(data, New String(password), X509KeyStorageFlags.Exportable)
            For Each entry As X509Certificate2 In entries
                If entry.HasPrivateKey AndAlso entry.Thumbprint = certificate.Thumbprint Then Return New PrivateKey(entry.PrivateKey)
            Next
            Return Nothing
        End Function
    End Class

    Public Class PrivateKey
        Friend ReadOnly Key As AsymmetricAlgorithm

        Friend Sub New(ByVal key As AsymmetricAlgorithm)
            Me.Key = key
        End Sub
    End Class

    ''' <summary>Only handed on: the private key does the cryptography.</summary>
    Public Class Provider
    End Class

End Namespace

Namespace java.security.cert

    Public Class X509Certificate
        Friend ReadOnly Certificate As X509Certificate2

        Friend Sub New(ByVal certificate As X509Certificate2)
            Me.Certificate = certificate
        End Sub
    End Class

End Namespace

Namespace java.util

    Public Class List
        Friend ReadOnly Items As New System.Collections.Generic.List(Of Object)

        Public Function size() As Integer
            Return Items.Count
        End Function

        Public Function [get](ByVal index As Integer) As Object
            Return Items(index)
        End Function
    End Class

End Namespace

Namespace java.net

    ''' <summary>Only used as a type: FirmarConJAVA passes Nothing.</summary>
    Public Class URI
    End Class

End Namespace

Namespace org.w3c.dom

    Public Class Document
        Friend ReadOnly Xml As XmlDocument

        Friend Sub New(ByVal xml As XmlDocument)
            Me.Xml = xml
        End Sub
    End Class

End Namespace

Namespace javax.xml.parsers

    Public Class DocumentBuilderFactory
        Private namespaceAware As Boolean

        Public Shared Function newInstance() As DocumentBuilderFactory
            Return New DocumentBuilderFactory()
        End Function

        Public Sub setNamespaceAware(ByVal awareness As Boolean)
            namespaceAware = awareness
        End Sub

        Public Function newDocumentBuilder() As DocumentBuilder
            Return New DocumentBuilder(namespaceAware)
        End Function
    End Class

    Public Class DocumentBuilder
        Private ReadOnly namespaceAware As Boolean

        Friend Sub New(ByVal namespaceAware As Boolean)
            Me.namespaceAware = namespaceAware
        End Sub

        ''' <summary>Reads the stream into an XmlDocument that keeps whitespace (so what is signed
        ''' is what is written) and closes the stream.</summary>
        Public Function parse(ByVal input As java.io.InputStream) As org.w3c.dom.Document
            Dim xml As New XmlDocument With {.PreserveWhitespace = True, .XmlResolver = Nothing}
            Using reader As New XmlTextReader(input.Stream) With {.Namespaces = namespaceAware, .XmlResolver = Nothing}
                xml.Load(reader)
            End Using
            input.close()
            Return New org.w3c.dom.Document(xml)
        End Function
    End Class

End Namespace
