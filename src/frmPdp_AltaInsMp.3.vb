Imports System.IO
Imports System.Data.SqlClient

Namespace NormeZa
Partial Public Class frmPdp_AltaInsMp
    Inherits System.Windows.Forms.Form

    Private bolFallaIns As Boolean

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' strTxt is a shared field: Calcular_Insumos and Importar_Txt both read the path set here,
        ' so it must be assigned before either is called.
        strTxt = strPathDocs & "\Insumos.txt"

        If File.Exists(strTxt) = False Then
            Call Beep()
            MessageBox.Show("El archivo a importar " & strTxt & ", no existe.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' This counts every line of the file, short or blank ones included, so the figure shown in
        ' the prompt can be higher than the number of rows actually imported.
        Call Calcular_Insumos()

        Respuesta = MessageBox.Show("Este proceso importará " & intK.ToString & " insumos," & Chr(13) & "del archivo " & strTxt & Chr(13) & "Nota: Si el insumo existe, será actualizado." & Chr(13) & Chr(13) & "Confirmar...", "Alta / modificación de insumos...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            Call Importar_Txt()
            Cursor.Current = Cursors.Default

            ' The security record is written only when at least one insumo was inserted; a run
            ' that only updates existing keys leaves no entry.
            If intKont > 0 Then
                strTipo = "A"
                strActividad = "Alta imp: Insumo materia prima, " & intKont.ToString & " altas y " & intAct.ToString & " actualizaciones de " & intMax.ToString & " insumos."
                Call Registra_seguridad()
            End If

            Call MessageBox.Show(intKont.ToString & " altas y " & intAct.ToString & " actualizaciones de " & intMax.ToString & " insumos.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Call Beep()
        End If
    End Sub

    Private Sub Calcular_Insumos()
        intK = 0
        ' File number 1 is also used by Importar_Txt, so it has to be closed here before the
        ' import reopens it with the same number.
        FileOpen(1, strTxt, OpenMode.Input)
        While Not EOF(1)
            strLinea = LineInput(1)
            intK += 1
        End While
        FileClose(1)
    End Sub

    Private Sub Importar_Txt()
        ' intMax takes the line count from Calcular_Insumos, which must run first; it becomes the
        ' progress bar's Maximum, and intK is then reused as a running line counter.
        intMax = intK

        Call Parametros_ProgressBar()
        intKont = 0
        intAct = 0
        intK = 0

        'Abre el archivo txt 
        Try
        ' The file, the connections and the progress bar are released in the Finally block, even
        ' if an error ends the loop early.
        FileOpen(1, strTxt, OpenMode.Input)
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        'Abre la conex. a BD.Operación para validar ins.ya creado.
        cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
        cnnBDOpeIns.Open()

        While Not EOF(1)
            ' The bar advances once per line, including lines that are skipped because they are
            ' too short to hold a key.
            PBar1.PerformStep()
            intK += 1
            strLinea = LineInput(1)
            Try
                ' Fixed-width layout: the key is columns 1 to 6 and each later field starts one
                ' column past the end of the previous one. For example, the description is columns
                ' 8 to 87 and the next field starts at 89.
                strClave = Mid$(strLinea, 1, 6)
            Catch ex As Exception
                strClave = ""
            End Try

            ' Only lines that hold a full 6-character key are processed. Shorter lines are skipped
            ' silently and are not counted as either altas or actualizaciones.
            If Len(strClave) = 6 Then
                ' The import date is stamped as eight digits (yyyyMMdd) and is passed only to the
                ' INSERT, so an update keeps the stored date.
                strFechaG = Format(Today.Date, "yyyyMMdd").ToString()

                '1er.campo
                Try
                    strDes = Mid$(strLinea, 8, 80).Trim()
                Catch ex As Exception
                    strDes = ""
                End Try

                '2do.campo
                Try
                    strUco = Mid$(strLinea, 89, 8).Trim()
                Catch ex As Exception
                    strUco = ""
                End Try

                '3er.campo
                Try
                    strUan = Mid$(strLinea, 98, 8).Trim()
                Catch ex As Exception
                    strUan = ""
                End Try

                '4to.campo
                Try
                    ' Assigning the Mid$ text to a Decimal converts it. If a line ends before
                    ' column 107, Mid$ returns an empty string, the conversion throws, and the
                    ' Catch stores 0.
                    decFco = Mid$(strLinea, 107, 15)
                Catch ex As Exception
                    decFco = 0
                End Try

                '5to.campo
                Try
                    strImg = Mid$(strLinea, 125, 60).Trim()
                Catch ex As Exception
                    strImg = ""
                End Try

                '6to.campo
                Try
                    strUpc = Mid$(strLinea, 186, 20).Trim()
                Catch ex As Exception
                    strUpc = ""
                End Try

                '7mo.campo
                Try
                    strGpo = Mid$(strLinea, 207, 3).Trim()
                Catch ex As Exception
                    strGpo = ""
                End Try

                ' Pads the group to three digits: "7" becomes "007" and an empty group becomes
                ' "000". Mid$ limits the group to three characters, so the repeat count is never
                ' negative.
                strGpo = StrDup(3 - Len(strGpo), "0") & strGpo
                '    8vo.Campo
                Try
                    strIva = Mid$(strLinea, 211, 1).Trim()
                Catch ex As Exception
                    strIva = "0"
                End Try
                '    9no.campo()
                Try
                    ' Same conversion as decFco, but a missing or non-numeric value falls back to
                    ' 1 instead of 0.
                    decEmp = Mid$(strLinea, 213, 15)
                Catch ex As Exception
                    decEmp = 1
                End Try

                '10mo.campo
                Try
                    strUem = Mid$(strLinea, 229, 8).Trim()
                Catch ex As Exception
                    strUem = ""
                End Try

                '11vo.campo
                Try
                    strIep = Mid$(strLinea, 238, 2).Trim()
                Catch ex As Exception
                    strIep = ""
                End Try

                '12vo.campo
                Try
                    ' On a line shorter than 241 characters, Mid$ returns an empty string without
                    ' throwing, so strCla stays empty. The "4" is used only if Mid$ itself fails.
                    strCla = Mid$(strLinea, 241, 1).Trim()
                Catch ex As Exception
                    strCla = "4"
                End Try
                ' The branch below depends on bolExisteIns as left by Existe_Ins for the current
                ' strClave.
                Call Existe_Ins()

                If bolExisteIns = False Then
                    Call Alta_Insumo() 'Aqui inserta en OpeIns e ifis
                    ' Counters go up only when the insert or update did not set bolFallaIns. A
                    ' failed row is reported in a message box and then the loop moves on to the
                    ' next line.
                    If Not bolFallaIns Then intKont += 1
                Else
                    Call Actualiza_Insumo()
                    If Not bolFallaIns Then intAct += 1
                End If
            End If
        End While

        Finally
        'Cierra las conexiones.
        cnnBDOpe.Close()
        ' The connections are disposed after each import, and their ConnectionString is set again
        ' at the start of the next run.
        cnnBDOpe.Dispose()
        cnnBDOpeIns.Close()
        cnnBDOpeIns.Dispose()
        'Cierra archivo txt y quita barra de progreso.
        FileClose(1)
        PBar1.Visible = False
        End Try
    End Sub

    Private Sub Alta_Insumo()
        ' The flag is cleared first so that a failure from an earlier row does not carry over to
        ' this one.
        bolFallaIns = False
        Try
            byteImagen = 0

            ' The VALUES list is positional, so its count and order must match the column order of
            ' OpeIns. Each StrDup(100, "0") is a run of 100 zero characters.
            strIns = "INSERT INTO OpeIns VALUES (" & PreparaStr(strClave) & "," & PreparaStr(strDes) & "," & PreparaStr(strUco) & "," & PreparaStr(strUan) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(decFco) & "," & PreparaStr(strFechaG) & "," & PreparaStr(strCla) & "," & PreparaStr(strImg) & "," & PreparaStr("") & "," & PreparaStr(strUpc) & "," & PreparaStr(strGpo) & "," & PreparaStr(StrDup(100, "0")) & "," & PreparaStr(strIva) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(1) & "," & PreparaStr(decEmp) & "," & PreparaStr(strUem) & "," & PreparaStr(StrDup(100, "0")) & "," & PreparaStr(StrDup(100, "0")) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr(strIep) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & "," & PreparaStr("") & ")"
            dapIns.InsertCommand = New SqlCommand(strIns, cnnBDOpe)
            strDatos = strIns
            Call Actualiza_datos2()

            ' Builds the three-digit suffixes "001" to "100": intJ = 7 gives "007" and intJ = 100
            ' gives "100". Grabar_Ifi and Grabar_Cif run once for each suffix.
            For intJ = 1 To 100
                strJ = StrDup(3 - Len(intJ.ToString), "0") & intJ.ToString
                Call Grabar_Ifi()
                Call Grabar_Cif()
            Next
        Catch ex As Exception
            bolFallaIns = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The data adapter is disposed after every insert, whether it succeeded or failed.
            dapIns.Dispose()
        End Try
    End Sub

    Private Sub Actualiza_Insumo()
        bolFallaIns = False
        Try
            ' Only the fields read from the file are overwritten. Columns that the INSERT fills
            ' with fixed zeros or blanks keep their stored values, and the row is matched by its
            ' 6-character key.
            strIns = "UPDATE OpeIns SET " & _
                        "OpeIns_Des = " & PreparaStr(strDes) & " " & _
                        ",OpeIns_Uco = " & PreparaStr(strUco) & " " & _
                        ",OpeIns_Uan = " & PreparaStr(strUan) & " " & _
                        ",OpeIns_Fco = " & PreparaStr(decFco) & " " & _
                        ",OpeIns_Tip = " & PreparaStr(strCla) & " " & _
                        ",OpeIns_Img = " & PreparaStr(strImg) & " " & _
                        ",OpeIns_Upc = " & PreparaStr(strUpc) & " " & _
                        ",OpeIns_Gpo = " & PreparaStr(strGpo) & " " & _
                        ",OpeIns_Iva = " & PreparaStr(strIva) & " " & _
                        ",OpeIns_Emp = " & PreparaStr(decEmp) & " " & _
                        ",OpeIns_Uem = " & PreparaStr(strUem) & " " & _
                        ",OpeIns_Iesp = " & PreparaStr(strIep) & " " & _
                   "WHERE OpeIns_Cve = " & PreparaStr(strClave)
            dapIns.UpdateCommand = New SqlCommand(strIns, cnnBDOpe)
            strDatos = strIns
            Call Actualiza_datos2()
        Catch ex As Exception
            bolFallaIns = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function EliminaComillas(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            ' A blank value becomes the literal NULL. Otherwise single quotes are removed and the
            ' result is trimmed.
            EliminaComillas = "NULL"
        Else
            EliminaComillas = Replace(strValor, "'", "").Trim
        End If
    End Function

    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0 'Valor mínimo
        PBar1.Maximum = intMax 'Valor máximo
        PBar1.Value = 0 'Valor inicial que indica la propiedad Value
        PBar1.Step = 1 'Cuánto se incrementa la barra de progreso.
    End Sub

    Private Sub ConsultarInsumosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarInsumosToolStripMenuItem.Click
        ' modTipIns = 1 limits the lookup form to materias primas. It is reset to 0 after the
        ' dialog closes, so other forms that open the same lookup are not filtered.
        modTipIns = 1 'Mostrar solo las mp
        Dim frmPdp_ConsultaInsumos As New frmPdp_ConsultaInsumos
        Call frmPdp_ConsultaInsumos.ShowDialog()
        Call frmPdp_ConsultaInsumos.Dispose()
        modTipIns = 0

        ' An empty modClaveIns means no row was chosen, so focus returns to the field; otherwise
        ' the chosen key fills the field and focus moves on to the group.
        If modClaveIns = "" Then 'No se cerró con Enter sobre un registro del Grid.
            txtInsBas.Focus()
        Else
            txtInsBas.Text = modClaveIns
            txtGpo.Focus()
        End If
    End Sub

    Private Sub txtInsBas_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInsBas.TextChanged
        ' The lookup fires only when the box reaches MaxLength. Clearing the text after a failed
        ' lookup fires TextChanged again, but with length 0, so the lookup does not repeat.
        If Len(txtInsBas.Text) = txtInsBas.MaxLength Then
            Call Leer_InsBas()
            If bolExisteInsBas = False Then
                If txtInsBas.Text <> "" Then
                    Call Beep()
                    ErrorProv.SetError(txtInsBas, "No existe el insumo base")
                    txtInsBas.Text = ""
                    lblInsBas.Text = ""
                Else
                    ErrorProv.SetError(txtInsBas, "")
                End If
            Else
                ErrorProv.SetError(txtInsBas, "")
            End If
            txtInsBas.Focus()
        End If
    End Sub

    Private Sub txtInsBas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInsBas.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtInsBas.Text) = 0 Then
                txtInsBas.Focus()
            Else
                ' Left-pads the typed key with zeros to six characters: "42" becomes "000042". The
                ' change in length triggers the TextChanged lookup.
                txtInsBas.Text = StrDup(6 - Len(txtInsBas.Text), "0") & txtInsBas.Text
            End If
        End If
    End Sub

    Private Sub txtInsBas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInsBas.KeyPress
        ' Enter, Tab and Esc are swallowed. Otherwise only digits and control characters such as
        ' Backspace reach the box.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then 'Es un enter
            e.Handled = True ' Hace caso omiso cuando el usuario presiona Enter
        Else ' Si no es un numero ó control
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True ' Hace caso omiso cuando el usuario presiona una 'letra'
            End If
        End If
    End Sub

    Private Sub Asignar_CampoInsBas()
        Try
            ' The provider key is padded to 14 characters and the base key to 6, so strTxtPrv
            ' always has the fixed 20-character layout.
            strCvePrv = CType(txtPrv, TextBox).Text.Trim
        Catch ex As Exception
            strCvePrv = ""
        End Try

        Try
            ' StrDup throws on a negative count, so a provider key longer than 14 characters falls
            ' into the Catch and becomes 14 spaces.
            strCvePrv = strCvePrv & StrDup(14 - Len(strCvePrv), " ")
        Catch ex As Exception
            strCvePrv = StrDup(14, " ")
        End Try

        Try
            strCveInsBas = txtInsBas.Text.Trim
        Catch ex As Exception
            strCveInsBas = ""
        End Try

        If strCveInsBas = "" Then
            strCveInsBas = StrDup(6, " ")
        ElseIf Len(strCveInsBas) <> 6 Then
            strCveInsBas = StrDup(6, " ")
        End If

        strTxtPrv = strCvePrv & strCveInsBas
    End Sub

    Private Sub ConsulotarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsulotarToolStripButton.Click
        Try
            modTipIns = 1 'Solo s/trae las materias primas
            Dim frmPdp_ConsultaInsumos As New frmPdp_ConsultaInsumos
            Call frmPdp_ConsultaInsumos.ShowDialog()
            Call frmPdp_ConsultaInsumos.Dispose()
            modTipIns = 0

            If modClaveIns = "" Then 'No se cerró con Enter sobre un registro del Grid.
                txtIns.Focus()
            Else 'Se cerró con Enter, se encuentra seleccionado un insumo.
                ' The first character of the selected key is dropped here.
                ' SelecciónSkusToolStripButton_Click rebuilds the full key by putting txtTip in
                ' front of txtIns.
                txtIns.Text = Mid$(modClaveIns, 2)
                Call Leer_Ins()
                txtDes.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            Call Proceso_grabar()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Call Proceso_cancelar()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        ' ValidaInsumo returning False together with bolExisteIns set blocks the delete. If the
        ' insumo does not exist, the code skips the delete and simply resets the screen.
        If ValidaInsumo() = False Then
            If bolExisteIns = True Then
                Call Beep()
                MessageBox.Show("No se permite la baja de este insumo " & Chr(13) & strClave & "  " & CType(txtDes, TextBox).Text.Trim & Chr(13) & "Ya que forma parte de una receta, documento, o grupo. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else 'Se puede borrar el insumo
            Try
                Call Proceso_borrar()
            Catch ex As Exception
            End Try
        End If
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)
        txtIns.Enabled = True
        txtIns.Focus()
    End Sub

    Private Sub SelecciónSkusToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecciónSkusToolStripButton.Click
        ' The combined type and key text must be numeric for CInt to succeed; the grid and
        ' selection are redrawn once the dialog closes.
        modIns = CInt(txtTip.Text & txtIns.Text)
        modDes = CType(txtDes, TextBox).Text
        Dim frmPdp_AsignarSel As New frmPdp_AsignarSel
        Call frmPdp_AsignarSel.ShowDialog()
        Call frmPdp_AsignarSel.Dispose()

        Call Exhibe_grid()
        Call Exhibir_VecSel()
        txtDes.Focus()
    End Sub

    Private Sub ImagenToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImagenToolStripButton1.Click
        Me.cmbIns.Text = Nothing
        Me.picIns.Image = Nothing
    End Sub

    Private Sub ConsultarGruposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarGruposToolStripMenuItem.Click
        Dim frmPdp_ConsultaGrupos As New frmPdp_ConsultaGrupos
        Call frmPdp_ConsultaGrupos.ShowDialog()
        Call frmPdp_ConsultaGrupos.Dispose()

        ' Same rule as the insumo lookup: an empty modClaveGpo means no group was chosen in the
        ' grid.
        If modClaveGpo = "" Then 'No se cerró con Enter sobre un registro del Grid.
            txtGpo.Focus()
        Else 'Se cerró con Enter, se encuentra seleccionado un grupo.
            txtGpo.Text = modClaveGpo
            Call Leer_Gpo()
            txtGpo.Focus()
        End If
    End Sub

    Private Sub AltaDeGruposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDeGruposToolStripMenuItem.Click
        Dim frmPdp_AltaGrupo As New frmPdp_AltaGrupo
        Call frmPdp_AltaGrupo.ShowDialog()
        Call frmPdp_AltaGrupo.Dispose()
        txtGpo.Focus()
    End Sub

    Public Structure CARPETA
        ''' <summary>
        ''' VBFixedString makes the Visual Basic file functions (FileGet and FilePut) read and write
        ''' Linea as exactly two characters.
        ''' </summary>
        <VBFixedString(2)> _
        Public Linea As String
    End Structure

End Class
End Namespace
