<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fr_DatosFACE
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
        Me.Bot_Cancelar = New System.Windows.Forms.Button()
        Me.Bot_Aceptar = New System.Windows.Forms.Button()
        Me.Cl_OrganoGestor = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cl_OficinaContable = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Bot_FicheroFB = New System.Windows.Forms.Button()
        Me.Lbl = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cl_UnidadTramitadora = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TextBox_04 = New System.Windows.Forms.TextBox()
        Me.TextBox_06 = New System.Windows.Forms.TextBox()
        Me.TextBox_07 = New System.Windows.Forms.TextBox()
        Me.TextBox_05 = New System.Windows.Forms.TextBox()
        Me.Label_04 = New System.Windows.Forms.Label()
        Me.Label_06 = New System.Windows.Forms.Label()
        Me.Label_07 = New System.Windows.Forms.Label()
        Me.Label_05 = New System.Windows.Forms.Label()
        Me.opt_DirOC = New System.Windows.Forms.RadioButton()
        Me.Opt_DirOG = New System.Windows.Forms.RadioButton()
        Me.Opt_DirUT = New System.Windows.Forms.RadioButton()
        Me.Label_01 = New System.Windows.Forms.Label()
        Me.TextBox_01 = New System.Windows.Forms.TextBox()
        Me.Label_02 = New System.Windows.Forms.Label()
        Me.TextBox_02 = New System.Windows.Forms.TextBox()
        Me.Label_03 = New System.Windows.Forms.Label()
        Me.TextBox_03 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Bot_Cancelar
        '
        Me.Bot_Cancelar.BackColor = System.Drawing.Color.DarkGray
        Me.Bot_Cancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Bot_Cancelar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.DimGray
        Me.Bot_Cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_Cancelar.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_Cancelar.ForeColor = System.Drawing.Color.White
        Me.Bot_Cancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_Cancelar.Location = New System.Drawing.Point(158, 321)
        Me.Bot_Cancelar.Name = "Bot_Cancelar"
        Me.Bot_Cancelar.Size = New System.Drawing.Size(128, 40)
        Me.Bot_Cancelar.TabIndex = 92
        Me.Bot_Cancelar.Text = "CANCELAR"
        Me.Bot_Cancelar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_Cancelar.UseVisualStyleBackColor = False
        '
        'Bot_Aceptar
        '
        Me.Bot_Aceptar.BackColor = System.Drawing.Color.SteelBlue
        Me.Bot_Aceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Bot_Aceptar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.CornflowerBlue
        Me.Bot_Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_Aceptar.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_Aceptar.ForeColor = System.Drawing.Color.White
        Me.Bot_Aceptar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_Aceptar.Location = New System.Drawing.Point(10, 321)
        Me.Bot_Aceptar.Name = "Bot_Aceptar"
        Me.Bot_Aceptar.Size = New System.Drawing.Size(130, 40)
        Me.Bot_Aceptar.TabIndex = 91
        Me.Bot_Aceptar.Text = "ACEPTAR"
        Me.Bot_Aceptar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_Aceptar.UseVisualStyleBackColor = False
        '
        'Cl_OrganoGestor
        '
        Me.Cl_OrganoGestor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.Cl_OrganoGestor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Cl_OrganoGestor.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cl_OrganoGestor.Location = New System.Drawing.Point(43, 165)
        Me.Cl_OrganoGestor.Name = "Cl_OrganoGestor"
        Me.Cl_OrganoGestor.Size = New System.Drawing.Size(166, 16)
        Me.Cl_OrganoGestor.TabIndex = 90
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Location = New System.Drawing.Point(40, 149)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 89
        Me.Label3.Text = "Órgano Gestor"
        '
        'Cl_OficinaContable
        '
        Me.Cl_OficinaContable.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.Cl_OficinaContable.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Cl_OficinaContable.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cl_OficinaContable.Location = New System.Drawing.Point(40, 102)
        Me.Cl_OficinaContable.Name = "Cl_OficinaContable"
        Me.Cl_OficinaContable.Size = New System.Drawing.Size(169, 16)
        Me.Cl_OficinaContable.TabIndex = 88
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(37, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 87
        Me.Label1.Text = "Oficina Contable"
        '
        'Bot_FicheroFB
        '
        Me.Bot_FicheroFB.BackColor = System.Drawing.Color.Silver
        Me.Bot_FicheroFB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_FicheroFB.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_FicheroFB.ForeColor = System.Drawing.Color.White
        Me.Bot_FicheroFB.Location = New System.Drawing.Point(214, 98)
        Me.Bot_FicheroFB.Name = "Bot_FicheroFB"
        Me.Bot_FicheroFB.Size = New System.Drawing.Size(20, 22)
        Me.Bot_FicheroFB.TabIndex = 86
        Me.Bot_FicheroFB.Text = "?"
        Me.Bot_FicheroFB.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_FicheroFB.UseVisualStyleBackColor = False
        '
        'Lbl
        '
        Me.Lbl.AutoSize = True
        Me.Lbl.Font = New System.Drawing.Font("Segoe UI Light", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl.ForeColor = System.Drawing.Color.DimGray
        Me.Lbl.Location = New System.Drawing.Point(31, 18)
        Me.Lbl.Name = "Lbl"
        Me.Lbl.Size = New System.Drawing.Size(198, 50)
        Me.Lbl.TabIndex = 85
        Me.Lbl.Text = "Datos FACe"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(40, 204)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.TabIndex = 93
        Me.Label2.Text = "Unidad Tramitadora"
        '
        'Cl_UnidadTramitadora
        '
        Me.Cl_UnidadTramitadora.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.Cl_UnidadTramitadora.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Cl_UnidadTramitadora.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cl_UnidadTramitadora.Location = New System.Drawing.Point(43, 220)
        Me.Cl_UnidadTramitadora.Name = "Cl_UnidadTramitadora"
        Me.Cl_UnidadTramitadora.Size = New System.Drawing.Size(166, 16)
        Me.Cl_UnidadTramitadora.TabIndex = 94
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Location = New System.Drawing.Point(214, 161)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(20, 22)
        Me.Button2.TabIndex = 95
        Me.Button2.Text = "?"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Location = New System.Drawing.Point(215, 214)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(20, 22)
        Me.Button3.TabIndex = 96
        Me.Button3.Text = "?"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button3.UseVisualStyleBackColor = False
        '
        'TextBox_04
        '
        Me.TextBox_04.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.TextBox_04.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_04.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_04.Location = New System.Drawing.Point(299, 144)
        Me.TextBox_04.Name = "TextBox_04"
        Me.TextBox_04.Size = New System.Drawing.Size(428, 16)
        Me.TextBox_04.TabIndex = 100
        '
        'TextBox_06
        '
        Me.TextBox_06.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.TextBox_06.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_06.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_06.Location = New System.Drawing.Point(299, 186)
        Me.TextBox_06.Name = "TextBox_06"
        Me.TextBox_06.Size = New System.Drawing.Size(242, 16)
        Me.TextBox_06.TabIndex = 101
        '
        'TextBox_07
        '
        Me.TextBox_07.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.TextBox_07.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_07.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_07.Location = New System.Drawing.Point(299, 208)
        Me.TextBox_07.Name = "TextBox_07"
        Me.TextBox_07.Size = New System.Drawing.Size(242, 16)
        Me.TextBox_07.TabIndex = 102
        '
        'TextBox_05
        '
        Me.TextBox_05.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.TextBox_05.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_05.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_05.Location = New System.Drawing.Point(299, 166)
        Me.TextBox_05.Name = "TextBox_05"
        Me.TextBox_05.Size = New System.Drawing.Size(71, 16)
        Me.TextBox_05.TabIndex = 103
        '
        'Label_04
        '
        Me.Label_04.AutoSize = True
        Me.Label_04.BackColor = System.Drawing.Color.White
        Me.Label_04.ForeColor = System.Drawing.Color.Silver
        Me.Label_04.Location = New System.Drawing.Point(304, 146)
        Me.Label_04.Name = "Label_04"
        Me.Label_04.Size = New System.Drawing.Size(52, 13)
        Me.Label_04.TabIndex = 106
        Me.Label_04.Text = "Dirección"
        '
        'Label_06
        '
        Me.Label_06.AutoSize = True
        Me.Label_06.BackColor = System.Drawing.Color.White
        Me.Label_06.ForeColor = System.Drawing.Color.Silver
        Me.Label_06.Location = New System.Drawing.Point(305, 189)
        Me.Label_06.Name = "Label_06"
        Me.Label_06.Size = New System.Drawing.Size(54, 13)
        Me.Label_06.TabIndex = 107
        Me.Label_06.Text = "Población"
        '
        'Label_07
        '
        Me.Label_07.AutoSize = True
        Me.Label_07.BackColor = System.Drawing.Color.White
        Me.Label_07.ForeColor = System.Drawing.Color.Silver
        Me.Label_07.Location = New System.Drawing.Point(305, 208)
        Me.Label_07.Name = "Label_07"
        Me.Label_07.Size = New System.Drawing.Size(51, 13)
        Me.Label_07.TabIndex = 108
        Me.Label_07.Text = "Provincia"
        '
        'Label_05
        '
        Me.Label_05.AutoSize = True
        Me.Label_05.BackColor = System.Drawing.Color.White
        Me.Label_05.ForeColor = System.Drawing.Color.Silver
        Me.Label_05.Location = New System.Drawing.Point(304, 166)
        Me.Label_05.Name = "Label_05"
        Me.Label_05.Size = New System.Drawing.Size(46, 13)
        Me.Label_05.TabIndex = 109
        Me.Label_05.Text = "C.Postal"
        '
        'opt_DirOC
        '
        Me.opt_DirOC.AutoSize = True
        Me.opt_DirOC.BackColor = System.Drawing.Color.Transparent
        Me.opt_DirOC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt_DirOC.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.opt_DirOC.Location = New System.Drawing.Point(248, 102)
        Me.opt_DirOC.Name = "opt_DirOC"
        Me.opt_DirOC.Size = New System.Drawing.Size(13, 12)
        Me.opt_DirOC.TabIndex = 112
        Me.opt_DirOC.TabStop = True
        Me.opt_DirOC.UseVisualStyleBackColor = False
        '
        'Opt_DirOG
        '
        Me.Opt_DirOG.AutoSize = True
        Me.Opt_DirOG.BackColor = System.Drawing.Color.Transparent
        Me.Opt_DirOG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Opt_DirOG.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Opt_DirOG.Location = New System.Drawing.Point(248, 166)
        Me.Opt_DirOG.Name = "Opt_DirOG"
        Me.Opt_DirOG.Size = New System.Drawing.Size(13, 12)
        Me.Opt_DirOG.TabIndex = 113
        Me.Opt_DirOG.TabStop = True
        Me.Opt_DirOG.UseVisualStyleBackColor = False
        '
        'Opt_DirUT
        '
        Me.Opt_DirUT.AutoSize = True
        Me.Opt_DirUT.BackColor = System.Drawing.Color.Transparent
        Me.Opt_DirUT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Opt_DirUT.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.Opt_DirUT.Location = New System.Drawing.Point(248, 220)
        Me.Opt_DirUT.Name = "Opt_DirUT"
        Me.Opt_DirUT.Size = New System.Drawing.Size(13, 12)
        Me.Opt_DirUT.TabIndex = 114
        Me.Opt_DirUT.TabStop = True
        Me.Opt_DirUT.UseVisualStyleBackColor = False
        '
        'Label_01
        '
        Me.Label_01.AutoSize = True
        Me.Label_01.BackColor = System.Drawing.Color.White
        Me.Label_01.ForeColor = System.Drawing.Color.Silver
        Me.Label_01.Location = New System.Drawing.Point(305, 102)
        Me.Label_01.Name = "Label_01"
        Me.Label_01.Size = New System.Drawing.Size(44, 13)
        Me.Label_01.TabIndex = 116
        Me.Label_01.Text = "Nombre"
        '
        'TextBox_01
        '
        Me.TextBox_01.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.TextBox_01.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_01.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_01.Location = New System.Drawing.Point(299, 100)
        Me.TextBox_01.Name = "TextBox_01"
        Me.TextBox_01.Size = New System.Drawing.Size(428, 16)
        Me.TextBox_01.TabIndex = 115
        '
        'Label_02
        '
        Me.Label_02.AutoSize = True
        Me.Label_02.BackColor = System.Drawing.Color.White
        Me.Label_02.ForeColor = System.Drawing.Color.Silver
        Me.Label_02.Location = New System.Drawing.Point(305, 124)
        Me.Label_02.Name = "Label_02"
        Me.Label_02.Size = New System.Drawing.Size(62, 13)
        Me.Label_02.TabIndex = 118
        Me.Label_02.Text = "1er Apellido"
        '
        'TextBox_02
        '
        Me.TextBox_02.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.TextBox_02.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_02.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_02.Location = New System.Drawing.Point(299, 121)
        Me.TextBox_02.Name = "TextBox_02"
        Me.TextBox_02.Size = New System.Drawing.Size(191, 16)
        Me.TextBox_02.TabIndex = 117
        '
        'Label_03
        '
        Me.Label_03.AutoSize = True
        Me.Label_03.BackColor = System.Drawing.Color.White
        Me.Label_03.ForeColor = System.Drawing.Color.Silver
        Me.Label_03.Location = New System.Drawing.Point(524, 124)
        Me.Label_03.Name = "Label_03"
        Me.Label_03.Size = New System.Drawing.Size(71, 13)
        Me.Label_03.TabIndex = 120
        Me.Label_03.Text = "2ndo Apellido"
        '
        'TextBox_03
        '
        Me.TextBox_03.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.TextBox_03.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_03.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_03.Location = New System.Drawing.Point(520, 121)
        Me.TextBox_03.Name = "TextBox_03"
        Me.TextBox_03.Size = New System.Drawing.Size(206, 16)
        Me.TextBox_03.TabIndex = 119
        '
        'Fr_DatosFACE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(296, 374)
        Me.Controls.Add(Me.Label_03)
        Me.Controls.Add(Me.Label_02)
        Me.Controls.Add(Me.TextBox_02)
        Me.Controls.Add(Me.Label_01)
        Me.Controls.Add(Me.TextBox_01)
        Me.Controls.Add(Me.Opt_DirUT)
        Me.Controls.Add(Me.Opt_DirOG)
        Me.Controls.Add(Me.opt_DirOC)
        Me.Controls.Add(Me.Label_05)
        Me.Controls.Add(Me.Label_07)
        Me.Controls.Add(Me.Label_06)
        Me.Controls.Add(Me.Label_04)
        Me.Controls.Add(Me.TextBox_05)
        Me.Controls.Add(Me.TextBox_07)
        Me.Controls.Add(Me.TextBox_06)
        Me.Controls.Add(Me.TextBox_04)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Cl_UnidadTramitadora)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Bot_Cancelar)
        Me.Controls.Add(Me.Bot_Aceptar)
        Me.Controls.Add(Me.Cl_OrganoGestor)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Cl_OficinaContable)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Bot_FicheroFB)
        Me.Controls.Add(Me.Lbl)
        Me.Controls.Add(Me.TextBox_03)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "Fr_DatosFACE"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Datos Factura Electrónica"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Bot_Cancelar As System.Windows.Forms.Button
    Friend WithEvents Bot_Aceptar As System.Windows.Forms.Button
    Friend WithEvents Cl_OrganoGestor As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cl_OficinaContable As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Bot_FicheroFB As System.Windows.Forms.Button
    Friend WithEvents Lbl As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cl_UnidadTramitadora As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox_04 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_06 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_07 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_05 As System.Windows.Forms.TextBox
    Friend WithEvents Label_04 As System.Windows.Forms.Label
    Friend WithEvents Label_06 As System.Windows.Forms.Label
    Friend WithEvents Label_07 As System.Windows.Forms.Label
    Friend WithEvents Label_05 As System.Windows.Forms.Label
    Friend WithEvents opt_DirOC As System.Windows.Forms.RadioButton
    Friend WithEvents Opt_DirOG As System.Windows.Forms.RadioButton
    Friend WithEvents Opt_DirUT As System.Windows.Forms.RadioButton
    Friend WithEvents Label_01 As System.Windows.Forms.Label
    Friend WithEvents TextBox_01 As System.Windows.Forms.TextBox
    Friend WithEvents Label_02 As System.Windows.Forms.Label
    Friend WithEvents TextBox_02 As System.Windows.Forms.TextBox
    Friend WithEvents Label_03 As System.Windows.Forms.Label
    Friend WithEvents TextBox_03 As System.Windows.Forms.TextBox
End Class
