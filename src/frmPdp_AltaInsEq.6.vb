Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System

Namespace NormeZa
Partial Public Class frmPdp_AltaInsEq
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Before this is called, intK must already hold the number of lines to import, because it
    ''' becomes the progress bar maximum. The loop reads a fixed-width text file one line at a time,
    ''' inserts new keys and updates existing ones, and counts each outcome.
    ''' </summary>
    Private Sub Importar_Txt()

        intMax = intK
        Parametros_ProgressBar()

        ' The counters are reset only after intK has been copied to intMax, because intK is reused
        ' below as the number of lines read so far.
        intKont = 0
        intAct = 0
        intK = 0

        ' File number 1 is opened before the Try, so the Finally below closes it only when the
        ' opening has succeeded.
        FileOpen(1, strTxt, OpenMode.Input)
        Try

        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()

        ' Two connections are opened on the same connection string, and the Finally closes and
        ' disposes both.
        cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
        cnnBDOpeIns.Open()
        Do Until EOF(1)

            ' The bar steps once for every line, skipped lines included, so it ends at intMax when
            ' the line count was correct.
            PBar1.PerformStep()
            intK += 1
            strLinea = LineInput(1)

            Try
                strClave = Mid(strLinea, 1, 6)
            Catch ex As Exception
                strClave = ""
            End Try

            ' Lines shorter than six characters give a shorter key and are skipped without being
            ' counted as inserted or updated.
            If Len(strClave) = 6 Then

                ' The date is today's date as eight digits, for example 20240131, and is stored
                ' only by the insert.
                strFechaG = Microsoft.VisualBasic.Strings.Format(Today.Date, "yyyyMMdd").ToString

                Try
                    ' Fields sit at fixed columns with one separator column between them, so the
                    ' description covers columns 8 to 87 and the next field starts at 89.
                    strDes = Mid(strLinea, 8, 80).Trim
                Catch ex As Exception
                    strDes = ""
                End Try

                Try
                    strUco = Mid(strLinea, 89, 8).Trim
                Catch ex As Exception
                    strUco = ""
                End Try

                Try
                    strUan = Mid(strLinea, 98, 8).Trim
                Catch ex As Exception
                    strUan = ""
                End Try


                Try
                    ' A blank or non-numeric field makes CDec throw, which leaves 0 here and 1 for
                    ' decEmp further down.
                    decFco = CDec(Mid(strLinea, 107, 15))
                Catch ex As Exception
                    decFco = 0
                End Try

                Try
                    ' Mid returns an empty string rather than throwing when the line ends before
                    ' column 123, so the "4" fallback applies only when Mid throws.
                    strCla = Mid(strLinea, 123, 1).Trim
                Catch ex As Exception
                    strCla = "4"
                End Try

                Try
                    strImg = Mid(strLinea, 125, 60).Trim
                Catch ex As Exception
                    strImg = ""
                End Try


                Try
                    strUpc = Mid(strLinea, 186, 20).Trim
                Catch ex As Exception
                    strUpc = ""
                End Try

                Try
                    strGpo = Mid(strLinea, 207, 3).Trim
                Catch ex As Exception
                    strGpo = ""
                End Try
                ' The group is left-padded with zeros to three characters: "7" becomes "007" and
                ' an empty field becomes "000".
                strGpo = StrDup(3 - Len(strGpo), "0") & strGpo

                Try
                    strIva = Mid(strLinea, 211, 1).Trim
                Catch ex As Exception
                    strIva = "0"
                End Try

                Try
                    decEmp = CDec(Mid(strLinea, 213, 15))
                Catch ex As Exception
                    decEmp = 1
                End Try

                Try
                    strUem = Mid(strLinea, 229, 8).Trim
                Catch ex As Exception
                    strUem = ""
                End Try

                Try
                    strIep = Mid(strLinea, 238, 2).Trim
                Catch ex As Exception
                    strIep = ""
                End Try


                ' Existe_Ins is expected to set bolExisteIns for strClave before the branch reads
                ' it.
                Existe_Ins()
                If Not bolExisteIns Then
                    Alta_Insumo()
                    intKont += 1
                Else
                    Actualiza_Insumo()
                    intAct += 1
                End If

            End If
        Loop
        Finally
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
        cnnBDOpeIns.Close()
        cnnBDOpeIns.Dispose()

        FileClose(1)
        End Try
        ' This line is reached only when the loop finishes without an unhandled exception.
        Me.PBar1.Visible = False

    End Sub

    ''' <summary>
    ''' The key comes from the shared fields filled by Importar_Txt, so this must run only after one
    ''' line has been parsed.
    ''' </summary>
    Private Sub Alta_Insumo()

        Try

            Try
                byteImagen = 0

                ' VALUES lists no column names, so the order and count of these values must match
                ' the table's column order exactly; most columns receive zeros, empty strings, or
                ' 100-character strings of "0".
                strIns = "INSERT INTO OpeIns VALUES (" & PreparaStr(strClave) & "," & PreparaStr(strDes) & "," & PreparaStr(strUco) & "," & PreparaStr(strUan) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(decFco) & "," & PreparaStr(strFechaG) & "," & PreparaStr(strCla) & "," & PreparaStr(strImg) & "," & PreparaStr("") & "," & PreparaStr(strUpc) & "," & PreparaStr(strGpo) & "," & PreparaStr(StrDup(100, "0")) & "," & PreparaStr(strIva) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(1) & "," & PreparaStr(decEmp) & "," & PreparaStr(strUem) & "," & PreparaStr(StrDup(100, "0")) & "," & PreparaStr(StrDup(100, "0")) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr(strIep) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & ")"


                dapIns.InsertCommand = New SqlCommand(strIns, cnnBDOpe)

                ' The statement is handed to Actualiza_datos2 through the shared strDatos field,
                ' not through the command assigned just above.
                strDatos = strIns
                Actualiza_datos2()

                For intJ = 1 To 100

                    ' The loop counter is zero-padded to three digits: 7 becomes "007" and 100
                    ' stays "100". Grabar_Ifi and Grabar_Cif then run once for each of the 100
                    ' values.
                    strJ = StrDup(3 - Len(intJ.ToString), "0") & intJ.ToString
                    Grabar_Ifi()
                    Grabar_Cif()

                Next

            Catch ex As Exception
                ' A failure is reported per line and does not stop the import loop that called
                ' this method.
                MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Finally
            dapIns.Dispose()
        End Try

    End Sub

    Private Sub Actualiza_Insumo()

        Try

            ' Only the columns read from the file are overwritten, and the row is matched on the
            ' six-character key.
            strIns = "UPDATE OpeIns SET OpeIns_Des = " & PreparaStr(strDes) & " ,OpeIns_Uco = " & PreparaStr(strUco) & " ,OpeIns_Uan = " & PreparaStr(strUan) & " ,OpeIns_Fco = " & PreparaStr(decFco) & " ,OpeIns_Tip = " & PreparaStr(strCla) & " ,OpeIns_Img = " & PreparaStr(strImg) & " ,OpeIns_Upc = " & PreparaStr(strUpc) & " ,OpeIns_Gpo = " & PreparaStr(strGpo) & " ,OpeIns_Iva = " & PreparaStr(strIva) & " ,OpeIns_Emp = " & PreparaStr(decEmp) & " ,OpeIns_Uem = " & PreparaStr(strUem) & " ,OpeIns_Iesp = " & PreparaStr(strIep) & " WHERE OpeIns_Cve = " & PreparaStr(strClave)


            dapIns.UpdateCommand = New SqlCommand(strIns, cnnBDOpe)
            strDatos = strIns
            Actualiza_datos2()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' A blank or whitespace-only value becomes the literal text NULL. Any other value has its
    ''' single quotes removed and is trimmed, so "12' tubo" becomes "12 tubo". A Nothing argument
    ''' throws on Trim.
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            Return Replace(strValor, "'", "").Trim
        End If
    End Function

    Private Sub Parametros_ProgressBar()

        Me.PBar1.Visible = True
        Me.PBar1.Minimum = 0
        Me.PBar1.Maximum = intMax
        Me.PBar1.Value = 0
        ' With a step of 1 and a maximum of intMax, each PerformStep call stands for one line
        ' read.
        Me.PBar1.Step = 1

    End Sub

    Structure CARPETA
        <VBFixedString(2)> Dim Linea As String
    End Structure

    ''' <summary>
    ''' Builds a fixed 20-character text: the provider code padded with spaces to 14 characters,
    ''' followed by a 6-character supply key.
    ''' </summary>
    Private Sub Asignar_CampoInsBas()

        ' Clave de donde fue tomado
        Try
            strCvePrv = CType(txtPrv, TextBox).Text.Trim
        Catch ex As Exception
            strCvePrv = ""
        End Try

        Try
            ' A code longer than 14 characters makes the StrDup count negative, which throws, and
            ' the catch then replaces the code with 14 spaces.
            strCvePrv = strCvePrv + StrDup(14 - Len(strCvePrv), " ")
        Catch ex As Exception
            strCvePrv = StrDup(14, " ")
        End Try

        ' Clave del insumo
        Try
            strCveInsBas = txtInsBas.Text.Trim
        Catch ex As Exception
            strCveInsBas = ""
        End Try

        ' Any key that is not exactly six characters long becomes six spaces, so the combined text
        ' keeps its fixed length.
        If strCveInsBas = "" Then
            strCveInsBas = StrDup(6, " ")
        ElseIf Len(strCveInsBas) <> 6 Then
            strCveInsBas = StrDup(6, " ")
        End If

        strTxtPrv = strCvePrv + strCveInsBas

    End Sub

    Private Sub ConsulotarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click

        Try
            ' Tipode Insumo: [1] Equipo   [2] Kit Agrupado   [3] Documentos   [4] Tipo Sku
            modTipIns = 1
            Dim frmNew As New frmPdp_ConsultaInsumos()
            frmNew.ShowDialog()
            frmNew.Dispose()

            modTipIns = 0

            If modClaveIns = "" Then
                txtIns.Focus()
            Else

                ' The first character of the returned key is dropped before it is shown and read.
                txtIns.Text = Mid(modClaveIns, 2)
                Leer_Ins()
                txtDes.Focus()

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The wait cursor is restored even when saving fails, because the error is caught before the
    ''' reset.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            Call Proceso_grabar()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Call Proceso_cancelar()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click

        ' When validation fails and the supply already exists, deletion is refused. When
        ' validation fails and the supply does not exist, nothing is deleted but the form is still
        ' cleared.
        If ValidaInsumo() = False Then
            If bolExisteIns = True Then
                Beep()
                MessageBox.Show("No se permite la baja de este insumo " & Chr(13) & strClave & "  " & txtDes.Text.Trim & Chr(13) & "Ya que forma parte de una receta, documento, o grupo. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            Try
                Call Proceso_borrar()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' After a failed delete the method returns early, so the fields keep their values
                ' for another attempt.
                Exit Sub
            End Try
        End If

        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        txtIns.Enabled = True
        txtIns.Focus()

    End Sub

    Private Sub SelecciónSkusToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecciónToolStripButton.Click
        ' The two texts are joined before conversion, so "1" and "000123" give 1000123. A
        ' non-numeric result throws, because this handler catches nothing.
        modIns = CInt(txtTip.Text + txtIns.Text)
        modDes = txtDes.Text
        Dim frmNew As New frmPdp_AsignarSel()
        frmNew.ShowDialog()
        frmNew.Dispose()
        ' After the selection dialog closes, the grid and the selection display are refreshed so
        ' that they show what was assigned.
        Call Exhibe_grid()
        Call Exhibir_VecSel()
        txtDes.Focus()

    End Sub

    Private Sub ImagenToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImagenToolStripButton1.Click
        cmbIns.Text = Nothing
        picIns.Image = Nothing
    End Sub

End Class
End Namespace
