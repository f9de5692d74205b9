<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Principal
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Principal))
        Me.Lbl = New System.Windows.Forms.Label()
        Me.BotSalir = New System.Windows.Forms.Button()
        Me.Bot_Aceptar = New System.Windows.Forms.Button()
        Me.Ch_ActivSiGN = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Cl_NameXML = New System.Windows.Forms.TextBox()
        Me.Bot_FolderXML = New System.Windows.Forms.Button()
        Me.Lbl_DaTF = New System.Windows.Forms.Label()
        Me.Lbl_Fold = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lbl_AtencionSinFirma = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Bot_FACe = New System.Windows.Forms.Button()
        Me.lbllineadatos = New System.Windows.Forms.Label()
        Me.BackP1 = New System.ComponentModel.BackgroundWorker()
        Me.Ico_Tiempo = New System.Windows.Forms.PictureBox()
        Me.BackP0 = New System.ComponentModel.BackgroundWorker()
        Me.Lbl_Espera = New System.Windows.Forms.Label()
        Me.Bot_Endosar = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Lbl_DatosFACE = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Bot_FechaPago = New System.Windows.Forms.Button()
        Me.Lbl_DatosFechaPago = New System.Windows.Forms.Label()
        Me.Bot_ConfFirma = New System.Windows.Forms.Button()
        CType(Me.Ico_Tiempo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lbl
        '
        Me.Lbl.AutoSize = True
        Me.Lbl.BackColor = System.Drawing.Color.Transparent
        Me.Lbl.Font = New System.Drawing.Font("Segoe UI Light", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl.ForeColor = System.Drawing.Color.SteelBlue
        Me.Lbl.Location = New System.Drawing.Point(137, 26)
        Me.Lbl.Name = "Lbl"
        Me.Lbl.Size = New System.Drawing.Size(384, 50)
        Me.Lbl.TabIndex = 2
        Me.Lbl.Text = "Facturación Electrónica "
        '
        'BotSalir
        '
        Me.BotSalir.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BotSalir.FlatAppearance.BorderSize = 0
        Me.BotSalir.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BotSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BotSalir.Font = New System.Drawing.Font("Arial Narrow", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BotSalir.ForeColor = System.Drawing.Color.Gray
        Me.BotSalir.Location = New System.Drawing.Point(735, 5)
        Me.BotSalir.Name = "BotSalir"
        Me.BotSalir.Size = New System.Drawing.Size(23, 29)
        Me.BotSalir.TabIndex = 54
        Me.BotSalir.Text = "X"
        Me.BotSalir.UseVisualStyleBackColor = True
        '
        'Bot_Aceptar
        '
        Me.Bot_Aceptar.BackColor = System.Drawing.Color.Transparent
        Me.Bot_Aceptar.FlatAppearance.BorderColor = System.Drawing.Color.CornflowerBlue
        Me.Bot_Aceptar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.Bot_Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_Aceptar.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_Aceptar.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Bot_Aceptar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_Aceptar.Location = New System.Drawing.Point(32, 420)
        Me.Bot_Aceptar.Name = "Bot_Aceptar"
        Me.Bot_Aceptar.Size = New System.Drawing.Size(566, 40)
        Me.Bot_Aceptar.TabIndex = 55
        Me.Bot_Aceptar.Text = "ACEPTAR"
        Me.Bot_Aceptar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_Aceptar.UseVisualStyleBackColor = False
        '
        'Ch_ActivSiGN
        '
        Me.Ch_ActivSiGN.AutoSize = True
        Me.Ch_ActivSiGN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Ch_ActivSiGN.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ch_ActivSiGN.ForeColor = System.Drawing.Color.Black
        Me.Ch_ActivSiGN.Location = New System.Drawing.Point(32, 101)
        Me.Ch_ActivSiGN.Name = "Ch_ActivSiGN"
        Me.Ch_ActivSiGN.Size = New System.Drawing.Size(154, 22)
        Me.Ch_ActivSiGN.TabIndex = 57
        Me.Ch_ActivSiGN.Text = "Activar Firma Digital"
        Me.Ch_ActivSiGN.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(29, 214)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(245, 18)
        Me.Label2.TabIndex = 64
        Me.Label2.Text = "Carpeta para almacenar documento"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DimGray
        Me.Label8.Location = New System.Drawing.Point(29, 360)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(109, 17)
        Me.Label8.TabIndex = 68
        Me.Label8.Text = "Nombre Fichero"
        '
        'Cl_NameXML
        '
        Me.Cl_NameXML.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.Cl_NameXML.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Cl_NameXML.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cl_NameXML.Location = New System.Drawing.Point(32, 380)
        Me.Cl_NameXML.Name = "Cl_NameXML"
        Me.Cl_NameXML.Size = New System.Drawing.Size(410, 15)
        Me.Cl_NameXML.TabIndex = 66
        '
        'Bot_FolderXML
        '
        Me.Bot_FolderXML.BackColor = System.Drawing.Color.Silver
        Me.Bot_FolderXML.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_FolderXML.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_FolderXML.ForeColor = System.Drawing.Color.White
        Me.Bot_FolderXML.Location = New System.Drawing.Point(271, 214)
        Me.Bot_FolderXML.Name = "Bot_FolderXML"
        Me.Bot_FolderXML.Size = New System.Drawing.Size(20, 22)
        Me.Bot_FolderXML.TabIndex = 70
        Me.Bot_FolderXML.Text = "?"
        Me.Bot_FolderXML.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_FolderXML.UseVisualStyleBackColor = False
        '
        'Lbl_DaTF
        '
        Me.Lbl_DaTF.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_DaTF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Lbl_DaTF.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_DaTF.ForeColor = System.Drawing.Color.Black
        Me.Lbl_DaTF.Location = New System.Drawing.Point(466, 112)
        Me.Lbl_DaTF.Name = "Lbl_DaTF"
        Me.Lbl_DaTF.Size = New System.Drawing.Size(268, 106)
        Me.Lbl_DaTF.TabIndex = 71
        Me.Lbl_DaTF.Text = "Codigo - Nombre del cliente"
        '
        'Lbl_Fold
        '
        Me.Lbl_Fold.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Fold.Location = New System.Drawing.Point(39, 235)
        Me.Lbl_Fold.Name = "Lbl_Fold"
        Me.Lbl_Fold.Size = New System.Drawing.Size(226, 108)
        Me.Lbl_Fold.TabIndex = 73
        Me.Lbl_Fold.Text = "Carpeta"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.DimGray
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Silver
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.Location = New System.Drawing.Point(612, 420)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(146, 40)
        Me.Button1.TabIndex = 74
        Me.Button1.Text = "CANCELAR"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.UseVisualStyleBackColor = False
        '
        'lbl_AtencionSinFirma
        '
        Me.lbl_AtencionSinFirma.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AtencionSinFirma.ForeColor = System.Drawing.Color.LightCoral
        Me.lbl_AtencionSinFirma.Location = New System.Drawing.Point(51, 126)
        Me.lbl_AtencionSinFirma.Name = "lbl_AtencionSinFirma"
        Me.lbl_AtencionSinFirma.Size = New System.Drawing.Size(223, 58)
        Me.lbl_AtencionSinFirma.TabIndex = 79
        Me.lbl_AtencionSinFirma.Text = "Atención. Firma sin configurar. Vaya a configurar y escoja el fichero y aplique l" &
    "a clave para la firma"
        Me.lbl_AtencionSinFirma.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(466, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 18)
        Me.Label3.TabIndex = 81
        Me.Label3.Text = "Datos del Documento"
        '
        'Bot_FACe
        '
        Me.Bot_FACe.BackColor = System.Drawing.Color.Gainsboro
        Me.Bot_FACe.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Bot_FACe.FlatAppearance.BorderSize = 0
        Me.Bot_FACe.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Bot_FACe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_FACe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_FACe.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Bot_FACe.Location = New System.Drawing.Point(670, 235)
        Me.Bot_FACe.Name = "Bot_FACe"
        Me.Bot_FACe.Size = New System.Drawing.Size(64, 20)
        Me.Bot_FACe.TabIndex = 83
        Me.Bot_FACe.Text = "Modificar"
        Me.Bot_FACe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bot_FACe.UseVisualStyleBackColor = False
        '
        'lbllineadatos
        '
        Me.lbllineadatos.BackColor = System.Drawing.Color.Transparent
        Me.lbllineadatos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbllineadatos.Location = New System.Drawing.Point(453, 76)
        Me.lbllineadatos.Name = "lbllineadatos"
        Me.lbllineadatos.Size = New System.Drawing.Size(305, 319)
        Me.lbllineadatos.TabIndex = 84
        '
        'BackP1
        '
        Me.BackP1.WorkerSupportsCancellation = True
        '
        'Ico_Tiempo
        '
        Me.Ico_Tiempo.Image = CType(resources.GetObject("Ico_Tiempo.Image"), System.Drawing.Image)
        Me.Ico_Tiempo.Location = New System.Drawing.Point(308, 235)
        Me.Ico_Tiempo.Name = "Ico_Tiempo"
        Me.Ico_Tiempo.Size = New System.Drawing.Size(134, 135)
        Me.Ico_Tiempo.TabIndex = 85
        Me.Ico_Tiempo.TabStop = False
        Me.Ico_Tiempo.Visible = False
        '
        'BackP0
        '
        Me.BackP0.WorkerSupportsCancellation = True
        '
        'Lbl_Espera
        '
        Me.Lbl_Espera.AutoSize = True
        Me.Lbl_Espera.BackColor = System.Drawing.Color.Gainsboro
        Me.Lbl_Espera.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Espera.ForeColor = System.Drawing.Color.SteelBlue
        Me.Lbl_Espera.Location = New System.Drawing.Point(217, 5)
        Me.Lbl_Espera.Name = "Lbl_Espera"
        Me.Lbl_Espera.Size = New System.Drawing.Size(225, 21)
        Me.Lbl_Espera.TabIndex = 86
        Me.Lbl_Espera.Text = "Cargando Documento. Espere..."
        Me.Lbl_Espera.Visible = False
        '
        'Bot_Endosar
        '
        Me.Bot_Endosar.BackColor = System.Drawing.Color.Gainsboro
        Me.Bot_Endosar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Bot_Endosar.FlatAppearance.BorderSize = 0
        Me.Bot_Endosar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Bot_Endosar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_Endosar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_Endosar.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Bot_Endosar.Location = New System.Drawing.Point(670, 89)
        Me.Bot_Endosar.Name = "Bot_Endosar"
        Me.Bot_Endosar.Size = New System.Drawing.Size(64, 20)
        Me.Bot_Endosar.TabIndex = 87
        Me.Bot_Endosar.Text = "Endosar"
        Me.Bot_Endosar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bot_Endosar.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DimGray
        Me.Label5.Location = New System.Drawing.Point(463, 235)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(204, 18)
        Me.Label5.TabIndex = 89
        Me.Label5.Text = "FACE (Organismos Públicos)"
        '
        'Lbl_DatosFACE
        '
        Me.Lbl_DatosFACE.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_DatosFACE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Lbl_DatosFACE.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_DatosFACE.ForeColor = System.Drawing.Color.Black
        Me.Lbl_DatosFACE.Location = New System.Drawing.Point(462, 258)
        Me.Lbl_DatosFACE.Name = "Lbl_DatosFACE"
        Me.Lbl_DatosFACE.Size = New System.Drawing.Size(272, 60)
        Me.Lbl_DatosFACE.TabIndex = 88
        Me.Lbl_DatosFACE.Text = "Datos - FACE"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(463, 325)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(148, 18)
        Me.Label1.TabIndex = 90
        Me.Label1.Text = "Especial Fecha Pago"
        '
        'Bot_FechaPago
        '
        Me.Bot_FechaPago.BackColor = System.Drawing.Color.Gainsboro
        Me.Bot_FechaPago.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Bot_FechaPago.FlatAppearance.BorderSize = 0
        Me.Bot_FechaPago.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Bot_FechaPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_FechaPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_FechaPago.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Bot_FechaPago.Location = New System.Drawing.Point(670, 325)
        Me.Bot_FechaPago.Name = "Bot_FechaPago"
        Me.Bot_FechaPago.Size = New System.Drawing.Size(64, 19)
        Me.Bot_FechaPago.TabIndex = 91
        Me.Bot_FechaPago.Text = "Modificar"
        Me.Bot_FechaPago.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bot_FechaPago.UseVisualStyleBackColor = False
        '
        'Lbl_DatosFechaPago
        '
        Me.Lbl_DatosFechaPago.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_DatosFechaPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Lbl_DatosFechaPago.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_DatosFechaPago.ForeColor = System.Drawing.Color.Black
        Me.Lbl_DatosFechaPago.Location = New System.Drawing.Point(463, 348)
        Me.Lbl_DatosFechaPago.Name = "Lbl_DatosFechaPago"
        Me.Lbl_DatosFechaPago.Size = New System.Drawing.Size(269, 36)
        Me.Lbl_DatosFechaPago.TabIndex = 92
        Me.Lbl_DatosFechaPago.Text = "Fecha Cobro- Sólo para Cobros concertados"
        '
        'Bot_ConfFirma
        '
        Me.Bot_ConfFirma.BackColor = System.Drawing.Color.Gainsboro
        Me.Bot_ConfFirma.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Bot_ConfFirma.FlatAppearance.BorderSize = 0
        Me.Bot_ConfFirma.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Bot_ConfFirma.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_ConfFirma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_ConfFirma.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Bot_ConfFirma.Location = New System.Drawing.Point(183, 103)
        Me.Bot_ConfFirma.Name = "Bot_ConfFirma"
        Me.Bot_ConfFirma.Size = New System.Drawing.Size(64, 20)
        Me.Bot_ConfFirma.TabIndex = 93
        Me.Bot_ConfFirma.Text = "Configurar"
        Me.Bot_ConfFirma.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Bot_ConfFirma.UseVisualStyleBackColor = False
        '
        'Principal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(776, 491)
        Me.Controls.Add(Me.Bot_ConfFirma)
        Me.Controls.Add(Me.Lbl_DatosFechaPago)
        Me.Controls.Add(Me.Bot_FechaPago)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Lbl_DatosFACE)
        Me.Controls.Add(Me.Bot_Endosar)
        Me.Controls.Add(Me.Lbl_Espera)
        Me.Controls.Add(Me.Ico_Tiempo)
        Me.Controls.Add(Me.Bot_FACe)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lbl_AtencionSinFirma)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Lbl_Fold)
        Me.Controls.Add(Me.Lbl_DaTF)
        Me.Controls.Add(Me.Bot_FolderXML)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Cl_NameXML)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Ch_ActivSiGN)
        Me.Controls.Add(Me.Bot_Aceptar)
        Me.Controls.Add(Me.BotSalir)
        Me.Controls.Add(Me.Lbl)
        Me.Controls.Add(Me.lbllineadatos)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "Principal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Factura Eléctronica FacturaE"
        CType(Me.Ico_Tiempo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl As Label
    Friend WithEvents BotSalir As Button
    Friend WithEvents Bot_Aceptar As Button
    Friend WithEvents Ch_ActivSiGN As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Cl_NameXML As TextBox
    Friend WithEvents Bot_FolderXML As Button
    Friend WithEvents Lbl_DaTF As Label
    Friend WithEvents Lbl_Fold As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents lbl_AtencionSinFirma As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Bot_FACe As Button
    Friend WithEvents lbllineadatos As Label
    Friend WithEvents BackP1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Ico_Tiempo As PictureBox
    Friend WithEvents BackP0 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Lbl_Espera As Label
    Friend WithEvents Bot_Endosar As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Lbl_DatosFACE As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Bot_FechaPago As Button
    Friend WithEvents Lbl_DatosFechaPago As Label
    Friend WithEvents Bot_ConfFirma As Button
End Class
