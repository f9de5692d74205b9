Imports es.mityc.javasign.pkstore
Imports java.security.cert

Namespace sviudes.blogspot.com

    ''' <summary>
    ''' The password store that KSStore asks for a private key's password: the PKCS#12 file has one
    ''' password, so the one it was opened with is handed back for every certificate.
    ''' </summary>
    Public Class PassStoreKS
        Implements IPassStoreKS

        Private ReadOnly password As String

        Public Sub New(ByVal password As String)
            Me.password = password
        End Sub

        Public Function getPassword(ByVal certificate As X509Certificate, ByVal aliasName As String) As Char() Implements IPassStoreKS.getPassword
            Return password.ToCharArray()
        End Function
    End Class

End Namespace
