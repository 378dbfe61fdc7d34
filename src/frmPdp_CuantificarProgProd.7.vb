' Saves a production program's input transfer between two warehouses, and checks the warehouse
' codes typed on the form. Grabar_Traspaso drives the save. It loads tax and currency settings,
' draws a new folio from a stored procedure and copies the rows of tabInsC into a movement table.
' It then writes an OpeDoc header and the OpeMov lines under one shared key, and unless a flag in
' modVecFac says otherwise, repeats the pass with the warehouses swapped. The steps pass data
' through form-level fields such as intTip, strClave, strFolio, strAlo and strAld, so these must
' be set before Cargar_Cdx, Registrar_Documento and Grabar_Cdx run, in that order. The warehouse
' text boxes filter and pad keystrokes, then look the code up in OpeAlm once it reaches full
' length.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Media
Imports System.Data.SqlClient

Namespace NormeZa
Partial Public Class frmPdp_CuantificarProgProd
    Inherits System.Windows.Forms.Form

#Region "Variables"
    ''' <summary>
    ''' Set by Genera_folioPdp only after the folio procedure returns; Grabar_Traspaso reads it so
    ''' it can stop before writing anything when no folio was obtained.
    ''' </summary>
    Private bolFolioOk As Boolean

#End Region

#Region "Procedimientos para buscar información en la base de datos"


    ''' <summary>
    ''' Looks up the warehouse code held in strNumAlm and leaves the results in shared fields:
    ''' bolExisteAlm, strNomAlm from the second column and strCtaAlm from the third. Both text box
    ''' handlers read these fields right after this call.
    ''' </summary>
    Private Sub Leer_Almacen()
        ' Cleared before the query, so an account found by an earlier lookup never carries over to
        ' a warehouse that has none.
        strCtaAlm = ""
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " + PreparaStr(strNumAlm)
            cmdAlm = New SqlClient.SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand = New SqlClient.SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader
            If darAlm.HasRows Then
                If darAlm.Read Then
                    ' GetString throws on a null column; the name then becomes blank instead of
                    ' aborting the lookup.
                    Try
                        strNomAlm = darAlm.GetString(1).Trim
                    Catch ex As Exception
                        strNomAlm = ""
                    End Try
                    Try
                        strCtaAlm = darAlm.GetString(2).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            ' A connection or query failure is only shown. bolExisteAlm stays False, so the caller
            ' reports the warehouse as missing.
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Runs on success and failure alike. The connection is closed and disposed each time,
            ' so every lookup reopens it from modstrcnnBDOpe.
            cmdAlm.Dispose()
            dapAlm.Dispose()
            darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

#End Region

#Region "Struras"

    ''' <summary>
    ''' Writes the transfer: first an outgoing document (type P, key prefix 12), then, when position
    ''' 112 of modVecFac is not "1", a matching incoming document (type G, key prefix 13) with
    ''' origin and destination swapped. Both documents share one folio.
    ''' </summary>
    Private Sub Grabar_Traspaso()
        'Lectura de parámetros
        Leer_Parametros()
        ' decPiv is zeroed after Leer_Parametros, so the header stores a zero VAT percentage here,
        ' whatever Leer_Iva read.
        decPiv = 0                                                                  'Grabación del documento
        strIncFolio = "EXEC dbo.sp_FolioTpp "                                       'Generación del folio
        Genera_folioPdp()
        ' Nothing has been written at this point, so leaving here saves no partial transfer.
        If Not bolFolioOk Then Exit Sub
        ' Left-pads the folio to eight digits, e.g. 57 gives "00000057". The folio must fit in
        ' eight digits, or StrDup receives a negative count and raises.
        strFolio = StrDup(8 - Len(intFolio.ToString), "0") & intFolio.ToString      'Tipo de movimiento, Salida
        ' intTip 0 selects the outgoing pass, which uses the N template, view and adapter in
        ' Cargar_Cdx and Grabar_Cdx.
        intTip = 0                                                                  'Información de los insumos del movimiento
        Cargar_Cdx()
        strAlo = txtAlm.Text.Trim
        strAld = txtAld.Text.Trim
        strTip = "P"                                                                'P-Salida del traspaso
        ' Builds the document key from prefix, origin, destination and folio, e.g. "12" & "001" &
        ' "002" & "00000057" gives "1200100200000057".
        strClave = "12" & strAlo & strAld & strFolio
        ' When position 111 of modVecFac is "1", the description names Ventas as the destination
        ' instead of the destination warehouse code.
        If Mid(modVecFac, 111, 1) = "1" Then
            Me.strNomCliente = "Traspaso Pdp " + txtFac.Text + " " + dtpFec.Text + ", de " + strAlo + " a Ventas"
        Else
            Me.strNomCliente = "Traspaso Pdp " + txtFac.Text + " " + dtpFec.Text + ", de " + strAlo + " a " + strAld
        End If
        ' Header first, then lines. Both read the current strClave, so it must not change between
        ' these two calls.
        Registrar_Documento()
        Grabar_Cdx()
        If Mid(modVecFac, 112, 1) <> "1" Then
            ' intTip 1 switches Cargar_Cdx and Grabar_Cdx to the R dataset, so these rows stay
            ' apart from the outgoing ones.
            intTip = 1                                                              'Información de los insumos del movimiento
            Cargar_Cdx()
            strAlo = txtAld.Text.Trim
            strAld = txtAlm.Text.Trim
            strTip = "G"
            ' Same folio with the warehouses reversed, e.g. "13" & "002" & "001" & "00000057".
            strClave = "13" & strAlo & strAld & strFolio
            Registrar_Documento()
            Grabar_Cdx()
        End If
    End Sub

    ''' <summary>
    ''' Marks the production program in strClavePdp as registered, storing the status "1", the folio
    ''' in strFolio and the form date. It therefore depends on strFolio already holding the saved
    ''' transfer's folio.
    ''' </summary>
    Private Sub Actualiza_Pdp()
        strFechag = Format(dtpFecha.Value.Date, "yyyyMMdd")
        Try
            strCompras = "UPDATE OpePdp SET OpePdp_RegSta = " + PreparaStr("1") & _
            " ,OpePdp_RegFol = " + PreparaStr(strFolio) & _
            " ,OpePdp_RegFec = " + PreparaStr(strFechag) & _
            " WHERE OpePdp_Cve = " + PreparaStr(strClavePdp)
            dapCompras.UpdateCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
            strDatos = strCompras
            ' The built statement is handed over through strDatos; Actualiza_datos performs the
            ' write.
            Actualiza_datos()
            ' Reached only when no exception was thrown above, so the status flag tracks the
            ' update.
            strStaReg = "1"
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Characters 2 and 4 of modVecCom give the VAT table key and the currency code. decIva is
    ''' reset here and no shown code changes it before the header is written.
    ''' </summary>
    Private Sub Leer_Parametros()
        decIva = 0
        strTabIva = Mid(modVecCom, 2, 1)
        Leer_Iva()
        strMon = Mid(modVecCom, 4, 1)
    End Sub

    ''' <summary>
    ''' Runs the statement already placed in strIncFolio on its own connection and stores the
    ''' returned number in intFolio.
    ''' </summary>
    Private Sub Genera_folioPdp()
        bolFolioOk = False
        Try
            cnnBDCntFolio.ConnectionString = modstrcnnBDOpe
            cnnBDCntFolio.Open()
            cmdFolio = New SqlClient.SqlCommand(strIncFolio, cnnBDCntFolio)
            ' If the call fails, the message is shown and intFolio keeps its previous value.
            ' Grabar_Traspaso then stops without saving.
            intFolio = cmdFolio.ExecuteScalar
            bolFolioOk = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDCntFolio.Close()
            cnnBDCntFolio.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the N or R view, chosen by intTip, with one added row per row of tabInsC. This gives
    ''' Grabar_Cdx the lines to insert for the current pass.
    ''' </summary>
    Private Sub Cargar_Cdx()                                                    'Carga los inusos que se van a traspasar
        Dim drvw As DataRowView
        Select Case intTip
            Case 0
                Carga_FormatoCdxN()
            Case 1
                Carga_FormatoCdxR()
        End Select
        If davInsC.Count > 0 Then
            ' Rows are read from the table by position up to the view's count, so the view over
            ' tabInsC must list the same rows in the same order as the table.
            For intJ = 0 To davInsC.Count - 1
                dr4 = dasInsC.Tables("tabInsC").Rows(intJ)              'Se obtienen los insumos del movimiento
                strCveN = dr4.Item("aIns")
                strDesN = dr4.Item("aDes")
                decCanN = dr4.Item("aCan")
                ' The source unit column aUan is written to aUco in the movement row.
                strUniN = dr4.Item("aUan")
                decUniN = dr4.Item("aUnit")
                decExtN = dr4.Item("aExt")
                Try
                    Select Case intTip
                        Case 0
                            drvw = davCdxN.AddNew
                            drvw.BeginEdit()
                            drvw("aIns") = strCveN
                            drvw("aDes") = strDesN
                            drvw("aCan") = decCanN
                            drvw("aUco") = strUniN
                            drvw("aUni") = decUniN
                            drvw("aExt") = decExtN
                            ' VAT and weight are forced to zero on every transferred line.
                            drvw("aIva") = CDec(0)
                            drvw("aPes") = CDec(0)
                            ' EndEdit commits the row in the Added state, which is what makes the
                            ' adapter's Update in Grabar_Cdx insert it.
                            drvw.EndEdit()
                        Case 1
                            drvw = davCdxR.AddNew
                            drvw.BeginEdit()
                            drvw("aIns") = strCveN
                            drvw("aDes") = strDesN
                            drvw("aCan") = decCanN
                            drvw("aUco") = strUniN
                            drvw("aUni") = decUniN
                            drvw("aExt") = decExtN
                            drvw("aIva") = CDec(0)
                            drvw("aPes") = CDec(0)
                            drvw.EndEdit()
                    End Select
                Catch ex As Exception
                    ' A bad row is reported and skipped; the loop goes on with the next input.
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next intJ
        End If
    End Sub

    ''' <summary>
    ''' Writes the OpeDoc header for the current strClave, then records the action through
    ''' Registra_seguridad using strTipo and strActividad.
    ''' </summary>
    Private Sub Registrar_Documento()
        bolExisteDoc = False
        ' yyyyMMdd yields an eight-digit string, used for both the document date and the second
        ' date field.
        strFecha1 = Format(dtpFecha.Value.Date, "yyyyMMdd")
        Try
            If bolExisteDoc = True Then
                strCompras = "UPDATE OpeDoc SET OpeDoc_Tip = " + PreparaStr(strTip) & _
                        " ,OpeDoc_Num = " + PreparaStr(strNumCliente) & _
                        " ,OpeDoc_Fac = " + PreparaStr(strFolio) & _
                        " ,OpeDoc_Nom = " + PreparaStr(strNomCliente) & _
                        " ,OpeDoc_Alo = " + PreparaStr(strAlo) & _
                        " ,OpeDoc_Ald = " + PreparaStr(strAld) & _
                        " ,OpeDoc_Fec = " + PreparaStr(strFecha1) & _
                        " ,OpeDoc_Dsc = " + PreparaStr(CStr(CDec(0))) & _
                        " ,OpeDoc_Tca = " + PreparaStr(CStr(modTca)) & _
                        " ,OpeDoc_Ies = " + PreparaStr(CStr(CDec(0))) & _
                        " ,OpeDoc_Piv = " + PreparaStr(CStr(decPiv)) & _
                        " ,OpeDoc_Iva = " + PreparaStr(CStr(decIva)) & _
                        " ,OpeDoc_Mon = " + PreparaStr(strMon) & _
                        " ,OpeDoc_Ped = " + PreparaStr(strNulo) & _
                        " ,OpeDoc_Fei = " + PreparaStr(strFecha1) & _
                        " ,OpeDoc_Adu = " + PreparaStr(modAdu) & _
                        " ,OpeDoc_Tiv = " + PreparaStr(strTabIva) & _
                        " ,OpeDoc_Pol = " + PreparaStr(strNulo) & _
                        " WHERE OpeDoc_Cve = " + PreparaStr(strClave)
                dapCompras.UpdateCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datos()
                strTipo = "M"
                strActividad = "Modificación: Traspaso " + strTip + ", " + txtFac.Text.Trim + ", " + _
                                dtpFecha.Value.ToShortDateString + ", " + txtAlm.Text.Trim + "  " + _
                                lblAlm.Text.Trim + " - " + txtAld.Text.Trim + " " + lblAld.Text.Trim + ", Pdp " + txtFac.Text + " " + dtpFec.Text
                Registra_seguridad()
            Else
                ' The INSERT gives no column list, so the order of these values must match the
                ' column order of OpeDoc exactly. Today's date is stamped in two of the later
                ' fields.
                strCompras = "INSERT INTO OpeDoc VALUES (" + _
                            PreparaStr(strClave) + "," + _
                            PreparaStr(strTip) + "," + _
                            PreparaStr(strNumCliente) + "," + _
                            PreparaStr(strFolio) + "," + _
                        PreparaStr(strNomCliente) + "," + _
                            PreparaStr(strAlo) + "," + _
                            PreparaStr(strAld) + "," + _
                            PreparaStr(strFecha1) + "," + _
                            PreparaStr(CStr(CDec(0))) + "," + _
                            PreparaStr(CStr(modTca)) + "," + _
                            PreparaStr(CStr(CDec(0))) + "," + _
                            PreparaStr(CStr(decPiv)) + "," + _
                            PreparaStr(CStr(decIva)) + "," + _
                            PreparaStr(strMon) + "," + _
                            PreparaStr(strNulo) + "," + _
                            PreparaStr(strFecha1) + "," + _
                            PreparaStr(modAdu) + "," + _
                            PreparaStr(strTabIva) + "," + _
                            PreparaStr(strNulo) + "," + _
                            PreparaStr("") + "," + _
                            PreparaStr("") + "," + _
                            PreparaStr("0000") + "," + _
                            PreparaStr("0") + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(CStr(0)) + "," + _
                            PreparaStr(CStr(1)) + "," + _
                             PreparaStr(Format(Today.Date, "yyyyMMdd").ToString) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr(strVac) + "," + _
                            PreparaStr("") + "," + _
                            PreparaStr("") + "," + _
                            PreparaStr("") + "," + _
                            PreparaStr("") + "," + _
                            PreparaStr(mNumSuc) + "," + _
                            PreparaStr("0") + "," + _
                            PreparaStr("0") + "," + _
                            PreparaStr("") + "," + _
                             PreparaStr(Format(Today.Date, "yyyyMMdd").ToString) + "," + _
                            PreparaStr(CStr(decTotSub)) + "," + _
                            PreparaStr(CStr(0)) + "," + _
                            PreparaStr(CStr(0)) + "," + _
                            PreparaStr("0") + "," + _
                            PreparaStr(CStr(0)) + ")"
                dapCompras.InsertCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
                strDatos = strCompras
                Actualiza_datos()
                ' "A" marks an addition in the audit entry built just below.
                strTipo = "A"
                strActividad = "Alta: Traspaso " + strTip + ", " + txtFac.Text.Trim + ", " + _
                               dtpFecha.Value.ToShortDateString + ", " + txtAlm.Text.Trim + "  " + _
                               lblAlm.Text.Trim + " - " + txtAld.Text.Trim + " " + lblAld.Text.Trim + ", Pdp " + txtFac.Text + " " + dtpFec.Text
                Registra_seguridad()
            End If
        Catch ex As Exception
            ' A failure is reported and the method returns normally, so Grabar_Traspaso goes on to
            ' Grabar_Cdx for the same key.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCompras.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the movement lines of the current pass into OpeMov, all under the current strClave.
    ''' </summary>
    Private Sub Grabar_Cdx()
        Try                                                         'Actualización de los insumos de la transferencia
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            ' The document key is placed directly in the statement text, so every line inserted by
            ' this command shares it; the other values come from parameters bound to source
            ' columns.
            Dim cmdLis As New SqlClient.SqlCommand("Insert OpeMov (OpeMov_Cve,OpeMov_Ins,OpeMov_Can,OpeMov_Uni,OpeMov_Cto,OpeMov_Iva,OpeMov_Pes,OpeMov_Txt) values ('" + strClave + "',@aIns,@aCan,@aUni,@aCto,@aIva,@aPes,@aTxt)")
            cmdLis.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            cmdLis.Parameters.Add("@aCan", SqlDbType.Decimal, 9, "aCan")
            cmdLis.Parameters.Add("@aUni", SqlDbType.Decimal, 9, "aUni")
            ' The cost parameter takes its value from the aUni column, so cost and unit value are
            ' stored as the same number.
            cmdLis.Parameters.Add("@aCto", SqlDbType.Decimal, 9, "aUni")
            cmdLis.Parameters.Add("@aIva", SqlDbType.Decimal, 9, "aIva")
            cmdLis.Parameters.Add("@aPes", SqlDbType.Decimal, 9, "aPes")
            ' The line text comes from the description column, with a 250-character limit.
            cmdLis.Parameters.Add("@aTxt", SqlDbType.Char, 250, "aDes")
            cmdLis.Connection = cnnBDOpeCdx
            Select Case intTip
                Case 0
                    dapCdxN.InsertCommand = cmdLis
                    ' Update runs the InsertCommand once for each row in the Added state, so only
                    ' rows added by Cargar_Cdx are written; rows returned by the template query
                    ' are left alone.
                    dapCdxN.Update(CType(dasCdxN, DataSet), "tabCdxN")
                Case 1
                    dapCdxR.InsertCommand = cmdLis
                    dapCdxR.Update(CType(dasCdxR, DataSet), "tabCdxR")
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapInsC.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the VAT table row for strTabIva and puts its second column into decPiv. When no row is
    ''' found or the value is null, decPiv keeps its previous value.
    ''' </summary>
    Private Sub Leer_Iva()
        Try
            bolExisteIva = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " + PreparaStr(strTabIva)
            cmdIva = New SqlClient.SqlCommand(strIva, cnnBDOpe)
            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDOpe)
            darIva = cmdIva.ExecuteReader
            If darIva.HasRows Then
                If darIva.Read Then
                    Try
                        decPiv = darIva.GetDecimal(1)
                    Catch ex As Exception
                    End Try
                    bolExisteIva = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIva.Dispose()
            dapIva.Dispose()
            darIva.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the outgoing movement table from vwMov using a key of eighteen zeros, and points
    ''' davCdxN at its default view for Cargar_Cdx to add rows to.
    ''' </summary>
    Private Sub Carga_FormatoCdxN()
        strClaveN = StrDup(18, "0")
        Try
            ' Clearing first stops rows from an earlier save from staying in tabCdxN on the next
            ' pass.
            dasCdxN.Clear()
            cnnBDOpeCdxN.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxN.Open()
            strCdxN = "SELECT * FROM vwMov WHERE aCve  = " + PreparaStr(strClaveN)
            dapCdxN.SelectCommand = New SqlClient.SqlCommand(strCdxN, cnnBDOpeCdxN)
            dapCdxN.Fill(CType(dasCdxN, DataSet), "tabCdxN")
            davCdxN = New DataView
            davCdxN = dasCdxN.Tables("tabCdxN").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxN.Dispose()
            cnnBDOpeCdxN.Close()
            cnnBDOpeCdxN.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works like Carga_FormatoCdxN for the incoming pass, with its own dataset, adapter,
    ''' connection and view, so the two passes never share rows.
    ''' </summary>
    Private Sub Carga_FormatoCdxR()
        strClaveN = StrDup(18, "0")
        Try
            dasCdxR.Clear()
            cnnBDOpeCdxR.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxR.Open()
            strCdxR = "SELECT * FROM vwMov WHERE aCve  = " + PreparaStr(strClaveN)
            dapCdxR.SelectCommand = New SqlClient.SqlCommand(strCdxR, cnnBDOpeCdxR)
            dapCdxR.Fill(CType(dasCdxR, DataSet), "tabCdxR")
            davCdxR = New DataView
            davCdxR = dasCdxR.Tables("tabCdxR").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxR.Dispose()
            cnnBDOpeCdxR.Close()
            cnnBDOpeCdxR.Dispose()
        End Try
    End Sub

#End Region

#Region "Txt"

    ''' <summary>
    ''' Pads the origin code with leading zeros on Enter or Down, e.g. "7" becomes "007". The change
    ''' raises TextChanged, which validates the code once it has full length. An empty box moves
    ''' focus to the destination field instead.
    ''' </summary>
    Private Sub txtAlm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtAlm.Text) <> 0 Then
                txtAlm.Text = StrDup(3 - Len(txtAlm.Text), "0") & txtAlm.Text
            Else
                txtAld.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swallows Return, Tab and Escape and lets digits and control keys such as Backspace through.
    ''' Every other key is blocked, so only digits can be typed.
    ''' </summary>
    Private Sub txtAlm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlm.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then Exit Sub
        e.Handled = True
    End Sub


    ''' <summary>
    ''' Validates the origin only when the text reaches MaxLength, so partial input triggers no
    ''' lookup.
    ''' </summary>
    Private Sub txtAlm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlm.TextChanged
        If Len(txtAlm.Text) = txtAlm.MaxLength Then
            ErrorProv.SetError(txtAlm, "")
            strNumAlm = txtAlm.Text
            Leer_Almacen()
            If bolExisteAlm = True Then
                ' When modStaCnx is "1", a warehouse without an account is rejected. The label is
                ' then left unchanged and focus does not move on.
                If modStaCnx = "1" Then
                    If strCtaAlm = "" Then
                        Beep()
                        ErrorProv.SetError(txtAlm, "No tiene asignada cuenta contable")
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtAlm, "")
                    End If
                End If
                ErrorProv.SetError(lblAlm, "")
                ' strNomAlm was just filled by Leer_Almacen for this code.
                lblAlm.Text = strNomAlm
                txtAld.Focus()
            Else
                ErrorProv.SetError(txtAlm, "No existe el almacén")
                Beep()
                txtAlm.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the warehouse lookup modally and reads the pick from modClaveAlm after it closes. An
    ''' empty value means nothing was chosen.
    ''' </summary>
    Private Sub mnuConAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAlm.Click
        Dim frmConAlm As New frmPdp_ConsultaAlmacen
        frmConAlm.ShowDialog()
        If modClaveAlm = "" Then
            txtAlm.Focus()
        Else
            ' Setting the text raises TextChanged, so a picked code goes through the same
            ' validation as a typed one.
            txtAlm.Text = modClaveAlm
            txtAlm.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same padding as the origin box, but an empty destination keeps focus here instead of moving
    ''' on.
    ''' </summary>
    Private Sub txtAld_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAld.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtAld.Text) <> 0 Then
                txtAld.Text = StrDup(3 - Len(txtAld.Text), "0") & txtAld.Text
            Else
                txtAld.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same key filtering as the origin box: digits and control keys only.
    ''' </summary>
    Private Sub txtAld_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAld.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then Exit Sub
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Validates the destination like the origin box and, on success, moves focus to txtNombre.
    ''' Both handlers share strNumAlm and the lookup result fields.
    ''' </summary>
    Private Sub txtAld_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAld.TextChanged
        If Len(txtAld.Text) = txtAld.MaxLength Then
            ErrorProv.SetError(txtAld, "")
            strNumAlm = txtAld.Text
            Leer_Almacen()
            If bolExisteAlm = True Then
                If modStaCnx = "1" Then
                    If strCtaAlm = "" Then
                        Beep()
                        ErrorProv.SetError(txtAld, "No tiene asignada cuenta contable")
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtAld, "")
                    End If
                End If
                ErrorProv.SetError(lblAld, "")
                lblAld.Text = strNomAlm
                txtNombre.Focus()
            Else
                ErrorProv.SetError(txtAld, "No existe el almacén")
                Beep()
                txtAld.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Destination counterpart of mnuConAlm_Click; a picked code is validated through txtAld's
    ''' TextChanged.
    ''' </summary>
    Private Sub ConsultarAlmacenesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarAlmacenesToolStripMenuItem.Click
        Dim frmConAlmD As New frmPdp_ConsultaAlmacen
        frmConAlmD.ShowDialog()
        If modClaveAlm = "" Then
            txtAld.Focus()
        Else
            txtAld.Text = modClaveAlm
            txtAld.Focus()
        End If
    End Sub

#End Region

End Class
End Namespace
