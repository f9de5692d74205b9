<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The sample company copied to a new temporary folder, located as the program locates it.
''' </summary>
Public Module Empresa
    Public Function Prepara() As String
        Dim Carpeta As String = Path.Combine(Path.GetTempPath(), "ixvirex-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Carpeta)
        For Each Fichero As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
            If Not Path.GetFileName(Fichero).StartsWith("ElectronicInvoice") Then File.Copy(Fichero, Path.Combine(Carpeta, Path.GetFileName(Fichero)))
        Next
        Environment.SetEnvironmentVariable("NSG_EMPRESA", Carpeta)
        Dim Util As New NSGUTIL.Util
        Util.LocalizaEMpresa(0, Direc, DirExe, CoMun, NameEmp)
        NameFacturaE = "" : EntidadToEndosar = "" : FechaDiaPagos = "" : TheEnd = 0
        NameOficinaContable = "" : NameOrganoGestor = "" : NameUnidadTramitadora = ""
        Array.Clear(DirFACE, 0, DirFACE.Length)
        Return Carpeta
    End Function

    ''' <summary>
    ''' Loads document Numero of type Tipo into a new main window, as the command line and the
    ''' start do.
    ''' </summary>
    Public Function Carga(ByVal Numero As String, ByVal Tipo As String) As Principal
        Dim P As New Principal
        P.Carga_Datos_INI()
        GetType(Principal).GetField("FacturaToXML", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(P, Numero)
        GetType(Principal).GetField("TipoFactura", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(P, Tipo)
        P.AbrirDatos()
        Return P
    End Function

    ''' <summary>
    ''' Runs Accion, closing each message box that it shows as a user's click would, and returns
    ''' how many it showed.
    ''' </summary>
    Public Function Mensajes(ByVal Accion As Action) As Integer
        Dim Cajas As New List(Of Form)
        Dim Reloj As New Timer With {.Interval = 100}
        AddHandler Reloj.Tick, Sub()
                                   For Each Caja As Form In Application.OpenForms.Cast(Of Form).Where(Function(F) F.Modal AndAlso Not Cajas.Contains(F)).ToList()
                                       Cajas.Add(Caja)
                                       Caja.Close()
                                   Next
                               End Sub
        Reloj.Start()
        Accion()
        Reloj.Stop()
        Return Cajas.Count
    End Function

    ''' <summary>
    ''' Writes the loaded document into Carpeta as ACEPTAR does, and reads the file back.
    ''' </summary>
    Public Function Escribe(ByVal P As Principal, ByVal Carpeta As String) As XmlDocument
        P.Lbl_Fold.Text = Carpeta
        P.Procesando()
        Dim Doc As New XmlDocument
        Doc.LoadXml(File.ReadAllText(NameFacturaE))
        Return Doc
    End Function
End Module
