' Builds an electronic invoice in the Facturae 3.2.1 XML layout for one document named on the
' command line, and can then pass it to a signing step. On load the form reads its settings from a
' per-company INI file. On first activation it parses folder[...], factur[...] and tipofa[...]
' from the command line and runs AbrirDatos on a background worker, which opens the data files,
' filters them to the document and loads the company data. Accepting runs Procesando: Cabecera
' writes the file header and the parties, Detalles writes the invoice body, and CerrarDatos closes
' the files and the XML. These steps share the open writer FiCXML and the filtered records, and
' each can stop the ones after it by setting the shared flag TheEnd to -1.
Imports System.IO
Imports System.Xml

Public Class Principal
    ''' <summary>
    ''' Each NSFile handle is opened in AbrirDatos and closed in CerrarDatos. Albar is opened on the
    ''' albar file for "fdv" documents and on the facto file otherwise. Ges10, Facec and the line
    ''' files are filtered with Albar's keys, so Albar is the record every later step reads from.
    ''' </summary>
    Dim Albar As NSNFileControL.NSFile = New NSNFileControL.NSFile
    Dim Apunt As NSNFileControL.NSFile = New NSNFileControL.NSFile
    Dim Facto As NSNFileControL.NSFile = New NSNFileControL.NSFile
    Dim Facap As NSNFileControL.NSFile = New NSNFileControL.NSFile
    Dim Ges10 As NSNFileControL.NSFile = New NSNFileControL.NSFile
    Dim Facec As NSNFileControL.NSFile = New NSNFileControL.NSFile
    Dim Artic As NSNFileControL.NSFile = New NSNFileControL.NSFile
    Dim BancM As NSNFileControL.NSFile = New NSNFileControL.NSFile
    Dim Banc2 As NSNFileControL.NSFile = New NSNFileControL.NSFile
    Dim Apob2 As NSNFileControL.NSFile = New NSNFileControL.NSFile
    ''' <summary>
    ''' Set True on Load and cleared on the first Activated event. Activated fires every time the
    ''' form regains focus, so this makes the command-line parsing and the background load run only
    ''' once.
    ''' </summary>
    Dim IBegin As Boolean
    ''' <summary>
    ''' Tax table loaded from IVADAT.CON, with one row per file line and one column per
    ''' tab-separated field. Column 0 is the key, 1 the rate, 2 the name tested for "iva", and 5 and
    ''' 6 the validity dates. Cell (0, 10) is the marker that Dat_IVAM tests.
    ''' </summary>
    Dim Dat_IVA(20, 10) As String
    Dim TipoTask As String = ""
    ''' <summary>
    ''' Filled by CargaTextCommand from factur[...] and used as the filter key for Albar, Apunt and
    ''' Facap. AbrirDatos ends the program when it is blank.
    ''' </summary>
    Dim FacturaToXML As String = ""
    ''' <summary>
    ''' Holds the three characters after tipofa[, in lower case. "fdv" selects the albar file with
    ''' Apunt lines; any other value selects the facto file with Facap lines.
    ''' </summary>
    Dim TipoFactura As String = ""
    ''' <summary>
    ''' One-based Collection of EMPRESA keys 1 to 14 in key order, with "ESP" appended when item 5
    ''' is "españa". Cabecera reads items 1, 2, 3, 4, 10, 11 and 13 by position.
    ''' </summary>
    Dim DatosMyEmp As New Collection

    ''' <summary>
    ''' Created in Cabecera, still holding the open root element after Detalles, and closed in
    ''' CerrarDatos. Every writing step between them must use this same instance, in that order.
    ''' </summary>
    Dim FiCXML As XmlTextWriter
    Dim MonedaDoc As String = ""
    ''' <summary>
    ''' AbrirDatos fills this as yyyy-mm-dd from the document's dd/mm/yy date, and Detalles writes
    ''' it as IssueDate.
    ''' </summary>
    Dim FechaDoc As String = "" 'String en formato dd-mm-aa
    Dim FechaALB As String = ""
    ''' <summary>
    ''' Today's date as yyyy-mm-dd, used as the due date of the endorsement installment in Cabecera.
    ''' </summary>
    Dim FechaEmision As String = ""
    Dim CAbXML As String = "" ' Secuencia de texto en XML - PARA LA Cabecera de documento
    Dim DetXML As String = "" ' Secuencia de texto en XML - PARA el detalle de lineas
    Dim ImpXML As String = "" ' Secuencia de texto en XML - PARA el detalle de impuestos
    Dim NameAlbar As String = "" ' Utilizaremos este String para guardarnos el nombre del document
    Dim NameApunt As String = "" ' Utilizamos este string para grabarnso datos del documento

    Public Sub Configuracion_General()
        Dim Util As NSGUTIL.Util = New NSGUTIL.Util
        ' The INI paths below are built from Direc and CoMun, which are passed to LocalizaEMpresa
        ' before anything reads them. TestGoodFirma comes last because it checks the sign flag,
        ' file name and password that Carga_Datos_INI has just loaded.
        Util.LocalizaEMpresa(0, Direc, DirExe, CoMun, NameEmp)
        Carga_Datos_INI()
        TestGoodFirma()
    End Sub
    Public Sub Carga_Datos_INI(Optional IniToread As Integer = 0)
        Dim lectini As FicherosINI = New FicherosINI
        Dim FicINI As String = ""

        ' The INI name includes CoMun, so each company keeps its own folder and signing settings.
        FicINI = Direc & "\ElectronicInvoice" & CoMun & ".Ini"

        Dim OLDFich As String = Direc & "\ElectronicInvoice.Ini"
        ' A settings file without the company suffix is copied to the per-company name and then
        ' deleted, so later runs read only the per-company file.
        If Dir(OLDFich, FileAttribute.Archive) <> "" Then
            FileCopy(OLDFich, FicINI)
            Kill(OLDFich)
        End If
        ' IniToread picks what to reload: 0 reads everything, 2 only the folder and 3 only the
        ' sign flag, while 1 reads nothing here. NameFile and PassFile below are read whatever the
        ' value.
        If IniToread = 1 Or IniToread = 0 Then
        End If
        If IniToread = 2 Or IniToread = 0 Then
            Lbl_Fold.Text = lectini.LeeINI(FicINI, "ElectronicInvoice", "FolderXML")
        End If
        If IniToread = 3 Or IniToread = 0 Then
            ' Any value above zero counts as on. A missing or non-numeric value gives Val 0 and
            ' leaves signing off. GrabarLosDatosINI writes the flag back as 1 or 0.
            If Val(lectini.LeeINI(FicINI, "ElectronicInvoice", "ActivSign")) > 0 Then
                Ch_ActivSiGN.Checked = True
            Else
                Ch_ActivSiGN.Checked = False
            End If
        End If
        NameFicheroFB2 = Trim(lectini.LeeINI(FicINI, "ElectronicInvoice", "NameFile"))
        ' The password is read through LeeClaveINI rather than LeeINI, and both values are
        ' trimmed. TestGoodFirma and Bot_Aceptar_Click treat a blank value as signing not
        ' configured.
        PassWordFB2 = Trim(lectini.LeeClaveINI(FicINI, "ElectronicInvoice", "PassFile"))
    End Sub

    Public Sub CargaTextCommand()
        Dim dato As String = ""
        Dim Posi As Integer
        Dim PosiFin As Integer


        ' The markers are searched for in the lower-cased text, so they match in any case, but the
        ' values are cut from the original text and keep their case.
        dato = Trim(Command())

        'Vamos a buscar el dato de la carpeta
        If InStr(LCase(dato), "folder[") <> 0 Then
            ' InStr gives the position of the marker's first letter, and adding 6 lands on the
            ' '['. The value runs from Posi + 1 up to the first ']'. For "folder[C:\out]" at the
            ' start, Posi is 7, the ']' is at 14, and Mid(dato, 8, 6) gives "C:\out". Without a
            ' closing ']' the label keeps its text.
            Posi = InStr(LCase(dato), "folder[") + 6
            For PosiFin = Posi To Len(dato)
                If Mid(dato, PosiFin, 1) = "]" Then
                    Lbl_Fold.Text = Mid(dato, Posi + 1, PosiFin - (Posi + 1))
                    Exit For
                End If
            Next PosiFin
        End If

        'Vamos a buscar el dato de Factura
        If InStr(LCase(dato), "factur[") <> 0 Then
            ' Same scan as for folder[. With no closing ']', FacturaToXML stays empty and
            ' AbrirDatos later ends the program.
            Posi = InStr(LCase(dato), "factur[") + 6
            For PosiFin = Posi To Len(dato)
                If Mid(dato, PosiFin, 1) = "]" Then
                    FacturaToXML = Mid(dato, Posi + 1, PosiFin - (Posi + 1))
                    Exit For
                End If
            Next PosiFin
        End If

        'Vamos a buscar el datos de tipofact
        If InStr(LCase(dato), "tipofa[") <> 0 Then
            ' No closing bracket is looked for; exactly three characters after '[' are taken, so
            ' tipofa[FDV] yields "fdv".
            Posi = InStr(LCase(dato), "tipofa[") + 6
            TipoFactura = LCase(Mid(dato, Posi + 1, 3))
        End If

    End Sub

    ''' <summary>
    ''' Opens the data files and loads the document named on the command line. It is called again
    ''' with NoEsMiPrimeraVez True after a file has been generated.
    ''' </summary>
    Public Sub AbrirDatos(Optional NoEsMiPrimeraVez As Boolean = False)
        Dim itemx As Integer

        Dim FicINI As New FicherosINI

        ' The tax table is loaded first because Detalles looks up each line's rate in it through
        ' Dat_IVAM.
        Call Carga_Datos_del_IVA()
        ' A blank key compares below a single space, so an empty or all-blank value stops the
        ' program with End before any data file is opened.
        If Trim(FacturaToXML) < " " Then
            MsgBox("No hay valores de facturas a consultar" & vbCrLf & "Imposible por tanto continuar el proceso", MsgBoxStyle.Exclamation)
            End
        End If

        'Procedemos a abrir todos los ficheros
        ' ----------------------------
        Apunt.OpenFile(Direc + "\apunt" + CoMun + ".nsd", Direc)

        Facap.OpenFile(Direc + "\facap" + CoMun + ".nsd", Direc)

        Ges10.OpenFile(Direc + "\ges10" + CoMun + ".nsd", Direc)

        Artic.OpenFile(Direc + "\artic" + CoMun + ".nsd", Direc)

        Facec.OpenFile(Direc + "\facec" + CoMun + ".nsd", Direc)


        BancM.OpenFile(Direc + "\bancm" + CoMun + ".nsd", Direc)
        Banc2.OpenFile(Direc + "\banc2" + CoMun + ".nsd", Direc)

        Apob2.OpenFile(Direc + "\apob2" + CoMun + ".nsd", Direc)


        ' Hay que realizar la localizaciones del N.I.F, la razon Social, y los valores de clave de IGIC e IVA.

        For itemx = 1 To 14
            ' Keys "1" to "14" are added in order, blank ones included, so each item's position in
            ' the collection equals its key number.
            DatosMyEmp.Add(FicINI.LeeINI(Direc & "\ges00net" & CoMun & ".ini", "EMPRESA", Trim(itemx)))
        Next itemx

        Select Case LCase(TipoFactura)
            Case "fdv"
                Albar.OpenFile(Direc + "\albar" + CoMun + ".nsd", Direc)
                ' The header and the lines are filtered on the same key; for this type, Apunt
                ' supplies the lines that Detalles reads.
                Albar.Filter("\1\" & FacturaToXML)
                Apunt.Filter("\1\" & FacturaToXML)
                Albar.MoveFirst()
                Apunt.MoveFirst()


                ' Ges10 and Facec are filtered with keys from the Albar record, so Albar must be
                ' filtered first.
                Ges10.Filter("\1\" + Albar.KField(1, 0))

                Ges10.MoveFirst()

                ' Facec supplies the three FACe codes. When it has no record, the codes are
                ' cleared further down.
                Facec.Filter("\1\" + Albar.KField(0, 1))
                Facec.MoveFirst()

            Case Else
                ' Other types read their header through the same Albar handle, so the later code
                ' is shared; their lines come from Facap, which Detalles filters.
                Albar.OpenFile(Direc + "\facto" + CoMun + ".nsd", Direc)
                Albar.Filter("\1\" & FacturaToXML)

                Ges10.Filter("\1\" + Albar.KField(1, 0))
                Ges10.MoveFirst()

                Facec.Filter("\1\" + Albar.KField(0, 1))
                Facec.MoveFirst()
                Albar.MoveFirst()


        End Select

        ' When the document key has no header record, the program ends here.
        If Albar.RecordCount = 0 Then MsgBox("No existen datos para reflejar un documento digital", MsgBoxStyle.Information) : End

        ' Guardamos los datos de la empresa  Todos los datos de la empresa , en la coleccion DatosMyEMP
        ' estos datosse encuentran en Zalterio\Ges00net000.ini - Seccion de Empresa

        If LCase(Trim(DatosMyEmp(5).ToString)) = "españa" Then DatosMyEmp.Add("ESP")
        ' Every key is added, blank or not, so the items that hold a value are counted.
        If DatosMyEmp.Cast(Of Object).Count(Function(Dato) Trim(Dato) > " ") < 12 Then
            ' With at most 15 items, at least 12 must be non-blank. The appended "ESP" counts
            ' toward that, so a company in España needs 11 filled keys.
            MsgBox("Configure correctamente su empresa para utilizar los datos de la firma electrónica" & vbCrLf &
                   "Debe acudir a la configuración de Zalterio ERP " & vbCrLf &
                   "General -> Configuración General -> Datos Generales de la Empresa" & vbCrLf &
                   "Presione con doble click del ratón y rellene todas los campos que se presentan.", MsgBoxStyle.Critical)
            ' TheEnd = -1 makes Bot_Aceptar_Click return at once, because that handler resets
            ' TheEnd only after Procesando has run.
            TheEnd = -1
            Exit Sub
        End If

        ' The stored date is read by position as dd/mm/yy. Characters 7-8 give the year, prefixed
        ' with "20", characters 4-5 the month and 1-2 the day, giving yyyy-mm-dd.
        FechaDoc = "20" + Mid(CStr(Albar.KField(2, 0)), 7, 2) + "-" + Mid(Albar.KField(2, 0), 4, 2) + "-" + Mid(Albar.KField(2, 0), 1, 2)
        ' Format pads the month and the day to two digits, so the result always has the form
        ' yyyy-mm-dd.
        FechaEmision = Trim(CStr(Date.Today.Year)) & "-" & Trim(Format(Date.Today.Month, "00")) & "-" & Trim(Format(Date.Today.Day, "00"))

        MonedaDoc = "EUR"

        ' On a reload (NoEsMiPrimeraVez True), the FACe codes and the file name are kept as the
        ' user left them.
        If Facec.RecordCount > 0 And Not (NoEsMiPrimeraVez) Then
            NameOficinaContable = Facec.Fields("oficina contable")
            NameOrganoGestor = Facec.Fields("organo gestor")
            NameUnidadTramitadora = Facec.Fields("unidad tramitadora")
        Else
            If Not (NoEsMiPrimeraVez) Then
                NameOficinaContable = ""
                NameOrganoGestor = ""
                NameUnidadTramitadora = ""
            End If
        End If

        If Not (NoEsMiPrimeraVez) Then
            On Error Resume Next
            ' The suggested name joins KField(1,0) and KField(2,0), with slashes removed, and then
            ' KField(3,0) followed by KField(4,0), separated by underscores. Under On Error Resume
            ' Next, a failure leaves the previous text in the box.
            Cl_NameXML.Text = "Certificado Digital Documento " & Albar.KField(1, 0).ToString & "_" & Replace(Albar.KField(2, 0).ToString, "/", "") & "_" & Albar.KField(3, 0).ToString & Albar.KField(4, 0).ToString
        End If
    End Sub


    Public Sub EscogeNameFacturaE()
        ' The path is built before the check, so Cabecera gets folder plus name. A blank name only
        ' sets TheEnd; Procesando then returns and moves focus back to the name box.
        NameFacturaE = Lbl_Fold.Text & "\" & Cl_NameXML.Text
        If Trim(Cl_NameXML.Text) < " " Then MsgBox("No puede continuar sin aplicar un nombre al documento electrónico", MsgBoxStyle.Critical) : TheEnd = -1
    End Sub

    Public Sub CargaDatosFACE()
        ' Rebuilt from the shared FACe names each time, so it shows whatever AbrirDatos or the
        ' FACe dialog last left in them.
        Lbl_DatosFACE.Text = "Oficina Contable = " & NameOficinaContable & vbCrLf &
                             "Órgano Gestor = " & NameOrganoGestor & vbCrLf &
                             "Unidad Tramitadora = " & NameUnidadTramitadora

    End Sub
    Public Sub CargaDatosFRA()
        ' A blank document key shows a placeholder and clears the FACe text instead of reading
        ' Ges10.
        If Trim(Albar.KField(1, 0)) < " " Then
            Lbl_DaTF.Text = "NO HAY DOCUMENTO A PROCESAR"
            Lbl_DatosFACE.Text = ""
        Else
            ' The total comes from Albar field 51, the same value Cabecera writes as the batch
            ' totals. DatNumeric turns a non-numeric value into 0.00 here.
            Lbl_DaTF.Text = Ges10.KField(1, 0) + vbCrLf +
                            Trim(Ges10.Fields("nombre")) + vbCrLf +
                            Trim(Ges10.Fields("direccion")) + vbCrLf +
                            Trim(Ges10.Fields("poblacion")) + vbCrLf +
                            Trim(Ges10.Fields("telefonos")) + vbCrLf + vbCrLf +
                            "Total Importe...: " + Format(DatNumeric(Albar.KField(51, 0)), "0.00") + vbCrLf + vbCrLf
            CargaDatosFACE()
        End If
    End Sub
    Public Sub Procesando()
        ' Each step sets TheEnd to -1 to stop the ones after it.
        TheEnd = 0


        Call EscogeNameFacturaE()

        If TheEnd = -1 Then Cl_NameXML.Focus() : Exit Sub

        ' Cabecera creates the file, so Detalles must run only if Cabecera returned with TheEnd
        ' still 0.
        Call Cabecera()

        If TheEnd = -1 Then Exit Sub

        Call Detalles()

        If TheEnd = -1 Then Exit Sub

        ' CerrarDatos is reached only when both writing steps succeeded. It closes the data files
        ' and ends the root element that Detalles leaves open.
        Call CerrarDatos()

    End Sub
    Public Sub Cabecera()
        ' Val of the endorsement code decides whether the invoice is assigned to a bank. A value
        ' of 0, or a non-numeric one, skips both the lookup and the FactoringAssignmentData block.
        If Val(EntidadToEndosar) > 0 Then
            BancM.Filter("codigo = " & EntidadToEndosar)
            Banc2.Filter("codigo = " & EntidadToEndosar)
            ' Only BancM is checked here; Banc2 supplies the assignee's NIF further down.
            If BancM.RecordCount = 0 Then
                MsgBox("Ha utilizado la opción de endosar esta factura para que la tranfieran a un banco." & vbCrLf &
                       "Pero los datos de la cuenta no son correctas y no se reflejan en la ficha de entidades financieras." & vbCrLf &
                       "Por favor, revise la cuenta y código del banco que está usando para endosar y que tenga todos los datos correctos", MsgBoxStyle.Critical)
                TheEnd = -1
                Exit Sub
            End If
        End If

        NameFacturaE = Trim(NameFacturaE)
        ' ".xml" is appended unless the name already ends with it in any case, so "C:\out\Doc"
        ' becomes "C:\out\Doc.xml". Names of four characters or fewer are left as they are.
        If Len(NameFacturaE) > 4 Then
            If Mid(LCase(NameFacturaE), Len(NameFacturaE) - 3) <> ".xml" Then NameFacturaE = NameFacturaE & ".xml"
        End If
        ' An existing file of that name is deleted first, so each run starts a new document.
        If Dir(NameFacturaE, FileAttribute.Archive) <> "" Then Kill(NameFacturaE)
        FiCXML = New XmlTextWriter(NameFacturaE, System.Text.Encoding.UTF8)
        FiCXML.Formatting = Formatting.Indented
        FiCXML.WriteStartDocument()
        FiCXML.WriteStartElement("fe:Facturae")
        ' Declares the ds and fe prefixes on the root element as xmlns attributes.
        FiCXML.WriteAttributeString("xmlns", "ds", Nothing, "http://www.w3.org/2000/09/xmldsig#")
        FiCXML.WriteAttributeString("xmlns", "fe", Nothing, "http://www.facturae.es/Facturae/2014/v3.2.1/Facturae")

        ' Datos de la Cabecera del Fichero de Factura Electrónica
        FiCXML.WriteStartElement("FileHeader")

        FiCXML.WriteElementString("SchemaVersion", "3.2.1")

        FiCXML.WriteElementString("Modality", "I")
        FiCXML.WriteElementString("InvoiceIssuerType", "EM")

        FiCXML.WriteStartElement("Batch")
        ' The batch identifier is the buyer's trimmed NIF followed by Albar field 4.
        FiCXML.WriteElementString("BatchIdentifier", Trim(Ges10.Fields("nif").ToString) & Albar.KField(4, 0).ToString)
        FiCXML.WriteElementString("InvoicesCount", "1")

        FiCXML.WriteStartElement("TotalInvoicesAmount")
        ' All three batch totals carry the same document total from Albar field 51, with eight
        ' decimals.
        FiCXML.WriteElementString("TotalAmount", ChangeTOP(Albar.KField(51, 0), 8))
        FiCXML.WriteEndElement()

        FiCXML.WriteStartElement("TotalOutstandingAmount")
        FiCXML.WriteElementString("TotalAmount", ChangeTOP(Albar.KField(51, 0), 8))
        FiCXML.WriteEndElement()

        FiCXML.WriteStartElement("TotalExecutableAmount")
        FiCXML.WriteElementString("TotalAmount", ChangeTOP(Albar.KField(51, 0), 8))
        FiCXML.WriteEndElement()

        FiCXML.WriteElementString("InvoiceCurrencyCode", MonedaDoc)

        FiCXML.WriteEndElement()

        ' The assignment block sits inside FileHeader, after Batch, and is written only when an
        ' endorsement code was chosen.
        If Val(EntidadToEndosar) > 0 Then
            FiCXML.WriteStartElement("FactoringAssignmentData")
            FiCXML.WriteStartElement("Assignee")

            FiCXML.WriteStartElement("TaxIdentification")
            FiCXML.WriteElementString("PersonTypeCode", "J")
            FiCXML.WriteElementString("ResidenceTypeCode", "R")
            ' The assignee is always written as a resident legal person; its NIF comes from Banc2
            ' and its name and address from BancM.
            FiCXML.WriteElementString("TaxIdentificationNumber", Trim(Banc2.Fields("nif").ToString))
            FiCXML.WriteEndElement()

            FiCXML.WriteStartElement("LegalEntity")

            FiCXML.WriteElementString("CorporateName", ChDES(BancM.Fields("descripcion entidad").ToString, 80))

            FiCXML.WriteStartElement("AddressInSpain")
            FiCXML.WriteElementString("Address", ChDES(BancM.Fields("dirección").ToString, 80))
            FiCXML.WriteElementString("PostCode", ChDES(BancM.Fields("nacionalidad").ToString, 5))
            FiCXML.WriteElementString("Town", ChDES(BancM.Fields("población").ToString, 50))
            FiCXML.WriteElementString("Province", ChDES(BancM.Fields("provincia").ToString, 20))
            FiCXML.WriteElementString("CountryCode", "ESP")

            FiCXML.WriteEndElement() ' fin de AddresInSpain

            FiCXML.WriteEndElement() 'fin de LegalEntity

            FiCXML.WriteEndElement() 'fin de FactoringAssignmentData/Assign
            FiCXML.WriteStartElement("PaymentDetails")

            FiCXML.WriteStartElement("Installment")

            FiCXML.WriteElementString("InstallmentDueDate", FechaEmision)
            ' Here the same total is written with two decimals, not eight as in Batch.
            FiCXML.WriteElementString("InstallmentAmount", ChangeTOP(Albar.KField(51, 0), 2))

            FiCXML.WriteElementString("PaymentMeans", "04")
            FiCXML.WriteStartElement("AccountToBeCredited")

            ' The account fields are joined and fitted to 34 characters by ChDES, which pads
            ' shorter values with spaces.
            FiCXML.WriteElementString("IBAN", ChDES(BancM.Fields("iban") + BancM.Fields("entidad") + BancM.Fields("oficina") + BancM.Fields("dc") + BancM.Fields("cuenta c"), 34))

            FiCXML.WriteEndElement() 'Fin de AccountToBeCredited

            FiCXML.WriteEndElement()       'Fin de Installment

            FiCXML.WriteEndElement()  'Fin de PaymentDetails

            FiCXML.WriteElementString("FactoringAssignmentClauses", BancM.Fields("observaciones"))

            FiCXML.WriteEndElement() 'Fin de FactoringAssignmentData
        End If

        FiCXML.WriteEndElement() 'fin de FileHeader

        ' Item 13 is key "13" of the EMPRESA section, and its first character is the seller's
        ' person type. ChDES turns a blank value into a space, so the check below falls back to
        ' "J".
        Dim TipPer = ChDES(DatosMyEmp.Item(13).ToString, 1)

        If Trim(TipPer) < " " Then TipPer = "J"

        ' Datos de Las diferentes Partes del Fichero de Factura Electrónica
        FiCXML.WriteStartElement("Parties")

        ' Datos de la Cabecera del vendedor
        FiCXML.WriteStartElement("SellerParty")

        FiCXML.WriteStartElement("TaxIdentification")
        FiCXML.WriteElementString("PersonTypeCode", TipPer)
        FiCXML.WriteElementString("ResidenceTypeCode", "R")
        FiCXML.WriteElementString("TaxIdentificationNumber", DatosMyEmp.Item(10).ToString)
        FiCXML.WriteEndElement()

        If TipPer = "J" Then
            FiCXML.WriteStartElement("LegalEntity")
            FiCXML.WriteElementString("CorporateName", ChDES(DatosMyEmp.Item(1).ToString, 80))
            FiCXML.WriteElementString("TradeName", ChDES(DatosMyEmp.Item(1).ToString, 40))
        Else
            FiCXML.WriteStartElement("Individual")
            Dim Nombre As String = DatosMyEmp.Item(1).ToString
            Dim Apellido1 As String = ""
            Dim Apellido2 As String = ""
            Dim ApellidosS As String = ""
            ' A name in the form "N, S1 S2" gives Name "N", FirstSurname "S1" and SecondSurname
            ' "S2". Without a comma, the whole text is the name and both surnames are blank. A
            ' single surname leaves the second one blank.
            If InStr(DatosMyEmp.Item(1).ToString, ",") <> 0 Then
                Nombre = Trim(Mid(DatosMyEmp.Item(1).ToString, 1, InStr(DatosMyEmp.Item(1).ToString, ",") - 1))
                ApellidosS = Trim(Mid(DatosMyEmp.Item(1).ToString, InStr(DatosMyEmp.Item(1).ToString, ",") + 1))
                Apellido1 = ApellidosS
                If InStr(ApellidosS, " ") > 0 Then
                    Apellido1 = Mid(ApellidosS, 1, InStr(ApellidosS, " ") - 1)
                    Apellido2 = Mid(ApellidosS, InStr(ApellidosS, " ") + 1)
                End If
            End If
            FiCXML.WriteElementString("Name", ChDES(Nombre, 40))
            FiCXML.WriteElementString("FirstSurname", ChDES(Apellido1, 40))
            FiCXML.WriteElementString("SecondSurname", ChDES(Apellido2, 40))
        End If

        FiCXML.WriteStartElement("AddressInSpain")
        FiCXML.WriteElementString("Address", ChDES(DatosMyEmp.Item(2).ToString, 80))
        FiCXML.WriteElementString("PostCode", ChDES(DatosMyEmp.Item(11).ToString, 5))
        FiCXML.WriteElementString("Town", ChDES(DatosMyEmp.Item(3).ToString, 50))
        FiCXML.WriteElementString("Province", ChDES(DatosMyEmp.Item(4).ToString, 20))
        FiCXML.WriteElementString("CountryCode", "ESP")
        FiCXML.WriteEndElement()

        ' These two calls close LegalEntity or Individual, whichever was opened, and then
        ' SellerParty.
        FiCXML.WriteEndElement()
        FiCXML.WriteEndElement()

        ' Aqui se agrega:   Cabeceras de Entes Publicos
        '                   Datos del Comprador

        FiCXML.WriteStartElement("BuyerParty")
        ' The buyer is always written as a resident legal person, identified by the NIF in Ges10.
        FiCXML.WriteStartElement("TaxIdentification")
        FiCXML.WriteElementString("PersonTypeCode", "J")
        FiCXML.WriteElementString("ResidenceTypeCode", "R")
        FiCXML.WriteElementString("TaxIdentificationNumber", Trim(Ges10.Fields("nif").ToString))
        FiCXML.WriteEndElement()

        ' Agregamos si es necesario los datos de Oficina Contable, Organo Gestor  y Unidad Tramitadora
        If NameOficinaContable.Trim > " " Then
            ' The three centres, with role codes 01, 02 and 03, are written only when
            ' NameOficinaContable is set; the other two codes are then written even if blank. Each
            ' centre takes its name and address from one row of DirFACE, columns 1 to 7.
            FiCXML.WriteStartElement("AdministrativeCentres")

            FiCXML.WriteStartElement("AdministrativeCentre")

            FiCXML.WriteElementString("CentreCode", ChDES(NameOficinaContable, 10))

            FiCXML.WriteElementString("RoleTypeCode", "01")

            FiCXML.WriteElementString("Name", ChDES(DirFACE(1, 1), 40))
            FiCXML.WriteElementString("FirstSurname", ChDES(DirFACE(1, 2), 40))
            FiCXML.WriteElementString("SecondSurname", ChDES(DirFACE(1, 3), 40))

            FiCXML.WriteStartElement("AddressInSpain")
            FiCXML.WriteElementString("Address", ChDES(DirFACE(1, 4), 80))
            ' A blank postcode in DirFACE falls back to the buyer's own postcode in Ges10; the
            ' same rule applies to all three centres.
            If Trim(DirFACE(1, 5)) > " " Then
                FiCXML.WriteElementString("PostCode", ChDES(DirFACE(1, 5), 5))
            Else
                FiCXML.WriteElementString("PostCode", ChDES(Ges10.Fields("C.Postal").ToString, 5))
            End If
            FiCXML.WriteElementString("Town", ChDES(DirFACE(1, 6), 50))
            FiCXML.WriteElementString("Province", ChDES(DirFACE(1, 7), 20))
            FiCXML.WriteElementString("CountryCode", "ESP")

            FiCXML.WriteEndElement() 'fin del nodo AddressInSpain


            FiCXML.WriteElementString("CentreDescription", "Oficina Contable")
            FiCXML.WriteEndElement() ' fin de AdministrativeCentre


            FiCXML.WriteStartElement("AdministrativeCentre")

            FiCXML.WriteElementString("CentreCode", ChDES(NameOrganoGestor, 10))

            FiCXML.WriteElementString("RoleTypeCode", "02")

            FiCXML.WriteElementString("Name", ChDES(DirFACE(2, 1), 40))
            FiCXML.WriteElementString("FirstSurname", ChDES(DirFACE(2, 2), 40))
            FiCXML.WriteElementString("SecondSurname", ChDES(DirFACE(2, 3), 40))

            FiCXML.WriteStartElement("AddressInSpain")
            FiCXML.WriteElementString("Address", ChDES(DirFACE(2, 4), 80))
            If Trim(DirFACE(2, 5)) > " " Then
                FiCXML.WriteElementString("PostCode", ChDES(DirFACE(2, 5), 5))
            Else
                FiCXML.WriteElementString("PostCode", ChDES(Ges10.Fields("C.Postal").ToString, 5))
            End If
            FiCXML.WriteElementString("Town", ChDES(DirFACE(2, 6), 50))
            FiCXML.WriteElementString("Province", ChDES(DirFACE(2, 7), 20))
            FiCXML.WriteElementString("CountryCode", "ESP")

            FiCXML.WriteEndElement() 'fin del nodo AddressInSpain


            FiCXML.WriteElementString("CentreDescription", "Organo Gestor")
            FiCXML.WriteEndElement() ' fin de AdministrativeCentre

            FiCXML.WriteStartElement("AdministrativeCentre")

            FiCXML.WriteElementString("CentreCode", ChDES(NameUnidadTramitadora, 10))

            FiCXML.WriteElementString("RoleTypeCode", "03")

            FiCXML.WriteElementString("Name", ChDES(DirFACE(3, 1), 40))
            FiCXML.WriteElementString("FirstSurname", ChDES(DirFACE(3, 2), 40))
            FiCXML.WriteElementString("SecondSurname", ChDES(DirFACE(3, 3), 40))

            FiCXML.WriteStartElement("AddressInSpain")
            FiCXML.WriteElementString("Address", ChDES(DirFACE(3, 4), 80))
            If Trim(DirFACE(3, 5)) > " " Then
                FiCXML.WriteElementString("PostCode", ChDES(DirFACE(3, 5), 5))
            Else
                FiCXML.WriteElementString("PostCode", ChDES(Ges10.Fields("C.Postal").ToString, 5))
            End If
            FiCXML.WriteElementString("Town", ChDES(DirFACE(3, 6), 50))
            FiCXML.WriteElementString("Province", ChDES(DirFACE(3, 7), 20))
            FiCXML.WriteElementString("CountryCode", "ESP")

            FiCXML.WriteEndElement() 'fin del nodo AddressInSpain


            FiCXML.WriteElementString("CentreDescription", "Unidad Tramitadora")
            FiCXML.WriteEndElement() ' fin de AdministrativeCentre


            FiCXML.WriteEndElement() 'fin del nodo AdministrativeCentres

        End If


        ' Datos Societarios del Comprador
        FiCXML.WriteStartElement("LegalEntity")

        ' The buyer's corporate name comes from "nombre" and the trade name from "razon social",
        ' fitted to 80 and 40 characters.
        FiCXML.WriteElementString("CorporateName", ChDES(Ges10.Fields("nombre").ToString, 80))

        FiCXML.WriteElementString("TradeName", ChDES(Ges10.Fields("razon social").ToString, 40))

        FiCXML.WriteStartElement("AddressInSpain")
        FiCXML.WriteElementString("Address", ChDES(Ges10.Fields("direccion").ToString, 80))
        FiCXML.WriteElementString("PostCode", ChDES(Ges10.Fields("C.Postal").ToString, 5))
        FiCXML.WriteElementString("Town", ChDES(Ges10.Fields("poblacion").ToString, 50))
        FiCXML.WriteElementString("Province", ChDES(Ges10.Fields("provincia").ToString, 20))
        FiCXML.WriteElementString("CountryCode", "ESP")

        FiCXML.WriteEndElement() ' fin de AdressInSpain

        FiCXML.WriteEndElement() 'fin del nodo de LegalEntity

        FiCXML.WriteEndElement() 'fin del nodo BuyerParty

        ' Parties is closed here, and the root element stays open so Detalles can add Invoices.
        FiCXML.WriteEndElement() ' fin del nodo Parties

    End Sub

    ''' <summary>
    ''' Writes the Invoices part for the loaded document: its header and issue data, the taxes per
    ''' rate, the totals, one line per document line and, when a payment date was set, the
    ''' installment. The lines come from Apunt for "fdv" and from Facap otherwise, and each line's
    ''' tax from its key and the document date through Dat_IVAM. The root element stays open.
    ''' </summary>
    Public Sub Detalles()
        ' Apunt is the default line source. For any type other than "fdv", Facap is filtered to
        ' the document and used instead; both are read through Lineas.
        Dim Lineas As NSNFileControL.NSFile = Apunt
        Dim DatLin As New List(Of Object())
        Dim Tasas As New List(Of Object()) ' tax type code, rate, taxable base, tax amount
        Dim TotBruto As Double = 0
        Dim TotImpuestos As Double = 0
        Dim Itemx As Integer

        If LCase(TipoFactura) <> "fdv" Then
            Facap.Filter("\1\" & FacturaToXML)
            Lineas = Facap
        End If

        Lineas.MoveFirst()
        ' All lines are read into DatLin and Tasas before any XML is written, because the tax
        ' summary and the totals come before the lines in the output. The loop relies on
        ' RecordCount and MoveNext after the MoveFirst above.
        For Itemx = 1 To Lineas.RecordCount
            Dim Cantidad As Double = DatNumeric(Lineas.Fields("cantidad"))
            Dim Precio As Double = DatNumeric(Lineas.Fields("precio"))
            Dim Dto As Double = DatNumeric(Lineas.Fields("descuento"))
            ' Each amount is rounded to cents, away from zero, at every step. Quantity 2 at 12.50
            ' with a 10 percent discount gives Coste 25.00, ImpDto 2.50 and Bruto 22.50; a 10
            ' percent rate then gives Cuota 2.25.
            Dim Coste As Double = Math.Round(Cantidad * Precio, 2, MidpointRounding.AwayFromZero)
            Dim ImpDto As Double = Math.Round(Coste * Dto / 100, 2, MidpointRounding.AwayFromZero)
            Dim Bruto As Double = Coste - ImpDto
            ' Posiva 1 is the rate and Posiva 4 is "1" for IVA (tax type 01); anything else is IGIC (03).
            Dim Tasa As String = Dat_IVAM(Val(Lineas.Fields("tipo iva")), 1, Albar.KField(2, 0))
            Dim TipoImp As String = IIf(Dat_IVAM(Val(Lineas.Fields("tipo iva")), 4, Albar.KField(2, 0)) = "1", "01", "03")
            ' Tax is computed and rounded per line and then summed, so each total tax is the sum
            ' of the rounded line taxes.
            Dim Cuota As Double = Math.Round(Bruto * DatNumeric(Tasa) / 100, 2, MidpointRounding.AwayFromZero)

            ' The array layout is fixed: 0 description, 1 quantity, 2 price, 3 discount rate, 4
            ' cost, 5 discount amount, 6 gross, 7 tax type, 8 rate, 9 tax. The Items loop reads it
            ' by these indexes.
            DatLin.Add(New Object() {Lineas.Fields("descripcion"), Cantidad, Precio, Dto, Coste, ImpDto, Bruto, TipoImp, Tasa, Cuota})
            TotBruto = TotBruto + Bruto
            TotImpuestos = TotImpuestos + Cuota

            Dim Encontrada As Boolean = False
            For Each Dat As Object() In Tasas
                ' Lines are grouped by tax type and numeric rate. Dat is the array stored in
                ' Tasas, so the additions update that entry in place. Two IVA lines at 10 percent
                ' with bases 22.50 and 7.50 become one entry with base 30.00 and tax 3.00.
                If Dat(0) = TipoImp And DatNumeric(Dat(1)) = DatNumeric(Tasa) Then
                    Dat(2) = Dat(2) + Bruto
                    Dat(3) = Dat(3) + Cuota
                    Encontrada = True
                End If
            Next
            If Not Encontrada Then Tasas.Add(New Object() {TipoImp, Tasa, Bruto, Cuota})
            Lineas.MoveNext()
        Next Itemx

        FiCXML.WriteStartElement("Invoices")
        FiCXML.WriteStartElement("Invoice")

        FiCXML.WriteStartElement("InvoiceHeader")
        ' ChDES pads to 20 characters and Trim removes the padding, so these values are cut at 20
        ' characters without trailing spaces.
        FiCXML.WriteElementString("InvoiceNumber", ChDES(Albar.KField(4, 0), 20).Trim)
        FiCXML.WriteElementString("InvoiceSeriesCode", ChDES(Albar.KField(3, 0), 20).Trim)
        FiCXML.WriteElementString("InvoiceDocumentType", "FC")
        FiCXML.WriteElementString("InvoiceClass", "OO")
        FiCXML.WriteEndElement() 'fin de InvoiceHeader

        FiCXML.WriteStartElement("InvoiceIssueData")
        FiCXML.WriteElementString("IssueDate", FechaDoc)
        FiCXML.WriteElementString("InvoiceCurrencyCode", MonedaDoc)
        FiCXML.WriteElementString("TaxCurrencyCode", MonedaDoc)
        FiCXML.WriteElementString("LanguageName", "es")
        FiCXML.WriteEndElement() 'fin de InvoiceIssueData

        FiCXML.WriteStartElement("TaxesOutputs")
        ' Writes one Tax element per distinct type and rate, in the order each first appeared
        ' among the lines.
        For Each Dat As Object() In Tasas
            EscribeImpuesto(Dat(0), Dat(1), Dat(2), Dat(3))
        Next
        FiCXML.WriteEndElement() 'fin de TaxesOutputs

        ' Nothing is withheld, so the total, the outstanding and the executable amounts are the same.
        FiCXML.WriteStartElement("InvoiceTotals")
        ' Both gross totals are the summed line bases, and InvoiceTotal is base plus tax; with the
        ' grouped example, 30.00 plus 3.00 gives 33.00.
        FiCXML.WriteElementString("TotalGrossAmount", ChangeTOP(CStr(TotBruto), 2))
        FiCXML.WriteElementString("TotalGrossAmountBeforeTaxes", ChangeTOP(CStr(TotBruto), 2))
        FiCXML.WriteElementString("TotalTaxOutputs", ChangeTOP(CStr(TotImpuestos), 2))
        FiCXML.WriteElementString("TotalTaxesWithheld", ChangeTOP("0", 2))
        FiCXML.WriteElementString("InvoiceTotal", ChangeTOP(CStr(TotBruto + TotImpuestos), 2))
        FiCXML.WriteElementString("TotalOutstandingAmount", ChangeTOP(CStr(TotBruto + TotImpuestos), 2))
        FiCXML.WriteElementString("TotalExecutableAmount", ChangeTOP(CStr(TotBruto + TotImpuestos), 2))
        FiCXML.WriteEndElement() 'fin de InvoiceTotals

        FiCXML.WriteStartElement("Items")
        For Each Dat As Object() In DatLin
            FiCXML.WriteStartElement("InvoiceLine")
            ' Descriptions are cut at 2500 characters and then trimmed.
            FiCXML.WriteElementString("ItemDescription", ChDES(Dat(0), 2500).Trim)
            FiCXML.WriteElementString("Quantity", ChangeTOP(CStr(Dat(1)), 2))
            ' The unit price keeps six decimals; every other amount keeps two.
            FiCXML.WriteElementString("UnitPriceWithoutTax", ChangeTOP(CStr(Dat(2)), 6))
            FiCXML.WriteElementString("TotalCost", ChangeTOP(CStr(Dat(4)), 2))
            ' The discount block is written only for a non-zero rate; Dat(3) holds a Double, so
            ' the test is numeric.
            If Dat(3) <> 0 Then
                FiCXML.WriteStartElement("DiscountsAndRebates")
                FiCXML.WriteStartElement("Discount")
                FiCXML.WriteElementString("DiscountReason", "Descuento")
                FiCXML.WriteElementString("DiscountRate", ChangeTOP(CStr(Dat(3)), 2))
                FiCXML.WriteElementString("DiscountAmount", ChangeTOP(CStr(Dat(5)), 2))
                FiCXML.WriteEndElement() 'fin de Discount
                FiCXML.WriteEndElement() 'fin de DiscountsAndRebates
            End If
            FiCXML.WriteElementString("GrossAmount", ChangeTOP(CStr(Dat(6)), 2))
            FiCXML.WriteStartElement("TaxesOutputs")
            ' Each line repeats its own Tax element, with its gross amount as the taxable base.
            EscribeImpuesto(Dat(7), Dat(8), Dat(6), Dat(9))
            FiCXML.WriteEndElement() 'fin de TaxesOutputs
            FiCXML.WriteEndElement() 'fin de InvoiceLine
        Next
        FiCXML.WriteEndElement() 'fin de Items

        ' FechaDiaPagos holds the date as dd/mm/yyyy, a line break and the account's IBAN.
        If Trim(FechaDiaPagos) > " " Then
            FiCXML.WriteStartElement("PaymentDetails")
            FiCXML.WriteStartElement("Installment")
            ' Positions 7-10, 4-5 and 1-2 of the dd/mm/yyyy text are rearranged into yyyy-mm-dd.
            FiCXML.WriteElementString("InstallmentDueDate", Mid(FechaDiaPagos, 7, 4) & "-" & Mid(FechaDiaPagos, 4, 2) & "-" & Mid(FechaDiaPagos, 1, 2))
            ' A single installment covers the whole invoice total.
            FiCXML.WriteElementString("InstallmentAmount", ChangeTOP(CStr(TotBruto + TotImpuestos), 2))
            FiCXML.WriteElementString("PaymentMeans", "04")
            ' The account is the trimmed text after the first line break. When it is blank,
            ' AccountToBeCredited is left out.
            Dim Cuenta As String = Trim(Mid(FechaDiaPagos, InStr(FechaDiaPagos, vbNewLine) + Len(vbNewLine)))
            If Cuenta > " " Then
                FiCXML.WriteStartElement("AccountToBeCredited")
                FiCXML.WriteElementString("IBAN", ChDES(Cuenta, 34).Trim)
                FiCXML.WriteEndElement() 'fin de AccountToBeCredited
            End If
            FiCXML.WriteEndElement() 'fin de Installment
            FiCXML.WriteEndElement() 'fin de PaymentDetails
        End If

        ' Invoice and Invoices are closed here; the root element is left for CerrarDatos to end.
        FiCXML.WriteEndElement() 'fin de Invoice
        FiCXML.WriteEndElement() 'fin de Invoices
    End Sub

    Private Sub EscribeImpuesto(ByVal TipoImp As String, ByVal Tasa As String, ByVal Base As Double, ByVal Cuota As Double)
        ' Writes one Tax element with the rate and both amounts to two decimals. Detalles calls it
        ' for the summary and for each line, always inside a TaxesOutputs element that Detalles
        ' opens.
        FiCXML.WriteStartElement("Tax")
        FiCXML.WriteElementString("TaxTypeCode", TipoImp)
        FiCXML.WriteElementString("TaxRate", ChangeTOP(Tasa, 2))
        FiCXML.WriteStartElement("TaxableBase")
        FiCXML.WriteElementString("TotalAmount", ChangeTOP(CStr(Base), 2))
        FiCXML.WriteEndElement()
        FiCXML.WriteStartElement("TaxAmount")
        FiCXML.WriteElementString("TotalAmount", ChangeTOP(CStr(Cuota), 2))
        FiCXML.WriteEndElement()
        FiCXML.WriteEndElement() 'fin de Tax
    End Sub

    Public Sub CerrarDatos()
        ' All nine data handles are closed before the XML is finished.
        Albar.CloseDB()
        Apunt.CloseDB()
        Facec.CloseDB()
        Facap.CloseDB()
        Ges10.CloseDB()
        Artic.CloseDB()
        BancM.CloseDB()
        Banc2.CloseDB()
        Apob2.CloseDB()
        ' Errors are ignored while finishing the XML, so these statements also pass when no writer
        ' was created. WriteEndElement ends the root element that Cabecera started, and
        ' WriteEndDocument closes anything still open.
        On Error Resume Next
        FiCXML.WriteEndElement()
        FiCXML.WriteEndDocument()
        FiCXML.Close()
        On Error GoTo 0
    End Sub

    Public Sub GrabarLosDatosINI()
        Dim FicINI As New FicherosINI
        ' Saves the folder and the sign flag to the same per-company file that Carga_Datos_INI
        ' reads.
        FicINI.GrabaINI(Direc & "\" & "ElectronicInvoice" & CoMun & ".Ini", "ElectronicInvoice", "FolderXML", Lbl_Fold.Text)
        If Ch_ActivSiGN.Checked = True Then
            FicINI.GrabaINI(Direc & "\" & "ElectronicInvoice" & CoMun & ".Ini", "ElectronicInvoice", "ActivSign", "1")
        Else
            FicINI.GrabaINI(Direc & "\" & "ElectronicInvoice" & CoMun & ".Ini", "ElectronicInvoice", "ActivSign", "0")
        End If
    End Sub

    ''' <summary>
    ''' Loads IVADAT.CON, one tab-separated line per row of Dat_IVA. The table holds at most 21
    ''' lines of 11 fields. When the file is missing, the user is warned and the table stays empty.
    ''' </summary>
    Public Sub Carga_Datos_del_IVA()
        Dim FicheroIVA As String = Direc & "\IVADAT.CON"
        Dim Elemnt() As String
        Dim IPOSI As Integer = 0

        If Dir(FicheroIVA, FileAttribute.Normal) = "" Then
            MsgBox("Revise que tiene los tipos de impuestos actualizados", MsgBoxStyle.Information, "Información - Importante")
            Exit Sub
        End If

        Using FileRead As New StreamReader(FicheroIVA)
            Dim Temp As String = ""
            Do
                Temp = FileRead.ReadLine
                If Temp Is Nothing Then Exit Do
                ' Each line fills one row, starting at column 0; a line with fewer fields leaves
                ' the remaining columns of that row unset.
                Elemnt = Split(Temp, vbTab)
                Dim Icontrol As Integer = 0
                For Icontrol = 0 To UBound(Elemnt)
                    Dat_IVA(IPOSI, Icontrol) = Trim(Elemnt(Icontrol))
                Next Icontrol
                ' IPOSI counts every line, blank ones included. A blank line therefore becomes a
                ' row with a blank key, which ends the Dat_IVAM scan.
                IPOSI = IPOSI + 1
            Loop Until Temp Is Nothing
        End Using

        ' Setting cell (0, 10) switches Dat_IVAM to its key-and-date search. It is set only after
        ' a successful load, so with no file Dat_IVAM reads the empty table by position.
        Dat_IVA(0, 10) = "n"


    End Sub

    Public Function DatNumeric(ByVal Number_alfa As String) As Double
        Dim number_numerico As Double = 0

        On Error Resume Next
        number_numerico = 0
        ' The implicit String-to-Double conversion follows the current culture. Under On Error
        ' Resume Next, text that does not convert leaves 0, so callers get 0 rather than an error.
        number_numerico = Number_alfa

        Return number_numerico

    End Function

    Public Function ChangeTOP(ByVal number_alfa As String, Optional ByVal numDec As Integer = 0) As String
        Dim numPNum As String = ""
        Dim Temp1 As String = ""
        Dim templf2 As String = ""
        Dim R As Double = 0
        Dim agi As Integer = 0

        On Error Resume Next
        R = 0
        templf2 = number_alfa
        ' The round trip through Double normalises the text. A non-numeric input leaves R at 0,
        ' and the number is written back in the current culture's format before commas become
        ' dots.
        R = templf2
        templf2 = R
        templf2 = Replace(templf2, ",", ".")
        ' Whole numbers get ".00" appended, so the result always has a decimal point.
        If InStr(templf2, ".") = 0 Then
            templf2 = templf2 & ".00"
        End If

        ' With numDec set, the dot becomes a comma again, and the text is parsed and formatted as
        ' "###0." plus numDec zeros; the comma then turns back into a dot. Under a comma-decimal
        ' culture, "22,5" with numDec 2 gives "22.50", and 0.5 gives "0.50" because "###0" keeps
        ' one integer digit.
        If numDec > 0 Then
            For agi = 1 To numDec
                numPNum = numPNum & "0"
            Next agi
            templf2 = Replace(templf2, ".", ",")
            Temp1 = Format(DatNumeric(templf2), "###0." & numPNum)
            templf2 = Replace(Temp1, ",", ".")
        End If

        ChangeTOP = templf2

    End Function
    Public Function ChDES(ByVal DatALF As String, ByVal CanAnc As Integer) As String

        If (DatALF IsNot Nothing) Then
            ' The text is trimmed, padded with CanAnc spaces and cut, so the result is always
            ' exactly CanAnc characters long. ("abcdefg", 5) gives "abcde", and ("ab", 5) gives
            ' "ab" plus three spaces. Nothing becomes CanAnc spaces, and callers that want no
            ' padding trim the result.
            DatALF = DatALF.Trim + Space(CanAnc)
            If DatALF.Length > CanAnc Then
                DatALF = DatALF.Substring(0, CanAnc)
            End If
        Else
            DatALF = Space(CanAnc)
        End If

        Return DatALF
    End Function
    ''' <summary>
    ''' Looks up a tax key in Dat_IVA. Row 0 holds the file's first line and is not searched, and
    ''' the scan stops at the first row with a blank key. A row applies only when fechaimp falls
    ''' inside columns 5 and 6, both inclusive. A blank bound is open, and a blank fechaimp matches
    ''' any row. No matching row returns an empty string.
    ''' </summary>
    Public Function Dat_IVAM(ByVal valorfound As Integer, ByVal Posiva As Integer, Optional ByVal fechaimp As String = "") As Object
        Dim ItemDat As Integer = 0
        Dim F1_Desde, F1_hasta As String
        Dim fecha1_ok, fecha2_ok As Boolean

        If Trim(Dat_IVA(0, 10)) < " " Then
            ' With the marker cell blank, the key is used directly as a row number and Posiva as a
            ' column number, with no key or date check.
            Return Dat_IVA(Val(valorfound), Posiva)
        End If

        ' The scan is linear and returns the first row whose key and dates match, so where periods
        ' overlap the earlier row wins.
        For ItemDat = 1 To UBound(Dat_IVA)
            If Trim(Dat_IVA(ItemDat, 0)) < " " Then Exit For
            ' Keys are compared through Val, so " 3" and "03" both match key 3.
            If Val(Dat_IVA(ItemDat, 0)) = Val(valorfound.ToString.Trim) Then
                ' He encontrado el dato
                F1_Desde = Dat_IVA(ItemDat, 5)
                F1_hasta = Dat_IVA(ItemDat, 6)
                fecha1_ok = False
                fecha2_ok = False
                If Trim(fechaimp) < " " Then
                    fecha1_ok = True
                    fecha2_ok = True
                Else
                    If Trim(F1_Desde) > " " Then
                        ' Dates are compared as the strings CFechaDos returns. For "dd/mm/yy"
                        ' input that string is yymmdd, so string order follows date order within
                        ' one century, and both bounds are inclusive.
                        If CFechaDos(fechaimp, False, False) >= CFechaDos(F1_Desde, False, False) Then
                            fecha1_ok = True
                        Else
                            fecha1_ok = False
                        End If
                    Else
                        fecha1_ok = True
                    End If

                    If Trim(F1_hasta) > " " Then
                        If CFechaDos(fechaimp, False, False) <= CFechaDos(F1_hasta, False, False) Then
                            fecha2_ok = True
                        Else
                            fecha2_ok = False
                        End If
                    Else
                        fecha2_ok = True
                    End If
                End If

                If fecha1_ok And fecha2_ok Then
                    Select Case Posiva
                        Case 0
                            ' Posiva 0 returns the key itself, or column 7 when that column holds
                            ' a positive number.
                            Dat_IVAM = Trim(Dat_IVA(ItemDat, 0))
                            If Val(Dat_IVA(ItemDat, 7)) > 0 Then ' Han llegado datos referente a la clave de iva en andalucia.
                                Dat_IVAM = Trim(Dat_IVA(ItemDat, 7))
                            End If
                            Exit Function


                        Case 1
                            ' Posiva 1 to 3 map to columns 1, 3 and 4, and Posiva 4 reads column
                            ' 2. Any other Posiva matches no case, so the scan goes on and ends
                            ' with an empty string.
                            Dat_IVAM = Trim(Dat_IVA(ItemDat, 1))
                            Exit Function
                        Case 2
                            Dat_IVAM = Trim(Dat_IVA(ItemDat, 3))
                            Exit Function
                        Case 3
                            Dat_IVAM = Trim(Dat_IVA(ItemDat, 4))
                            Exit Function
                        Case 4
                            If LCase(Dat_IVA(ItemDat, 2)) = "iva" Then
                                Dat_IVAM = "1"
                            Else
                                Dat_IVAM = "0"
                            End If
                            Exit Function
                    End Select
                End If
            End If
        Next ItemDat

        Return ""

    End Function
    Public Function CFechaDos(ByVal fh As String, Optional ByVal longDate As Boolean = False, Optional ByVal DateInSpanish As Boolean = False) As String
        Dim Fecha_Calculada As String
        Dim Separador As String = "/"
        ' The input length picks the layout. Eight characters "dd/mm/yy" become "yymmdd"; seven
        ' characters "d/mm/yy" become "yymm0d", which sorts with the eight-character form.
        Select Case Len(fh)

            ' Ten characters "dd/mm/yyyy" keep only the last two year digits: "mm/dd/yy" by
            ' default, or "dd/mm/yy" when DateInSpanish is set.
            Case 10
                If DateInSpanish Then
                    Fecha_Calculada = Mid(fh, 1, 2) & Separador & Mid(fh, 4, 2) & "/" & Strings.Right(fh, 2)
                Else
                    Fecha_Calculada = Mid(fh, 4, 2) & Separador & Mid(fh, 1, 2) & "/" & Strings.Right(fh, 2)
                End If
            Case 9
                ' Nine characters take two digits from positions 7-8 of today's date as text, so
                ' the result depends on the current culture's date format.
                Fecha_Calculada = Mid(fh, 4, 2) & Separador & Mid(fh, 1, 2) & "/" & Mid(Date.Now.Date, 7, 2) & Mid(fh, 7, 2)
            Case 8
                Fecha_Calculada = Strings.Right(fh, 2) & Mid(fh, 4, 2) & Strings.Left(fh, 2)
            Case 7
                Fecha_Calculada = Strings.Right(fh, 2) & Mid(fh, 3, 2) & "0" & Strings.Left(fh, 1)
            ' Six characters "yymmdd" become "dd/mm/yy". With longDate they become "dd/mm/20yy",
            ' which replaces the other six-character results; six blanks give an empty string.
            Case 6
                If Asc(Strings.Left(fh, 1)) > 64 Then
                    Fecha_Calculada = Strings.Right(fh, 2) & Separador & Mid(fh, 3, 2) & Separador & Chr(Asc(Strings.Left(fh, 1)) - 17) & Mid(fh, 2, 1)
                Else
                    If Trim(fh) = "" Then
                        Fecha_Calculada = ""
                    Else
                        Fecha_Calculada = Strings.Right(fh, 2) & Separador & Mid(fh, 3, 2) & Separador & Strings.Left(fh, 2)
                    End If
                End If
                If longDate = True Then
                    Fecha_Calculada = Strings.Right(fh, 2) & Separador & Mid(fh, 3, 2) & Separador & "20" & Strings.Left(fh, 2)
                End If
            Case Else
                ' Any other length, including empty, gives six spaces; Dat_IVAM calls this only
                ' for non-blank dates.
                Fecha_Calculada = Space(6)
        End Select
        Return Fecha_Calculada
    End Function

    Private Sub Principal_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If IBegin = False Then Exit Sub

        IBegin = False
        ' Parsing must come before the worker starts, because AbrirDatos reads FacturaToXML and
        ' TipoFactura.
        Call CargaTextCommand()
        Lbl_Espera.Visible = True
        Lbl_Espera.Refresh()
        ' AbrirDatos runs off the UI thread, and BackP0_RunWorkerCompleted fills the labels when
        ' it ends.
        BackP0.RunWorkerAsync()

    End Sub

    Private Sub Bot_Cancelar_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub Lbl_DaTF_Click(sender As Object, e As EventArgs) Handles Lbl_DaTF.Click

    End Sub

    Private Sub BotSalir_Click(sender As Object, e As EventArgs) Handles BotSalir.Click
        Me.Close()
    End Sub

    Private Sub Principal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Escape)
                Me.Close()
        End Select
    End Sub

    Private Sub Principal_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The settings are loaded before IBegin is set, so the first Activated event finds the
        ' folder and the sign flag already in place.
        Call Configuracion_General()
        IBegin = True
    End Sub

    Private Sub Bot_FolderXML_Click(sender As Object, e As EventArgs) Handles Bot_FolderXML.Click
        Dim folderDiag As New FolderBrowserDialog
        folderDiag.ShowDialog()

        ' The chosen folder is stored in the INI by GrabarLosDatosINI when the document is next
        ' accepted.
        Lbl_Fold.Text = folderDiag.SelectedPath
    End Sub

    ''' <summary>
    ''' End terminates the whole program at once.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        End
    End Sub

    Private Sub Bot_Aceptar_Click(sender As Object, e As EventArgs) Handles Bot_Aceptar.Click
        Dim SiFirmadoCorrecto As Boolean = False

        ' TheEnd stays -1 when AbrirDatos found the company configuration incomplete, which blocks
        ' generation.
        If TheEnd = -1 Then Exit Sub
        ' Settings are saved before generation, so they are kept even if Procesando stops.
        Call GrabarLosDatosINI()

        Call Procesando()

        ' A step that stopped resets TheEnd to 0, so the user can correct the input and accept
        ' again.
        If TheEnd = -1 Then
            TheEnd = 0
        Else
            If Ch_ActivSiGN.Checked = True Then
                ' Signing starts only when it is switched on, a file name and a password are set,
                ' and the file exists. Dir returns an empty string for a missing file, which VB
                ' treats as equal to Nothing.
                If NameFicheroFB2.Trim > " " And PassWordFB2.Trim > " " Then
                    If Dir(NameFicheroFB2, FileAttribute.Archive) <> Nothing Then
                        'Aquí procedemos a realizar la firma del documento y la salida de transporte
                        SiFirmadoCorrecto = True

                        Ico_Tiempo.Visible = True
                        ' SiFirmadoCorrecto only records that signing was started;
                        ' BackP1_RunWorkerCompleted reports how it ended.
                        BackP1.RunWorkerAsync()
                    End If
                End If
            End If
            If SiFirmadoCorrecto = False And Ch_ActivSiGN.Checked = True Then MsgBox("Imposible realizar la firma al documento. " & vbCrLf & "Compruebe su configuración" & vbCrLf & "Revise el fichero de la firma y si la contraseña está aplicada", MsgBoxStyle.Critical)

            If SiFirmadoCorrecto = False And Ch_ActivSiGN.Checked = False Then MsgBox("Se ha generado el fichero correctamente con formato XML , SIN FIRMAR", MsgBoxStyle.Information, "Nota")

            ' The reload runs right after BackP1 is started, not after signing has ended.
            Call AbrirDatos(True)
        End If
    End Sub

    Private Sub Cl_NameXML_GotFocus(sender As Object, e As EventArgs) Handles Cl_NameXML.GotFocus
        ' Selecting all the text lets a typed name replace the suggested one.
        Cl_NameXML.SelectionStart = 0
        Cl_NameXML.SelectionLength = Len(Cl_NameXML.Text)

    End Sub

    Private Sub Ch_ActivSiGN_CheckedChanged(sender As Object, e As EventArgs) Handles Ch_ActivSiGN.CheckedChanged
        Call TestGoodFirma()
    End Sub
    Public Sub TestGoodFirma()

        ' The warning shows only while signing is on and the file name or the password is blank.
        ' Configuracion_General, the check box and the signing dialog all re-run this check.
        If Ch_ActivSiGN.Checked = True Then
            If NameFicheroFB2.Trim < " " Or PassWordFB2.Trim < " " Then
                lbl_AtencionSinFirma.Visible = True
            Else
                lbl_AtencionSinFirma.Visible = False

            End If
        Else
            lbl_AtencionSinFirma.Visible = False
        End If
    End Sub

    Private Sub Bot_FACe_Click(sender As Object, e As EventArgs) Handles Bot_FACe.Click
        Dim frDatFace As New Fr_DatosFACE
        frDatFace.ShowDialog()
        frDatFace = Nothing
        ' The FACe label is refreshed after the dialog closes, so it shows any codes changed
        ' there.
        Call CargaDatosFACE()
    End Sub

    Private Sub BackP1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackP1.DoWork
        ' This runs on the worker thread; an exception here reaches RunWorkerCompleted as e.Error.
        FirmarConJAVA.FirmaXML()
    End Sub

    Private Sub BackP1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackP1.RunWorkerCompleted
        ' Once signing completes, the unsigned XML is deleted and the program ends. When signing
        ' failed, the unsigned XML stays and the program goes on.
        If e.Error IsNot Nothing Then Ico_Tiempo.Visible = False : MsgBox("Imposible realizar la firma al documento. " & vbCrLf & e.Error.Message, MsgBoxStyle.Critical) : Exit Sub
        File.Delete(NameFacturaE)
        Ico_Tiempo.Visible = False
        MsgBox("Firma realizada con Exito", MsgBoxStyle.Information)
        End
    End Sub

    Private Sub BackP0_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackP0.DoWork
        ' An exception thrown in AbrirDatos is caught by the worker and passed to
        ' RunWorkerCompleted as e.Error.
        Call AbrirDatos()
    End Sub

    Private Sub BackP0_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackP0.RunWorkerCompleted
        Lbl_Espera.Visible = False
        ' A failed load blocks generation, as an incomplete company configuration does.
        If e.Error IsNot Nothing Then MsgBox(e.Error.Message, MsgBoxStyle.Critical) : TheEnd = -1 : Exit Sub
        ' The labels are filled only after a successful load, from the records AbrirDatos left
        ' filtered.
        Call CargaDatosFRA()
        Cl_NameXML.Focus()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Ico_Tiempo.Visible = True
        BackP0.RunWorkerAsync()
    End Sub

    Private Sub Bot_Endosar_Click(sender As Object, e As EventArgs) Handles Bot_Endosar.Click
        Dim FrmEndo As New FrEndosar
        ' Nothing is refreshed after this dialog; Cabecera reads EntidadToEndosar when the file is
        ' generated.
        FrmEndo.ShowDialog()
        FrmEndo = Nothing

    End Sub

    Private Sub Bot_FechaPago_Click(sender As Object, e As EventArgs) Handles Bot_FechaPago.Click
        Dim Fr_FrCob As New Fr_FechaCobro
        Fr_FrCob.ShowDialog()
        Fr_FrCob = Nothing
        ' The label shows FechaDiaPagos as it stands once the dialog is closed; Detalles writes
        ' the payment block from the same value.
        Lbl_DatosFechaPago.Text = FechaDiaPagos
    End Sub

    Private Sub Bot_ConfFirma_Click(sender As Object, e As EventArgs) Handles Bot_ConfFirma.Click
        Dim FrmConfg As New Fr_ConfigFirma
        FrmConfg.ShowDialog()
        FrmConfg = Nothing
        ' The signing warning is re-checked after the dialog against NameFicheroFB2 and
        ' PassWordFB2 as they stand then.
        TestGoodFirma()
    End Sub
End Class
