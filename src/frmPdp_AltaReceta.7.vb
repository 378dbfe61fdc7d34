' Maintains recipes on this form and rebuilds a product catalog from an exported text file.
' Recipes are deleted after confirmation, grids and combos are filled from database views, and
' field entry is validated. Checkbox and menu states are read from and written to character flag
' strings. Database writes go through Actualiza_datos, which opens the shared cnnBDOpe connection,
' runs the SQL held in strDatos, and then closes and disposes the connection, so callers set
' strDatos first. Many methods pass data through form-level fields (intI, intJ, intAut, strOpe,
' strNumPlu and the price fields), so the order of assignments before each call matters.
Imports System.Data.SqlClient

Namespace NormeZa
Partial Public Class frmPdp_AltaReceta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the text fields, locks the editing fields and puts the user back on the recipe key
    ''' field to start over.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtRec.Enabled = True
        txtRec.Focus()
    End Sub

    Private Sub Proceso_borrar()
        'Borra todos los registros relacionados con la receta
        intMensaje = 1
        ' With intMensaje = 1, Exhibe_mensaje stores the Yes/No answer in Respuesta; any answer
        ' other than Yes skips the whole deletion.
        Exhibe_mensaje()

        If Respuesta = MsgBoxResult.Yes Then
            Try
                ' PreparaStr quotes the key; a blank key becomes the bare literal NULL, and under
                ' standard SQL comparison rules "= NULL" matches no rows.
                strIns = "DELETE OpeRec WHERE OpeRec_Cve = " & PreparaStr(strClaveRec)
                ' Only strDatos decides what runs; the command assigned to the adapter is not what
                ' Actualiza_datos executes.
                dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()

                ' Each DELETE runs and commits on its own connection. Because Actualiza_datos
                ' rethrows, a failure in the first delete stops this one, but a failure here
                ' leaves the OpeRec rows already gone.
                strIns = "DELETE OpeCdx WHERE OpeCdx_Cve = " & PreparaStr(strClaveRec)
                dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()

                ' The audit entry and the beep happen only after both deletes succeed; an
                ' exception from either one skips them.
                strTipo = "B"
                strActividad = "Baja: Receta, " & strClaveRec & ", " & txtDes.Text.Trim
                Registra_seguridad()

                Beep()

            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            Finally
                ' Runs whether or not a delete failed, so the adapter is disposed on every path
                ' through the confirmed branch.
                dapIns.Dispose()
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Sole execution point for the data-changing statements in this code: whatever SQL text is in
    ''' strDatos runs once as a non-query on a freshly opened cnnBDOpe.
    ''' </summary>
    Private Sub Actualiza_datos()
        'Actualizar datos
        '*****************************************************
        Try
            ' The Finally block disposes the connection, so the connection string is assigned
            ' again before every Open.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            ' Open throws if cnnBDOpe is already open, so no caller may hold this connection open
            ' around the call.
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            ' Errors are passed on to the caller, so it does not go on with its next step.
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Binds grdSel to the vwSel rows whose aCve compares less than or equal to strMax, quoted as a
    ''' string literal.
    ''' </summary>
    Private Sub Exhibe_gridSel()
        'Exhibe todos los registros
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel WHERE aCve <= " & PreparaStr(strMax)
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            dasSel = New DataSet
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables.Item("grdSel")

            If Not dasSel Is Nothing Then
                davSel = New DataView
                ' The grid is bound to the table's DefaultView, so sorting by clicking a column
                ' header sorts that view.
                davSel = dasSel.Tables("grdSel").DefaultView
                grdSel.DataSource = davSel
            End If

        Catch exc As Exception
            ' Inside this Catch, the VB Err object reflects the caught exception, so its number
            ' and description describe the failure.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same load as Exhibe_gridSel, but restricted to rows whose aCve equals '0000'.
    ''' </summary>
    Private Sub Exhibe_gridSel2()
        'Exhibe todos los registros
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel WHERE aCve = " & PreparaStr("0000")
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            dasSel = New DataSet
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables.Item("grdSel")

            If Not dasSel Is Nothing Then
                davSel = New DataView
                davSel = dasSel.Tables("grdSel").DefaultView
                grdSel.DataSource = davSel
            End If

        Catch exc As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    Private Sub Proceso_CargarLogos()
        'Carga los logos desde el directorio al cmb
        cmbRec.Items.Clear()

        Try
            ' Dir with a pattern returns only the first matching file name, without its path;
            ' later calls to Dir() with no argument continue the same search.
            strImg = modPathRecetas & "\*.jpg" 'Leer solo jpg
            strImg = Dir(strImg)

            ' An empty first result means no .jpg files, and the combo stays empty.
            If Len(strImg) <> 0 Then
                cmbRec.Items.Add(strImg)
                Do
                    strImg = Dir()
                    ' Dir() returns an empty string once the matches run out, which ends the loop
                    ' before an empty entry can be added.
                    If strImg = "" Then Exit Do
                    cmbRec.Items.Add(strImg)
                Loop Until strImg = ""
            End If
            ' Clears the displayed text so that no image appears chosen after a reload.
            cmbRec.Text = ""

        Catch exc As Exception
            'No hay imagen
        End Try

    End Sub

    ''' <summary>
    ''' Fills MsgErr slots 0 to 10. It must run before ValidaDesc, which shows slot 0 as its error
    ''' text.
    ''' </summary>
    Private Sub Msg_Error()
        'Guarda los mensajes de validación del proceso
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe el grupo"
        MsgErr(7) = "No existe la tabla de iva"
        MsgErr(8) = "No existe el insumo"
        MsgErr(9) = "No existe el básico"
        MsgErr(10) = "Solo se permite 1,2 o 3"
    End Sub

    ''' <summary>
    ''' Checks the description, the unit and the type in that order. The first failure marks only
    ''' that control and returns False. Text that starts with a space counts as empty, so " Pan"
    ''' fails while "Pan " passes.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
            ' Keeps the accepted description in strTemporal for use elsewhere in the form.
            strTemporal = txtDes.Text
        End If

        If txtUni.Text = "" Or Len(txtUni.Text) = 0 Or Mid(txtUni.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtUni, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtUni, "")
        End If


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
    ''' The reader takes column 0 as a string and enables the checkbox whose index is its numeric
    ''' value. For example, a row "0003" gives Val 3 and enables CheckBox3; values above intMax are
    ''' ignored.
    ''' </summary>
    Private Sub Habilitar_Sel()
        'Activa los check box seleccionados
        'Entrada: vector correspondiente modVecSel

        'Inhabilita todos los check box
        Inhabilitar_Sel()

        'Obtiene los registros seleccionados
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel"
            cmdSel = New SqlCommand(strSel, cnnBDOpeSel)
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            darSel = cmdSel.ExecuteReader

            If darSel.HasRows Then
                Do While darSel.Read
                    ' GetString throws if column 0 is not text; the Catch then shows the message,
                    ' and the checkboxes enabled so far stay enabled.
                    strSel = darSel.GetString(0)

                    If Val(strSel) <= intMax Then
                        'Activa el check box de acuerdo a la posición en el vector
                        ctrlSel(CInt(strSel)).Enabled = True
                    End If
                Loop
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdSel.Dispose()
            dapSel.Dispose()
            darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads vwTipos into dasTip and davTip, then fills the type combo from that in-memory data.
    ''' </summary>
    Private Sub Cargar_CmbTip()
        ' Carga el combo de tipo de kit
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strTip = "SELECT * FROM vwTipos "
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDOpe)
            dasTip = New DataSet
            dapTip.Fill(dasTip, "tblTip")
            datTip = dasTip.Tables.Item("tblTip")

            If Not dasTip Is Nothing Then
                davTip = New DataView
                davTip = dasTip.Tables("tblTip").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        ' Called after the connection is closed, because filling the combo needs only the dataset.
        Carga_CmbTip()
    End Sub

    Private Sub Carga_CmbTip()
        'Carga el combo de tipo
        cmbTip.Items.Clear()
        ' Loops over the view's row count but reads the rows by index from the table itself; a row
        ' that fails to read is silently skipped.
        For intI = 0 To davTip.Count - 1
            Try
                dr1 = dasTip.Tables("tblTip").Rows(intI)
                cmbTip.Items.Add(dr1("ades"))
            Catch exc As Exception

            End Try

        Next
    End Sub

    ''' <summary>
    ''' The "##0.0000" format always shows four decimals, so 0.25 displays as "0.2500" and 12 as
    ''' "12.0000".
    ''' </summary>
    Private Sub Exhibe_parametros()
        'Aquí se muestra los parametros del modulo
        lblPusoHer.Text = Format(modDecUsoHer, "##0.0000")
        lblPind.Text = Format(modDecInd, "##0.0000")
    End Sub

    ''' <summary>
    ''' Slots 1 to intMax only; slot 0 is never touched.
    ''' </summary>
    Private Sub Inhabilitar_Sel()
        'Inhabilita todos los check box
        For intI = 1 To intMax
            ctrlSel(intI).Enabled = False
        Next intI
    End Sub

    ''' <summary>
    ''' Character i of modVecSel drives checkbox i. With "1010000000", boxes 1 and 3 are checked.
    ''' Any other character, or a position past the end of the string (where Mid returns ""),
    ''' unchecks the box.
    ''' </summary>
    Private Sub Exhibir_VecSel()
        'Activa en el ctrlSel los que corresponde al vector en el arreglo ctrlSel

        'En el vector, 1 = Chekeado, 0 = Sin Checkear
        For intI = 1 To intMax
            If Mid(modVecSel, intI, 1) = "1" Then
                ctrlSel(intI).Checked = True
            Else
                ctrlSel(intI).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' The Mid$ statement overwrites characters in place and never lengthens the string, so
    ''' modVecSel must already hold at least intMax characters.
    ''' </summary>
    Private Sub Asignar_VecSel()
        'Asigna en el vector los checkbox seleccionados
        'Se asigna el valor de 1 al vector, si se selecciona el checkbox
        'De lo contrario se asigna el valor de 0
        For intI = 1 To intMax
            If ctrlSel(intI).Checked Then
                Mid$(modVecSel, intI, 1) = "1"
            Else
                Mid$(modVecSel, intI, 1) = "0"
            End If
        Next intI
    End Sub


    ''' <summary>
    ''' The loops over ctrlSel use indices 1 to intMax and only 1 to 10 are set here, so this must
    ''' run before them and intMax must not exceed 10.
    ''' </summary>
    Private Sub Asignar_Sel()
        'Aquí se cargan los controles en la matriz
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
    ''' Turns a value into a SQL literal. Blank or whitespace-only input gives the bare word NULL.
    ''' Otherwise single quotes are doubled and the trimmed value is wrapped, so " O'Neil " becomes
    ''' 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        ' De acuerdo al tipo de dato, el formato esperado por el SQL
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If

        strValor = Replace(strValor, "'", "''") 'Modifica la comilla sencilla por dos comillas sencillas, cuando el caracter tiene comilla sencilla

        'Esta función agrega comillas sencillas, cuando el dato lo requiere
        PreparaStr = ("'" & strValor.Trim & "'")
    End Function

    Private Sub Tool_tips()
        'Herramientas de ayuda
        ToolTip1.SetToolTip(grdSel, "Doble click en registro para seleccionar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Case 2 only informs and leaves Respuesta unchanged. Any other value of intMensaje shows
    ''' nothing. The later comparison with MsgBoxResult.Yes holds because both enumerations give Yes
    ''' the value 6.
    ''' </summary>
    Private Sub Exhibe_mensaje()

        'Manda mensajes de confirmación u otros
        Select Case intMensaje
            Case 1
                'Confirmación de borrado
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select

    End Sub

    ''' <summary>
    ''' The slot order 1 to 7 must match the Case numbers in Autoriza_Opciones, which decide the
    ''' permission position for each slot.
    ''' </summary>
    Private Sub Carga_controles()
        'Se guarda los nombres de los controles que estan en los menus
        'Los nombres de los submenús se llena desde el diseñador
        ctrlMenu(1) = mnuAltInsMp
        ctrlMenu(2) = mnuAltInsMo
        ctrlMenu(3) = mnuAltInsEq
        ctrlMenu(4) = mnuAltSel
        ctrlMenu(5) = mnuAltGpo
        ctrlMenu(6) = mnuAltBas
        ctrlMenu(7) = mnuDupRec
    End Sub

    ''' <summary>
    ''' For each menu slot intJ, sets intAut to the position in modOpciones that governs it;
    ''' Autoriza_opcion reads both fields. For example, intJ = 4 uses position 5, so mnuAltSel is
    ''' enabled only if the fifth character is "1". Slots above 7 match no Case and stay unchanged.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        'En la variable modOpciones vienen las opciones permitidas para el usuario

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

                Case 5
                    intAut = 4
                    Autoriza_opcion()

                Case 6
                    intAut = 29
                    Autoriza_opcion()
                Case 7
                    intAut = 30
                    Autoriza_opcion()
            End Select
        Next intJ
    End Sub

    ''' <summary>
    ''' A permission string shorter than intAut makes Mid return "", which disables the menu.
    ''' </summary>
    Private Sub Autoriza_opcion()
        'De acuerdo al vector en la posción correspondiente, se determina si se habilita o no el botón
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' ChDir makes the relative file name strTip2 resolve inside strPathDocs. The file is opened
    ''' with the record length of RegCarpeta, and only record 1 is overwritten. File number 1 must
    ''' not already be open.
    ''' </summary>
    Private Sub Grabar_IntSel()
        'Graba el registro del detalle

        'Grabar archivo en campos con longitud fija
        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))

        RegCarpeta.Linea = strTipDat
        FilePut(1, RegCarpeta, 1)

        FileClose(1)

    End Sub

    ''' <summary>
    ''' Deletes the previous export (a missing file is ignored), runs the external export program
    ''' hidden, and waits for it to exit so the copy below sees the finished file.
    ''' </summary>
    Private Sub Crear_AscB()
        'Graba el archivo de datos convertido a ascii

        ChDir(mstrPathIar)
        Try
            Kill(strPluToCsv)
        Catch exc As Exception

        End Try

        'Extrae catálogo de plus
        Try
            proLoc = New Process
            proLoc.StartInfo.FileName = "SNC_Export.exe"
            proLoc.StartInfo.Arguments = " XXX XXX -S POSB_CSV"
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            proLoc.Start()
            proLoc.WaitForExit()
            proLoc.Close()
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        End Try

        'Copia el archivo a pdp
        Try
            strFue = strPathPos & "\" & strPluToCsv
            strDes = mstrPathIar & "\" & strPluToCsv
            ' Copies the export from strPathPos into mstrPathIar. A failed copy is silently
            ' ignored, which leaves no input file for the catalog passes.
            FileCopy(strFue, strDes)
        Catch exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each table is cleared in its own Try, so a failure on OpePlu still lets OpePlu2 be cleared.
    ''' </summary>
    Private Sub Borrar_Catalogo_plus()
        'Borrar catálogo
        Try
            strOpe = "DELETE FROM OpePlu"
            dapOpe.DeleteCommand = New SqlCommand(strOpe, cnnBDOpe)
            strDatos = strOpe
            Actualiza_datos()

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        End Try

        'Borrar catálogo
        Try
            strOpe = "DELETE FROM OpePlu2"
            dapOpe.DeleteCommand = New SqlCommand(strOpe, cnnBDOpe)
            strDatos = strOpe
            Actualiza_datos()

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        End Try
    End Sub

    ''' <summary>
    ''' First pass over the export file: it fills OpePlu with filtered rows and a type code, then
    ''' hands over to the second pass.
    ''' </summary>
    Private Sub Crear_Catalogo_plus()
        'Genera el catálogo de plus
        Calcular_registrosAscB()
        Parametros_ProgressBar()
        ChDir(mstrPathIar)

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cnnBDOpeRec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeRec.Open()

            FileOpen(3, mstrPathIar & "\" & strPluToCsv, OpenMode.Input)
            intI = 0

            Do While Not EOF(3)

                strLinea = LineInput(3)
                intI += 1

                If intI > 1 Then
                    PBar1.PerformStep()

                    ' Fixed columns: 1-5 number, 7-18 short name, 20-43 name, 45-51, 53-59 and
                    ' 82-88 the three prices in hundredths. For example, "0012550" gives Val
                    ' 12550, which is 125.50.
                    strNumPlu = Mid(strLinea, 1, 5)
                    strNomPlu = Mid(strLinea, 20, 24).Trim
                    strNomPlu = EliminaComillas(strNomPlu)
                    strNcoPlu = Mid(strLinea, 7, 12).Trim
                    strNcoPlu = EliminaComillas(strNcoPlu)
                    decPr1Plu = CDec(Val(Mid(strLinea, 45, 7))) / 100
                    decPr2Plu = CDec(Val(Mid(strLinea, 53, 7))) / 100
                    decPr3Plu = CDec(Val(Mid(strLinea, 82, 7))) / 100

                    'Aquí solo se sube los plus de 1, 6 dígitos y 10000 adelante, en el pos
                    If Val(strNumPlu) > 0 AndAlso Mid(strNumPlu, 2, 1) <> "0" AndAlso Mid(strNumPlu, 3, 1) <> "0" AndAlso Mid(strNcoPlu, 1, 1) <> "*" AndAlso Mid(strNcoPlu, 1, 1) <> "&" AndAlso strNomPlu.Trim <> "NULL" Then
                        strTip = "9"

                        ' For a five-digit number whose first digit is 1 to 8, the type is that
                        ' position in modVecSup. For example, "34567" takes the third character;
                        ' otherwise the type stays "9".
                        If Len(strNumPlu.Trim) = 5 AndAlso Mid(strNumPlu, 1, 1) <> "9" AndAlso Val(Mid(strNumPlu, 1, 1)) > 0 Then
                            strTip = Mid(modVecSup, CInt(Val(Mid(strNumPlu, 1, 1))), 1)
                        End If

                        Alta_OpePlu()
                    End If

                End If

            Loop

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            PBar1.Visible = False
            FileClose(3)
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
            cnnBDOpeRec.Close()
            cnnBDOpeRec.Dispose()
        End Try

        ' Runs after the Finally block, so the second pass happens even if the first one failed,
        ' and file 3 is already closed for reopening.
        Crear_Catalogo_Plus_Completo()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Second pass over the same file into OpePlu2. The number is trimmed here, and only a
    ''' non-positive number or the name "NULL" excludes a row.
    ''' </summary>
    Private Sub Crear_Catalogo_Plus_Completo()
        'Genera el catálogo de plus completo
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            FileOpen(3, mstrPathIar & "\" & strPluToCsv, OpenMode.Input)
            intI = 0

            Do While Not EOF(3)

                strLinea = LineInput(3)
                intI += 1

                If intI > 1 Then

                    strNumPlu = Mid(strLinea, 1, 5).Trim
                    strNcoPlu = Mid(strLinea, 7, 12).Trim
                    strNcoPlu = EliminaComillas(strNcoPlu)
                    strNomPlu = Mid(strLinea, 20, 24).Trim
                    strNomPlu = EliminaComillas(strNomPlu)
                    decPr1Plu = CDec(Val(Mid(strLinea, 45, 7))) / 100
                    decPr2Plu = CDec(Val(Mid(strLinea, 53, 7))) / 100
                    decPr3Plu = CDec(Val(Mid(strLinea, 82, 7))) / 100

                    If Val(strNumPlu) > 0 AndAlso strNomPlu.Trim <> "NULL" Then
                        Alta_OpePlu2()
                    End If

                End If

            Loop

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            FileClose(3)
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Alta_OpePlu()
        ' Graba
        Try
            ' The seven values are positional, in this order: number, name, short name, the three
            ' prices as quoted text, and the type code.
            strOpe = "INSERT INTO OpePlu VALUES (" & PreparaStr(strNumPlu) & "," & PreparaStr(strNomPlu) & "," & PreparaStr(strNcoPlu) & "," & PreparaStr(CStr(decPr1Plu)) & "," & PreparaStr(CStr(decPr2Plu)) & "," & PreparaStr(CStr(decPr3Plu)) & "," & PreparaStr(strTip) & ")"
            dapOpe.InsertCommand = New SqlCommand(strOpe, cnnBDOpe)
            strDatos = strOpe
            Actualiza_datos2()
        Catch exc As Exception
            ' Errors are shown row by row, so one bad row shows a message and the read loop
            ' continues with the next line.
            MessageBox.Show(exc.Message)
        Finally
            dapOpe.Dispose()
        End Try

    End Sub

End Class
End Namespace
