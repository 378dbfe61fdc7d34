' Partial form code that turns a comma-separated sales export into production-programme entries
' and also handles the toolbar actions. Registrar_Plus drives the import. Calcular_Venta first
' gets an empty four-column view from Carga_Vista and sums quantity and amount per key from the
' file named by strTxt. Each summed key is then looked up in davRef for a recipe and a warehouse.
' Keys that have both are fed through the entry text boxes into Proceso_Registrar one at a time;
' the rest go to a report file under SierraDocs, after which Exhibe_ArchivoTxt opens a text file
' in Notepad. Saving and printing share the same zero-total and validation gates, save through
' Proceso_Grabar and reset the screen with the same call sequence.
Imports System
Imports System.Data.SqlClient

Namespace NormeZa
Partial Public Class frmPdp_AltProgProd

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads and sums the sales file, then posts each key that has both a recipe and a warehouse,
    ''' and writes every other non-blank key to the report named by strArch. The report stays open
    ''' for the whole loop, so the Try/Finally around it closes channel 1 even if posting fails;
    ''' intKont ends as the number of keys written to the report.
    ''' </summary>
    Private Sub Registrar_Plus()
        Calcular_Venta()
        Exhibe_Ref()
        Try
            ' Mid(CurDir(),1,2) keeps only the drive, so from C:\Apps the path becomes
            ' C:\SierraDocs\ plus strArch. The delete is wrapped because the report may not exist
            ' yet.
            Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\" & strArch)
        Catch MiExcepcion As Exception
        End Try

        ' Output mode starts the report empty; the Finally further down is what closes channel 1.
        FileOpen(1, Mid(CurDir(), 1, 2) & "\SierraDocs\" & strArch, OpenMode.Output)
        Try

        Try
            Print(1, "CLAVES SIN RECETA O ALMACEN ASOCIADO  -  NO SE DESCONTARA DE INVENTARIOS")
        Catch MiExcepcion As Exception
            MessageBox.Show(MiExcepcion.Message.ToString)
        End Try

        PrintLine(1)
        Cursor.Current = Cursors.WaitCursor

        ' intKont counts keys written to the report, and the progress bar advances one step per
        ' summed key.
        intKont = 0
        intMax = davCve.Count
        Parametros_ProgressBar()
        For intCve = 0 To davCve.Count - 1
            PBar1.PerformStep()

            ' Each column is read on its own, so a null or missing value blanks only that field
            ' instead of stopping the loop.
            Try
                strCveRef = davCve.Item(intCve)("aCve")
            Catch MiExcepcion As Exception
                strCveRef = ""
            End Try

            Try
                strNomRef = davCve.Item(intCve)("aDes")
            Catch MiExcepcion As Exception
                strNomRef = ""
            End Try
            Try
                decCan = davCve.Item(intCve)("aCan")
            Catch MiExcepcion As Exception
                decCan = 0
            End Try
            Try
                decTot = davCve.Item(intCve)("aTot")
            Catch MiExcepcion As Exception
                decTot = 0
            End Try
            Try
                ' The unit price is the summed amount over the summed quantity, e.g. 150 over 12
                ' gives 12.5; if the division throws, the price is 0.
                decUni = decTot / decCan
            Catch MiExcepcion As Exception
                decUni = 0
            End Try

            strCveAlm = ""
            strCveRec = ""
            ' A blank key is neither posted nor reported, and it does not add to intKont.
            If strCveRef = "" Then
            Else
                intK = 0
                ' Every matching row is visited, so the last match sets the recipe and warehouse.
                ' A match with a blank recipe or warehouse leaves the key unposted.
                For intJ = 0 To davRef.Count - 1
                    If strCveRef = davRef.Item(intJ)("aCve") Then
                        Try
                            strCveRec = davRef.Item(intJ)("aRec")
                        Catch MiExcepcion As Exception
                            strCveRec = ""
                        End Try
                        Try
                            strCveAlm = davRef.Item(intJ)("aAlmRec").Trim
                        Catch MiExcepcion As Exception
                            strCveAlm = ""
                        End Try
                        intK = 1
                        If strCveAlm = "" Or strCveRec.Trim = "" Then
                            intK = 0
                        End If

                    Else
                    End If
                Next

                If intK = 0 Then
                    ' The line shows whatever recipe and warehouse were found, so a blank after
                    ' Rec: or Alm: tells which one is missing.
                    strLinea = strCveRef & "  " & strNomRef & "   Rec:" & strCveRec & "   Alm:" & strCveAlm
                    Try
                        Print(1, strLinea)
                    Catch MiExcepcion As Exception
                    End Try
                    PrintLine(1)
                    intKont += 1
                Else
                    ' The first character of the recipe key is the recipe type and the rest is its
                    ' number, so A0123 gives type A and recipe 0123.
                    txtTipRec.Text = Mid(strCveRec, 1, 1)
                    txtRec.Text = Mid(strCveRec, 2)
                    ' Four decimals are kept: a quantity of 2.5 becomes 2.5000, and a unit price
                    ' of 1234.5 becomes 1,234.5000.
                    txtCan.Text = Format(decCan, "##0.0000").ToString
                    txtUni.Text = Format(decUni, "#,##0.0000").ToString
                    ' Proceso_Registrar reads these text boxes, so they must be filled before it
                    ' runs, one key per call.
                    Definir_DecIvaIns()
                    Proceso_Registrar()

                End If
            End If
        Next
        ' Reached only when the loop completes; an exception skips this line but still reaches
        ' FileClose.
        PBar1.Visible = False
        Finally
        FileClose(1)
        End Try
        Beep()
        ' Notepad opens only when at least one key could not be posted.
        If intKont > 0 Then
            MessageBox.Show("Se localizaron " & intKont.ToString & " claves sin receta o almacén asociado", "No se descontarán de inventarios", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exhibe_ArchivoTxt()
        Else
            MessageBox.Show("Fin de proceso.", "Venta instalada,", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Both toolbar dialogs are shown modally and disposed as soon as they close.
    ''' </summary>
    Private Sub ConsultarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPdp_ConsultarProgProd
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ParametrosToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametrosToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmPdp_ManParametros
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The zero-total check applies only when character 30 of modVecFac is 0. ValidaCampos is
    ''' compiled only into builds without the debug constant, and the same check runs again after
    ''' it, before saving and resetting the screen.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        If Mid(modVecFac, 30, 1) = "0" Then
            If decTotTot = 0 Then
                ErrorProv.SetError(lblTot, "No se permite registrar programas de producción en cero.")
                Exit Sub
            End If
        End If

#If Not debug Then
        If ValidaCampos() = False Then
        Exit Sub
        End If
#End If

        If Mid(modVecFac, 30, 1) = "0" Then
            If decTotTot = 0 Then
                ErrorProv.SetError(lblTot, "No se permite registrar Programas de Producción en cero.")
                Exit Sub
            End If
        End If
        Proceso_Grabar()
        Finalizar_grabar()
        Inicializar_Totales()
        Inicializar_ProgDeProd()
        Proceso_Inicial()

    End Sub

    ''' <summary>
    ''' Discards the current programme through Proceso_cancelar, then runs the same reset sequence
    ''' used after saving.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Proceso_cancelar()
        Inicializar_Totales()
        Inicializar_ProgDeProd()
        Proceso_Inicial()
    End Sub

    ''' <summary>
    ''' Saves the programme first, then passes the currency, VAT and document key to
    ''' frmPdp_ImpReportes through shared mod variables.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        If Mid(modVecFac, 30, 1) = "0" Then
            If decTotTot = 0 Then
                ErrorProv.SetError(lblTot, "No se permite registrar programas de producción en cero.")
                Exit Sub
            End If
        End If

#If Not debug Then
        If ValidaCampos() = False Then
        Exit Sub
        End If
#End If

        'Grabar primero
        Proceso_Grabar()

        ' Any state other than radP checked selects dollars.
        If radP.Checked = True Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        modDecIva = decTotIva

        ' The VAT rate is read from the label text; text that cannot be converted gives 0.
        Try
            modDecPorIva = lblIva.Text
        Catch MiExcepcion As Exception
            modDecPorIva = 0.0
        End Try
        modStaRei = ""
        modRep = 10
        modClavePol = ""
        ' The folio is zero-padded to six digits after the year prefix, so folio 123 gives modAno
        ' followed by 000123. A folio longer than six digits makes the StrDup count negative,
        ' which StrDup rejects.
        strClave = modAno & StrDup(6 - Len(intFolio.ToString), "0") & intFolio.ToString
        Carga_RegsFactura()

        modDataView = davCdxIns
        modClavePol = ""
        Dim frm As New frmPdp_ImpReportes
        frm.ShowDialog()
        frm.Dispose()
        ' Logged before the screen is cleared for the next programme, so it names the one printed.
        strTipo = "R"
        strActividad = "Reporte: Prog de Prod " & txtFac.Text.Trim & ", " & dtpFec.Value.ToShortDateString
        Registra_seguridad()

        Finalizar_grabar()
        Inicializar_Totales()
        Inicializar_ProgDeProd()
        Proceso_Inicial()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds davCve with one row per key from the CSV at strTxt, skipping the first line as a
    ''' header. Indexes 6, 7, 11 and 12 hold key, description, quantity and amount. A repeated key
    ''' adds to its existing row instead of creating a new one.
    ''' </summary>
    Private Sub Calcular_Venta()

        Carga_Vista()

        intK = 0


        FileOpen(2, strTxt, OpenMode.Input)

        While Not EOF(2)
            strLinea = LineInput(2)
            If intK = 0 Then
                intK += 1
            Else
                Dim Resultado As String()
                Resultado = Split(strLinea, ",")

                Try
                    strCveRef = Resultado(6)
                Catch MiExcepcion As Exception
                    strCveRef = ""
                End Try

                Try
                    strNomRef = Resultado(7).Trim
                Catch MiExcepcion As Exception
                    strNomRef = ""
                End Try

                Try
                    ' Converting the text to a number throws on non-numeric text, which sets 0.
                    decCan = Resultado(11).Trim
                Catch MiExcepcion As Exception
                    decCan = 0
                End Try
                Try
                    decTot = Resultado(12).Trim
                Catch MiExcepcion As Exception
                    decTot = 0
                End Try
                Try
                    decUni = decTot / decCan
                Catch MiExcepcion As Exception
                    decUni = 0
                End Try

                ' Linear search per input line: key X read with 3 units and then with 2 ends as
                ' one row holding 5.
                For intI = 0 To davCve.Count - 1
                    Try
                        strCveRefX = davCve.Item(intI)("aCve")
                    Catch MiExcepcion As Exception
                        strCveRefX = ""
                    End Try
                    If strCveRefX = strCveRef Then
                        decCan = davCve.Item(intI)("aCan") + decCan
                        decTot = davCve.Item(intI)("aTot") + decTot
                        davCve.Item(intI)("aCan") = decCan
                        davCve.Item(intI)("aTot") = decTot
                        ' Continue While jumps to the next file line, so the AddNew below is
                        ' skipped once the key has been merged.
                        Continue While
                    End If
                Next

                Try
                    ' BeginEdit and EndEdit commit the new row to the view in one step; a failure
                    ' leaves the key out without notice.
                    With davCve.AddNew
                        .BeginEdit()
                        .Item("aCve") = strCveRef
                        .Item("aDes") = strNomRef
                        .Item("aCan") = decCan
                        .Item("aTot") = decTot
                        .EndEdit()
                    End With
                Catch MiExcepcion As Exception
                End Try

            End If

        End While

        FileClose(2)

        ' Shows the number of distinct keys.
        lblReg.Text = davCve.Count.ToString

    End Sub

    ''' <summary>
    ''' Takes the four columns from a one-row dummy SELECT rather than from a stored table, then
    ''' deletes that row so davCve starts empty with the right columns. The connection is needed
    ''' only for this query and is closed in Finally.
    ''' </summary>
    Private Sub Carga_Vista()
        Try
            cnnBDOpeCve.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCve.Open()

            strCve = "SELECT '-' AS aCve, " & _
            "'-' AS aDes, 0.00 AS aCan, " & _
            "0.00 AS aTot"
            dapCve.SelectCommand = New SqlCommand(strCve, cnnBDOpeCve)
            dasCve = New DataSet
            dapCve.Fill(dasCve, "tabCve")

            datCve = dasCve.Tables("tabCve")

            If Not dasCve Is Nothing Then
                davCve = New DataView
                davCve = dasCve.Tables("tabCve").DefaultView
            End If

        Catch MiExcepcion As Exception
            MessageBox.Show(MiExcepcion.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCve.Dispose()
            dasCve.Dispose()
            cnnBDOpeCve.Close()
            cnnBDOpeCve.Dispose()
        End Try

        Try
            ' Removes the '-' placeholder row, so the count drops from 1 to 0.
            davCve.Delete(0)
        Catch MiExcepcion As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites strTxt, which Calcular_Venta reads as its input path, with the
    ''' keys-without-recipe file, then opens it in the Notepad copy under the utilities folder.
    ''' WaitForExit blocks the form until Notepad closes, and any failure to start it is ignored.
    ''' </summary>
    Private Sub Exhibe_ArchivoTxt()

        Try
            strTxt = Mid(CurDir(), 1, 2) & "\SierraDocs\ClavesSinReceta.txt"

            proProc = New Process
            proProc.StartInfo.FileName = strPF & strDirUti & "\Utilerias de Base de Datos SQL\notepad.exe"
            proProc.StartInfo.Arguments = strTxt
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.WaitForExit()
            proProc.Close()

        Catch MiExcepcion As Exception

        End Try

    End Sub

End Class
End Namespace
