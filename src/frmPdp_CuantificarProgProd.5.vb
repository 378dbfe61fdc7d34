Imports System.Data.SqlClient
Imports System.Text
Namespace NormeZa
Partial Public Class frmPdp_CuantificarProgProd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Leer_Doc looks up the OpePdp row whose OpePdp_Cve equals strClavePdp. It records whether
    ''' that row exists in bolExisteDoc and stores its status string from column 14 in strStaReg.
    ''' Both values are reset first, so a failed query or a missing row leaves "0" and False rather
    ''' than values left over from an earlier lookup.
    ''' </summary>
    Private Sub Leer_Doc()
        'cargar datos del documento
        Try
            strStaReg = "0"
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpePdp WHERE OpePdp_Cve = " & PreparaStr(strClavePdp)
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows = True Then
                If darDoc.Read = True Then
                    Try
                        ' Column 14 is read by position, so this depends on the column order that
                        ' SELECT * returns from OpePdp. A NULL or a non-string value there throws,
                        ' and strStaReg falls back to "0".
                        strStaReg = darDoc.GetString(14)
                    Catch ex As Exception
                        strStaReg = "0"
                    End Try
                    bolExisteDoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Cleanup runs whether or not the query succeeded. Every reader method in this class
            ' assigns ConnectionString before calling Open on its connection.
            cmdDoc.Dispose()
            dapDoc.Dispose()
            ' The Nothing check covers a failure that happens before ExecuteReader has ever
            ' assigned darDoc.
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Leer_Costo_PorIva reads the OpeIns row keyed by strClaveIns. It takes the cost from column 4
    ''' into decCto and a key from column 14 into strTabIva, then calls Leer_PorIva to turn that key
    ''' into decPorIva. When no row matches, decCto and decPorIva keep whatever they held before the
    ''' call.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpePorIva)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpePorIva)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows = True Then
                If darIns.Read = True Then
                    Try
                        decCto = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decCto = 0
                    End Try
                    ' If column 14 cannot be read as a string, Leer_PorIva is skipped and the rate
                    ' is forced to 0. Leer_PorIva catches its own query errors, so this Catch
                    ' mainly covers the column read.
                    Try
                        strTabIva = darIns.GetString(14)
                        Leer_PorIva()
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Leer_PorIva looks up OpeIva by OpeIva_Clave = strTabIva and sets decPorIva from column 1,
    ''' using 0 when that value cannot be read as a decimal. If no row matches, decPorIva is left
    ''' unchanged.
    ''' </summary>
    Private Sub Leer_PorIva()
        ' A separate local connection is needed because the caller still has darIns open on
        ' cnnBDOpePorIva. A second open reader on the same SqlConnection would throw unless
        ' multiple active result sets are enabled.
        Dim cnnPorIva As New SqlClient.SqlConnection()
        Try
            cnnPorIva.ConnectionString = modstrcnnBDOpe
            cnnPorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " & PreparaStr(strTabIva)
            cmdPorIva = New SqlClient.SqlCommand(strPorIva, cnnPorIva)
            dapPorIva.SelectCommand = New SqlClient.SqlCommand(strPorIva, cnnPorIva)
            darPorIva = cmdPorIva.ExecuteReader()
            If darPorIva.HasRows = True Then
                If darPorIva.Read = True Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            darPorIva.Close()
            cnnPorIva.Close()
            cnnPorIva.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Leer_Prv uses the text in txtPrv as the key into OpeCli. It shows column 2 (trimmed) in
    ''' lblPrv and keeps column 5 (trimmed) in strCiu. bolExistePrv tells callers whether the key
    ''' matched; when it did not, lblPrv and strCiu keep their earlier contents.
    ''' </summary>
    Private Sub Leer_Prv()
        'cargar datos del proveedor
        Try
            bolExistePrv = False
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            ' The key is taken straight from the text box, so txtPrv must be filled before this
            ' runs, as Leer_ProgProd does.
            strProveedores = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " & PreparaStr(txtPrv.Text.ToString)
            cmdProveedores = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            darProveedores = cmdProveedores.ExecuteReader()
            If darProveedores.HasRows = True Then
                If darProveedores.Read = True Then
                    Try
                        lblPrv.Text = darProveedores.GetString(2).Trim
                    Catch ex As Exception
                        lblPrv.Text = ""
                    End Try
                    Try
                        strCiu = darProveedores.GetString(5).Trim
                    Catch ex As Exception
                        strCiu = ""
                    End Try
                    bolExistePrv = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            darProveedores.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Leer_ProgProd loads the OpePdp row for strClavePdp into the editing controls and fields:
    ''' txtPrv, followed by a lookup of its name through Leer_Prv, then txtFac, dtpFec, strMon and
    ''' txtIva. Each column is read in its own Try, so one unreadable value falls back to a default
    ''' without stopping the rest.
    ''' </summary>
    Private Sub Leer_ProgProd()
        'cargar datos del documento
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strDoc = "SELECT * FROM OpePdp WHERE OpePdp_Cve = " & PreparaStr(strClavePdp)
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows = True Then
                If darDoc.Read = True Then
                    Try
                        ' Leer_Prv opens its own connection, so darDoc stays usable on cnnBDOpe.
                        ' If column 2 fails, Leer_Prv is not called and lblPrv keeps its previous
                        ' text.
                        txtPrv.Text = darDoc.GetString(2).Trim
                        Leer_Prv()
                    Catch ex As Exception
                        txtPrv.Text = ""
                    End Try
                    Try
                        ' Mid is 1-based and here takes characters 5 through 10 of the trimmed
                        ' key, the same slice as SUBSTRING(...,5,6) in Leer_Cdx. For example,
                        ' "ABCD001234XY" gives "001234", and a key shorter than 5 characters gives
                        ' "".
                        txtFac.Text = Mid(darDoc.GetString(1).Trim, 5, 6)
                    Catch ex As Exception
                        txtFac.Text = ""
                    End Try
                    Try
                        dtpFec.Text = darDoc.GetDateTime(3).ToShortDateString
                    Catch ex As Exception
                        dtpFec.Text = Today.ToShortDateString
                    End Try
                    ' decTca is not read from the row; it is only clamped here, so any value below
                    ' 1, including 0, becomes 1.
                    If decTca < 1 Then decTca = 1
                    Try
                        ' The Catch is empty, so if column 7 cannot be read, strMon keeps its
                        ' earlier value.
                        strMon = darDoc.GetString(7)
                    Catch ex As Exception
                    End Try
                    Try
                        ' The decimal is stored as text, converted back to decimal into decTotIva,
                        ' and then reformatted. For example, 1234.5 is displayed as "1,234.50",
                        ' and the "0" fallback is displayed as "0.00".
                        txtIva.Text = darDoc.GetDecimal(6)
                    Catch ex As Exception
                        txtIva.Text = "0"
                    End Try
                    decTotIva = txtIva.Text
                    txtIva.Text = Format(decTotIva, "#,##0.00")
                    ' Only a row that was actually read sets bolExisteCiu to True; this method
                    ' never sets it back to False.
                    bolExisteCiu = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Leer_Bas reads decFar from column 9 of the OpeBas row keyed by strClaveBas. decFar is set to
    ''' 1 before the query, so a missing row, an unreadable column or a failed query all leave it at
    ''' 1.
    ''' </summary>
    Private Sub Leer_Bas()
        decFar = 1
        Try
            cnnBDOpeBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeBas.Open()
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " & PreparaStr(strClaveBas)
            cmdBas = New SqlClient.SqlCommand(strBas, cnnBDOpeBas)
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDOpeBas)
            darBas = cmdBas.ExecuteReader()
            If darBas.HasRows = True Then
                If darBas.Read = True Then
                    Try
                        decFar = darBas.GetDecimal(9)
                    Catch ex As Exception
                        decFar = 1
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            darBas.Close()
            cnnBDOpeBas.Close()
            cnnBDOpeBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Leer_Cdx runs a joined query for document strClavePdp and binds the result to grdCdx.
    ''' </summary>
    Private Sub Leer_Cdx()
        'Consultar la Cdx
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            ' Rows start from OpeRef and are left-joined to OpeMpp through OpeMpp_Ins =
            ' OpeRef_Rec, so only detail lines whose item appears in OpeRef can pass the HAVING
            ' filter. GROUP BY lists every selected expression, which collapses duplicate rows
            ' into one. aExt is quantity times unit value, for example 3 × 12.50 = 37.50. aFac and
            ' aFol hold the same six characters.
            strCdxIns = "SELECT   " & _
                                "OpeMpp.OpeMpp_Con AS aCon, " & _
                                "OpeMpp.OpeMpp_Cve AS aCve, " & _
                                "SUBSTRING(OpeMpp.OpeMpp_Cve, 5, 6) AS aFac, " & _
                                "OpeMpp.OpeMpp_Ins AS aIns, " & _
                                "OpeRec.OpeRec_Des AS aDes, " & _
                                "OpeMpp.OpeMpp_Can AS aCan, " & _
                                "OpeRec.OpeRec_Uni AS aUco, " & _
                                "OpeMpp.OpeMpp_Uni AS aUni, " & _
                                "OpeMpp.OpeMpp_Iva AS aIva, " & _
                                "OpeMpp.OpeMpp_Can * OpeMpp.OpeMpp_Uni AS aExt, " & _
                                "OpePdp.OpePdp_Tiv AS aTiv, " & _
                                "SUBSTRING(OpeMpp.OpeMpp_Cve, 5, 6) AS aFol, " & _
                                "OpePdp.OpePdp_Cli AS aCli, " & _
                                "OpePdp.OpePdp_Fec AS aFec, " & _
                                "OpeCli.OpeCli_Rfc AS aRfc, " & _
                                "OpeCli.OpeCli_Nom AS aNom, " & _
                                "OpeCli.OpeCli_Dom AS aDom, " & _
                                "OpeCli.OpeCli_Col AS aCol, " & _
                                "OpeCiu.OpeCiu_Ciu AS aCiu, " & _
                                "OpeCli.OpeCli_Cp AS aCp, " & _
                                "OpePdp.OpePdp_Tca AS aTca, " & _
                                "OpeMpp.OpeMpp_Txt AS aTxt, " & _
                                "OpeRef.OpeRef_Alm AS aAlm " & _
                "FROM     OpeRef LEFT OUTER JOIN " & _
                "OpeMpp ON OpeRef.OpeRef_Rec = OpeMpp.OpeMpp_Ins LEFT OUTER JOIN " & _
                "OpeRec ON OpeMpp.OpeMpp_Ins = OpeRec.OpeRec_Cve LEFT OUTER JOIN " & _
                "OpeCli LEFT OUTER JOIN " & _
                "OpeCiu ON OpeCli.OpeCli_Ciu = OpeCiu.OpeCiu_Cve RIGHT OUTER JOIN " & _
                "OpePdp ON OpeCli.OpeCli_Cve = OpePdp.OpePdp_Cli ON " & _
                "OpeMpp.OpeMpp_Cve = OpePdp.OpePdp_Cve " & _
                "GROUP BY OpeMpp.OpeMpp_Con, OpeMpp.OpeMpp_Cve, SUBSTRING(OpeMpp.OpeMpp_Cve, 5, 6), " & _
                                "OpeMpp.OpeMpp_Ins, OpeRec.OpeRec_Des, OpeMpp.OpeMpp_Can, OpeRec.OpeRec_Uni, " & _
                                "OpeMpp.OpeMpp_Uni, OpeMpp.OpeMpp_Iva, OpeMpp.OpeMpp_Can * OpeMpp.OpeMpp_Uni, " & _
                                "OpePdp.OpePdp_Tiv, OpePdp.OpePdp_Cli, OpePdp.OpePdp_Fec, OpeCli.OpeCli_Rfc, " & _
                                "OpeCli.OpeCli_Nom, OpeCli.OpeCli_Dom, OpeCli.OpeCli_Col, OpeCiu.OpeCiu_Ciu, " & _
                                "OpeCli.OpeCli_Cp, OpePdp.OpePdp_Tca, OpeMpp.OpeMpp_Txt, OpeRef.OpeRef_Alm " & _
                    "HAVING  OpeMpp.OpeMpp_Cve = " & PreparaStr(strClavePdp)

            ' The connection is already open, so Fill leaves it open and the Finally block closes
            ' it.
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tblCdxIns")
            If dasCdxIns IsNot Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
                ' The grid is bound to the table's DefaultView, so any sort or RowFilter set on
                ' davCdxIns shows up in grdCdx.
                grdCdx.DataSource = davCdxIns
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Exhibe_Docs fills grdDoc with every row of vwPdp ordered by aCve. It keeps the table in
    ''' datDoc and the view in davDoc, which Procesa_grid filters and Carga_Subtotal walks, and then
    ''' shows the row count in lblPdp.
    ''' </summary>
    Private Sub Exhibe_Docs()
        'cargar todos los docs en el grid
        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM vwPdp " & _
            " ORDER BY aCve"
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If dasDoc IsNot Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                grdDoc.DataSource = davDoc
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
        ' This line sits outside the Try, so it counts whatever view davDoc holds after the
        ' attempt. After a filter is applied, that count covers only the rows the filter keeps.
        lblPdp.Text = davDoc.Count.ToString
    End Sub
    ''' <summary>
    ''' Exhibe_InsC reruns whatever query is currently in strInsC. Both Leer_InsC and
    ''' Leer_InsumoCuant overwrite strInsC, so the query run here is whichever of the two ran last.
    ''' It then refreshes grdInsC, the row count and the cost total.
    ''' </summary>
    Private Sub Exhibe_InsC()
        'cargar todos los insumos a cuantificar en el grid
        Try
            cnnBDOpeInsC.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsC.Open()
            ' Clear empties the tables of the previous DataSet before a new one replaces it.
            dasInsC.Clear()
            dapInsC.SelectCommand = New SqlClient.SqlCommand(strInsC, cnnBDOpeInsC)
            dasInsC = New DataSet
            dapInsC.Fill(dasInsC, "tabInsC")
            datInsC = dasInsC.Tables("tabInsC")
            If dasInsC IsNot Nothing Then
                davInsC = New DataView
                davInsC = dasInsC.Tables("tabInsC").DefaultView
                grdInsC.DataSource = davInsC
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsC.Dispose()
            dasInsC.Dispose()
            cnnBDOpeInsC.Close()
            cnnBDOpeInsC.Dispose()
        End Try
        lblReg2.Text = davInsC.Count.ToString
        Try
            ' Compute adds aExt across all rows of datInsC; for example, 37.50 and 12.50 display
            ' as "50.00". On an empty table SUM returns DBNull, CDec throws, and the label shows
            ' "0.00".
            lblCto.Text = Format(CDec(datInsC.Compute("SUM(aExt)", "")), "#,##0.00")

        Catch ex As Exception
            lblCto.Text = Format(0, "#,##0.00")
        End Try
    End Sub

    ''' <summary>
    ''' Leer_InsC sets strInsC to the vwInc rows whose aPdp equals strClavePdp and loads them into
    ''' grdInsC. Unlike Exhibe_InsC, it does not update lblReg2 or lblCto.
    ''' </summary>
    Private Sub Leer_InsC()

        Try
            cnnBDOpeInsC.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsC.Open()
            dasInsC.Clear()
            strInsC = "SELECT * FROM vwInc " & _
                      " WHERE aPdp = " & PreparaStr(strClavePdp)
            dapInsC.SelectCommand = New SqlClient.SqlCommand(strInsC, cnnBDOpeInsC)
            dasInsC = New DataSet
            dapInsC.Fill(dasInsC, "tabInsC")
            datInsC = dasInsC.Tables("tabInsC")
            If dasInsC IsNot Nothing Then
                davInsC = New DataView
                davInsC = dasInsC.Tables("tabInsC").DefaultView
                grdInsC.DataSource = davInsC
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsC.Dispose()
            dasInsC.Dispose()
            cnnBDOpeInsC.Close()
            cnnBDOpeInsC.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Carga_InsCua fills datInsCua and davInsCua from the query text in strInsCua and binds no
    ''' grid. strInsCua is only read here, so it must hold a valid query by the time Fill runs.
    ''' </summary>
    Private Sub Carga_InsCua()
        Asigna_InsCua()
        Try
            cnnBDOpeInsCua.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsCua.Open()
            dasInsCua.Clear()
            dapInsCua.SelectCommand = New SqlClient.SqlCommand(strInsCua, cnnBDOpeInsCua)
            dasInsCua = New DataSet
            dapInsCua.Fill(dasInsCua, "tabInsCua")
            datInsCua = dasInsCua.Tables("tabInsCua")
            If dasInsCua IsNot Nothing Then
                davInsCua = New DataView
                davInsCua = dasInsCua.Tables("tabInsCua").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsCua.Dispose()
            dasInsCua.Dispose()
            cnnBDOpeInsCua.Close()
            cnnBDOpeInsCua.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Leer_InsumoCuant looks up the OpeInc row keyed by strCveInsC and reads decCanA from column
    ''' 3, using 0 when that value cannot be read as a decimal. If no row matches, decCanA keeps its
    ''' previous value.
    ''' </summary>
    Private Sub Leer_InsumoCuant()
        Try
            bolExisteIns = False
            cnnBDOpeInsC.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsC.Open()
            ' This overwrites strInsC, and the next line replaces dapInsC's SelectCommand, so a
            ' later call to Exhibe_InsC reruns this OpeInc lookup instead of the vwInc list.
            strInsC = "SELECT * FROM OpeInc " & _
                      " WHERE OpeInc_Cve = " & PreparaStr(strCveInsC)
            cmdInsC = New SqlClient.SqlCommand(strInsC, cnnBDOpeInsC)
            dapInsC.SelectCommand = New SqlClient.SqlCommand(strInsC, cnnBDOpeInsC)
            darInsC = cmdInsC.ExecuteReader()
            If darInsC.HasRows = True Then
                If darInsC.Read = True Then
                    Try
                        decCanA = darInsC.GetDecimal(3)
                    Catch ex As Exception
                        decCanA = 0
                    End Try
                End If
                ' bolExisteIns becomes True whenever the reader reports rows, independent of the
                ' Read call above.
                bolExisteIns = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdInsC.Dispose()
            dapInsC.Dispose()
            darInsC.Close()
            cnnBDOpeInsC.Close()
            cnnBDOpeInsC.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Carga_Subtotal walks the rows of tabDoc. For each row it sums aExt from vwMpp for that row's
    ''' aCve, then writes aSub and aTot = aSub + aIva into the in-memory table only. One connection
    ''' is opened for the whole loop, and nothing happens when davDoc has no rows.
    ''' </summary>
    Private Sub Carga_Subtotal()
        If davDoc.Count > 0 Then
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            For intI = 0 To davDoc.Count - 1
                Try
                    dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                    ' Errors while reading or writing a row's items are swallowed here, so one bad
                    ' row does not stop the loop.
                    Try
                        ' strClavePdp is overwritten on every pass. After the loop it holds the
                        ' last row's key, and the other methods that read it see that key.
                        strClavePdp = dr1.Item("aCve")
                        strSum = "SELECT SUM(aExt) FROM vwMpp" & _
                                " WHERE aCve = " & PreparaStr(strClavePdp)
                        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDOpeCdxIns)
                        Try
                            ' When no vwMpp rows match, ExecuteScalar returns DBNull, the
                            ' conversion throws, and the subtotal becomes 0. For example, lines of
                            ' 37.50 and 12.50 give aSub 50.00, and with an aIva of 8.00, aTot is
                            ' 58.00.
                            decSub = cmdSum.ExecuteScalar
                        Catch ex As Exception
                            decSub = 0
                        End Try
                        dr1.Item("aSub") = decSub
                        dr1.Item("aTot") = decSub + dr1.Item("aIva")
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Carga_RegsProgProd loads the vwMpp rows for strClavePdp into datCdxIns and davCdxIns without
    ''' binding them to a grid.
    ''' </summary>
    Private Sub Carga_RegsProgProd()
        'Consultar la Cdx
        Try
            strCdxIns = "SELECT * FROM vwMpp" & _
                        " WHERE aCve = " & PreparaStr(strClavePdp)
            ' No ConnectionString is assigned here, so cnnBDOpeCdxIns must already carry one. Fill
            ' opens and closes a connection by itself when it finds it closed.
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If dasCdxIns IsNot Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Carga_Receta loads the vwCdx rows whose aCve equals strClaveRec into datInsRec and
    ''' davInsRec.
    ''' </summary>
    Private Sub Carga_Receta()
        Try
            cnnBDOpeInsRec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsRec.Open()
            strInsRec = "SELECT * FROM vwCdx" & _
                        " WHERE aCve = " & PreparaStr(strClaveRec)
            dapInsRec.SelectCommand = New SqlClient.SqlCommand(strInsRec, cnnBDOpeInsRec)
            dasInsRec = New DataSet
            dapInsRec.Fill(dasInsRec, "tabInsRec")
            datInsRec = dasInsRec.Tables("tabInsRec")
            If dasInsRec IsNot Nothing Then
                davInsRec = New DataView
                davInsRec = dasInsRec.Tables("tabInsRec").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsRec.Dispose()
            dasInsRec.Dispose()
            cnnBDOpeInsRec.Close()
            cnnBDOpeInsRec.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Carga_Basico queries the same vwCdx view as Carga_Receta but keys it by strClaveBas and
    ''' keeps the result in separate objects, so both result sets can be held at once.
    ''' </summary>
    Private Sub Carga_Basico()
        Try
            cnnBDOpeInsBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsBas.Open()
            strInsBas = "SELECT * FROM vwCdx" & _
                        " WHERE aCve = " & PreparaStr(strClaveBas)
            dapInsBas.SelectCommand = New SqlClient.SqlCommand(strInsBas, cnnBDOpeInsBas)
            dasInsBas = New DataSet
            dapInsBas.Fill(dasInsBas, "tabInsBas")
            datInsBas = dasInsBas.Tables("tabInsBas")
            If dasInsBas IsNot Nothing Then
                davInsBas = New DataView
                davInsBas = dasInsBas.Tables("tabInsBas").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsBas.Dispose()
            dasInsBas.Dispose()
            cnnBDOpeInsBas.Close()
            cnnBDOpeInsBas.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Procesa_grid applies strFiltro as davDoc's RowFilter after Ejecuta_Filtro runs, then copies
    ''' the filter into modStrFiltro.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Filtro()
        davDoc.RowFilter = strFiltro
        ' The grid is unbound first and rebound only when the filter leaves at least one row, so a
        ' filter that matches nothing leaves grdDoc empty.
        grdDoc.DataSource = Nothing : If davDoc.Count > 0 Then grdDoc.DataSource = davDoc
        modStrFiltro = strFiltro
    End Sub

End Class
End Namespace
