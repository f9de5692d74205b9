<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fr_FechaCobro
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
        Me.Lbl_Name_Banco = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Bot_BuscaBanco = New System.Windows.Forms.Button()
        Me.Lbl_DaTBanco = New System.Windows.Forms.Label()
        Me.Bot_Cancelar = New System.Windows.Forms.Button()
        Me.Bot_Aceptar = New System.Windows.Forms.Button()
        Me.Cl_CodBanco = New System.Windows.Forms.TextBox()
        Me.Lbl = New System.Windows.Forms.Label()
        Me.Calendario = New System.Windows.Forms.MonthCalendar()
        Me.Cl_Fecha = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Lbl_Name_Banco
        '
        Me.Lbl_Name_Banco.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Name_Banco.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Lbl_Name_Banco.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Name_Banco.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name_Banco.Location = New System.Drawing.Point(39, 268)
        Me.Lbl_Name_Banco.Name = "Lbl_Name_Banco"
        Me.Lbl_Name_Banco.Size = New System.Drawing.Size(366, 23)
        Me.Lbl_Name_Banco.TabIndex = 104
        Me.Lbl_Name_Banco.Text = "Datos de la Entidad Financiera"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(53, 258)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "Codigo Entidad"
        '
        'Bot_BuscaBanco
        '
        Me.Bot_BuscaBanco.BackColor = System.Drawing.Color.Silver
        Me.Bot_BuscaBanco.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bot_BuscaBanco.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bot_BuscaBanco.ForeColor = System.Drawing.Color.White
        Me.Bot_BuscaBanco.Location = New System.Drawing.Point(229, 240)
        Me.Bot_BuscaBanco.Name = "Bot_BuscaBanco"
        Me.Bot_BuscaBanco.Size = New System.Drawing.Size(20, 22)
        Me.Bot_BuscaBanco.TabIndex = 102
        Me.Bot_BuscaBanco.Text = "?"
        Me.Bot_BuscaBanco.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_BuscaBanco.UseVisualStyleBackColor = False
        '
        'Lbl_DaTBanco
        '
        Me.Lbl_DaTBanco.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_DaTBanco.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Lbl_DaTBanco.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_DaTBanco.ForeColor = System.Drawing.Color.Black
        Me.Lbl_DaTBanco.Location = New System.Drawing.Point(42, 291)
        Me.Lbl_DaTBanco.Name = "Lbl_DaTBanco"
        Me.Lbl_DaTBanco.Size = New System.Drawing.Size(483, 85)
        Me.Lbl_DaTBanco.TabIndex = 101
        Me.Lbl_DaTBanco.Text = "Datos de la Entidad Financiera"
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
        Me.Bot_Cancelar.Location = New System.Drawing.Point(333, 403)
        Me.Bot_Cancelar.Name = "Bot_Cancelar"
        Me.Bot_Cancelar.Size = New System.Drawing.Size(192, 40)
        Me.Bot_Cancelar.TabIndex = 100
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
        Me.Bot_Aceptar.Location = New System.Drawing.Point(42, 403)
        Me.Bot_Aceptar.Name = "Bot_Aceptar"
        Me.Bot_Aceptar.Size = New System.Drawing.Size(285, 40)
        Me.Bot_Aceptar.TabIndex = 99
        Me.Bot_Aceptar.Text = "ACEPTAR"
        Me.Bot_Aceptar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bot_Aceptar.UseVisualStyleBackColor = False
        '
        'Cl_CodBanco
        '
        Me.Cl_CodBanco.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.Cl_CodBanco.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Cl_CodBanco.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cl_CodBanco.Location = New System.Drawing.Point(178, 239)
        Me.Cl_CodBanco.MaxLength = 2
        Me.Cl_CodBanco.Name = "Cl_CodBanco"
        Me.Cl_CodBanco.Size = New System.Drawing.Size(45, 23)
        Me.Cl_CodBanco.TabIndex = 98
        '
        'Lbl
        '
        Me.Lbl.AutoSize = True
        Me.Lbl.Font = New System.Drawing.Font("Segoe UI Light", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl.ForeColor = System.Drawing.Color.DimGray
        Me.Lbl.Location = New System.Drawing.Point(33, 21)
        Me.Lbl.Name = "Lbl"
        Me.Lbl.Size = New System.Drawing.Size(112, 50)
        Me.Lbl.TabIndex = 97
        Me.Lbl.Text = "Fecha"
        '
        'Calendario
        '
        Me.Calendario.Location = New System.Drawing.Point(333, 36)
        Me.Calendario.Name = "Calendario"
        Me.Calendario.TabIndex = 108
        '
        'Cl_Fecha
        '
        Me.Cl_Fecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cl_Fecha.Location = New System.Drawing.Point(141, 36)
        Me.Cl_Fecha.Mask = "00/00/0000"
        Me.Cl_Fecha.Name = "Cl_Fecha"
        Me.Cl_Fecha.Size = New System.Drawing.Size(86, 26)
        Me.Cl_Fecha.TabIndex = 109
        Me.Cl_Fecha.ValidatingType = GetType(Date)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Light", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(33, 220)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 50)
        Me.Label2.TabIndex = 110
        Me.Label2.Text = "Entidad"
        '
        'Fr_FechaCobro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 477)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Cl_Fecha)
        Me.Controls.Add(Me.Calendario)
        Me.Controls.Add(Me.Lbl_Name_Banco)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Bot_BuscaBanco)
        Me.Controls.Add(Me.Lbl_DaTBanco)
        Me.Controls.Add(Me.Bot_Cancelar)
        Me.Controls.Add(Me.Bot_Aceptar)
        Me.Controls.Add(Me.Cl_CodBanco)
        Me.Controls.Add(Me.Lbl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "Fr_FechaCobro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Fechas de Pago"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Name_Banco As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Bot_BuscaBanco As System.Windows.Forms.Button
    Friend WithEvents Lbl_DaTBanco As System.Windows.Forms.Label
    Friend WithEvents Bot_Cancelar As System.Windows.Forms.Button
    Friend WithEvents Bot_Aceptar As System.Windows.Forms.Button
    Friend WithEvents Cl_CodBanco As System.Windows.Forms.TextBox
    Friend WithEvents Lbl As System.Windows.Forms.Label
    Friend WithEvents Calendario As System.Windows.Forms.MonthCalendar
    Friend WithEvents Cl_Fecha As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
