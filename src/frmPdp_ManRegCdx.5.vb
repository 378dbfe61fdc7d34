' Loads database records into DataSets bound to the form's grids, and reads single rows into form
' controls and class-level variables. The methods pass data through shared fields. strClavePdp,
' strClaveIns, strTabIva, strClaveBas and strCveInsC select the row, and decCto, decPorIva,
' decFar, decCanA and the bolExiste flags hold the result. Exhibe_ProgProd drives the main path:
' it takes the key from the current grdDoc row, Leer_ProgProd fills the header fields, Leer_Cdx
' fills the detail grid, and Exhibe_Insumos reloads the item grid. Each reader assigns the
' connection string, opens the connection, builds its SQL from PreparaStr output, reads at most
' one row, and disposes its objects in Finally. Most errors are shown in a MessageBox and not
' rethrown, so callers continue with default or previous values.
Imports System.Data.SqlClient
Imports ClassImpresion

Imports System.Management


Namespace NormeZa
Partial Public Class frmPdp_ManRegCdx
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks row positions 0 to davInsC.Count - 1 of the tabInsC table itself, not of the view. On
    ''' each row it copies aCanC into aCan, aUco into aUan and aPco into aUnit. The inner Catch
    ''' skips a single row that fails, for example on a missing column or incompatible value, and
    ''' the loop continues. The outer Catch reports failures such as an index past the table's rows.
    ''' </summary>
    Private Sub Ajustar_UnidadCompra()
        If davInsC.Count > 0 Then
            For intK = 0 To davInsC.Count - 1
                Try
                    dr3 = dasInsC.Tables("tabInsC").Rows(intK)
                    Try
                        'aIns
                        strClaveIns = dr3("aIns")

                        dr3("aCan") = dr3("aCanC")
                        dr3("aUan") = dr3("aUco")
                        dr3("aUnit") = dr3("aPco")

                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If

    End Sub

    ''' <summary>
    ''' Order matters here. strClavePdp must be set before Leer_ProgProd and Leer_Cdx, because both
    ''' build their WHERE clause from it. Leer_Cdx replaces davCdxIns, so the filter is applied only
    ''' after that call. Any failure, such as an empty grdDoc, is swallowed, and nothing further
    ''' runs.
    ''' </summary>
    Private Sub Exhibe_ProgProd()
        Try
            strClavePdp = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
            Leer_ProgProd()
            Leer_Cdx()
            ' Mid is 1-based, so this tests character 111 of modVecFac. If the string is shorter
            ' than that, Mid returns an empty string and no filter change happens. When the flag
            ' is "1", the filter is cleared and then limited to rows whose aAlm equals modAlmFil,
            ' if one is set.
            If Mid(modVecFac, 111, 1) = "1" Then
                davCdxIns.RowFilter = ""
                If modAlmFil <> "" Then
                    davCdxIns.RowFilter = "aAlm = " + PreparaStr(modAlmFil)
                End If
            End If
            Calcula_total()
            Exhibe_Insumos()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the item query for the current strClavePdp. chkO gives no ORDER BY, chkN orders by
    ''' aIns, and otherwise the query orders by aDes. chkO wins if both boxes are checked.
    ''' Exhibe_InsC then runs the query that is stored in strInsC.
    ''' </summary>
    Private Sub Exhibe_Insumos()
        If chkO.Checked Then
            strInsC = "SELECT * FROM vwInc  WHERE aPdp = " + PreparaStr(strClavePdp)
        ElseIf chkN.Checked Then
            strInsC = "SELECT * FROM vwInc  WHERE aPdp = " + PreparaStr(strClavePdp) + " ORDER BY aIns"
        Else
            strInsC = "SELECT * FROM vwInc  WHERE aPdp = " + PreparaStr(strClavePdp) + " ORDER BY aDes"
        End If
        Exhibe_InsC()
    End Sub

    ''' <summary>
    ''' For each tblCdx row, puts the row's aIns into strClaveIns and calls Leer_Costo_PorIva, which
    ''' returns the item cost in decCto. That value is written to aCto. This makes one database
    ''' round trip per row. Errors inside the lookup are reported by Leer_Costo_PorIva itself, while
    ''' a null aIns or a missing aCto column is skipped silently here.
    ''' </summary>
    Private Sub Carga_Costo()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        'aIns
                        strClaveIns = dr1("aIns")
                        Leer_Costo_PorIva()
                        dr1("aCto") = decCto
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Multiplies aUni of every tblCdx row by decTca in place. For example, aUni 10 with decTca 2
    ''' becomes 20. Calling the method twice multiplies twice, giving 40. After Leer_ProgProd has
    ''' read a row, decTca is at least 1.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    Try
                        'aIns
                        strClaveIns = dr1("aIns")
                        dr1("aUni") = dr1("aUni") * decTca
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' False at the start of every Actualiza_datos call, and True only once ExecuteNonQuery has
    ''' returned, so callers can test the outcome afterwards.
    ''' </summary>
    Private bolActualizaOk As Boolean

    ''' <summary>
    ''' Executes whatever non-query the caller has placed in strDatos. The error text comes from the
    ''' VB Err object, not from exc.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolActualizaOk = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
            bolActualizaOk = True
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' cnnBDOpe is disposed at the end of every method that uses it, so each of those
            ' methods assigns ConnectionString again before calling Open.
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Sets strClavePdp to a string of eighteen '0' characters and binds grdCdx to the vwMpp rows
    ''' stored under that key. strClavePdp keeps this value for any later call that reads it.
    ''' </summary>
    Private Sub Exhibe_Doc()
        strClavePdp = StrDup(18, "0")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMpp WHERE aCve = " + PreparaStr(strClavePdp)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            ' Disposing the DataSet does not clear its tables, so davCdx and grdCdx keep showing
            ' the filled rows.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolExisteDoc to True only when OpePdp holds a row with key strClavePdp. No columns are
    ''' read; only the reader is executed, not dapDoc.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpePdp WHERE OpePdp_Cve = " + PreparaStr(strClavePdp)
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the OpeIns row for strClaveIns by column ordinal: column 4 becomes decCto, and column
    ''' 14 becomes strTabIva for Leer_PorIva. Because it uses SELECT *, these positions depend on
    ''' the table's column order. Leer_PorIva opens its own connection, since this one still has the
    ''' open reader darIns.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()
        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " + PreparaStr(strClaveIns)
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpePorIva)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpePorIva)
            decCto = 0.0
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        ' GetDecimal throws on a null or non-decimal value, and that case is
                        ' turned into a cost of 0.
                        decCto = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decCto = 0.0
                    End Try
                    Try
                        strTabIva = darIns.GetString(14)
                        Leer_PorIva()
                    Catch ex As Exception
                        ' If column 14 is null, Leer_PorIva is not called and decPorIva is set to
                        ' 0.
                        decPorIva = 0.0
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
    ''' Looks up the OpeIva row for strTabIva and stores column 1 in decPorIva, or 0 when that
    ''' column is null. If no row matches, decPorIva keeps its earlier value. A local connection is
    ''' used because the caller's reader is still open on cnnBDOpePorIva.
    ''' </summary>
    Private Sub Leer_PorIva()
        Dim cnnIva As New SqlClient.SqlConnection()
        Try
            cnnIva.ConnectionString = modstrcnnBDOpe
            cnnIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = " + PreparaStr(strTabIva)
            cmdPorIva = New SqlClient.SqlCommand(strPorIva, cnnIva)
            dapPorIva.SelectCommand = New SqlClient.SqlCommand(strPorIva, cnnIva)
            darPorIva = cmdPorIva.ExecuteReader()
            If darPorIva.HasRows Then
                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorIva = 0.0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            darPorIva.Close()
            cnnIva.Close()
            cnnIva.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up OpeCli by the text in txtPrv. Column 2 goes to lblPrv and column 5 to strCiu, and
    ''' bolExistePrv becomes True once a row is read. If the name column fails, txtPrv is cleared
    ''' instead and lblPrv keeps its old text. The method is called while Leer_ProgProd's reader
    ''' holds cnnBDOpe, which is why it opens cnnBDOpePrv.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            bolExistePrv = False
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strProveedores = "SELECT * FROM OpeCli WHERE OpeCli_Cve = " + PreparaStr(txtPrv.Text.ToString)
            cmdProveedores = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand = New SqlClient.SqlCommand(strProveedores, cnnBDOpePrv)
            darProveedores = cmdProveedores.ExecuteReader()
            If darProveedores.HasRows Then
                If darProveedores.Read Then
                    Try
                        lblPrv.Text = darProveedores.GetString(2).Trim
                    Catch ex As Exception
                        txtPrv.Text = ""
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
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            darProveedores.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the header controls from the OpePdp row for strClavePdp. The inner Try shows the
    ''' error, and the outer Finally always releases the reader and connection. Each column has its
    ''' own fallback, so one bad column does not stop the others.
    ''' </summary>
    Private Sub Leer_ProgProd()
        Try
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                strDoc = "SELECT * FROM OpePdp WHERE OpePdp_Cve = " + PreparaStr(strClavePdp)
                cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
                dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpe)
                darDoc = cmdDoc.ExecuteReader()
                If darDoc.HasRows Then
                    If darDoc.Read Then
                        Try
                            txtPrv.Text = darDoc.GetString(2).Trim
                            Leer_Prv()
                        Catch ex As Exception
                            txtPrv.Text = ""
                        End Try
                        Try
                            ' Takes characters 5 to 10 of the trimmed key (Mid is 1-based). For
                            ' example, "ABCD123456XY" yields "123456". This is the same slice that
                            ' Leer_Cdx returns as aFac and aFol through SUBSTRING(..., 5, 6).
                            txtFac.Text = Mid(darDoc.GetString(1).Trim, 5, 6)
                        Catch ex As Exception
                            txtFac.Text = ""
                        End Try
                        Try
                            dtpFec.Text = darDoc.GetDateTime(3).ToShortDateString
                        Catch ex As Exception
                            dtpFec.Text = Today.ToShortDateString
                        End Try
                        ' decTca is not read from this row; the existing value is only raised to
                        ' at least 1.
                        If decTca < 1.0 Then
                            decTca = 1.0
                        End If

                        Try
                            ' On failure strMon keeps whatever value it held before.
                            strMon = darDoc.GetString(7)
                        Catch ex As Exception
                        End Try
                        Try
                            ' Column 6 goes into the textbox as text, is converted back to
                            ' decTotIva, and is reformatted. For example, 1234.5 becomes
                            ' "1,234.50".
                            txtIva.Text = darDoc.GetDecimal(6)
                        Catch ex As Exception
                            txtIva.Text = "0"
                        End Try
                        decTotIva = txtIva.Text
                        txtIva.Text = Format(decTotIva, "#,##0.00")
                        Try
                            strStaReg = darDoc.GetString(14)
                        Catch ex As Exception
                            strStaReg = "0"
                        End Try
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' decFar is 1 before the lookup, so it stays 1 when no OpeBas row matches strClaveBas or when
    ''' column 9 is null.
    ''' </summary>
    Private Sub Leer_Bas()
        decFar = 1.0
        Try
            cnnBDOpeBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeBas.Open()
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " + PreparaStr(strClaveBas)
            cmdBas = New SqlClient.SqlCommand(strBas, cnnBDOpeBas)
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDOpeBas)
            darBas = cmdBas.ExecuteReader()
            If darBas.HasRows Then
                If darBas.Read Then
                    Try
                        decFar = darBas.GetDecimal(9)
                    Catch ex As Exception
                        decFar = 1.0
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
    ''' Joins the detail rows of OpeMpp with OpeRef, OpeRec, OpePdp, OpeCli and OpeCiu for document
    ''' strClavePdp. The WHERE on OpeMpp_Cve drops every row without a matching OpeMpp line. Each
    ''' OpeRef row whose OpeRef_Rec equals the item produces its own output row. aExt is computed in
    ''' SQL as quantity times unit value. aAlm feeds the warehouse filter in Exhibe_ProgProd.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            strCdxIns = "SELECT OpeMpp.OpeMpp_Con AS aCon, OpeMpp.OpeMpp_Cve AS aCve, SUBSTRING(OpeMpp.OpeMpp_Cve, 5, 6) AS aFac, OpeMpp.OpeMpp_Ins AS aIns, OpeRec.OpeRec_Des AS aDes, " _
                        & "OpeMpp.OpeMpp_Can AS aCan, OpeRec.OpeRec_Uni AS aUco, OpeMpp.OpeMpp_Uni AS aUni, OpeMpp.OpeMpp_Iva AS aIva, " _
                        & "OpeMpp.OpeMpp_Can * OpeMpp.OpeMpp_Uni AS aExt, OpePdp.OpePdp_Tiv AS aTiv, SUBSTRING(OpeMpp.OpeMpp_Cve, 5, 6) AS aFol, " _
                        & "OpePdp.OpePdp_Cli AS aCli, OpePdp.OpePdp_Fec AS aFec, OpeCli.OpeCli_Rfc AS aRfc, OpeCli.OpeCli_Nom AS aNom, " _
                        & "OpeCli.OpeCli_Dom AS aDom, dbo.OpeCli.OpeCli_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, " _
                        & "OpeCli.OpeCli_Cp AS aCp, OpePdp.OpePdp_Tca AS aTca, OpeMpp.OpeMpp_Txt AS aTxt, OpeRef.OpeRef_Alm AS aAlm " _
                        & "FROM OpeRef LEFT OUTER JOIN " _
                        & "OpeMpp ON OpeRef.OpeRef_Rec = OpeMpp.OpeMpp_Ins LEFT OUTER JOIN " _
                        & "OpeRec ON OpeMpp.OpeMpp_Ins = OpeRec.OpeRec_Cve LEFT OUTER JOIN " _
                        & "OpeCli LEFT OUTER JOIN " _
                        & "OpeCiu ON OpeCli.OpeCli_Ciu = OpeCiu.OpeCiu_Cve RIGHT OUTER JOIN " _
                        & "OpePdp ON OpeCli.OpeCli_Cve = OpePdp.OpePdp_Cli ON OpeMpp.OpeMpp_Cve = OpePdp.OpePdp_Cve " _
                        & "WHERE OpeMpp.OpeMpp_Cve = " + PreparaStr(strClavePdp)
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet()
            dapCdxIns.Fill(dasCdxIns, "tblCdxIns")
            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView()
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
                ' Rebinds grdCdx to the new view, replacing any binding to davCdx made by
                ' Exhibe_Doc.
                grdCdx.DataSource = davCdxIns
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every vwPdp row ordered by aCve into grdDoc. lblPdp shows the row count, which
    ''' Exhibe_ProgProd relies on when it indexes rows by grdDoc.CurrentRowIndex.
    ''' </summary>
    Private Sub Exhibe_Docs()
        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM vwPdp  ORDER BY aCve"
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dasDoc = New DataSet()
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If Not dasDoc Is Nothing Then
                davDoc = New DataView()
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
        lblPdp.Text = davDoc.Count.ToString
    End Sub

    ''' <summary>
    ''' Runs the query left in strInsC and binds the result to grdInsC. It then shows the row count
    ''' in lblReg2 and the sum of aExt in lblCto.
    ''' </summary>
    Private Sub Exhibe_InsC()
        Try
            cnnBDOpeInsC.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsC.Open()
            ' Empties the previous DataSet before a new one replaces it.
            dasInsC.Clear()
            dapInsC.SelectCommand = New SqlClient.SqlCommand(strInsC, cnnBDOpeInsC)
            dasInsC = New DataSet()
            dapInsC.Fill(dasInsC, "tabInsC")
            datInsC = dasInsC.Tables("tabInsC")
            If Not dasInsC Is Nothing Then
                davInsC = New DataView()
                davInsC = dasInsC.Tables("tabInsC").DefaultView
                grdInsC.DataSource = davInsC
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsC.Dispose()
            dasInsC.Dispose()
            cnnBDOpeInsC.Close()
            cnnBDOpeInsC.Dispose()
        End Try
        lblReg2.Text = davInsC.Count.ToString
        Try
            ' Compute returns DBNull when there are no rows, so CDec throws and the label falls
            ' back to "0.00".
            lblCto.Text = Format(CDec(datInsC.Compute("SUM(aExt)", "")), "#,##0.00")
        Catch exc As Exception
            lblCto.Text = Format(0, "#,##0.00")
        End Try
    End Sub

    ''' <summary>
    ''' Works like Exhibe_InsC but always uses the unordered query for strClavePdp and updates no
    ''' labels. It also overwrites strInsC with that query.
    ''' </summary>
    Private Sub Leer_InsC()
        Try
            cnnBDOpeInsC.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsC.Open()
            dasInsC.Clear()
            strInsC = "SELECT * FROM vwInc  WHERE aPdp = " + PreparaStr(strClavePdp)
            dapInsC.SelectCommand = New SqlClient.SqlCommand(strInsC, cnnBDOpeInsC)
            dasInsC = New DataSet()
            dapInsC.Fill(dasInsC, "tabInsC")
            datInsC = dasInsC.Tables("tabInsC")
            If Not dasInsC Is Nothing Then
                davInsC = New DataView()
                davInsC = dasInsC.Tables("tabInsC").DefaultView
                grdInsC.DataSource = davInsC
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsC.Dispose()
            dasInsC.Dispose()
            cnnBDOpeInsC.Close()
            cnnBDOpeInsC.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Asigna_InsCua runs first, and then the method executes whatever strInsCua holds. The result
    ''' fills davInsCua, which is not bound to any grid here.
    ''' </summary>
    Private Sub Carga_InsCua()
        Asigna_InsCua()

        Try
            cnnBDOpeInsCua.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsCua.Open()
            dasInsCua.Clear()
            dapInsCua.SelectCommand = New SqlClient.SqlCommand(strInsCua, cnnBDOpeInsCua)
            dasInsCua = New DataSet()
            dapInsCua.Fill(dasInsCua, "tabInsCua")
            datInsCua = dasInsCua.Tables("tabInsCua")
            If Not dasInsCua Is Nothing Then
                davInsCua = New DataView()
                davInsCua = dasInsCua.Tables("tabInsCua").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapInsCua.Dispose()
            dasInsCua.Dispose()
            cnnBDOpeInsCua.Close()
            cnnBDOpeInsCua.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Reads column 3 of the OpeInc row for strCveInsC into decCanA, or 0 when that column is null.
    ''' If no row matches, decCanA keeps its earlier value. Errors are swallowed without a message.
    ''' The method overwrites strInsC, so a later Exhibe_InsC that is not preceded by Exhibe_Insumos
    ''' would run this OpeInc query.
    ''' </summary>
    Private Sub Leer_InsumoCuant()
        Try
            bolExisteIns = False
            cnnBDOpeInsC.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsC.Open()
            strInsC = "SELECT * FROM OpeInc  WHERE OpeInc_Cve = " + PreparaStr(strCveInsC)
            cmdInsC = New SqlClient.SqlCommand(strInsC, cnnBDOpeInsC)
            dapInsC.SelectCommand = New SqlClient.SqlCommand(strInsC, cnnBDOpeInsC)
            darInsC = cmdInsC.ExecuteReader()
            If darInsC.HasRows Then
                If darInsC.Read Then
                    Try
                        decCanA = darInsC.GetDecimal(3)
                    Catch ex As Exception
                        decCanA = 0.0
                    End Try
                End If
                ' Set as soon as HasRows is True, even if Read returned False.
                bolExisteIns = True
            End If
        Catch ex As Exception
        Finally
            cmdInsC.Dispose()
            dapInsC.Dispose()
            darInsC.Close()
            cnnBDOpeInsC.Close()
            cnnBDOpeInsC.Dispose()
        End Try
    End Sub


End Class
End Namespace
