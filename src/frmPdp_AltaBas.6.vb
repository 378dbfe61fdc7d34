' Validates the description and unit fields, shows a block of selection checkboxes and enables
' menu items from flag strings, and handles the toolbar buttons for consult, save, delete, new,
' selection and image clearing. The checkboxes are reached by number through ctrlSel, so
' Asignar_Sel must fill that array before any loop over it runs; ctrlMenu likewise needs
' Carga_controles before Autoriza_Opciones. Checkbox states are kept as a string of "0"/"1"
' characters in modVecSel. That string is written from the boxes before frmPdp_AsignarSel opens
' and read back into them after it closes.
Imports System.Data.SqlClient
Imports System.Text
Imports System.Management

Namespace NormeZa
Partial Public Class frmPdp_AltaBas
    Inherits System.Windows.Forms.Form

#Region "Variables"
#Region "ADO_NET"
#End Region

    ''' <summary>
    ''' The fixed two-character field gives the structure a constant size, which random-access file
    ''' records require.
    ''' </summary>
    Structure CARPETA
        <VBFixedString(2)> Dim Linea As String
    End Structure
#End Region
#Region "FUNCIONES"
    ''' <summary>
    ''' Stops at the first field that fails, marking it through the error provider and returning
    ''' False. A field passes only when it is non-empty and does not start with a space.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        ' Only a leading space is rejected; trailing spaces pass.
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            Me.ErrorProv.SetError(txtDes, MsgErr(0))
            ValidaDesc = False
            Exit Function
        Else
            Me.ErrorProv.SetError(txtDes, "")
        End If
        If txtDes.Text = "" Or Len(txtUni.Text) = 0 Or Mid(txtUni.Text, 1, 1) = " " Then
            Beep()
            Me.ErrorProv.SetError(txtUni, MsgErr(0))
            ValidaDesc = False
            Exit Function
        Else
            Me.ErrorProv.SetError(txtUni, "")
        End If
        ValidaDesc = True
    End Function
    Private Sub Habilitar_Sel()
        ' Everything is disabled first, so afterwards only the numbers returned by the view are
        ' enabled.
        Inhabilitar_Sel()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM " & "vwSel"

            cmdSel = New SqlCommand(strSel, cnnBDOpeSel)
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            darSel = cmdSel.ExecuteReader()
            If darSel.HasRows Then
                While darSel.Read
                    strSel = darSel.GetString(0)
                    ' Values above intMax are skipped so the array index stays in range; for
                    ' example, a row holding "3" enables ctrlSel(3).
                    If Val(strSel) <= intMax Then
                        ctrlSel(CInt(strSel)).Enabled = True
                    End If
                End While
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Runs on success and on error, releasing the command, adapter, reader and connection.
            cmdSel.Dispose()
            dapSel.Dispose()
            If darSel IsNot Nothing Then darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub
    Private Sub Inhabilitar_Sel()
        For intI = 1 To intMax
            ctrlSel(intI).Enabled = False
        Next
    End Sub
    ''' <summary>
    ''' Character i of modVecSel drives checkbox i: "0100000000" checks only ctrlSel(2). Any
    ''' character other than "1" unchecks.
    ''' </summary>
    Private Sub Exhibir_VecSel()
        For intI = 1 To intMax
            If Mid(modVecSel, intI, 1) = "1" Then
                ctrlSel(intI).Checked = True
            Else
                ctrlSel(intI).Checked = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' The Mid statement overwrites in place and never lengthens the string, so modVecSel must
    ''' already hold at least intMax characters.
    ''' </summary>
    Private Sub Asignar_VecSel()
        For intI = 1 To intMax
            If ctrlSel(intI).Checked Then
                Mid(modVecSel, intI, 1) = "1"
            Else
                Mid(modVecSel, intI, 1) = "0"
            End If
        Next
    End Sub
    ''' <summary>
    ''' Index 0 is left empty because every loop over ctrlSel starts at 1.
    ''' </summary>
    Private Sub Asignar_Sel()
        ctrlSel(1) = CheckBox1
        ctrlSel(2) = CheckBox2
        ctrlSel(3) = CheckBox3
        ctrlSel(4) = CheckBox4
        ctrlSel(5) = CheckBox5
        ctrlSel(6) = CheckBox6
        ctrlSel(7) = CheckBox7
        ctrlSel(8) = CheckBox8
        ctrlSel(9) = CheckBox9
        ctrlSel(10) = CheckBox10
    End Sub
    ''' <summary>
    ''' Builds an SQL literal. Blank or whitespace-only input gives NULL. Otherwise quotes are
    ''' doubled, then the text is trimmed and wrapped, so "ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdSel, "Doble click en registro para seleccionar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    ''' <summary>
    ''' Case 1 leaves the Yes/No answer in Respuesta for the caller to test. Case 2 only informs,
    ''' and any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", _
                                            "Aviso!", _
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", _
                                              "Opción no permitida!", _
                                               MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltInsMp
        ctrlMenu(2) = mnuAltInsMo
        ctrlMenu(3) = mnuAltInsEq
        ctrlMenu(4) = mnuAltSel
        ctrlMenu(5) = mnuAltGpo
    End Sub
    ''' <summary>
    ''' Maps menu positions to flag positions in modOpciones: 1→25, 2→26, 3→27, 4→5. Positions above
    ''' 4 are left unchanged. The values pass to Autoriza_opcion through the shared intJ and intAut.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 25
                    Autoriza_opcion()
                Case 2
                    intAut = 26
                    Autoriza_opcion()
                Case 3
                    intAut = 27
                    Autoriza_opcion()
                Case 4
                    intAut = 5
                    Autoriza_opcion()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' With intAut 25 and a "1" at that position, ctrlMenu(intJ) is enabled; any other character
    ''' disables it.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Changes the current directory to strPathDocs, then writes strTipDat as record 1 of strTip2.
    ''' This overwrites any earlier record and keeps only two characters.
    ''' </summary>
    Private Sub Grabar_IntSel()
        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))
        RegCarpeta.Linea = strTipDat
        FilePut(1, RegCarpeta, 1)
        FileClose(1)
    End Sub
#End Region
#Region "TOOLSTRIP"
    Private Sub ConsulotarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsulotarToolStripButton.Click
        Try
            Dim frm As New frmPdp_ConsultarBasicos
            frm.ShowDialog()
            frm.Dispose()
            ' An empty key means the dialog closed without a choice.
            If modClaveBas = "" Then
                txtBas.Focus()
            Else
                ' The first character of the key is dropped, so "1234" puts "234" in txtBas.
                txtBas.Text = Mid(modClaveBas, 2)
                Call Leer_Bas()
                txtDes.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Try
            Call Proceso_grabar()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Deletion is refused when Existe_InsEnRec sets bolExisteIns. In both cases the fields are
    ''' cleared and disabled, and focus returns to the key.
    ''' </summary>
    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Call Existe_InsEnRec()
        If bolExisteIns = True Then
            strClaveBas = txtTipBas.Text + txtBas.Text
            MessageBox.Show("No se permite la baja de este básico " & Chr(13) & _
                strClaveBas & "  " & txtDes.Text.Trim & Chr(13) & _
                "Ya que forma parte de una receta. ", _
                "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Try
                Call Proceso_borrar()
            Catch ex As Exception
            End Try
        End If
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        txtBas.Enabled = True
        txtBas.Focus()
    End Sub
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Call Proceso_cancelar()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub SelecciónSkusToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecciónSkusToolStripButton.Click
        ' Concatenates the type and the key before converting, so "1" and "234" give 1234.
        ' Non-numeric text raises an exception that this handler does not catch.
        modIns = CInt(txtTipBas.Text + txtBas.Text)
        modDes = txtDes.Text
        ' The current boxes are saved before the dialog opens so it sees them. Afterwards the grid
        ' and boxes are refreshed from whatever the dialog left.
        Asignar_VecSel()
        Dim frm As New frmPdp_AsignarSel
        frm.ShowDialog()
        frm.Dispose()
        Call Exhibe_gridSel()
        Call Exhibir_VecSel()
        txtDes.Focus()
    End Sub
    Private Sub ImagenToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImagenToolStripButton1.Click
        cmbBas.Text = Nothing
        picBas.Image = Nothing
    End Sub
#End Region
End Class
End Namespace
