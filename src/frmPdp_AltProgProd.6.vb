' Fills in blank recipe descriptions on production-program rows, costs the recipes of a chosen
' grouping, and counts and loads a daily sales CSV. The routines pass state through shared form
' fields rather than parameters. Keys such as strClaveRec, strClaveBas and intCon must be set
' before each helper runs, and dasCdx3 and davCdx3 are rebuilt by whichever loader ran last. Each
' routine sets a connection string and opens the connection just before use, then closes and
' disposes it afterwards. Actualizar_Des and Calcular_CostoUnitarioReceta expect their caller to
' have already opened the connection they use.
Imports System.Data.SqlClient

Namespace NormeZa
Partial Public Class frmPdp_AltProgProd
	Inherits System.Windows.Forms.Form

	Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
		' The default button is No, so pressing Enter cancels the process.
		Respuesta = MessageBox.Show("Este proceso actualiza la descripción de la receta" & Chr(13) & "en todos los programas de producción." & Chr(13) & "Confirmar...", "Actualización...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
		If Respuesta = vbYes Then
			Cursor.Current = Cursors.WaitCursor

			' Leer_Mpp closes and disposes cnnBDOpeMpp in its Finally, so both connections are
			' reopened here: cnnBDOpe for the recipe readers in Actualizar_Des and cnnBDOpeMpp for
			' the updates.
			Leer_Mpp()
			cnnBDOpeMpp.ConnectionString = modstrcnnBDOpe
			cnnBDOpeMpp.Open()
			cnnBDOpe.ConnectionString = modstrcnnBDOpe
			cnnBDOpe.Open()
			intMax = davMpp.Count
			' intMax, the row count, becomes the bar's maximum, and every row advances it one step
			' whether or not it is updated.
			Parametros_ProgressBar()
			If davMpp.Count > 0 Then
				For intI = 0 To davMpp.Count - 1
					PBar1.PerformStep()
					Try
						dr1 = dasMpp.Tables("tblMpp").Rows(intI)
						Try
							' A null aTxt makes Trim fail, which counts as blank text; only rows
							' with blank text are filled in, so existing text is never
							' overwritten.
							strTxt = dr1("aTxt").Trim
						Catch EX As Exception
							strTxt = ""
						End Try
						If strTxt = "" Then
							Try
								strClaveRec = dr1("aIns")
							Catch ex As Exception
								strClaveRec = ""
							End Try
							If strClaveRec <> "" Then
								' intCon and strClaveRec are fields read by Actualizar_Des, so
								' they must be set before the call.
								intCon = dr1("aCon")
								Actualizar_Des()
							End If
						End If
					Catch err As Exception
						' Errors are shown per row and the loop goes on with the next row.
						MessageBox.Show(err.Message.ToString)
					End Try
				Next
			End If
			cnnBDOpeMpp.Close()
			cnnBDOpeMpp.Dispose()
			cnnBDOpe.Close()
			cnnBDOpe.Dispose()
			Cursor.Current = Cursors.Default
			Beep()
			MessageBox.Show("Fin de proceso...", "Status...", MessageBoxButtons.OK)
			PBar1.Visible = False
		End If
	End Sub
	Private Sub Leer_Mpp()
		Try
			' Clearing first keeps a repeated run from adding the rows again, because Fill appends
			' to the table already in dasMpp.
			dasMpp.Clear()
			cnnBDOpeMpp.ConnectionString = modstrcnnBDOpe
			cnnBDOpeMpp.Open()
			strMpp = "SELECT * FROM vwMpp "
			dapMpp.SelectCommand = New SqlCommand(strMpp, cnnBDOpeMpp)
			dapMpp.Fill(dasMpp, "tblMpp")
			davMpp = New DataView
			davMpp = dasMpp.Tables("tblMpp").DefaultView
			' The grid shows the same view whose count drives the update loop.
			grdMpp.DataSource = davMpp
		Catch err As Exception
			MessageBox.Show(err.Message.ToString)
		Finally
			dapMpp.Dispose()
			cnnBDOpeMpp.Close()
			cnnBDOpeMpp.Dispose()
		End Try
	End Sub
	Private Sub Actualizar_Des()
		strDes = ""
		Try
			' The recipe is read on cnnBDOpe, which the caller must have opened.
			strRec = "SELECT * FROM OpeRec WHERE OpeRec_Cve = " & PreparaStr(strClaveRec)
			cmdRec = New SqlCommand(strRec, cnnBDOpe)
			dapRec.SelectCommand = New SqlCommand(strRec, cnnBDOpe)
			darRec = cmdRec.ExecuteReader
			If darRec.HasRows Then
				If darRec.Read Then
					Try
						' The second column of OpeRec is taken as the description; a null or
						' non-string value throws, blanks strDes and skips the update.
						strDes = darRec.GetString(1).Trim
						' The update is run by Actualiza_datosMpp on cnnBDOpeMpp, because this
						' reader still holds cnnBDOpe.
						strDatos = "UPDATE OpeMpp SET OpeMpp_Txt = " & PreparaStr(strDes) & " WHERE OpeMpp_Con = " & PreparaStr(CStr(intCon))
						dapCompras.UpdateCommand = New SqlCommand(strCompras, cnnBDOpe)
						Actualiza_datosMpp()
					Catch ex As Exception
						strDes = ""
					End Try
				End If
			End If
		Catch err As Exception
			MessageBox.Show(err.Message.ToString)
		Finally
			cmdRec.Dispose()
			dapRec.Dispose()
			' Closing the reader frees cnnBDOpe for the next row's query.
			darRec.Close()
		End Try
	End Sub
	Private Sub Actualiza_datosMpp()
		Try
			cmdDatos = New SqlCommand(strDatos, cnnBDOpeMpp)
			' Failures are ignored, so a row that cannot be updated is skipped without a message.
			cmdDatos.ExecuteNonQuery()
		Catch EX As Exception
		Finally
			cmdDatos.Dispose()
		End Try
	End Sub
	''' <summary>
	''' Uses intMax, which the caller must set first.
	''' </summary>
	Private Sub Parametros_ProgressBar()
		PBar1.Visible = True
		PBar1.Minimum = 0
		PBar1.Maximum = intMax
		PBar1.Value = 0
		PBar1.Step = 1
	End Sub
	Private Sub mnuConAgr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAgr.Click
		' The dialog is expected to leave the chosen grouping key in modClaveGpo; an empty key
		' returns focus to the recipe field and loads nothing.
		modStaRep = 0
		Dim frmConAgr As New frmPdp_ConsultarAgrupaciones()
		frmConAgr.ShowDialog()
		frmConAgr.Dispose()
		Cursor.Current = Cursors.WaitCursor

		If modClaveGpo = "" Then
			txtRec.Focus()
		Else
			' Exhibe_Agrupacion closes cnnBDOpe before this loop, leaving it free for Leer_decFr
			' to open for each component whose key starts with 4.
			Exhibe_Agrupacion()
			Tipo_de_Cambio()
			If davCdx3.Count > 0 Then
				cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
				cnnBDOpeCdx.Open()
				For intA = 0 To davCdx3.Count - 1
					dr4 = dasCdx3.Tables("tblCdx3").Rows(intA)
					Try
						strClaveRec = dr4("aRec")
					Catch ex As Exception
						strClaveRec = ""
					End Try
					Try
						strDes = dr4("aDes").Trim
					Catch ex As Exception
						strDes = ""
					End Try
					Try
						decCan = dr4("aCan")
					Catch ex As Exception
						decCan = 0
					End Try
					Try
						strUni = dr4("aUni")
					Catch ex As Exception
						strUni = ""
					End Try
					' Works on strClaveRec and the cnnBDOpeCdx opened above, and leaves its result
					' in decCtoUni.
					Calcular_CostoUnitarioReceta()
					decUni = decCtoUni
					' The cost is in pesos: in dollar mode it is divided by the rate, as Leer_Rec does.
					If radD.Checked Then decUni = decUni / decTca
					' Rows with zero quantity, or whose quantity failed to read, are costed but
					' not added to the grid.
					If decCan > 0 Then
						Registra_EnGrid3()
					End If
				Next
				cnnBDOpeCdx.Close()
				cnnBDOpeCdx.Dispose()
			End If
		End If
	End Sub
	Private Sub Exhibe_Agrupacion()
		Try
			cnnBDOpe.ConnectionString = modstrcnnBDOpe
			cnnBDOpe.Open()
			' Fills dasCdx3 and davCdx3, the same fields Exhibe_CatalogoCompleto fills, so
			' whichever loader ran last decides what the caller's loop reads.
			strCdx3 = "SELECT * FROM VwRag WHERE aCve = " & PreparaStr(modClaveGpo)
			dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDOpe)
			dasCdx3 = New DataSet
			dapCdx3.Fill(dasCdx3, "tblCdx3")
			datCdx3 = dasCdx3.Tables("tblCdx3")
			If Not (dasCdx3 Is Nothing) Then
				davCdx3 = New DataView
				davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
			End If
		Catch err As Exception
			MessageBox.Show(err.Message.ToString)
		Finally
			dapCdx3.Dispose()
			dasCdx3.Dispose()
			cnnBDOpe.Close()
			cnnBDOpe.Dispose()
		End Try
		' Saving is enabled only when the grouping has rows.
		If davCdx3.Count > 0 Then
			ActivarInactivar_Grabar(True)
		Else
			ActivarInactivar_Grabar(False)
			lblReg.Text = ""
		End If
	End Sub
	Private Sub Exhibe_CatalogoCompleto()
		Try
			cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
			cnnBDOpeCdx3.Open()
			' Every supply is listed with aCan and aPes set to zero.
			strCdx3 = "SELECT OpeIns_Cve AS aIns, OpeIns_Des AS aDes, 0.0000 AS aCan, 0.0000 AS aPes FROM OpeIns"
			dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDOpeCdx3)
			dasCdx3 = New DataSet
			dapCdx3.Fill(dasCdx3, "tblCdx3")
			datCdx3 = dasCdx3.Tables("tblCdx3")
			If Not (dasCdx3 Is Nothing) Then
				davCdx3 = New DataView
				davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
			End If
		Catch err As Exception
			MessageBox.Show(err.Message.ToString)
		Finally
			dapCdx3.Dispose()
			dasCdx3.Dispose()
			cnnBDOpeCdx3.Close()
			cnnBDOpeCdx3.Dispose()
		End Try
	End Sub
	Private Sub Calcular_CostoUnitarioReceta()
		Try
			Try
				' The supervision percentage is the recipe's own (OpeRec_Man); a null one counts as 0.
				Dim cmdPmi As New SqlCommand("SELECT OpeRec_Man FROM OpeRec WHERE OpeRec_Cve = @Cve", cnnBDOpeCdx)
				cmdPmi.Parameters.AddWithValue("@Cve", strClaveRec)
				Try
					' For a missing recipe or a null value the conversion to decimal fails and
					' decPmi becomes 0.
					decPmi = cmdPmi.ExecuteScalar()
				Catch ex As Exception
					decPmi = 0
				End Try
				strCdx4 = "SELECT * FROM vwCdx WHERE aCve = " & PreparaStr(strClaveRec)
				dapCdx4.SelectCommand = New SqlCommand(strCdx4, cnnBDOpeCdx)
				dasCdx4 = New DataSet
				dapCdx4.Fill(dasCdx4, "tblCdx4")
				datCdx4 = dasCdx4.Tables("tblCdx4")
				If Not (dasCdx4 Is Nothing) Then
					davCdx4 = New DataView
					davCdx4 = dasCdx4.Tables("tblCdx4").DefaultView
					' The totals are fields shared across calls, so they are reset for each
					' recipe.
					decCtoRec = 0
					decCtoUni = 0
					decCtoMap = 0
					decCtoMao = 0
					decCtoEqu = 0
					For intK = 0 To davCdx4.Count - 1
						Try
							dr2 = dasCdx4.Tables("tblCdx4").Rows(intK)
							Try
								decPde = dr2("aPde")
							Catch ex As Exception
								decPde = 0
							End Try
							' Components whose key starts with 4 are priced from claCtoBas divided
							' by the OpeBas factor decFr. For example, aVol 2, aPde 10, a basic
							' cost of 30 and decFr 3 give 2 × 1.1 × 10 = 22, added to decCtoMap.
							If Mid(dr2("aIns"), 1, 1) = "4" Then
								strClaveBas = dr2("aIns")
								claCtoBas.ClaveBasico = strClaveBas
								claCtoBas.Calcular_CostoBasico()
								decCtoBas = claCtoBas.CostoBasico
								' Uses strClaveBas and opens and closes cnnBDOpe itself.
								Leer_decFr()
								decCto = dr2("aVol") * (1 + (decPde / 100)) * (decCtoBas / decFr)
								' Only Case 4 can match here, since this branch requires a leading
								' 4.
								Select Case Val(Mid(dr2("aIns"), 1, 1))
									Case 1, 4
										decCtoMap += decCto
									Case 2
										decCtoMao += decCto
									Case 3
										decCtoEqu += decCto
								End Select
							Else
								Try
									' Other components cost aVol × (1 + aPde/100) × aPan, so aVol
									' 2, aPde 10 and aPan 5 give 11. A leading 1 goes to
									' decCtoMap, 2 to decCtoMao and 3 to decCtoEqu, and any other
									' first character adds nothing. A failure here drops the
									' component without a message.
									decCto = dr2("aVol") * (1 + (decPde / 100)) * dr2("aPan")
									Select Case Val(Mid(dr2("aIns"), 1, 1))
										Case 1, 4
											decCtoMap += decCto
										Case 2
											decCtoMao += decCto
										Case 3
											decCtoEqu += decCto
									End Select
								Catch EX As Exception
								End Try
							End If
						Catch err As Exception
							MessageBox.Show(err.Message.ToString)
						End Try
					Next
					decCtoDir = decCtoMap + decCtoMao + decCtoEqu
					' decManInt and decUsoHer are percentages of decCtoMao, and decCtoInd is a
					' percentage of decCtoMap. With Map 100, Mao 50, Equ 10, decPmi 5,
					' modDecUsoHer 3 and modDecInd 10, the extras are 2.5, 1.5 and 10, giving 174.
					decManInt = decCtoMao * (decPmi / 100)
					decUsoHer = decCtoMao * (modDecUsoHer / 100)
					decCtoInd = decCtoMap * (modDecInd / 100)
					decCtoUni = decCtoMap + decCtoMao + decCtoEqu + decManInt + decUsoHer + decCtoInd
				End If
			Catch err As Exception
				MessageBox.Show(err.Message.ToString)
			End Try
		Finally
			dapCdx4.Dispose()
			dasCdx4.Dispose()
		End Try
	End Sub
	Private Sub Leer_decFr()
		' The default of 1 leaves the division unchanged when the basic has no row or its tenth
		' column cannot be read as a decimal.
		decFr = 1
		Try
			cnnBDOpe.ConnectionString = modstrcnnBDOpe
			cnnBDOpe.Open()
			strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " & PreparaStr(strClaveBas)
			cmdBas = New SqlCommand(strBas, cnnBDOpe)
			dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
			darBas = cmdBas.ExecuteReader
			If darBas.HasRows Then
				If darBas.Read Then
					Try
						decFr = darBas.GetDecimal(9)
					Catch ex As Exception
						decFr = 1
					End Try
				End If
			End If
		Catch err As Exception
			MessageBox.Show(err.Message.ToString)
		Finally
			cmdBas.Dispose()
			dapBas.Dispose()
			darBas.Close()
			cnnBDOpe.Close()
			cnnBDOpe.Dispose()
		End Try
	End Sub
	Private Sub Exhibe_Ref()
		Try
			cnnBDRef.ConnectionString = modstrcnnBDOpe
			cnnBDRef.Open()
			' Each reference code is joined with its recipe to get the recipe description; the
			' inner join leaves out references with no matching recipe.
			strRef = "SELECT OpeRef.OpeRef_Cve AS aCve, OpeRef.OpeRef_Des AS aDesCve, OpeRef.OpeRef_Rec AS aRec, OpeRec.OpeRec_Des AS aDesRec, OpeRef.OpeRef_Alm AS aAlmRec FROM   OpeRef INNER JOIN OpeRec ON OpeRef.OpeRef_Rec = OpeRec.OpeRec_Cve"
			dapRef.SelectCommand = New SqlCommand(strRef, cnnBDRef)
			dasRef = New DataSet
			dapRef.Fill(dasRef, "tblRef")
			datRef = dasRef.Tables("tblRef")
			If Not (dasRef Is Nothing) Then
				davRef = New DataView
				davRef = dasRef.Tables("tblRef").DefaultView
			End If
		Catch err As Exception
			MessageBox.Show(err.Message.ToString)
		Finally
			dapRef.Dispose()
			dasRef.Dispose()
			cnnBDRef.Close()
			cnnBDRef.Dispose()
		End Try
	End Sub
	Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
		Beep()
		Respuesta = MessageBox.Show("Este proceso carga la venta del día." & Chr(13) & Chr(13) & "Confirmar...", "Cargar venta...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
		If Respuesta = vbYes Then
			opfExplorador.Reset()
			opfExplorador.InitialDirectory = strPathDocs
			opfExplorador.Filter = "key files (*.csv)|*.csv"
			opfExplorador.FilterIndex = 2
			opfExplorador.RestoreDirectory = True
			If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
				Try
					' Opening the stream only checks that the file can be read; any failure is
					' reported as the file being in use.
					stmRuta = opfExplorador.OpenFile()
				Catch ex As Exception
					Beep()
					MessageBox.Show("El archivo " & opfExplorador.FileName.Trim & " está en uso", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
					Exit Sub
				End Try
				If Not (stmRuta Is Nothing) Then
					strTxt = opfExplorador.FileName.Trim
					' Only the path is kept in strTxt, and Calcular_registros opens the file again
					' by that name.
					stmRuta.Close()
					Cursor.Current = Cursors.WaitCursor
					Calcular_registros()
					Cursor.Current = Cursors.Default
					' intKont is the line count without the first line, shown as the number of
					' keys.
					Respuesta = MessageBox.Show("Desea cargar la venta que contiene el archivo " & Chr(13) & strTxt & " ?" & Chr(13) & Chr(13) & "Total: " & intKont.ToString & " Claves" & Chr(13) & Chr(13) & "Confirmar...", "Cargar venta.", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
					If Respuesta = vbYes Then
						Cursor.Current = Cursors.WaitCursor
						Registrar_Plus()
						Cursor.Current = Cursors.Default
					End If
				End If
			End If
		End If
	End Sub
	Private Sub Calcular_registros()
		' Uses file number 1 on the path in strTxt and skips the first line as a header. A header
		' plus three lines gives intKont 3, and an empty file gives 0.
		FileOpen(1, strTxt, OpenMode.Input)
		intK = 0
		intKont = 0
		Do Until EOF(1)
			strLinea = LineInput(1)
			If intK = 0 Then
				intK += 1
			Else
				intKont += 1
			End If
		Loop
		FileClose(1)
	End Sub
End Class
End Namespace
