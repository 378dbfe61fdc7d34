Imports System.Data.SqlClient
Imports dllActualizaSsDat.ActualizaSsDat

Namespace NormeZa
Partial Public Class frmPdp_AltaInsEq
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets bolExisteIns to True when at least one OpeIns row has the key held in strClave. It
    ''' neither opens nor closes cnnBDOpeIns, so that connection must already be open when this is
    ''' called. The flag is cleared first, so a failed query leaves it False.
    ''' </summary>
    Private Sub Existe_Ins()
        Try
            bolExisteIns = False
            Me.strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(Me.strClave)
            Me.cmdIns = New SqlCommand(Me.strIns, Me.cnnBDOpeIns)
            dapIns.SelectCommand = New SqlCommand(Me.strIns, Me.cnnBDOpeIns)
            Me.darIns = Me.cmdIns.ExecuteReader()
            ' Only HasRows is checked and no row is read, so the reader is closed in Finally
            ' without consuming any data.
            If Me.darIns.HasRows = True Then
                bolExisteIns = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            Me.cmdIns.Dispose()
            dapIns.Dispose()
            Me.darIns.Close()

        End Try
    End Sub  'Fin de Existe_Ins ************************************************************************************************************

    ''' <summary>
    ''' Sets bolExisteUpc when another insumo already uses the UPC typed in txtUpc. It opens its own
    ''' connection from modstrcnnBDOpe and closes and disposes it in Finally. The flag is reset
    ''' first, so an error leaves it False.
    ''' </summary>
    Private Sub Existe_Upc()
        Try
            bolExisteUpc = False
            cnnBDOpeUpc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeUpc.Open()
            ' The key exclusion lets an existing record keep its own UPC. Editing "E0012" with its
            ' stored UPC finds no other row and gives False. A new "E0013" with that same UPC
            ' finds E0012's row and gives True.
            Me.strUpc = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " & PreparaStr(txtUpc.Text) & " AND OpeIns_Cve <> " & PreparaStr(strClave)
            Me.cmdUpc = New SqlCommand(Me.strUpc, Me.cnnBDOpeUpc)
            dapUpc.SelectCommand = New SqlCommand(Me.strUpc, Me.cnnBDOpeUpc)
            Me.darUpc = Me.cmdUpc.ExecuteReader()
            If Me.darUpc.HasRows = True Then
                bolExisteUpc = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            Me.cmdUpc.Dispose()
            dapUpc.Dispose()
            ' The reader is Nothing when Open or ExecuteReader fails before it is assigned, hence
            ' the check before closing it.
            If Me.darUpc IsNot Nothing Then Me.darUpc.Close()
            cnnBDOpeUpc.Close()
            cnnBDOpeUpc.Dispose()
        End Try
    End Sub  'Fin de Existe_Upc ************************************************************************************************************

    ''' <summary>
    ''' Rebuilds strClave from type plus number, so "E" and "0012" give "E0012". It then runs
    ''' whatever query text strCdx holds on its own connection and sets bolExisteIns if that query
    ''' returns rows. This method does not build strCdx.
    ''' </summary>
    Private Sub Existe_Insumo()
        strClave = txtTip.Text + txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            Me.cmdCdx = New SqlCommand(Me.strCdx, Me.cnnBDOpeCdx)
            dapCdx.SelectCommand = New SqlCommand(Me.strCdx, Me.cnnBDOpeCdx)
            Me.darCdx = Me.cmdCdx.ExecuteReader()
            If Me.darCdx.HasRows = True Then
                bolExisteIns = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            Me.cmdCdx.Dispose()
            dapCdx.Dispose()
            Me.darCdx.Close()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub  'Fin de Existe_Insumo ************************************************************************************************************

    ''' <summary>
    ''' Looks up the group code typed in txtGpo. On a match it shows the row's second column (index
    ''' 1), trimmed, in lblGpo and sets bolExisteGpo. The label and flag are cleared first, so any
    ''' failure leaves them empty and False. The error icon is updated after the connection is
    ''' released.
    ''' </summary>
    Private Sub Leer_Gpo()
        lblGpo.Text = ""
        bolExisteGpo = False
        Try
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(txtGpo.Text)
            cmdGpo = New SqlCommand(Me.strGpo, Me.cnnBDOpeGpo)
            dapGpo.SelectCommand = New SqlCommand(Me.strGpo, Me.cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                If darGpo.Read Then
                    ' GetString throws when column 1 is null or is not text. In that case the
                    ' label stays empty and the group counts as missing.
                    Try
                        lblGpo.Text = darGpo.GetString(1).Trim
                        bolExisteGpo = True
                    Catch ex As Exception
                        lblGpo.Text = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
        ' MsgErr(6) is filled by Msg_Error. Passing an empty string to SetError removes the error
        ' icon from the field.
        If Not bolExisteGpo Then
            Beep()
            ErrorProv.SetError(txtGpo, MsgErr(6))
        Else
            ErrorProv.SetError(txtGpo, "")
        End If
    End Sub ' Fin de Leer_Gpo **********************************************************************************************************************

    ''' <summary>
    ''' Looks up the IVA table code in txtIva and shows its rate from column 1 in lblIva. It follows
    ''' the same clear-first, flag-and-error-icon pattern as Leer_Gpo, using MsgErr(7) when no rate
    ''' is found.
    ''' </summary>
    Private Sub Leer_Iva()
        lblIva.Text = ""
        bolExisteIva = False
        Try
            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIva.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(txtIva.Text)
            cmdIva = New SqlCommand(Me.strIva, Me.cnnBDOpeIva)
            dapIva.SelectCommand = New SqlCommand(Me.strIva, Me.cnnBDOpeIva)
            darIva = cmdIva.ExecuteReader()
            If darIva.HasRows Then
                If darIva.Read Then
                    Try
                        ' The "##0.00" format always shows two decimals and at least one integer
                        ' digit: 16 becomes "16.00" and 0.5 becomes "0.50". GetDecimal throws
                        ' unless the column is a non-null decimal.
                        lblIva.Text = Format(darIva.GetDecimal(1), "##0.00")
                        bolExisteIva = True
                    Catch ex As Exception
                        lblIva.Text = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            darIva.Close()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()
        End Try
        If Not bolExisteIva Then
            Beep()
            ErrorProv.SetError(txtIva, MsgErr(7))
        Else
            ErrorProv.SetError(txtIva, "")
        End If
    End Sub ' Fin de Leer_Iva **********************************************************************************************************************

    ''' <summary>
    ''' Saves the insumo on screen. It derives the key, date and amounts, and stops early if the
    ''' description fails validation or the UPC is taken. It fills defaults, then runs an UPDATE or
    ''' an INSERT depending on bolExisteIns, which this method reads but does not set. On success it
    ''' writes an audit entry. Whenever control reaches the end, it clears the form for the next
    ''' key.
    ''' </summary>
    Private Sub Proceso_grabar()
        strClave = txtTip.Text + txtIns.Text
        ' CDate parses the picker text using the current culture. The result is stored as an
        ' eight-digit year-month-day string with no separators.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString()
        Definir_Importes()
        ' On a failed validation nothing is written and the entered data stays on screen.
        If Not ValidaDesc() Then
            txtDes.Focus()
            Exit Sub
        End If
        Existe_Upc()
        If bolExisteUpc Then
            ErrorProv.SetError(txtUpc, "Ya existe este Upc / Sku")
            txtUpc.Focus()
            Exit Sub
        Else
            ErrorProv.SetError(txtUpc, "")
        End If
        Asignar_VecSel()
        ' An empty UPC defaults to the key itself, so key "E0012" is stored with UPC "E0012".
        If Len(txtUpc.Text.Trim()) = 0 Then
            txtUpc.Text = strClave
        End If
        ' PadLeft only lengthens the value: "7" becomes "007" and "12" becomes "012". Values of
        ' three or more characters are kept as they are.
        txtGpo.Text = txtGpo.Text.Trim().PadLeft(3, "0"c)

        ' A zero in modTca is never stored; it is replaced by 1 for both the UPDATE and the
        ' INSERT.
        If modTca = 0 Then
            modTca = 1
        End If

        Asignar_CampoInsBas()
        Try
            If bolExisteIns Then
                ' The UPDATE rewrites only the listed columns and leaves the row's other columns
                ' as they were. The type is stored as the combo's selected index, which is "-1"
                ' when nothing is selected.
                strIns = "UPDATE OpeIns SET OpeIns_Des = " & PreparaStr(txtDes.Text.Trim()) & " " & _
                             ",OpeIns_Uco = " & PreparaStr(txtUco.Text.Trim()) & " " & _
                             ",OpeIns_Uan = " & PreparaStr(txtUan.Text.Trim()) & " " & _
                             ",OpeIns_Pco = " & PreparaStr(decPco) & " " & _
                             ",OpeIns_Pan = " & PreparaStr(decPan) & " " & _
                             ",OpeIns_Fco = " & PreparaStr(decFco) & " " & _
                             ",OpeIns_Fec = " & PreparaStr(strFechaG) & " " & _
                             ",OpeIns_Tip = " & PreparaStr(cmbTip.SelectedIndex.ToString()) & " " & _
                             ",OpeIns_Img = " & PreparaStr(cmbIns.Text.Trim()) & " " & _
                             ",OpeIns_Prv = " & PreparaStr2(strTxtPrv) & " " & _
                             ",OpeIns_Upc = " & PreparaStr(txtUpc.Text.Trim()) & " " & _
                             ",OpeIns_Gpo = " & PreparaStr(txtGpo.Text.Trim()) & " " & _
                             ",OpeIns_Sel = " & PreparaStr(modVecSel) & " " & _
                             ",OpeIns_Iva = " & PreparaStr(txtIva.Text.Trim()) & " " & _
                             ",OpeIns_Tca = " & PreparaStr(modTca) & " " & _
                             ",OpeIns_Iesp = " & PreparaStr(strTablaIesp) & _
                             " WHERE OpeIns_Cve = " & PreparaStr(strClave)
                ' The statement actually runs through Actualiza_datos using strDatos; the
                ' adapter's UpdateCommand is only assigned here.
                dapIns.UpdateCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                ' Actualiza_datos has already shown the error. Exiting here skips the audit entry
                ' and leaves the form filled so the user can retry.
                If bolErrDatos Then Exit Sub
                ' strTipo and strActividad are set before Registra_seguridad is called; "M"
                ' accompanies this update entry.
                strTipo = "M"
                strActividad = "Modificación: Insumo equipo, " & strClave & ", " & txtDes.Text.Trim
                Registra_seguridad()
                Beep()
            Else
                ' The flag is raised before the insert and lowered again if the insert fails, so
                ' it tracks whether the row exists.
                bolExisteIns = True
                byteImagen = 0
                ' The INSERT has no column list, so each value lands by position. The order and
                ' number of values must match the OpeIns column order exactly. The entered fields
                ' come first, followed by zero and blank fill, modTca, a 1, the Uco unit again,
                ' two 100-character strings of "0", and strTablaIesp.
                strIns = "INSERT INTO OpeIns VALUES (" & _
                         PreparaStr(strClave) & _
                         "," & PreparaStr(txtDes.Text.Trim) & _
                         "," & PreparaStr(txtUco.Text.Trim) & _
                         "," & PreparaStr(txtUan.Text.Trim) & _
                         "," & PreparaStr(decPco) & _
                         "," & PreparaStr(decPan) & _
                         "," & PreparaStr(decFco) & _
                         "," & PreparaStr(strFechaG) & _
                         "," & PreparaStr(cmbTip.SelectedIndex.ToString()) & _
                         "," & PreparaStr(cmbIns.Text) & _
                         "," & PreparaStr2(strTxtPrv) & _
                         "," & PreparaStr(txtUpc.Text) & _
                         "," & PreparaStr(txtGpo.Text) & _
                         "," & PreparaStr(modVecSel) & _
                         "," & PreparaStr(txtIva.Text) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr("") & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(modTca) & _
                         "," & PreparaStr(1) & _
                         "," & PreparaStr(txtUco.Text.Trim) & _
                         "," & PreparaStr(StrDup(100, "0")) & _
                         "," & PreparaStr(StrDup(100, "0")) & _
                         "," & PreparaStr("") & _
                         "," & PreparaStr("") & _
                         "," & PreparaStr("") & _
                         "," & PreparaStr(strTablaIesp) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr(0) & _
                         "," & PreparaStr("") & _
                         "," & PreparaStr("") & _
                         "," & PreparaStr("") & _
                         "," & PreparaStr("") & _
                         "," & PreparaStr("") & _
                         ")"
                ' As with the update, Actualiza_datos executes strDatos; the adapter command is
                ' only assigned.
                dapIns.InsertCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                If bolErrDatos Then
                    bolExisteIns = False
                    Exit Sub
                End If
                ' Actualiza_datos ended by disposing cnnBDOpe, so its connection string is set
                ' again before this open. The connection stays open across the whole loop and is
                ' closed right after it.
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                'partidas
                intJ = 1
                Do
                    ' The counter is left-padded to three digits: 1 becomes "001", 42 becomes
                    ' "042" and 100 becomes "100". Do...Loop While runs the body before testing,
                    ' so both Grabar_Ifi and Grabar_Cif run for every value from 1 through 100.
                    strJ = StrDup(3 - Len(intJ.ToString()), "0") + intJ.ToString()
                    Grabar_Ifi()
                    Grabar_Cif()
                    intJ = intJ + 1
                Loop While intJ <= 100
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
                strTipo = "A"
                strActividad = "Alta: Insumo equipo, " & strClave & ", " & txtDes.Text.Trim
                Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            ' Execution continues after the Catch, so the form is still reset below. An Exit Sub
            ' inside the Try still runs the Finally block but skips the reset.
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try
        ' Clears and disables the entry fields, then returns focus to the insumo number for the
        ' next key.
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtIns.Enabled = True
        txtIns.Focus()
    End Sub 'Fin Proceso_Grabar **********************************************************************************************************************

    ''' <summary>
    ''' Converts the three amount texts to decimals with CDec under the current culture. Empty or
    ''' unparseable text becomes 0, so "12.5" gives 12.5 while "" or "abc" gives 0. decPan is read
    ''' from lblPan before Calcular_PrecioAnalisis runs, so it takes the label as it stood at that
    ''' moment.
    ''' </summary>
    Private Sub Definir_Importes()
        Try
            decPco = CDec(txtPco.Text)
        Catch ex As Exception
            decPco = 0
        End Try
        Try
            decPan = CDec(lblPan.Text)
        Catch ex As Exception
            decPan = 0
        End Try
        Try
            decFco = CDec(txtFco.Text)
        Catch ex As Exception
            decFco = 0
        End Try
        Calcular_PrecioAnalisis()
    End Sub 'Fin Definir_Importes ******************************************************************************************************************

    ''' <summary>
    ''' Performs the same reset that ends a save, without writing anything.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtIns.Enabled = True
        txtIns.Focus()
    End Sub 'Fin Proceso_cancelar ******************************************************************************************************************

    ''' <summary>
    ''' Asks for confirmation; Exhibe_mensaje with intMensaje 1 leaves the answer in Respuesta. On
    ''' Yes, it deletes the OpeIns row and then the OpeIfi and OpeCif rows for strClave. Each
    ''' statement runs and commits on its own through Actualiza_datos. The first failure stops the
    ''' sequence, leaving earlier deletes in place and skipping the audit entry.
    ''' </summary>
    Private Sub Proceso_borrar()
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = MsgBoxResult.Yes Then
            Try
                strIns = "DELETE OpeIns WHERE OpeIns_Cve = " + PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                If bolErrDatos Then Exit Sub
                strIns = "DELETE OpeIfi WHERE OpeIfi_Ins = " + PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                If bolErrDatos Then Exit Sub
                strIns = "DELETE OpeCif WHERE OpeCif_Ins = " + PreparaStr(strClave)
                dapIns.DeleteCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                If bolErrDatos Then Exit Sub

                strTipo = "B"
                strActividad = "Baja: Insumo equipo, " & strClave & ", " & txtDes.Text.Trim
                Registra_seguridad()
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString())
            Finally

                dapIns.Dispose()
            End Try
        End If
    End Sub  'Fin de Proceso_borrar ************************************************************************************************************

    ''' <summary>
    ''' Set by Actualiza_datos on every call. Callers check it right after each call to decide
    ''' whether to continue.
    ''' </summary>
    Private bolErrDatos As Boolean

    ''' <summary>
    ''' Executes the SQL in strDatos, so callers assign strDatos first. It opens cnnBDOpe, runs the
    ''' statement, and closes and disposes the connection in every case. Success or failure is
    ''' reported only through bolErrDatos. The affected-row count is ignored, so an UPDATE that
    ''' matches no row is not treated as an error.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            bolErrDatos = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrDatos = True
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub 'Fin de Actualiza_datos *************************************************************************************************************

    ''' <summary>
    ''' Runs strDatos on cnnBDOpe exactly as found, so the caller must open the connection
    ''' beforehand and close it afterwards. Errors are shown but bolErrDatos is left untouched.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub 'Fin de Actualiza_datos2 *************************************************************************************************************

    ''' <summary>
    ''' Loads the vwSel rows whose aCve is at most strMax into a new DataSet and binds that table's
    ''' default view to grdSel. The connection is opened here and closed and disposed in Finally.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel WHERE aCve <= " + PreparaStr(strMax)
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            dasSel = New DataSet()
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables("grdSel")
            If Not dasSel Is Nothing Then
                davSel = New DataView()
                davSel = dasSel.Tables("grdSel").DefaultView
                grdSel.DataSource = davSel
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " + Err.Number.ToString() + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub 'Fin de Exhibe_grid *************************************************************************************************************

    ''' <summary>
    ''' Same as Exhibe_grid, but the filter is fixed to aCve equal to "0000".
    ''' </summary>
    Private Sub Exhibe_grid2()
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM vwSel WHERE aCve = " + PreparaStr("0000")
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            dasSel = New DataSet()
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables("grdSel")
            If Not dasSel Is Nothing Then
                davSel = New DataView()
                davSel = dasSel.Tables("grdSel").DefaultView
                grdSel.DataSource = davSel
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " + Err.Number.ToString() + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub 'Fin de Exhibe_grid2 *************************************************************************************************************

    ''' <summary>
    ''' Fills cmbIns with the names of the .jpg files in modPathInsumos; these are the names later
    ''' saved as OpeIns_Img. Dir$ with a pattern returns the first match, and each Dir$() call after
    ''' it returns the next, ending with "". Only file names are listed, not paths. Any error, such
    ''' as a missing folder, is swallowed and leaves the list empty or partial.
    ''' </summary>
    Private Sub Proceso_CargarLogos()
        cmbIns.Items.Clear()
        Try
            strImg = modPathInsumos & "\*.jpg"
            strImg = Dir$(strImg, FileAttribute.Normal)
            ' Len returns the name's length, so any nonzero length counts as True and an empty
            ' result skips the loop.
            If Len(strImg) Then
                cmbIns.Items.Add(strImg)
                Do
                    strImg = Dir$()
                    If strImg = "" Then Exit Do
                    cmbIns.Items.Add(strImg)
                Loop While strImg <> ""
            End If
            ' Clearing the text leaves no image chosen after a reload.
            cmbIns.Text = ""
        Catch ex As Exception
        End Try

    End Sub 'Fin Proceso_CargarLogos **********************************************************************************************************************

    ''' <summary>
    ''' Fills MsgErr by index. Leer_Gpo shows index 6 and Leer_Iva shows index 7, so this must run
    ''' before those lookups and the positions must not shift.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe el grupo"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub 'Fin Msg_Error ******************************************************************************************************************

#Region " Codigo generado por el Diseñador de Windows Forms "
#End Region

End Class
End Namespace
