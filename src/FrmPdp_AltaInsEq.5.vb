' Supports an input form: it checks required fields, enables only the selection check boxes listed
' by the vwSel view, fills the type combo box from vwTipos, and shows a picture file picked in a
' combo box. The ten check boxes are kept in ctrlSel, which Asignar_Sel must fill before
' Inhabilitar_Sel, Habilitar_Sel, Exhibir_VecSel or Asignar_VecSel index it; the last two copy box
' states to and from the flag string modVecSel, one character per box. Grabar_Ifi and Grabar_Cif
' build INSERT text with PreparaStr and then call Actualiza_datos2. Menu items are enabled from
' flag positions in modOpciones.
Namespace NormeZa
Partial Public Class frmPdp_AltaInsEq
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "
#End Region

    ''' <summary>
    ''' Checks fields in a fixed order and stops at the first failure, beeping and marking that
    ''' control through ErrorProv; each field that passes has its mark cleared, so fields after the
    ''' first failure keep whatever mark they had before.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        ' A leading space counts as empty, so " abc" is rejected while "abc " passes; txtIva and
        ' cmbTip below are only tested for empty text.
        If (txtDes.Text = "") Or (Len(txtDes.Text) = 0) Or (Mid(txtDes.Text, 1, 1) = " ") Then
            Beep()
            ErrorProv.SetError(txtDes, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
        End If

        If (txtDes.Text = "") Or (Len(txtUco.Text) = 0) Or (Mid(txtUco.Text, 1, 1) = " ") Then
            Beep()
            ErrorProv.SetError(txtUco, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtUco, "")
        End If

        If (txtUan.Text = "") Or (Len(txtUan.Text) = 0) Or (Mid(txtUan.Text, 1, 1) = " ") Then
            Beep()
            ErrorProv.SetError(txtUan, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtUan, "")
        End If

        If (txtIva.Text = "") Or (Len(txtIva.Text) = 0) Then
            Beep()
            ErrorProv.SetError(txtIva, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtIva, "")
        End If

        If (cmbTip.Text = "") Or (Len(cmbTip.Text) = 0) Then
            Beep()
            ErrorProv.SetError(cmbTip, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(cmbTip, "")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Starts from all boxes disabled and then re-enables each box whose number comes back in the
    ''' first column of vwSel; if the query fails the error is shown and every box stays disabled.
    ''' </summary>
    Private Sub Habilitar_Sel()

        '¿Como deshabilitar los controles que no están autorizados?
        '1.- Inhabilitar todos los controles
        Inhabilitar_Sel()

        'recuperar las opciones autorizadas de la BD
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()

            strSel = "SELECT * FROM vwSel"
            cmdSel = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)

            'Ejecuta el query y crea un data reader
            darSel = cmdSel.ExecuteReader

            If darSel.HasRows Then
                ' Verifica que contenga datos
                While darSel.Read
                    strSel = darSel.GetString(0)
                    ' Val reads the leading number, so a row holding "3" enables ctrlSel(3);
                    ' numbers above intMaxSel are skipped so ctrlSel is never indexed past its
                    ' boxes.
                    If Val(strSel) <= intMaxSel Then
                        ctrlSel(strSel).Enabled = True
                    End If
                End While
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            ' Runs whether or not the query succeeded; the reader is tested for Nothing because
            ' ExecuteReader may not have been reached.
            cmdSel.Dispose()
            dapSel.Dispose()
            If darSel IsNot Nothing Then darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads vwTipos into table tblTip of dasTip and keeps its DefaultView in davTip; Carga_CmbTip
    ''' then uses both to fill the combo box.
    ''' </summary>
    Private Sub Cargar_CmbTip()

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strTip = "SELECT * FROM vwTipos "
            dapTip.SelectCommand = New SqlClient.SqlCommand(strTip, cnnBDOpe)

            dasTip = New DataSet()

            dapTip.Fill(dasTip, "tblTip")

            datTip = dasTip.Tables("tblTip")

            If dasTip IsNot Nothing Then

                davTip = New DataView()
                davTip = dasTip.Tables("tblTip").DefaultView

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' Called after the connection is closed; the filled table remains in memory for
        ' Carga_CmbTip to read.
        Carga_CmbTip()

    End Sub

    ''' <summary>
    ''' Adds the ades column of each row of tblTip to cmbTip in table order, using davTip.Count as
    ''' the row count; a row that fails to read is skipped without a message.
    ''' </summary>
    Private Sub Carga_CmbTip()
        cmbTip.Items.Clear()

        For intI = 0 To davTip.Count - 1
            Try
                dr1 = dasTip.Tables("tblTip").Rows(intI)

                cmbTip.Items.Add(dr1.Item("ades"))

            Catch ex As Exception

            End Try
        Next

    End Sub

    ''' <summary>
    ''' Replaces the shown picture with the file named by the selected cmbIns item; the previous
    ''' image is disposed first to release its memory and file handle. Errors such as a missing file
    ''' are ignored, which leaves picIns hidden if an earlier image had been shown.
    ''' </summary>
    Private Sub Exhibe_Imagen()

        Try
            If Not IsNothing(imgImagen) Then
                picIns.Hide()
                imgImagen.Dispose()
            End If
            ' With modPathInsumos "C:\Ins" and item "a.jpg" the path is "C:\Ins\a.jpg".
            imgImagen = Image.FromFile(modPathInsumos & IO.Path.DirectorySeparatorChar & cmbIns.SelectedItem)

            picIns.Image = imgImagen

            picIns.Show()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Releases the current image and hides picIns without loading another.
    ''' </summary>
    Private Sub Dispose_Imagen()
        Try
            If Not IsNothing(imgImagen) Then
                picIns.Hide()
                imgImagen.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Indexes start at 1, matching the slots filled by Asignar_Sel.
    ''' </summary>
    Private Sub Inhabilitar_Sel()
        For intI = 1 To intMaxSel
            ctrlSel(intI).Enabled = False
        Next intI
    End Sub

    ''' <summary>
    ''' Position n of modVecSel drives box n: "1010" checks boxes 1 and 3 and clears 2 and 4; any
    ''' other character, or a position past the end of the string, clears the box.
    ''' </summary>
    Private Sub Exhibir_VecSel()
        For intI = 1 To intMaxSel
            If Mid(modVecSel, intI, 1) = "1" Then
                ctrlSel(intI).Checked = True
            Else
                ctrlSel(intI).Checked = False
            End If
        Next intI
    End Sub

    ''' <summary>
    ''' The Mid statement overwrites characters in place and never lengthens the string, so
    ''' modVecSel must already hold at least intMaxSel characters for every box to be stored.
    ''' </summary>
    Private Sub Asignar_VecSel()
        For intI = 1 To intMaxSel
            If ctrlSel(intI).Checked = True Then
                Mid(modVecSel, intI, 1) = "1"
            Else
                Mid(modVecSel, intI, 1) = "0"
            End If
        Next intI
    End Sub
    ''' <summary>
    ''' Maps slots 1 to 10 onto the form's check boxes; must run before any routine that indexes
    ''' ctrlSel.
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
    ''' Turns a value into a SQL literal: blank or all-space text becomes NULL, single quotes are
    ''' doubled, and the trimmed result is quoted, so " d'ac " gives 'd''ac'; an Integer 0 arrives
    ''' as "0" and gives '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function

    ''' <summary>
    ''' Same as PreparaStr but keeps surrounding spaces, so " a " gives ' a '.
    ''' </summary>
    Private Function PreparaStr2(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor & "'"

    End Function

    Private Sub Tool_tips()
        ' Chr(13) splits the tooltip into two lines.
        ToolTip1.SetToolTip(grdSel, "Doble click en registro para seleccionar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    ''' <summary>
    ''' Case 1 stores the Yes/No answer in Respuesta for the caller; case 2 only warns; any other
    ''' value shows nothing and leaves Respuesta unchanged.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Select
    End Sub
    Private Sub Grabar_Ifi()

        ' Values are positional, 26 in all: the key strJ & strClave first, strJ and strClave again
        ' at positions 15 and 16, and '0' everywhere else, so the order must follow the column
        ' order of OpeIfi.
        strIns = "INSERT INTO OpeIfi VALUES (" & _
        PreparaStr(strJ & strClave) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(strJ) & "," & _
        PreparaStr(strClave) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & ")"
        Try
            ' The SQL text is also copied to strDatos before Actualiza_datos2 is called.
            dapIns.InsertCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            strDatos = strIns
            Actualiza_datos2()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try

    End Sub

    Private Sub Grabar_Cif()

        ' Same key layout as Grabar_Ifi but with 16 values: the key, thirteen '0' values, then
        ' strJ and strClave.
        strIns = "INSERT INTO OpeCif VALUES (" & _
        PreparaStr(strJ & strClave) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(0) & "," & _
        PreparaStr(strJ) & "," & _
        PreparaStr(strClave) & ")"

        Try
            dapIns.InsertCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            strDatos = strIns
            Actualiza_datos2()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Slots 1 and 2 of ctrlMenu are the ones Autoriza_Opciones enables or disables.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltSel
        ctrlMenu(2) = mnuAltGpo
    End Sub

    ''' <summary>
    ''' Menu 1 follows flag 5 of modOpciones and menu 2 follows flag 4; with "11110" mnuAltSel is
    ''' disabled and mnuAltGpo enabled, and loop values other than 1 and 2 change nothing.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        'clvgopÚltima opción 5 (GrupoSubSubgrupo)
        '1 Altas
        '2 Bajas
        '3 Cambios
        '4 Consultas
        '5 Imprimir

        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 5
                    Autoriza_opcion()
                Case 2
                    intAut = 4
                    Autoriza_opcion()
            End Select
        Next intJ

    End Sub
    ''' <summary>
    ''' Reads the shared fields intAut and intJ set by the loop in Autoriza_Opciones rather than
    ''' taking parameters.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' ChDir makes the relative file name strTip2 resolve inside strPathDocs; strTipDat is written
    ''' as record 1 with the record length of RegCarpeta, using fixed file number 1, which must not
    ''' already be open.
    ''' </summary>
    Private Sub Grabar_IntSel()
        'Abrir Carpeta para registro en el disco C:\BtrOPe
        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))

        'actualiza registro de carpeta.dat en el disco C:\BtrOpe
        RegCarpeta.Linea = strTipDat
        FilePut(1, RegCarpeta, 1)
        FileClose(1)

    End Sub
    ''' <summary>
    ''' Looks up strTablaIesp in OpeIesp through a parameter; a blank key is sent as DBNull, and
    ''' since "= NULL" matches no row under standard null comparison the lookup then finds nothing.
    ''' bolExisteIesp records success and drives the error mark on txtIesp after the connection is
    ''' closed.
    ''' </summary>
    Private Sub Leer_Iesp()
        lblIesp.Text = ""
        bolExisteIesp = False
        Try
            cnnBDOpeIesp.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIesp.Open()

            'Construye la consulta SQL
            strIesp = "SELECT * FROM OpeIesp WHERE OpeIesp_Cve = @Cve"

            'Crea un nuevo comando SQL y asigna la consulta y la conección
            cmdIesp = New SqlClient.SqlCommand(strIesp, cnnBDOpeIesp)
            If Trim(strTablaIesp) = "" Then
                cmdIesp.Parameters.AddWithValue("@Cve", DBNull.Value)
            Else
                cmdIesp.Parameters.AddWithValue("@Cve", Trim(strTablaIesp))
            End If

            'Crea un nuevo DataAdapter para desplegar el data grid
            dapIesp.SelectCommand = New SqlClient.SqlCommand(strIesp, cnnBDOpeIesp)

            'Ejecuta el query y crea un data reader
            darIesp = cmdIesp.ExecuteReader

            If darIesp.HasRows Then
                ' Verifica que contenga datos
                If darIesp.Read = True Then
                    Try
                        ' The second column of the first row is shown with two decimals, so 16
                        ' becomes "16.00"; if it is not a readable decimal the label is cleared
                        ' and the flag stays False.
                        lblIesp.Text = Format(darIesp.GetDecimal(1), "##0.00")
                        bolExisteIesp = True
                    Catch ex As Exception
                        lblIesp.Text = ""
                    End Try

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdIesp.Dispose()
            dapIesp.Dispose()
            If darIesp IsNot Nothing Then darIesp.Close()
            cnnBDOpeIesp.Close()
            cnnBDOpeIesp.Dispose()
        End Try

        If Not bolExisteIesp Then
            Beep()
            ErrorProv.SetError(txtIesp, "No existe la tabla de Iesp")
        Else
            ErrorProv.SetError(txtIesp, "")
        End If
    End Sub

    ''' <summary>
    ''' The dialog is modal, so the cursor and Dispose wait until it closes.
    ''' </summary>
    Private Sub AltaDeTablaDeIespToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDeTablaDeIespToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmPdp_AltaIeps As New frmPdp_AltaIeps
        frmPdp_AltaIeps.ShowDialog()
        frmPdp_AltaIeps.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads mCveIesp once the query dialog closes: an empty value moves focus to txtIva, otherwise
    ''' the key is copied, looked up with Leer_Iesp, and focus moves to txtPco.
    ''' </summary>
    Private Sub ConsultarTablaDeIespToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarTablaDeIespToolStripMenuItem.Click

        Dim frmPdp_ConsultarIeps As New frmPdp_ConsultarIeps
        frmPdp_ConsultarIeps.ShowDialog()
        frmPdp_ConsultarIeps.Dispose()

        If mCveIesp = "" Then
            txtIva.Focus()
        Else
            txtIesp.Text = mCveIesp
            strTablaIesp = txtIesp.Text
            Leer_Iesp()
            txtPco.Focus()
        End If

    End Sub


    ''' <summary>
    ''' Counts the lines of Insumos.txt first so the confirmation can show how many entries will be
    ''' processed, with No as the default button; only when intKont is above zero after Importar_Txt
    ''' is a security record written.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Autorizar al operador este proceso
        strTxt = strPathDocs & "\Insumos.txt"

        If Not System.IO.File.Exists(strTxt) Then
            Beep()
            MessageBox.Show("El archivo a importar " & strTxt & " no existe", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Calcular_Insumos()
            Respuesta = MessageBox.Show("Este proceso importará " & intK.ToString & " insumos," & Chr(13) & "del archivo " & strTxt & Chr(13) & _
                       "Nota: Si el insumo existe, será actualizado." & Chr(13) & Chr(13) & "Confirmar...", _
                       "Alta / modificación de insumos...", MessageBoxButtons.YesNo, _
                       MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

            ' DialogResult is compared with MsgBoxResult; both use 6 for Yes, so the test holds.
            If Respuesta = MsgBoxResult.Yes Then
                Cursor.Current = Cursors.WaitCursor
                Importar_Txt()
                Cursor.Current = Cursors.Default
                If intKont > 0 Then
                    strTipo = "A"
                    strActividad = "Alta imp: Insumo materia prima, " & intKont.ToString & " altas y " & intAct.ToString & " actualizaciones de " & intMax.ToString & " insumos."
                    Registra_seguridad()
                End If
                MessageBox.Show(intKont.ToString & " altas y " & intAct.ToString & " actualizaciones de " & intMax.ToString & " insumos.", _
                                     "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Beep()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Sets intK to the number of lines in strTxt, 0 for an empty file; file number 1 is closed
    ''' again before Importar_Txt can reuse it.
    ''' </summary>
    Private Sub Calcular_Insumos()
        intK = 0
        ' Open the text file so that it can be read by Visual Basic.
        FileOpen(1, strTxt, OpenMode.Input)

        ' Read one line from the text file at a time. 
        ' EOF maintains the end of file character.
        Do While Not EOF(1)
            ' Assign the line of text to the variable.
            strLinea = LineInput(1)
            intK += 1
        Loop

        FileClose(1)
    End Sub

End Class
End Namespace
