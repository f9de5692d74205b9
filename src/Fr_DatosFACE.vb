''' <summary>
''' Edits the FACE data of an electronic invoice held in Z_FacturaE: three named boxes for the
''' accounting office, managing body and processing unit, plus a run of numbered address boxes. The
''' numbered boxes show one of three address rows, chosen by whichever option button is checked. On
''' load, Configuracion_General copies the three names in and wires the numbered boxes and their
''' placeholder labels into the Cl and Lbl_Cl arrays, and every numbered-box handler then finds its
''' slot through ActiveControl.TabIndex. Leaving a numbered box writes the whole run back to DirFACE
''' row 1, 2 or 3 for the checked option, and checking an option reloads the run from that row.
''' Aceptar copies the three names back, but address edits are already stored on each focus loss, so
''' Cancelar does not undo them.
''' </summary>
Public Class Fr_DatosFACE
    Private Cl(100) As TextBox
    Private Lbl_Cl(100) As Label, TpCL As Integer


    ''' <summary>
    ''' Activated runs after Load, so the arrays are already filled when EtiquetasVisibles walks
    ''' slots 1 to TpCL.
    ''' </summary>
    Private Sub Fr_DatosFACE_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Cl_OficinaContable.Focus()
        EtiquetasVisibles()
    End Sub
    Private Sub Fr_DatosFACE_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Escape)
                Me.Close()
        End Select
    End Sub
    Private Sub Fr_DatosFACE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Configuracion_General()
    End Sub
    Private Sub Bot_Aceptar_Click(sender As Object, e As EventArgs) Handles Bot_Aceptar.Click
        GrabarDatos()
        Me.Close()
    End Sub
    Private Sub Bot_Cancelar_Click(sender As Object, e As EventArgs) Handles Bot_Cancelar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Enter is swallowed and focus steps through the three named boxes to Aceptar. These names
    ''' contain neither "textbox" nor "label_", so they stay out of the Cl array and its handlers.
    ''' </summary>
    Private Sub Cl_OficinaContable_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Cl_OficinaContable.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Cl_OrganoGestor.Focus()
        End If
    End Sub
    Private Sub Cl_OrganoGestor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Cl_OrganoGestor.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Cl_UnidadTramitadora.Focus()
        End If
    End Sub

#Region "CONFIGURACION GENERAL"
    Sub Configuracion_General()
        Dim Indice As Integer = 0
        Cl_OficinaContable.Text = Trim(Z_FacturaE.NameOficinaContable)
        Cl_OrganoGestor.Text = Trim(Z_FacturaE.NameOrganoGestor)
        Cl_UnidadTramitadora.Text = Trim(Z_FacturaE.NameUnidadTramitadora)

        ' Text boxes and labels are stored at the index given by their last two characters, and
        ' their TabIndex is replaced by it, so ActiveControl.TabIndex finds the slot. TextBox_01
        ' to TextBox_07 give slots 1 to 7 and TpCL = 7; the loops over 1 To TpCL rely on that run
        ' having no gaps. Only the placeholders Label_01 to Label_07 take a slot, so the plain
        ' labels Label1 to Label3 keep their own TabIndex and no click handler.
        For Each Control As Control In Me.Controls
            Select Case InStr(LCase(Control.Name), "textbox")
                Case Is > 0
                    ' Val of the last two characters gives the slot, e.g. TextBox_03 gives 3.
                    Indice = Val(Strings.Right(Control.Name, 2))
                    Cl(Indice) = Control
                    With Cl(Indice)
                        .TabIndex = Indice
                        .Tag = Indice
                        AddHandler .KeyPress, AddressOf ClKeyPress
                        AddHandler .KeyDown, AddressOf ClMoveFocus
                        AddHandler .GotFocus, AddressOf ClGotFocus
                        AddHandler .LostFocus, AddressOf ClLostFocus
                    End With
                    TpCL = TpCL + 1
                Case Else
                    Select Case InStr(LCase(Control.Name), "label_")
                        Case Is > 0
                            Indice = Val(Strings.Right(Control.Name, 2))
                            Lbl_Cl(Indice) = Control
                            With Lbl_Cl(Indice)
                                .TabIndex = Indice
                                .Tag = Indice
                                AddHandler .Click, AddressOf lblClClick
                            End With
                    End Select
            End Select
        Next
    End Sub
    ''' <summary>
    ''' A label's Tag holds its slot, so clicking a placeholder focuses the box under it. A sender
    ''' with no Tag exits without moving focus.
    ''' </summary>
    Private Sub lblClClick(sender As Object, e As EventArgs) Handles MyBase.Click
        Dim indice As Object
        indice = sender.tag
        If indice Is Nothing Then Exit Sub
        Cl(Val(indice)).Focus()
    End Sub
    Private Sub ClKeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim Indice As Integer = 0
        Indice = Me.ActiveControl.TabIndex
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' On the last slot, Enter is left unhandled and focus stays where it is.
            If (Indice + 1) > TpCL Then Return
            e.Handled = True
            Cl(Indice + 1).Focus()
        End If
    End Sub
    Private Sub ClMoveFocus(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        Dim Indice As Integer = 0
        Select Case e.KeyCode
            Case Keys.Up ' flecha hacia arriba
                Indice = Me.ActiveControl.TabIndex - 1
            Case Keys.Down 'FLECHA HACIA ABAJO
                Indice = Me.ActiveControl.TabIndex + 1
        End Select
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            ' Cl.Count is 101 (slots 0 to 100). Slot 0 and the slots past TpCL are Nothing, so Up
            ' from slot 1 or Down from slot 7 leaves focus where it is.
            If (Indice > -1 And Indice < (Cl.Count - 1)) Then
                If Not Cl(Indice) Is Nothing Then Cl(Indice).Focus()
            End If
        End If
    End Sub
    Private Sub ClGotFocus(sender As Object, e As EventArgs)
        Dim Indice As Integer = 0
        ' Hiding the placeholder and selecting all text lets typing replace the old value at once.
        Indice = Me.ActiveControl.TabIndex
        Lbl_Cl(Indice).Visible = False
        Cl(Indice).SelectionStart = 0
        Cl(Indice).SelectionLength = Len(Cl(Indice).Text)
    End Sub
    Private Sub ClLostFocus(sender As Object, e As EventArgs)
        ' Stores the run under the option checked at that moment, so DirFACE holds each edit
        ' without waiting for Aceptar.
        EtiquetasVisibles()
        GrabarDireccionFACE()
    End Sub
#End Region

    ''' <summary>
    ''' Only the three named boxes are copied here; the address run was already stored by
    ''' GrabarDireccionFACE.
    ''' </summary>
    Sub GrabarDatos()
        Z_FacturaE.NameOficinaContable = Cl_OficinaContable.Text
        Z_FacturaE.NameOrganoGestor = Cl_OrganoGestor.Text
        Z_FacturaE.NameUnidadTramitadora = Cl_UnidadTramitadora.Text
    End Sub
    Private Sub Cl_UnidadTramitadora_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Cl_UnidadTramitadora.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Bot_Aceptar.Focus()
        End If
    End Sub
    Public Sub EtiquetasVisibles()
        Dim I As Integer
        For I = 1 To TpCL
            ' An empty trimmed text compares below " ", so a box holding "   " shows its
            ' placeholder, while text starting with a visible character hides it.
            If Trim(Cl(I).Text) < " " Then
                Lbl_Cl(I).Visible = True
            Else
                Lbl_Cl(I).Visible = False
            End If
        Next
    End Sub
    Private Sub opt_DirOC_CheckedChanged(sender As Object, e As EventArgs) Handles opt_DirOC.CheckedChanged
        ' Each option change loads its row and then resizes, and the resize also refreshes the
        ' placeholders for the newly loaded text.
        CargarDireccionFACE()
        CambiaLargoForm()
    End Sub

    Private Sub Opt_DirOG_CheckedChanged(sender As Object, e As EventArgs) Handles Opt_DirOG.CheckedChanged
        CargarDireccionFACE()
        CambiaLargoForm()
    End Sub

    Private Sub Opt_DirUT_CheckedChanged(sender As Object, e As EventArgs) Handles Opt_DirUT.CheckedChanged
        CargarDireccionFACE()
        CambiaLargoForm()
    End Sub
    Sub CambiaLargoForm()
        ' The width follows the first numbered box: a 400-wide box gives a 750-wide form, and an
        ' 80-wide Cancelar then sits at Left 620, 50 pixels in from the right edge.
        Me.Width = Cl(1).Width + 350
        Bot_Cancelar.Left = Me.Width - Bot_Cancelar.Width - 50
        EtiquetasVisibles()
    End Sub
    Sub GrabarDireccionFACE()
        Dim Tp_opt As Integer
        ' If no option is checked, Tp_opt stays 0 and row 0 of DirFACE is written.
        If opt_DirOC.Checked = True Then
            Tp_opt = 1
        ElseIf Opt_DirOG.Checked = True Then
            Tp_opt = 2
        ElseIf Opt_DirUT.Checked = True Then
            Tp_opt = 3
        End If
        For I = 1 To TpCL
            Z_FacturaE.DirFACE(Tp_opt, I) = Trim(Cl(I).Text)
        Next
    End Sub
    Sub CargarDireccionFACE()
        Dim Tp_opt As Integer
        ' Loading mirrors GrabarDireccionFACE: the same option picks the same row, and every slot
        ' from 1 to TpCL is overwritten with its trimmed value.
        If opt_DirOC.Checked = True Then
            Tp_opt = 1
        ElseIf Opt_DirOG.Checked = True Then
            Tp_opt = 2
        ElseIf Opt_DirUT.Checked = True Then
            Tp_opt = 3
        End If
        For I = 1 To TpCL
            Cl(I).Text = Trim(Z_FacturaE.DirFACE(Tp_opt, I))
        Next
    End Sub
End Class
