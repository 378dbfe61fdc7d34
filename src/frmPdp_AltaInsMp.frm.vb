' Manages an input item in the database. It deletes the item's rows, fills a grid and a type combo
' box from database views, lists JPEG files from a folder into a combo box and shows the chosen
' one, and checks the entry fields. It also maps ten check boxes to and from a string of "1"/"0"
' flags. SQL text is built through PreparaStr and passed through shared fields such as strIns and
' strDatos. Actualiza_datos runs a statement on a connection it opens and closes itself, while
' Actualiza_datos2 uses cnnBDOpe as the caller left it. Most helpers exchange data through form
' fields rather than parameters, for example intMensaje and Respuesta, intJ and intAut, or davTip
' and dasTip.
Imports System.Data.SqlClient

Namespace NormeZa
Partial Public Class frmPdp_AltaInsMp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for confirmation through Exhibe_mensaje case 1. On Yes, it deletes the OpeIns row keyed
    ''' by strClave, then the OpeIfi and OpeCif rows tied to it, and logs the removal. Each delete
    ''' runs through Actualiza_datos, which catches its own errors. A failed delete therefore shows
    ''' a message, but the later deletes and the security entry still run.
    ''' </summary>
    Private Sub Proceso_borrar()
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = vbYes Then
            Try
                ' With strClave "A5" this yields DELETE OpeIns WHERE OpeIns_Cve = 'A5'. A blank
                ' key yields the text "= NULL".
                strIns = "DELETE OpeIns WHERE OpeIns_Cve = " & _
                    PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()

                strIns = "DELETE OpeIfi WHERE OpeIfi_Ins = " & _
                    PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()

                strIns = "DELETE OpeCif WHERE OpeCif_Ins = " & _
                    PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()

                ' Registra_seguridad takes no arguments, so strTipo and strActividad must be set
                ' just before the call.
                strTipo = "B"
                strActividad = "Baja: Insumo materia prima, " & _
                    strClave & ", " & txtDes.Text.Trim
                Registra_seguridad()

                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                ' Runs only on the Yes branch, whether or not the deletes succeeded.
                dapIns.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs strDatos as a non-query on cnnBDOpe. It sets the connection string and opens the
    ''' connection first, then always closes and disposes it. This makes each call self-contained,
    ''' but cnnBDOpe must not already be open when it is called, because Open on an open connection
    ''' throws. Errors are shown and not rethrown, so callers cannot detect a failure.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos without opening or closing cnnBDOpe, so the caller owns the connection state
    ''' and must have it open. Errors are shown here and never reach the caller's Catch.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    
    ''' <summary>
    ''' Loads the vwSel rows whose aCve is at most strMax, quoted by PreparaStr, into table
    ''' "grdSel2" and binds the grid to that table's default view.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()

            strSel = "SELECT * FROM vwSel WHERE aCve <= " & _
                PreparaStr(strMax)
            dapSel.SelectCommand = New SqlCommand(strSel, _
                cnnBDOpeSel)

            dasSel = New DataSet
            dapSel.Fill(dasSel, "grdSel2")
            datSel = dasSel.Tables("grdSel2")
            If Not dasSel Is Nothing Then
                davSel = New DataView
                davSel = dasSel.Tables("grdSel2").DefaultView

                grdSel2.DataSource = davSel
            End If
        Catch
            MessageBox.Show("Error al exhibir grid: " & Err.Number & _
                " " & Err.Description, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Exhibe_grid, but it loads only the vwSel row whose aCve equals "0000".
    ''' </summary>
    Private Sub Exhibe_grid2()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()

            strSel = "SELECT * FROM vwSel WHERE aCve = " & _
                PreparaStr("0000")
            dapSel.SelectCommand = New SqlCommand(strSel, _
                cnnBDOpeSel)

            dasSel = New DataSet
            dapSel.Fill(dasSel, "grdSel2")
            datSel = dasSel.Tables("grdSel2")
            If Not dasSel Is Nothing Then
                davSel = New DataView
                davSel = dasSel.Tables("grdSel2").DefaultView

                grdSel2.DataSource = davSel
            End If
        Catch
            MessageBox.Show("Error al exhibir grid: " & Err.Number & _
                " " & Err.Description, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Dir with a pattern returns the first matching file name without its folder. Each later Dir()
    ''' call returns the next name, and "" once the matches run out. For a folder holding a.jpg and
    ''' b.jpg, the list gets "a.jpg", then "b.jpg", and the third call ends the loop. Any error is
    ''' ignored and leaves the list as far as it got.
    ''' </summary>
    Private Sub Proceso_CargarLogos()
        cmbIns.Items.Clear()
        Try
            strImg = modPathInsumos & "\*.jpg"
            strImg = Dir(strImg)
            If Len(strImg) <> 0 Then
                cmbIns.Items.Add(strImg)
                Do
                    strImg = Dir()
                    If strImg = "" Then
                        Exit Do
                    End If
                    cmbIns.Items.Add(strImg)
                Loop Until strImg = ""
            End If
            ' Clears the shown text so no file is preselected, and Exhibe_Imagen runs only on an
            ' explicit choice.
            cmbIns.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills MsgErr slots 0 to 7. Slots 6 and 7 go beyond the codes listed below.
    ''' </summary>
    Private Sub Msg_Error()
        'codigos de error
        '0 vacio
        '1 comilla sencilla
        '2 valor no numerico
        '3 caracterer alfabetico
        '4 Fecha inconsistente
        '5 valor no valido
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe el grupo"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure, which beeps and marks
    ''' that control through ErrorProv. Fields that pass before the failure have their marks
    ''' cleared, while marks on later fields are left as they were. The three text fields fail when
    ''' empty or when starting with a space, so "  x" fails. txtIva and cmbTip fail only when empty.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        'validar descripcion
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or _
            Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
        End If

        'validar presentacion de compra
        If txtDes.Text = "" Or Len(txtUco.Text) = 0 Or _
            Mid(txtUco.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtUco, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtUco, "")
        End If

        'validar presentacion de analisis
        If txtUan.Text = "" Or Len(txtUan.Text) = 0 Or _
            Mid(txtUan.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtUan, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtUan, "")
        End If

        'validar iva
        If txtIva.Text = "" Or Len(txtIva.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtIva, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtIva, "")
        End If

        'validar tipo
        If cmbTip.Text = "" Or Len(cmbTip.Text) = 0 Then
            Beep()
            ErrorProv.SetError(cmbTip, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(cmbTip, "")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Disables every selection box first, then enables only those whose index appears in the first
    ''' column of vwSel. A row "03" gives Val 3, so CheckBox3 is enabled. A row "12" with intMaxSel
    ''' 10, or a non-numeric row (Val 0), is skipped. A non-string or null first column throws,
    ''' which ends the loop and shows a message.
    ''' </summary>
    Private Sub Habilitar_Sel()
        Inhabilitar_Sel()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel"
            cmdSel = New SqlCommand(strSel, cnnBDOpeSel)
            dapSel.SelectCommand = New SqlCommand(strSel, _
                cnnBDOpeSel)
            darSel = cmdSel.ExecuteReader()
            If darSel.HasRows Then
                Do While darSel.Read()
                    strSel = darSel.GetString(0)
                    ' The range check keeps the CInt index inside the filled ctrlSel slots.
                    If Val(strSel) >= 1 And Val(strSel) <= intMaxSel Then
                        ctrlSel(CInt(strSel)).Enabled = True
                    End If
                Loop
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdSel.Dispose()
            dapSel.Dispose()
            If Not darSel Is Nothing Then darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills dasTip from vwTipos into table "tblTip" and keeps its default view in davTip. After
    ''' the connection is closed, it calls Carga_CmbTip, which reads those two fields.
    ''' </summary>
    Private Sub Cargar_CmbTip()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strTip = "SELECT * FROM vwTipos "
            dapTip.SelectCommand = New SqlCommand(strTip, _
                cnnBDOpe)
            dasTip = New DataSet
            dapTip.Fill(dasTip, "tblTip")
            datTip = dasTip.Tables("tblTip")
            If Not dasTip Is Nothing Then
                davTip = New DataView
                davTip = dasTip.Tables("tblTip").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        Carga_CmbTip()
    End Sub

    ''' <summary>
    ''' Loops over davTip.Count but reads rows from the table by the same index. With no sort or
    ''' filter on the default view, the two match row for row. A row missing "ades" is skipped
    ''' silently.
    ''' </summary>
    Private Sub Carga_CmbTip()
        cmbTip.Items.Clear()
        For intI = 0 To davTip.Count - 1
            Try
                dr1 = dasTip.Tables("tblTip").Rows(intI)
                cmbTip.Items.Add(dr1("ades"))
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Image.FromFile keeps the file locked until the image is disposed. The previous image is
    ''' therefore hidden and disposed before the new one loads. The path joins modPathInsumos with
    ''' the bare file name listed by Proceso_CargarLogos. If there is no selection or the file is
    ''' missing, the error is ignored and the picture box stays hidden.
    ''' </summary>
    Private Sub Exhibe_Imagen()
        Try
            If Not IsNothing(imgImagen) Then
                picIns.Hide()
                imgImagen.Dispose()
            End If
            imgImagen = Image.FromFile(modPathInsumos & IO.Path.DirectorySeparatorChar & _
                cmbIns.SelectedItem)
            picIns.Image = imgImagen
            picIns.Show()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Releases the shown image and its file lock without loading another. imgImagen still refers
    ''' to the disposed image afterwards.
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
    ''' ctrlSel is used from index 1, so slot 0 is never touched.
    ''' </summary>
    Private Sub Inhabilitar_Sel()
        For intI = 1 To intMaxSel
            ctrlSel(intI).Enabled = False
        Next
    End Sub

    ''' <summary>
    ''' Character i of modVecSel sets box i, so "1010000000" checks boxes 1 and 3. If the string is
    ''' shorter than intMaxSel, Mid returns "" and the remaining boxes are unchecked.
    ''' </summary>
    Private Sub Exhibir_VecSel()
        For intI = 1 To intMaxSel
            If Mid(modVecSel, intI, 1) = "1" Then
                ctrlSel(intI).Checked = True
            Else
                ctrlSel(intI).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' The Mid statement overwrites characters in place and never lengthens modVecSel. Checking
    ''' only box 2 turns "0000000000" into "0100000000".
    ''' </summary>
    Private Sub Asignar_VecSel()
        For intI = 1 To intMaxSel
            If ctrlSel(intI).Checked Then
                Mid(modVecSel, intI, 1) = "1"
            Else
                Mid(modVecSel, intI, 1) = "0"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Slot i holds CheckBox i for slots 1 to 10. The enable, check and flag-string loops all index
    ''' through these slots.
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
    ''' A blank or all-space value becomes the unquoted literal NULL. Any other value has its quotes
    ''' doubled, is trimmed and is wrapped in quotes, so " d'ab " gives 'd''ab'. An Integer argument
    ''' such as 0 is converted to "0" and becomes '0'. A Nothing argument throws at Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            Return ("NULL")
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim() & "'")
        End If
    End Function

    ''' <summary>
    ''' Same as PreparaStr, but the inner spaces are kept, so " ab " gives ' ab '. An all-space
    ''' value still becomes NULL.
    ''' </summary>
    Private Function PreparaStr2(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            Return ("NULL")
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor & "'")
        End If
    End Function

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdSel2, _
            "Doble click en registro para seleccionar" & _
            Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Case 1 stores the Yes/No answer in Respuesta. DialogResult.Yes has the same value as vbYes,
    ''' which is what Proceso_borrar tests. Case 2 only informs. Any other value shows nothing and
    ''' leaves Respuesta unchanged.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show( _
                "Desea borrar el registro?", "Confirmar!", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show( _
                    "El registro está relacionado", _
                    "Opción no permitida!", MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning)
        End Select
    End Sub

    ''' <summary>
    ''' The INSERT has no column list, so the values must follow the table's column order. It gives
    ''' strJ &amp; strClave combined first, strJ and strClave separately in the middle, and '0'
    ''' everywhere else. With strJ "1" and strClave "A5", the first value is '1A5'. It runs through
    ''' Actualiza_datos2, so cnnBDOpe must already be open.
    ''' </summary>
    Private Sub Grabar_Ifi()
        Try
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
            dapIns.InsertCommand = New SqlCommand(strIns, _
                cnnBDOpe)
            strDatos = strIns
            Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Grabar_Ifi for OpeCif, ending with strJ and strClave. cnnBDOpe must also be
    ''' open before the call.
    ''' </summary>
    Private Sub Grabar_Cif()
        Try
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
            dapIns.InsertCommand = New SqlCommand(strIns, _
                cnnBDOpe)
            strDatos = strIns
            Actualiza_datos2()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The slot numbers match the intJ values that Autoriza_Opciones passes to Autoriza_opcion.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltSel
        ctrlMenu(2) = mnuAltGpo
    End Sub

    ''' <summary>
    ''' Picks, for each intJ from 1 to intMaxOpc, which character of modOpciones controls that menu:
    ''' option 1 reads character 5 and option 2 reads character 4. Other values of intJ change
    ''' nothing. With "00001", mnuAltSel is enabled and mnuAltGpo is disabled.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1 'configuracion de seleccion
                    intAut = 5
                    Autoriza_opcion()
                Case 2 'configuracion de grupo
                    intAut = 4
                    Autoriza_opcion()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reads the shared intJ and intAut rather than parameters. A modOpciones too short to reach
    ''' intAut yields "", which disables the item.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' ChDir changes the current directory for the whole process, which also affects relative paths
    ''' elsewhere. strTip2 is then opened in random mode with records the size of RegCarpeta, and
    ''' record 1 is overwritten with strTipDat. File number 1 must not be open elsewhere at the
    ''' time.
    ''' </summary>
    Private Sub Grabar_IntSel()
        'indica el directorio de trabajo
        ChDir(strPathDocs)

        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))
        RegCarpeta.Linea = strTipDat
        FilePut(1, RegCarpeta, 1)
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Looks up the OpeIesp row keyed by strTablaIesp and shows its second column in lblIesp. For
    ''' example, 16 shows as "16.00" and 0.5 as "0.50". A missing row or a non-decimal value leaves
    ''' the label blank and bolExisteIesp False. The error mark on txtIesp is set only after every
    ''' reader and connection is closed.
    ''' </summary>
    Private Sub Leer_Iesp()
        lblIesp.Text = ""
        bolExisteIesp = False
        Try
            cnnBDOpeIesp.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIesp.Open()
            strIesp = "SELECT * FROM OpeIesp WHERE OpeIesp_Cve = " & _
                PreparaStr(strTablaIesp)
            cmdIesp = New SqlCommand(strIesp, _
                cnnBDOpeIesp)
            dapIesp.SelectCommand = New SqlCommand(strIesp, _
                cnnBDOpeIesp)
            darIesp = cmdIesp.ExecuteReader()
            If darIesp.HasRows Then
                If darIesp.Read Then
                    Try
                        lblIesp.Text = Format(darIesp.GetDecimal(1), _
                            "##0.00")
                        bolExisteIesp = True
                    Catch ex As Exception
                        lblIesp.Text = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIesp.Dispose()
            dapIesp.Dispose()
            If Not darIesp Is Nothing Then darIesp.Close()
            cnnBDOpeIesp.Close()
            cnnBDOpeIesp.Dispose()
        End Try
        If bolExisteIesp = False Then
            Beep()
            ErrorProv.SetError(txtIesp, "No existe la tabla de Iesp")
        Else
            ErrorProv.SetError(txtIesp, "")
        End If
    End Sub

    ''' <summary>
    ''' Keeps the wait cursor while the modal dialog is created and shown, and disposes the dialog
    ''' once it closes.
    ''' </summary>
    Private Sub AltaDeTablaDeIespToolStripMenuItem_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles AltaDeTablaDeIespToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim mfrmPdp_AltaIeps As New frmPdp_AltaIeps
        mfrmPdp_AltaIeps.ShowDialog()
        mfrmPdp_AltaIeps.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads mCveIesp as it stands after the dialog closes. Empty means nothing was chosen.
    ''' Otherwise strTablaIesp must be set before Leer_Iesp, because Leer_Iesp reads that field and
    ''' not the text box.
    ''' </summary>
    Private Sub ConsultarTablaDeIespToolStripMenuItem_Click(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles ConsultarTablaDeIespToolStripMenuItem.Click
        Dim mfrmPdp_ConsultarIeps As New frmPdp_ConsultarIeps
        mfrmPdp_ConsultarIeps.ShowDialog()
        mfrmPdp_ConsultarIeps.Dispose()
        If mCveIesp = "" Then
            txtIva.Focus()
        Else
            txtIesp.Text = mCveIesp
            strTablaIesp = txtIesp.Text
            Leer_Iesp()
            txtPco.Focus()
        End If
    End Sub

End Class
End Namespace
