Namespace NormeZa
''' <summary>
''' Creates, changes and deletes the rows of a simple catalogue. Each named form gives its table,
''' its columns (pairs of column and label, the key first) and each one's maximum length. Choosing
''' a row in the grid, or typing a whole key that exists, brings the row into the fields.
''' </summary>
Public Class frmPdp_AltaCatalogo
    Inherits frmPdp_ConsultaCatalogo

    ''' <summary>
    ''' Created here rather than in a designer, and appended to the inherited ToolStrip in New.
    ''' </summary>
    Friend WithEvents GrabarToolStripButton As New ToolStripButton("&Grabar")
    Friend WithEvents BorrarToolStripButton As New ToolStripButton("&Borrar")
    ''' <summary>
    ''' WithEvents, so the TextChanged handler attaches when New assigns the first generated box to
    ''' it.
    ''' </summary>
    Friend WithEvents txtClave As TextBox
    ''' <summary>
    ''' Kept in the order of strCols, which must match the column order of the loaded table, because
    ''' Elige and Actualiza_datos read columns by position.
    ''' </summary>
    Private txtCampos As New List(Of TextBox)
    Private Respuesta

    ''' <summary>
    ''' strCols alternates column name and label, so there are strCols.Length \ 2 fields, and
    ''' intLongitudes needs one length per field. For example, Almacenes passes 6 strings, which
    ''' gives 3 fields of lengths 3, 60 and 30.
    ''' </summary>
    Public Sub New(ByVal strTitulo As String, ByVal strTablaCat As String, ByVal intLongitudes() As Integer,
                   ByVal ParamArray strCols() As String)
        MyBase.New(strTitulo, strTablaCat, 0, Nothing, strCols)
        InsertarToolStripButton.Visible = False
        ImprimirToolStripButton.Visible = False
        GrabarToolStripButton.Name = "GrabarToolStripButton"
        BorrarToolStripButton.Name = "BorrarToolStripButton"
        ToolStrip1.Items.AddRange(New ToolStripItem() {GrabarToolStripButton, BorrarToolStripButton})
        For intI As Integer = 0 To strCols.Length \ 2 - 1
            Dim lbl As New Label
            lbl.AutoSize = True
            lbl.Text = strCols(intI * 2 + 1) & ":"
            ' Rows are spaced 26 pixels apart, starting below the grid area.
            lbl.Location = New Point(8, 416 + 26 * intI)
            Dim txt As New TextBox
            txt.Name = "txt" & strCols(intI * 2)
            txt.MaxLength = intLongitudes(intI)
            txt.Location = New Point(120, 412 + 26 * intI)
            ' Width grows 8 pixels per character and is capped at 392. A length of 3 gives 40, and
            ' a length of 60 would give 496, so it is capped at 392.
            txt.Width = Math.Min(392, 16 + 8 * txt.MaxLength)
            Controls.AddRange(New Control() {lbl, txt})
            txtCampos.Add(txt)
        Next
        txtClave = txtCampos(0)
        ' The height grows 26 pixels per field. For example, 3 fields give 498.
        ClientSize = New Size(ClientSize.Width, 420 + 26 * txtCampos.Count)
    End Sub

    ''' <summary>
    ''' Copies the row's columns into the fields by position. Focus goes to the first field after
    ''' the key, or to the key when it is the only field.
    ''' </summary>
    Protected Overrides Sub Elige(ByVal dr As DataRow)
        For intI As Integer = 0 To txtCampos.Count - 1
            txtCampos(intI).Text = dr(intI).ToString.Trim
        Next
        txtCampos(Math.Min(1, txtCampos.Count - 1)).Focus()
    End Sub

    ''' <summary>A whole key brings its row, or empties the fields for a new one.</summary>
    Private Sub txtClave_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClave.TextChanged
        ' Runs only once the key is full. It searches every row of the loaded table (not just the
        ' view) for a matching aCve, and when there is no match it clears the other fields for a
        ' new entry.
        If Len(txtClave.Text) <> txtClave.MaxLength Then Exit Sub
        For Each dr As DataRow In davCat.Table.Rows
            If CStr(dr("aCve")).Trim = txtClave.Text.Trim Then
                Elige(dr)
                Exit Sub
            End If
        Next
        For intI As Integer = 1 To txtCampos.Count - 1
            txtCampos(intI).Text = ""
        Next
    End Sub

    ''' <summary>The key, zero-padded when all digits; "" (after telling the user) when empty.</summary>
    Private Function Clave() As String
        Dim strCve As String = txtClave.Text.Trim
        If strCve = "" Then
            Beep()
            MessageBox.Show("Este campo requiere información", "Clave", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtClave.Focus()
        ElseIf Not strCve Like "*[!0-9]*" Then
            strCve = strCve.PadLeft(txtClave.MaxLength, "0"c)
        End If
        Return strCve
    End Function

    Private Sub GrabarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrabarToolStripButton.Click
        Dim strCve As String = Clave()
        If strCve = "" Then Exit Sub
        ' A failed count returns 0, which reads as a new key and leads to an INSERT.
        Dim bolExiste As Boolean = CInt(Actualiza_datos("SELECT COUNT(*) FROM " & strTabla & " WHERE " & strColumnas(0) & " = @p0", strCve)) > 0
        Dim strSql As String = ""
        If bolExiste Then
            ' strColumnas(intI * 2) skips the labels. For Almacenes this builds "UPDATE OpeAlm SET
            ' OpeAlm_Nom = @p1, OpeAlm_Cta = @p2 WHERE OpeAlm_Clave = @p0".
            For intI As Integer = 1 To txtCampos.Count - 1
                strSql = strSql & If(intI = 1, "", ", ") & strColumnas(intI * 2) & " = @p" & intI
            Next
            strSql = "UPDATE " & strTabla & " SET " & strSql & " WHERE " & strColumnas(0) & " = @p0"
            strTipo = "M"
            strActividad = "Modificación: "
        Else
            Dim strValores As String = "@p0"
            strSql = strColumnas(0)
            For intI As Integer = 1 To txtCampos.Count - 1
                strSql = strSql & ", " & strColumnas(intI * 2)
                strValores = strValores & ", @p" & intI
            Next
            strSql = "INSERT INTO " & strTabla & " (" & strSql & ") VALUES (" & strValores & ")"
            strTipo = "A"
            strActividad = "Alta: "
        End If
        Actualiza_datos(strSql, strCve)
        ' The log names the form's title, the padded key and the first field after the key.
        strActividad = strActividad & Text & ", " & strCve & ", " & txtCampos(1).Text.Trim
        Registra_seguridad()
        Beep()
        Limpia()
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        Dim strCve As String = Clave()
        If strCve = "" Then Exit Sub
        Beep()
        ' Deletes only after Yes. The default button is No.
        Respuesta = MessageBox.Show("Desea borrar la clave " & Chr(13) & strCve & " " & txtCampos(1).Text.Trim & vbCr & vbCr & "Confirmar...", "Borrar clave.", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            Actualiza_datos("DELETE FROM " & strTabla & " WHERE " & strColumnas(0) & " = @p0", strCve)
            strTipo = "B"
            strActividad = "Baja: " & Text & ", " & strCve & ", " & txtCampos(1).Text.Trim
            Registra_seguridad()
            Beep()
            Limpia()
        End If
    End Sub

    ''' <summary>
    ''' Clears all fields, reloads the grid so it shows the change, and returns focus to the key.
    ''' </summary>
    Private Sub Limpia()
        For Each txt As TextBox In txtCampos
            txt.Text = ""
        Next
        Exhibe_grid()
        txtClave.Focus()
    End Sub

    ''' <summary>
    ''' Runs one statement with the key as @p0 and each field as @p1…; a decimal column gets the
    ''' field's number. Returns the first value read, if any.
    ''' </summary>
    Private Function Actualiza_datos(ByVal strDatos As String, ByVal strCve As String) As Object
        ' Local objects, so each call opens and closes its own connection.
        Dim cnnBDOpe As New SqlConnection
        Dim cmdDatos As New SqlCommand
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            ' @p0 is the padded key from Clave(), not the raw text in the box.
            cmdDatos.Parameters.AddWithValue("@p0", strCve)
            For intI As Integer = 1 To txtCampos.Count - 1
                ' The column type is taken by position from the loaded table. Val reads the
                ' leading number, so "16.5%" gives 16.5 and "abc" gives 0.
                If davCat.Table.Columns(intI).DataType Is GetType(Decimal) Then
                    cmdDatos.Parameters.AddWithValue("@p" & intI, CDec(Val(txtCampos(intI).Text)))
                Else
                    cmdDatos.Parameters.AddWithValue("@p" & intI, txtCampos(intI).Text.Trim)
                End If
            Next
            Return cmdDatos.ExecuteScalar()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Function

End Class
End Namespace
