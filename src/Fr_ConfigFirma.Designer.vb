<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fr_ConfigFirma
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
        Me.Lbl = New System.Windows.Forms.Label()
        Me.Bot_FicheroFB = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cl_NameFB2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cl_Pass = New System.Windows.Forms.TextBox()
        Me.Bot_Aceptar = New System.Windows.Forms.Button()
        Me.Bot_Cancelar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Lbl
        '
        Me.Lbl.AutoSize = True
        Me.Lbl.Font = New System.Drawing.Font("Segoe UI Light", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl.ForeColor = System.Drawing.Color.DimGray
        Me.Lbl.Location = New System.Drawing.Point(24, 9)
        Me.Lbl.Name = "Lbl"
        Me.Lbl.Size = New System.Drawing.Size(335, 50)
        Me.Lbl.TabIndex = 77
        Me.Lbl.Text = "Configuración Firma"
        '
        'Bot_FicheroFB
        '
        Me.Bot_FicheroFB.BackColor = System.Drawing.Color.Silver
        Me.Bot_FicheroFB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_FicheroFB.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_FicheroFB.ForeColor = System.Drawing.Color.White
        Me.Bot_FicheroFB.Location = New System.Drawing.Point(36, 93)
        Me.Bot_FicheroFB.Name = "Bot_FicheroFB"
        Me.Bot_FicheroFB.Size = New System.Drawing.Size(20, 22)
        Me.Bot_FicheroFB.TabIndex = 78
        Me.Bot_FicheroFB.Text = "?"
        Me.Bot_FicheroFB.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_FicheroFB.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(30, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(304, 13)
        Me.Label1.TabIndex = 79
        Me.Label1.Text = "Nombre del Fichero que contiene la Firma"
        '
        'Cl_NameFB2
        '
        Me.Cl_NameFB2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.Cl_NameFB2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Cl_NameFB2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cl_NameFB2.Location = New System.Drawing.Point(62, 97)
        Me.Cl_NameFB2.Name = "Cl_NameFB2"
        Me.Cl_NameFB2.Size = New System.Drawing.Size(393, 16)
        Me.Cl_NameFB2.TabIndex = 80
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Location = New System.Drawing.Point(33, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(304, 13)
        Me.Label3.TabIndex = 81
        Me.Label3.Text = "Clave"
        '
        'Cl_Pass
        '
        Me.Cl_Pass.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.Cl_Pass.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Cl_Pass.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cl_Pass.Location = New System.Drawing.Point(36, 156)
        Me.Cl_Pass.Name = "Cl_Pass"
        Me.Cl_Pass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Cl_Pass.Size = New System.Drawing.Size(301, 16)
        Me.Cl_Pass.TabIndex = 82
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
        Me.Bot_Aceptar.Location = New System.Drawing.Point(33, 240)
        Me.Bot_Aceptar.Name = "Bot_Aceptar"
        Me.Bot_Aceptar.Size = New System.Drawing.Size(282, 40)
        Me.Bot_Aceptar.TabIndex = 83
        Me.Bot_Aceptar.Text = "ACEPTAR"
        Me.Bot_Aceptar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_Aceptar.UseVisualStyleBackColor = False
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
        Me.Bot_Cancelar.Location = New System.Drawing.Point(321, 240)
        Me.Bot_Cancelar.Name = "Bot_Cancelar"
        Me.Bot_Cancelar.Size = New System.Drawing.Size(154, 40)
        Me.Bot_Cancelar.TabIndex = 84
        Me.Bot_Cancelar.Text = "CANCELAR"
        Me.Bot_Cancelar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_Cancelar.UseVisualStyleBackColor = False
        '
        'Fr_ConfigFirma
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 292)
        Me.Controls.Add(Me.Bot_Cancelar)
        Me.Controls.Add(Me.Bot_Aceptar)
        Me.Controls.Add(Me.Cl_Pass)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Cl_NameFB2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Bot_FicheroFB)
        Me.Controls.Add(Me.Lbl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "Fr_ConfigFirma"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configurar Firma"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl As Label
    Friend WithEvents Bot_FicheroFB As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Cl_NameFB2 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Cl_Pass As TextBox
    Friend WithEvents Bot_Aceptar As Button
    Friend WithEvents Bot_Cancelar As Button
End Class
