Module Z_FacturaE
    Public Direc As String = ""
    Public CoMun As String = ""
    Public DirExe As String = ""
    Public TheEnd As Integer
    Public NameEmp As String = ""
    ''' <summary>
    ''' FirmaXML signs NameFacturaE with this certificate file and password; the settings window
    ''' sets these two on accept.
    ''' </summary>
    Public NameFicheroFB2 As String = ""
    Public PassWordFB2 As String = ""
    Public NameFacturaE As String = ""
    Public NameOficinaContable As String = ""
    Public NameOrganoGestor As String = ""
    Public NameUnidadTramitadora As String = ""
    Public EntidadToEndosar As String = ""
    Public FechaDiaPagos As String = ""
    Public DirFACE(3, 10) As String


End Module
