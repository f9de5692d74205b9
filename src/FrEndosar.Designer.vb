<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrEndosar
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Bot_Cancelar = New System.Windows.Forms.Button()
        Me.Bot_Aceptar = New System.Windows.Forms.Button()
        Me.Cl_CodBanco = New System.Windows.Forms.TextBox()
        Me.Bot_FicheroFB = New System.Windows.Forms.Button()
        Me.Lbl = New System.Windows.Forms.Label()
        Me.Lbl_DaTBanco = New System.Windows.Forms.Label()
        Me.Bot_BuscaBanco = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lbl_Name_Banco = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Bot_Cancelar
        '
        Me.Bot_Cancelar.BackColor = System.Drawing.Color.DarkGray
        Me.Bot_Cancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Bot_Cancelar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.DimGray
        Me.Bot_Cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_Cancelar.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_Cancelar.ForeColor = System.Drawing.Color.White
        Me.Bot_Cancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_Cancelar.Location = New System.Drawing.Point(400, 240)
        Me.Bot_Cancelar.Name = "Bot_Cancelar"
        Me.Bot_Cancelar.Size = New System.Drawing.Size(171, 40)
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
        Me.Bot_Aceptar.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_Aceptar.ForeColor = System.Drawing.Color.White
        Me.Bot_Aceptar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_Aceptar.Location = New System.Drawing.Point(31, 240)
        Me.Bot_Aceptar.Name = "Bot_Aceptar"
        Me.Bot_Aceptar.Size = New System.Drawing.Size(363, 40)
        Me.Bot_Aceptar.TabIndex = 91
        Me.Bot_Aceptar.Text = "ACEPTAR"
        Me.Bot_Aceptar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_Aceptar.UseVisualStyleBackColor = False
        '
        'Cl_CodBanco
        '
        Me.Cl_CodBanco.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.Cl_CodBanco.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Cl_CodBanco.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cl_CodBanco.Location = New System.Drawing.Point(122, 78)
        Me.Cl_CodBanco.MaxLength = 2
        Me.Cl_CodBanco.Name = "Cl_CodBanco"
        Me.Cl_CodBanco.Size = New System.Drawing.Size(40, 16)
        Me.Cl_CodBanco.TabIndex = 88
        '
        'Bot_FicheroFB
        '
        Me.Bot_FicheroFB.BackColor = System.Drawing.Color.Silver
        Me.Bot_FicheroFB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_FicheroFB.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_FicheroFB.ForeColor = System.Drawing.Color.White
        Me.Bot_FicheroFB.Location = New System.Drawing.Point(-71, 80)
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
        Me.Lbl.Location = New System.Drawing.Point(22, 9)
        Me.Lbl.Name = "Lbl"
        Me.Lbl.Size = New System.Drawing.Size(340, 50)
        Me.Lbl.TabIndex = 85
        Me.Lbl.Text = "Endosar Documento"
        '
        'Lbl_DaTBanco
        '
        Me.Lbl_DaTBanco.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_DaTBanco.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Lbl_DaTBanco.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_DaTBanco.ForeColor = System.Drawing.Color.Black
        Me.Lbl_DaTBanco.Location = New System.Drawing.Point(37, 142)
        Me.Lbl_DaTBanco.Name = "Lbl_DaTBanco"
        Me.Lbl_DaTBanco.Size = New System.Drawing.Size(534, 85)
        Me.Lbl_DaTBanco.TabIndex = 93
        Me.Lbl_DaTBanco.Text = "Datos de la Entidad Financiera"
        '
        'Bot_BuscaBanco
        '
        Me.Bot_BuscaBanco.BackColor = System.Drawing.Color.Silver
        Me.Bot_BuscaBanco.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_BuscaBanco.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_BuscaBanco.ForeColor = System.Drawing.Color.White
        Me.Bot_BuscaBanco.Location = New System.Drawing.Point(168, 74)
        Me.Bot_BuscaBanco.Name = "Bot_BuscaBanco"
        Me.Bot_BuscaBanco.Size = New System.Drawing.Size(20, 22)
        Me.Bot_BuscaBanco.TabIndex = 94
        Me.Bot_BuscaBanco.Text = "?"
        Me.Bot_BuscaBanco.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_BuscaBanco.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(37, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 95
        Me.Label1.Text = "Codigo Entidad"
        '
        'Lbl_Name_Banco
        '
        Me.Lbl_Name_Banco.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Name_Banco.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Lbl_Name_Banco.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Name_Banco.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name_Banco.Location = New System.Drawing.Point(37, 110)
        Me.Lbl_Name_Banco.Name = "Lbl_Name_Banco"
        Me.Lbl_Name_Banco.Size = New System.Drawing.Size(540, 23)
        Me.Lbl_Name_Banco.TabIndex = 96
        Me.Lbl_Name_Banco.Text = "Datos de la Entidad Financiera"
        '
        'FrEndosar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(583, 297)
        Me.Controls.Add(Me.Lbl_Name_Banco)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Bot_BuscaBanco)
        Me.Controls.Add(Me.Lbl_DaTBanco)
        Me.Controls.Add(Me.Bot_Cancelar)
        Me.Controls.Add(Me.Bot_Aceptar)
        Me.Controls.Add(Me.Cl_CodBanco)
        Me.Controls.Add(Me.Bot_FicheroFB)
        Me.Controls.Add(Me.Lbl)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrEndosar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Datos del Endosatario"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Bot_Cancelar As Button
    Friend WithEvents Bot_Aceptar As Button
    Friend WithEvents Cl_CodBanco As TextBox
    Friend WithEvents Bot_FicheroFB As Button
    Friend WithEvents Lbl As Label
    Friend WithEvents Lbl_DaTBanco As Label
    Friend WithEvents Bot_BuscaBanco As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Lbl_Name_Banco As Label
End Class
