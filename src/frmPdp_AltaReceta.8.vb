Namespace NormeZa
Partial Public Class frmPdp_AltaReceta
    Inherits System.Windows.Forms.Form

    Structure CARPETA
        ''' <summary>
        ''' VBFixedString fixes Linea at two characters when the structure is used with VB's file
        ''' functions.
        ''' </summary>
        <VBFixedString(2)> Dim Linea As String
    End Structure

    ''' <summary>
    ''' Runs strDatos as-is on cnnBDOpe, which must already be open, since this neither opens nor
    ''' closes it. Errors are shown and not rethrown.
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
    End Sub

    ''' <summary>
    ''' intSel starts at -1 so that the header line is not counted. For example, an 11-line file
    ''' gives 10. It uses file number 1, so no other file may be open under that number.
    ''' </summary>
    Private Sub Calcular_registrosAscB()
        'Calcular el total de registros a importar (sin el encabezado)
        FileOpen(1, mstrPathIar & "\" & strPluToCsv, OpenMode.Input)
        intSel = -1
        Do While Not EOF(1)
            strLinea = LineInput(1)
            intSel += 1
        Loop
        FileClose(1)
    End Sub

    ''' <summary>
    ''' The bar runs from 0 to intSel in steps of one per record, so Calcular_registrosAscB must run
    ''' first.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        Me.PBar1.Visible = True
        Me.PBar1.Minimum = 0
        Me.PBar1.Maximum = intSel
        Me.PBar1.Value = 0
        Me.PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' A blank value becomes the text NULL for use in SQL. Anything else loses its single quotes,
    ''' so " O'Hara " becomes "OHara".
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            Return Replace(strValor, "'", "").Trim
        End If
    End Function

    Private Sub Alta_OpePlu2()
        ' Graba en el catálogo completo
        Try
            ' VALUES is positional, so OpePlu2's column order must match. The fields must be set,
            ' and cnnBDOpe open, before this is called.
            cmdDatos = New SqlCommand("INSERT INTO OpePlu2 VALUES (@Plu, @Nom, @Nco, @Pr1, @Pr2, @Pr3, @Tip)", cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Plu", strNumPlu)
            cmdDatos.Parameters.AddWithValue("@Nom", strNomPlu)
            cmdDatos.Parameters.AddWithValue("@Nco", strNcoPlu)
            cmdDatos.Parameters.AddWithValue("@Pr1", decPr1Plu)
            cmdDatos.Parameters.AddWithValue("@Pr2", decPr2Plu)
            cmdDatos.Parameters.AddWithValue("@Pr3", decPr3Plu)
            cmdDatos.Parameters.AddWithValue("@Tip", strTip)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Proceso_cancelar()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Proceso_grabar()
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        ' The recipe key is the type followed by the number, and it must be in strClaveRec before
        ' Proceso_borrar runs.
        strClaveRec = txtTipRec.Text & txtRec.Text
        Proceso_borrar()
        Proceso_cancelar()
    End Sub

    Private Sub SelecciónToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecciónToolStripButton.Click
        ' For example, type "2" and number "0015" give modIns 20015. Asignar_VecSel fills
        ' modVecSel before the dialog, and after the dialog Exhibir_VecSel redraws it.
        modIns = CInt(txtTipRec.Text & txtRec.Text)
        modDes = txtDes.Text
        Asignar_VecSel()
        Dim frmLocal As New frmPdp_AsignarSel
        frmLocal.ShowDialog()
        frmLocal.Dispose()
        Exhibe_gridSel()
        Exhibir_VecSel()
        txtDes.Focus()
    End Sub

    Private Sub ImagenToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImagenToolStripButton1.Click
        Dispose_Imagen()
        cmbRec.Text = Nothing
        picRec.Image = Nothing
    End Sub

    Private Sub FotoStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FotoStripButton3.Click
        'Toma la foto de un archivo y la guarda como imagen de la receta
        Dim dlgFoto As New OpenFileDialog
        dlgFoto.Filter = "Imágenes (*.jpg)|*.jpg"
        If dlgFoto.ShowDialog() = DialogResult.OK Then
            Dispose_Imagen()
            ' The image is named after the recipe key, for example "20015.jpg", and copied into
            ' modPathRecetas. The list is then reloaded so the new file can be selected.
            strImg = txtTipRec.Text & txtRec.Text & ".jpg"
            FileCopy(dlgFoto.FileName, modPathRecetas & IO.Path.DirectorySeparatorChar & strImg)
            Proceso_CargarLogos()
            cmbRec.SelectedItem = txtTipRec.Text & txtRec.Text & ".jpg"
        End If
        dlgFoto.Dispose()
    End Sub

    Private Sub ParametrosStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametrosStripButton1.Click
        Dim frmLocal As New frmPdp_ManParametros
        frmLocal.ShowDialog()
        frmLocal.Dispose()
        Exhibe_parametros()
        ' The total is recomputed only when there are detail rows to add.
        If davCdx.Count > 0 Then
            Calcula_total()
        End If
    End Sub

    Private Sub CargarPlusToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CargarPlusToolStripButton1.Click
        If MessageBox.Show("Desea cargar el catálogo de plus?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Exit Sub
        End If
        ' Order: Crear_AscB, then Borrar_Catalogo_plus, then Crear_Catalogo_plus, then the log
        ' entry.
        Cursor.Current = Cursors.WaitCursor
        Crear_AscB()
        Borrar_Catalogo_plus()
        Crear_Catalogo_plus()
        strTipo = "A"
        strActividad = "Carga: Catálogo de plus"
        Registra_seguridad()
    End Sub

End Class
End Namespace
