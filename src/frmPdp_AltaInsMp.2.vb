Imports Crystaldecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.Data.OleDb

Namespace NormeZa
Partial Public Class frmPdp_AltaInsMp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads, checks and saves raw-material item records in the OpeIns table for this form, with
    ''' the item key built by joining txtTip and txtIns. Leer_Ins fills the form from one record and
    ''' chains Leer_Gpo, Leer_Iva and Leer_Iesp to resolve related codes, while the Existe_ routines
    ''' only test whether matching rows exist and set shared Boolean flags. Proceso_grabar reads
    ''' those flags: bolExisteIns, left by the earlier lookup, chooses between UPDATE and INSERT,
    ''' and bolExisteUpc blocks a save. Every routine builds its SQL by joining values passed
    ''' through PreparaStr, and most open and dispose their own connection, except Existe_Ins, which
    ''' uses cnnBDOpeIns as it finds it.
    ''' </summary>
    Private Sub Leer_Ins()
        ' The record key is the type code followed by the item code; Existe_Ins, Existe_Upc and
        ' Proceso_grabar use the same key, so they all address the same row.
        strClave = txtTip.Text + txtIns.Text
        ' Reset so that, when no record is found, a later save writes an empty Iesp value instead
        ' of one left over from a previous item.
        strTablaIesp = ""
        Try
            ' Stays False unless a row is actually read, which makes Proceso_grabar insert rather
            ' than update.
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " + PreparaStr(strClave)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            ' The column ordinals below follow the OpeIns layout that the INSERT in Proceso_grabar
            ' writes by position.
            If darIns.HasRows Then
                If darIns.Read = True Then
                    ' Each column is read in its own Try, so a NULL or wrongly typed value leaves
                    ' only that control unchanged and the remaining fields still load.
                    Try
                        txtDes.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtUco.Text = darIns.GetString(2).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtUan.Text = darIns.GetString(3).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        decPco = darIns.GetDecimal(4)
                        txtPco.Text = Format(decPco, "#,###,##0.0000")
                    Catch ex As Exception
                        ' A failed price read zeroes decPco, but txtPco keeps whatever it showed
                        ' before.
                        decPco = 0
                    End Try
                    Try
                        decPan = darIns.GetDecimal(5)
                        lblPan.Text = Format(decPan, "#,###,##0.0000")
                    Catch ex As Exception
                    End Try
                    Try
                        decFco = darIns.GetDecimal(6)
                        txtFco.Text = Format(decFco, "##0.0000")
                    Catch ex As Exception
                    End Try
                    Try
                        dtpFec.Text = darIns.GetDateTime(7).ToShortDateString
                    Catch ex As Exception
                    End Try
                    Try
                        ' The type is stored as text holding a number that is used directly as the
                        ' combo index; a non-numeric or out-of-range value leaves the selection as
                        ' it was.
                        cmbTip.SelectedIndex = CInt(darIns.GetString(8).Trim)
                    Catch ex As Exception
                    End Try
                    Try
                        strIns = darIns.GetString(9).Trim
                        cmbIns.SelectedItem = strIns
                    Catch ex As Exception
                    End Try
                    Try
                        ' Column 10 packs two fixed-width keys: characters 1 to 14 are the
                        ' provider and 15 to 20 the base item. For example, PRV01 padded to 14
                        ' characters followed by 000042 gives txtPrv PRV01 and txtInsBas 000042.
                        strTxtPrv = darIns.GetString(10)
                    Catch ex As Exception
                        strTxtPrv = ""
                    End Try
                    Try
                        ' Mid returns a shorter or empty string when the text is too short, so a
                        ' short or empty field gives blank keys.
                        strCvePrv = Mid(strTxtPrv, 1, 14).Trim
                    Catch ex As Exception
                        strCvePrv = ""
                    End Try
                    txtPrv.Text = strCvePrv
                    Try
                        strCveInsBas = Mid(strTxtPrv, 15, 6).Trim
                    Catch ex As Exception
                        strCveInsBas = ""
                    End Try
                    txtInsBas.Text = strCveInsBas
                    Try
                        txtUpc.Text = darIns.GetString(11).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtGpo.Text = darIns.GetString(12).Trim
                        ' Leer_Gpo runs only if the group text was read, so a NULL group skips
                        ' both the description lookup and its error mark.
                        Leer_Gpo()
                    Catch ex As Exception
                    End Try
                    Try
                        ' modVecSel holds the selection string that Exhibir_VecSel displays and
                        ' that Proceso_grabar writes back to OpeIns_Sel.
                        modVecSel = darIns.GetString(13).Trim
                        Exhibir_VecSel()
                    Catch ex As Exception
                    End Try
                    Try
                        txtIva.Text = darIns.GetString(14).Trim
                        Leer_Iva()
                    Catch ex As Exception
                    End Try
                    Try
                        ' Ordinal 44 is the position where the INSERT in Proceso_grabar places
                        ' strTablaIesp.
                        txtIesp.Text = darIns.GetString(44).Trim
                        strTablaIesp = txtIesp.Text
                        Leer_Iesp()
                    Catch ex As Exception
                        ' On failure the box is cleared, and strTablaIesp keeps the empty value
                        ' set at the start.
                        txtIesp.Text = ""
                    End Try
                    bolExisteIns = True
                End If
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            ' The reader is checked for Nothing because an exception raised before ExecuteReader
            ' may leave it uncreated.
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' An item that is not found gets the default VAT code held in strTablaIva.
        If bolExisteIns = False Then
            txtIva.Text = strTablaIva
        End If
    End Sub

    ''' <summary>
    ''' Looks up the base item key from txtInsBas in OpeIns and shows its description in lblInsBas;
    ''' bolExisteInsBas turns True only when a row is read.
    ''' </summary>
    Private Sub Leer_InsBas()
        '-------------------------------------------------------------
        ' Lee registro de la tabla OpeInsBas.
        '-------------------------------------------------------------
        Try
            bolExisteInsBas = False
            cnnBDOpeInsBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsBas.Open()
            strInsBas = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " + PreparaStr(txtInsBas.Text)
            cmdInsBas = New SqlCommand(strInsBas, cnnBDOpeInsBas)
            dapInsBas.SelectCommand = New SqlCommand(strInsBas, cnnBDOpeInsBas)
            darInsBas = cmdInsBas.ExecuteReader
            If darInsBas.HasRows Then
                If darInsBas.Read = True Then
                    Try
                        lblInsBas.Text = darInsBas.GetString(1).Trim
                    Catch ex As Exception
                        lblInsBas.Text = ""
                    End Try
                    bolExisteInsBas = True
                End If
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString)
        Finally
            cmdInsBas.Dispose()
            dapInsBas.Dispose()
            darInsBas.Close()
            cnnBDOpeInsBas.Close()
            cnnBDOpeInsBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Uses cnnBDOpeIns without opening or closing it, so the caller must have it open and must
    ''' have set strClave. Only HasRows is checked and no field is read.
    ''' </summary>
    Private Sub Existe_Ins()
        '-------------------------------------------------------------------
        ' Verifica si existe el registro de un Insumo en la tabla OpeIns.
        '-------------------------------------------------------------------
        Try
            bolExisteIns = False
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " + PreparaStr(strClave)
            cmdIns = New SqlCommand(strIns, cnnBDOpeIns)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpeIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = True Then
                bolExisteIns = True
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Excluding the current key lets an item keep its own UPC while it is being modified; only
    ''' another item with the same UPC sets bolExisteUpc.
    ''' </summary>
    Private Sub Existe_Upc()
        '-------------------------------------------------------------------
        ' Verifica si existe el Upc en la tabla OpeIns.
        '-------------------------------------------------------------------
        Try
            bolExisteUpc = False
            cnnBDOpeUpc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeUpc.Open()
            strUpc = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " + PreparaStr(txtUpc.Text) + _
                     " AND OpeIns_Cve <> " + PreparaStr(strClave)
            cmdUpc = New SqlCommand(strUpc, cnnBDOpeUpc)
            dapUpc.SelectCommand = New SqlCommand(strUpc, cnnBDOpeUpc)
            darUpc = cmdUpc.ExecuteReader
            If darUpc.HasRows = True Then
                bolExisteUpc = True
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString)
        Finally
            cmdUpc.Dispose()
            dapUpc.Dispose()
            darUpc.Close()
            cnnBDOpeUpc.Close()
            cnnBDOpeUpc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever query strCdx holds when called and sets bolExisteIns from whether it returns
    ''' rows.
    ''' </summary>
    Private Sub Existe_Insumo()
        '-------------------------------------------------------------------
        ' Verifica si existe el registro de un Insumo en la tabla OpeIns.
        '-------------------------------------------------------------------
        strClave = txtTip.Text + txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            cmdCdx = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            darCdx = cmdCdx.ExecuteReader
            If darCdx.HasRows = True Then
                bolExisteIns = True
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString)
        Finally
            cmdCdx.Dispose()
            dapCdx.Dispose()
            darCdx.Close()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the description of group txtGpo in lblGpo. When no description can be read, it marks
    ''' txtGpo through ErrorProv with MsgErr(6); otherwise it clears the mark.
    ''' </summary>
    Private Sub Leer_Gpo()
        lblGpo.Text = ""
        bolExisteGpo = False
        Try
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " + PreparaStr(txtGpo.Text)
            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read = True Then
                    Try
                        lblGpo.Text = darGpo.GetString(1).Trim
                        ' The flag is set only after the description is read, so a NULL
                        ' description counts as a missing group.
                        bolExisteGpo = True
                    Catch ex As Exception
                        lblGpo.Text = ""
                    End Try
                End If
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
        If bolExisteGpo = False Then
            Beep()  'provoca un sonido
            ErrorProv.SetError(txtGpo, MsgErr(6))
        Else
            ErrorProv.SetError(txtGpo, "")
        End If
    End Sub

    ''' <summary>
    ''' Resolves txtIva against OpeIva and shows the rate from column 1 with two decimals, so 16
    ''' shows as 16.00. A missing or unreadable rate flags txtIva with MsgErr(7).
    ''' </summary>
    Private Sub Leer_Iva()
        lblIva.Text = ""
        bolExisteIva = False
        Try
            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIva.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " + PreparaStr(txtIva.Text)
            cmdIva = New SqlCommand(strIva, cnnBDOpeIva)
            dapIva.SelectCommand = New SqlCommand(strIva, cnnBDOpeIva)
            darIva = cmdIva.ExecuteReader
            If darIva.HasRows Then
                If darIva.Read = True Then
                    Try
                        lblIva.Text = Format(darIva.GetDecimal(1), "##0.00")
                        bolExisteIva = True
                    Catch ex As Exception
                        lblIva.Text = ""
                    End Try
                End If
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            darIva.Close()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()
        End Try
        If bolExisteIva = False Then
            Beep()  'provoca un sonido
            ErrorProv.SetError(txtIva, MsgErr(7))
        Else
            ErrorProv.SetError(txtIva, "")
        End If
    End Sub

    ''' <summary>
    ''' Order matters: amounts are parsed and validated first, a duplicate UPC stops the save, and
    ''' defaults are applied before the SQL text is built.
    ''' </summary>
    Private Sub Proceso_grabar()
        '----------------------------------------------------------------------------------------------
        ' Graba datos en la tabla OpeIns.
        '----------------------------------------------------------------------------------------------
        strClave = txtTip.Text + txtIns.Text
        ' The picker text is reformatted as an eight-digit year, month, day string for OpeIns_Fec.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        Definir_Importes()
        ' A failed description check returns focus to txtDes and writes nothing.
        If ValidaDesc() = False Then
            txtDes.Focus()
            Exit Sub
        End If

        ' The duplicate check runs on the UPC as typed, before an empty UPC is replaced by the key
        ' below.
        Existe_Upc()
        If bolExisteUpc = True Then
            ErrorProv.SetError(txtUpc, "Ya existe este Upc / Sku")
            txtUpc.Focus()
            Exit Sub
        Else
            ErrorProv.SetError(txtUpc, "")
        End If
        Asignar_VecSel()
        ' An empty UPC defaults to the item key, so every saved record carries a UPC.
        If Len(txtUpc.Text.Trim) = 0 Then txtUpc.Text = strClave
        ' Left-pads the group code with zeros to three characters, so 7 becomes 007.
        txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") + txtGpo.Text.Trim
        ' A zero modTca is stored as 1.
        If modTca = 0 Then modTca = 1
        Asignar_CampoInsBas()
        Try
            ' bolExisteIns comes from the last lookup for this key: True rewrites the row in place
            ' and False inserts a new one.
            If bolExisteIns = True Then
                strIns = "UPDATE OpeIns SET OpeIns_Des = " + PreparaStr(txtDes.Text.Trim) + _
                     " ,OpeIns_Uco = " + PreparaStr(txtUco.Text.Trim) + _
                     " ,OpeIns_Uan = " + PreparaStr(txtUan.Text.Trim) + _
                     " ,OpeIns_Pco = " + PreparaStr(CStr(decPco)) + _
                     " ,OpeIns_Pan = " + PreparaStr(CStr(decPan)) + _
                     " ,OpeIns_Fco = " + PreparaStr(CStr(decFco)) + _
                     " ,OpeIns_Fec = " + PreparaStr(strFechaG) + _
                     " ,OpeIns_Tip = " + PreparaStr(cmbTip.SelectedIndex.ToString) + _
                     " ,OpeIns_Img = " + PreparaStr(cmbIns.Text.Trim) + _
                     " ,OpeIns_Prv = " + PreparaStr2(strTxtPrv) + _
                     " ,OpeIns_Upc = " + PreparaStr(txtUpc.Text) + _
                     " ,OpeIns_Gpo = " + PreparaStr(txtGpo.Text) + _
                     " ,OpeIns_Sel = " + PreparaStr(modVecSel) + _
                     " ,OpeIns_Iva = " + PreparaStr(txtIva.Text) + _
                     " ,OpeIns_Tca = " + PreparaStr(CStr(modTca)) + _
                     " ,OpeIns_Iesp = " + PreparaStr(strTablaIesp) + _
                     " WHERE OpeIns_Cve = " + PreparaStr(strClave)
                dapIns.UpdateCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                ' strTipo and strActividad describe the change for Registra_seguridad; M marks a
                ' modification, and A below marks an addition.
                strTipo = "M"
                strActividad = "Modificación: Insumo materia prima, " + strClave + ", " + txtDes.Text.Trim()
                Registra_seguridad()
                Beep()  'provoca un sonido
            Else
                ' Set before the insert, so a further save of this key in the same state takes the
                ' UPDATE path.
                bolExisteIns = True
                byteImagen = 0
                ' VALUES is positional, so every entry must stay in table column order.
                ' strTablaIesp sits at ordinal 44, where Leer_Ins reads it back, and the two
                ' 100-character runs of zeros sit at ordinals 39 and 40.
                strIns = "INSERT INTO OpeIns VALUES (" _
                    + PreparaStr(strClave) + "," _
                    + PreparaStr(txtDes.Text.Trim) + "," _
                    + PreparaStr(txtUco.Text.Trim) + "," _
                    + PreparaStr(txtUan.Text.Trim) + "," _
                    + PreparaStr(CStr(decPco)) + "," _
                    + PreparaStr(CStr(decPan)) + "," _
                    + PreparaStr(CStr(decFco)) + "," _
                    + PreparaStr(strFechaG) + "," _
                    + PreparaStr(cmbTip.SelectedIndex.ToString) + "," _
                    + PreparaStr(cmbIns.Text) + "," _
                    + PreparaStr2(strTxtPrv) + "," _
                    + PreparaStr(txtUpc.Text) + "," _
                    + PreparaStr(txtGpo.Text) + "," _
                    + PreparaStr(modVecSel) + "," _
                    + PreparaStr(txtIva.Text) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr("") + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(modTca)) + "," _
                    + PreparaStr(CStr(1)) + "," _
                    + PreparaStr(txtUco.Text.Trim) + "," _
                    + PreparaStr(StrDup(100, "0")) + "," _
                    + PreparaStr(StrDup(100, "0")) + "," _
                    + PreparaStr("") + "," _
                    + PreparaStr("") + "," _
                    + PreparaStr("") + "," _
                    + PreparaStr(strTablaIesp) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr(CStr(0)) + "," _
                    + PreparaStr("") + "," _
                    + PreparaStr("") + "," _
                    + PreparaStr("") + "," _
                    + PreparaStr("") + "," _
                    + PreparaStr("") + ")"
                dapIns.InsertCommand = New SqlCommand(strIns, cnnBDOpe)
                strDatos = strIns
                Actualiza_datos()
                ' cnnBDOpe is opened again here and held open across the loop, then closed after
                ' all 100 passes.
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                For intJ = 1 To 100
                    ' strJ is the counter zero-padded to three digits, running from 001 to 100 for
                    ' Grabar_Ifi and Grabar_Cif.
                    strJ = StrDup(3 - Len(intJ.ToString), "0") + intJ.ToString
                    Grabar_Ifi()
                    Grabar_Cif()
                Next
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
                strTipo = "A"
                strActividad = "Alta: Insumo materia prima, " + strClave + ", " + txtDes.Text.Trim()
                Registra_seguridad()
                Beep()  'provoca un sonido
            End If
        Catch Exc As Exception
            ' After any failure the form is still cleared below, so the unsaved input is
            ' discarded.
            MessageBox.Show(Exc.Message.ToString, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIns.Dispose()
        End Try
        ' Resets the form to its initial state, leaving only the item code box enabled for the
        ' next entry.
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtIns.Enabled = True
        txtIns.Focus()
    End Sub

    ''' <summary>
    ''' Converts the price and factor texts to decimals, using 0 for any value that fails to
    ''' convert, such as an empty box, before Calcular_PrecioAnalisis runs with them.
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
    End Sub

    ''' <summary>
    ''' Performs the same reset that ends Proceso_grabar, without writing anything.
    ''' </summary>
    Private Sub Proceso_cancelar()
        '-------------------------------------------------------------------
        ' Inicializa las cajas de texto, los controles y el error provider
        ' Activa el textbox de la clave del Material
        '-------------------------------------------------------------------
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtIns.Enabled = True
        txtIns.Focus()
    End Sub

End Class
End Namespace
