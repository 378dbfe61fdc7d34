' Edits a reference table. The OpeRef rows appear in grdRef, next to two lookup grids filled from
' vwRec and vwAlm. From these the user can assign or clear a reference's OpeRef_Rec and
' OpeRef_Alm, delete a reference, or insert new keys from a CSV file. The handlers share state
' through form-level fields: grdRef_Click loads strCveRef, strCveRec and strCveAlm from the chosen
' row, and a later click on grdRec or grdAlm replaces one of them and calls Grabar_Referencia,
' which writes both columns back and logs the change. Each grid load opens and closes its own
' connection, while the CSV import keeps cnnBDRef open for every line it checks and inserts.
Imports System.Data.SqlClient

Namespace NormeZa
Public Class frmPdp_TablaRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each loader owns one of these connections; cnnBDRef is shared by the reference grid load,
    ''' the single-statement writes and the whole CSV import.
    ''' </summary>
    Dim cnnBDPdv As New SqlConnection
    Dim cnnBDAlm As New SqlConnection
    Dim cnnBDRef As New SqlConnection
    Dim cnnBDRef2 As New SqlConnection
    Dim cnnBDRec As New SqlConnection
    Dim cnnBDCat As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim cmdSum As New SqlCommand
    Dim strSum As String

    'Preparación del lookup
    Dim dapAlm As New SqlDataAdapter
    Dim cmdAlm As New SqlCommand
    Dim darAlm As SqlDataReader
    Dim dasAlm As New DataSet
    Dim davAlm As New DataView
    Dim datAlm As New DataTable
    Dim strAlm As String
    Dim dapRef As New SqlDataAdapter
    Dim cmdRef As New SqlCommand
    Dim darRef As SqlDataReader
    Dim dasRef As New DataSet
    Dim davRef As New DataView
    Dim datRef As New DataTable

    Dim strRef As String

    'Preparación del lookup
    Dim dapRef2 As New SqlDataAdapter
    Dim cmdRef2 As New SqlCommand
    Dim darRef2 As SqlDataReader
    Dim dasRef2 As New DataSet
    Dim davRef2 As New DataView
    Dim datRef2 As New DataTable
    Dim strRef2 As String

    'Preparación del lookup
    Dim dapRec As New SqlDataAdapter
    Dim cmdRec As New SqlCommand
    Dim darRec As SqlDataReader
    Dim dasRec As New DataSet
    Dim davRec As New DataView
    Dim datRec As New DataTable
    Dim strRec As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Private Respuesta
    ''' <summary>
    ''' bolExiste is set by Leer_Plu; bolErrDatos is set by Actualiza_datos and Actualiza_datos2 so
    ''' callers can skip logging or counting after a failed statement.
    ''' </summary>
    Dim bolExiste As Boolean
    Dim bolErrDatos As Boolean
    ''' <summary>
    ''' intK marks whether the CSV header line has been passed, intKont holds the data line count
    ''' from Calcular_registros, and intAlt counts the keys actually inserted by Registrar_Plus.
    ''' </summary>
    Dim intI As Integer
    Dim intK As Integer
    Dim intSum As Integer
    Dim intKont As Integer
    Dim intErr As Integer
    Dim intAlt As Integer

    Dim strCveBtn As String
    Dim strTxt As String
    Dim strPanX As String
    Dim strRefX As String
    Dim strBtnX As String
    Dim strRecX As String
    Dim strImgX As String
    Dim strTxtX As String
    Dim strMsg As String
    Dim strCveZon As String
    Dim strCveMes As String
    Dim strCveRef As String
    Dim strCveRec As String
    Dim strNomRef As String
    Dim strCveAlm As String
    Dim intNegBlaX As Int32
    Dim intNorNegX As Int32
    Dim intTamLetX As Int32
    Dim intCRI As Integer
    ''' <summary>
    ''' Stays True until Form_Load has filled every grid.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim opfExplorador As New OpenFileDialog
    Dim stmRuta As System.IO.Stream
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive of the current directory, so a working folder on D:
    ''' gives "D:\SierraDocs\Archivos\" as the folder the CSV dialog opens in.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Archivos\"
    Dim strPathErr As String = Mid(CurDir(), 1, 2) & "\SierraDocs\CatalogoPluErr.txt"
    Dim strDirUti As String = "\Utilerias SIERRA"
    Dim strLinea As String
    Dim strArch As String
    Dim strPF As String
    Dim proLoc As New Process

    Private Sub frmPdv_AltaMotivosCanc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On a 64-bit processor the 32-bit program files folder is taken; otherwise the plain one.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        ' The delete button starts disabled and strCveRec empty before the three grids are filled
        ' from the database.
        Inicializar_Campos()
        Exhibe_grid()
        Exhibe_Recs()
        Exhibe_Alm()


        bLoad = False

        Dim clase_Resize As New claseResizeForm
        Dim clase_LogoSierra As claseLogoSierra
        clase_Resize.ResizeForm(Me, mWidht, mHeight)

        ' mGrd is pointed at each grid just before its ResizeGrid call, so the assignment and the
        ' call must stay paired and in this order.
        mGrd = Me.grdRef
        clase_Resize.ResizeGrid()
        mGrd = Me.grdRec
        clase_Resize.ResizeGrid()

        mGrd = Me.grdAlm
        clase_Resize.ResizeGrid()

        CenterToScreen()

        clase_LogoSierra = New claseLogoSierra
        clase_LogoSierra.clase_ExhibeLogo()

        ' The empty Catch blocks let the form open without a logo or icon if either cannot be
        ' loaded.
        Try
            Me.PicLogo.Image = clase_LogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = clase_LogoSierra.clase_icon
        Catch ex As Exception
        End Try

    End Sub

    Private Sub grdRec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRec.Click

        ' CurrentRowIndex is -1 when the grid has no row, so nothing is read or written.
        If grdRec.CurrentRowIndex = -1 Then
            Exit Sub
        End If

        grdRec.Select(grdRec.CurrentRowIndex)

        Try
            ' A failed read gives an empty key, which stops the handler below.
            strCveRec = CStr(davRec.Item(grdRec.CurrentRowIndex)("aCve").Trim)
        Catch ex As Exception
            strCveRec = ""
        End Try
        ' VB compares Nothing equal to "", so before any reference row has been clicked this exits
        ' without writing.
        If strCveRef = "" Then Exit Sub
        If strCveRec = "" Then Exit Sub
        ' The row in the view is changed first so the grid shows the new key, and strCveAlm keeps
        ' the value loaded by the last grdRef_Click, so Grabar_Referencia rewrites it unchanged.
        davRef.Item(grdRef.CurrentRowIndex)("aRec") = strCveRec
        Grabar_Referencia()

    End Sub

    Private Sub grdRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRef.Click
        ' Deleting is only possible once a reference row has been picked.
        CortarToolStripButton.Enabled = True
        Try
            grdRef.Select(grdRef.CurrentRowIndex)
        Catch ex As Exception
        End Try

        'Datos anteriores
        Try
            ' The key is kept untrimmed, unlike the description, so the WHERE clauses later match
            ' the stored value.
            strCveRef = CStr(davRef.Item(grdRef.CurrentRowIndex)("aCve"))
        Catch ex As Exception
            strCveRef = ""
        End Try

        Try
            strNomRef = CStr(davRef.Item(grdRef.CurrentRowIndex)("aDes").Trim)
        Catch ex As Exception
            strNomRef = ""
        End Try

        Try
            ' CStr throws on a DBNull column, so a reference without a value lands in the Catch as
            ' ""; PreparaStr turns that back into NULL on saving.
            strCveRec = CStr(davRef.Item(grdRef.CurrentRowIndex)("aRec"))
        Catch ex As Exception
            strCveRec = ""
        End Try

        Try
            strCveAlm = CStr(davRef.Item(grdRef.CurrentRowIndex)("aAlm"))
        Catch ex As Exception
            strCveAlm = ""
        End Try
    End Sub

    Private Sub grdRef_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRef.DoubleClick

        'Datos anteriores
        Try
            strCveRef = CStr(davRef.Item(grdRef.CurrentRowIndex)("aCve"))
        Catch ex As Exception
            strCveRef = ""
        End Try

        Try
            strNomRef = CStr(davRef.Item(grdRef.CurrentRowIndex)("aDes").Trim)
        Catch ex As Exception
            strNomRef = ""
        End Try

        ' Only a row with a key is cleared; both the row in the view and the shared fields are
        ' emptied so the following save writes NULL to both columns.
        If strCveRef <> "" Then
            davRef.Item(grdRef.CurrentRowIndex)("aRec") = ""
            strCveRec = ""
            davRef.Item(grdRef.CurrentRowIndex)("aAlm") = ""
            strCveAlm = ""
        End If

        Grabar_Referencia()

    End Sub

    Private Sub Grabar_Referencia()

        ' Example: strCveRec "R1", strCveAlm "" and strCveRef "K'1" give UPDATE OpeRef SET
        ' OpeRef_Rec = 'R1' ,OpeRef_Alm = NULL WHERE OpeRef_Cve = 'K''1'.
        strRef = "UPDATE OpeRef SET OpeRef_Rec = " & PreparaStr(strCveRec) & " ," & _
                                  "OpeRef_Alm = " & PreparaStr(strCveAlm) & _
                                  " WHERE OpeRef_Cve = '" & Replace(strCveRef, "'", "''") & "'"
        dapRef.UpdateCommand = New SqlCommand(strRef, cnnBDRef)
        ' The statement is run by Actualiza_datos through strDatos on a fresh connection.
        strDatos = strRef
        Actualiza_datos()

        ' The log entry carries the reference, its new keys and the type "M".
        strMsg = "CveRef " & strCveRef & "  Rec:" & strCveRec & " " & strNomRef & "  Alm:" & strCveAlm
        strTipo = "M"
        strActividad = "Referencia: " & strMsg
        Registra_seguridad()
        Beep()
        ' Rebinding the view refreshes the grid, then the current row is reselected if one exists.
        grdRef.DataSource = davRef
        If grdRef.CurrentRowIndex = -1 Then Exit Sub
        grdRef.Select(grdRef.CurrentRowIndex)

    End Sub

    Private Sub grdAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAlm.Click

        ' Mirrors grdRec_Click, but replaces the warehouse key and keeps strCveRec from the last
        ' reference click.
        If grdAlm.CurrentRowIndex = -1 Then
            Exit Sub
        End If

        grdAlm.Select(grdAlm.CurrentRowIndex)

        Try
            strCveAlm = CStr(davAlm.Item(grdAlm.CurrentRowIndex)("aCve").Trim)
        Catch ex As Exception
            strCveAlm = ""
        End Try
        If strCveRef = "" Then Exit Sub
        If strCveAlm = "" Then Exit Sub
        davRef.Item(grdRef.CurrentRowIndex)("aAlm") = strCveAlm
        Grabar_Referencia()

    End Sub

    Private Sub Exhibe_grid()

        'Exhibe en el Data Grid
        Try
            cnnBDRef.ConnectionString = modstrcnnBDOpe
            cnnBDRef.Open()

            ' The LEFT OUTER JOIN keeps references that have no OpeRec match, with aNom empty; the
            ' aCve, aDes, aRec and aAlm aliases are the column names the click handlers read.
            strRef = "SELECT OpeRef.OpeRef_Cve AS aCve, OpeRef.OpeRef_Des AS aDes, OpeRef.OpeRef_Rec AS aRec, OpeRec.OpeRec_Des AS aNom, OpeRef.OpeRef_Alm AS aAlm FROM   OpeRef LEFT OUTER JOIN OpeRec ON OpeRef.OpeRef_Rec = OpeRec.OpeRec_Cve"


            dapRef.SelectCommand = New SqlCommand(strRef, cnnBDRef)

            dasRef = New DataSet
            dapRef.Fill(dasRef, "tabRef")
            datRef = dasRef.Tables("tabRef")
            If Not (dasRef Is Nothing) Then
                davRef = New DataView
                davRef = dasRef.Tables("tabRef").DefaultView
                grdRef.DataSource = davRef
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The view stays bound to the grid after the adapter and dataset are disposed, because
            ' it keeps the filled table.
            dapRef.Dispose()
            dasRef.Dispose()
            cnnBDRef.Close()
            cnnBDRef.Dispose()
        End Try
        ' Runs after Finally, so the label is set even when loading failed.
        lblReg.Text = davRef.Count.ToString
    End Sub

    Private Sub Exhibe_Recs()

        'Exhibe en el grid
        Try
            cnnBDRec.ConnectionString = modstrcnnBDOpe
            cnnBDRec.Open()
            ' The handlers read the column "aCve" from this view, so vwRec must expose it;
            ' Exhibe_Alm relies on the same for vwAlm.
            strRec = "SELECT * FROM vwRec"
            dapRec.SelectCommand = New SqlCommand(strRec, cnnBDRec)
            dasRec = New DataSet
            dapRec.Fill(dasRec, "tabRec")
            datRec = dasRec.Tables("tabRec")
            If Not (dasRec Is Nothing) Then
                davRec = New DataView
                davRec = dasRec.Tables("tabRec").DefaultView
                grdRec.DataSource = davRec
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRec.Dispose()
            dasRec.Dispose()
            cnnBDRec.Close()
            cnnBDRec.Dispose()
        End Try
        lblReg2.Text = davRec.Count.ToString

    End Sub

    ''' <summary>
    ''' Opens its own connection for one statement. Errors are shown, not raised, and are flagged
    ''' in bolErrDatos.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            bolErrDatos = False
            cnnBDRef.ConnectionString = modstrcnnBDOpe
            cnnBDRef.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDRef)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrDatos = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDRef.Close()
            cnnBDRef.Dispose()
        End Try

    End Sub

    Private Sub Actualiza_datos2()

        ' Unlike Actualiza_datos, this uses cnnBDRef as the caller left it; Registrar_Plus opens
        ' it once before its loop and closes it after, so no connection is opened per line.
        Try
            bolErrDatos = False
            cmdDatos = New SqlCommand(strDatos, cnnBDRef)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrDatos = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub

    Private Sub Inicializar_Campos()
        CortarToolStripButton.Enabled = False
        strCveRec = ""
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace-only input becomes the SQL literal NULL; otherwise quotes are
        ' doubled before trimming and wrapping, so "d'a " becomes 'd''a'.
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

#Region "Bitácora de Seguridad"
    Public Sub Registra_seguridad()

        ' Copies the current user and the strTipo and strActividad set by the caller into
        ' claRegSeg before asking it to record the entry.
        With claRegSeg

            .NumeroUsuario = modClaveUsuarioAcceso
            .NombreUsuario = modNombreUsuarioAcceso.Trim
            .Tipo = strTipo
            .Actividad = strActividad.Trim

            .Registra_Seguridad()

        End With

    End Sub
#End Region

    Private Sub CatalogoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CatalogoToolStripButton.Click
        Beep()
        Respuesta = MessageBox.Show("Este proceso actualizará el catálogo claves." & Chr(13) & Chr(13) & "Confirmar...", "Actualización de claves...", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            ' Reset clears settings left by an earlier import before the dialog is set up again.
            opfExplorador.Reset()
            opfExplorador.InitialDirectory = strPathDocs
            opfExplorador.Filter = "key files (*.csv)|*.csv"
            opfExplorador.FilterIndex = 2
            opfExplorador.RestoreDirectory = True
            If opfExplorador.ShowDialog = DialogResult.OK Then
                Try
                    ' The stream is opened only to check that the file can be read, and is closed
                    ' at once; the actual reading goes through FileOpen by file name.
                    stmRuta = opfExplorador.OpenFile
                Catch Ex As Exception
                    Beep()
                    MessageBox.Show("El archivo " & opfExplorador.FileName.Trim & " está en uso", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try
                If stmRuta IsNot Nothing Then
                    strTxt = opfExplorador.FileName.Trim
                    stmRuta.Close()
                    'Preguntar si desea importar las siguientes claves
                    Cursor.Current = Cursors.WaitCursor
                    ' The line count is shown in the second confirmation before anything is
                    ' written.
                    Calcular_registros()

                    Cursor.Current = Cursors.Default
                    Respuesta = MessageBox.Show("Desea actualizar las claves que contiene el archivo " & Chr(13) & strTxt & " ?" & Chr(13) & "Total: " & intKont.ToString & " Claves" & Chr(13) & Chr(13) & "Este proceso sólo da de alta claves no existentes: " & Chr(13) & Chr(13) & "Confirmar...", "Actualización de claves.", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If Respuesta = MsgBoxResult.Yes Then
                        'Actualizar
                        Cursor.Current = Cursors.WaitCursor
                        Registrar_Plus()
                        Cursor.Current = Cursors.Default
                        Beep()
                        strMsg = "Alta de " & intAlt.ToString & " de " & intKont.ToString & " claves"
                        MessageBox.Show(strMsg, "Fin de proceso.", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' The grid is reloaded so the new keys appear.
                        Exhibe_grid()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Beep()
        Respuesta = MessageBox.Show("Desea borrar la clave " & Chr(13) & strCveRef & " " & strNomRef & vbCr & vbCr & "Confirmar...", "Borrar clave.", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            ' Like Grabar_Referencia, the statement goes through strDatos to Actualiza_datos.
            strRef = "DELETE OpeRef WHERE OpeRef_Cve = '" & Replace(strCveRef, "'", "''") & "'"
            dapRef.UpdateCommand = New SqlCommand(strRef, cnnBDRef)
            strDatos = strRef
            Actualiza_datos()
            ' On a failed DELETE, nothing is logged and the row stays in the grid.
            If bolErrDatos Then Exit Sub

            strMsg = "CveRef " & strCveRef & "   Rec " & strCveRec & " " & strNomRef
            strTipo = "B"
            strActividad = "Referencia: " & strMsg
            Registra_seguridad()
            Beep()
            ' The row is removed from the view only after the database delete succeeded, and
            ' strCveRef is cleared so later grdRec or grdAlm clicks write nothing until a
            ' reference is picked again.
            davRef.Item(grdRef.CurrentRowIndex).Delete()
            strCveRef = ""
        End If
        ' These run whether or not the user confirmed, so the delete button is always disabled
        ' again and the count refreshed.
        grdRef.DataSource = davRef
        lblReg.Text = davRef.Count.ToString
        CortarToolStripButton.Enabled = False

    End Sub

    Private Sub Calcular_registros()
        'Calcular el total de registros a importar.

        FileOpen(1, strTxt, OpenMode.Input)

        ' The first line of the file is treated as a header and not counted; a file with four
        ' lines gives intKont = 3.
        intK = 0
        intKont = 0

        Do While Not EOF(1)

            strLinea = LineInput(1)
            If intK = 0 Then
                intK = intK + 1
            Else
                intKont = intKont + 1
            End If

        Loop

        FileClose(1)

    End Sub

    Private Sub Registrar_Plus()
        'Registra las sustancias y / o productos que no existan en la tabla de referecia.
        Cursor.Current = Cursors.WaitCursor

        ' One connection serves every Leer_Plu check and every insert for the whole file.
        cnnBDRef.ConnectionString = modstrcnnBDOpe
        cnnBDRef.Open()

        intK = 0
        intAlt = 0
        FileOpen(2, strTxt, OpenMode.Input)
        Do While Not EOF(2)
            strLinea = LineInput(2)
            If intK = 0 Then
                intK = intK + 1
            Else
                Dim strAux() As String
                ' Only the first two comma-separated fields are used: the key, and the
                ' description, which is trimmed.
                strAux = Split(strLinea, ",")

                'Declarar variables
                Try
                    ' A line with too few fields lands in a Catch and gives "", so a blank line is
                    ' skipped and a line with only a key is inserted with a NULL description.
                    strCveRef = strAux(0)
                Catch ex As Exception
                    strCveRef = ""
                End Try

                Try
                    strNomRef = strAux(1).Trim
                Catch ex As Exception
                    strNomRef = ""
                End Try

                ' Only keys not already in OpeRef are inserted; existing rows are never updated.
                If strCveRef <> "" Then
                    Leer_Plu()
                    If Not bolExiste Then
                        ' The values are positional: key, description, then NULL for both
                        ' OpeRef_Rec and OpeRef_Alm, so OpeRef must have exactly these four
                        ' columns in this order.
                        strRef = "INSERT INTO OpeRef VALUES ('" & Replace(strCveRef, "'", "''") & "'," & PreparaStr(strNomRef) & "," & PreparaStr("") & "," & PreparaStr("") & ")"
                        dapRef.UpdateCommand = New SqlCommand(strRef, cnnBDRef)
                        strDatos = strRef
                        Actualiza_datos2()

                        ' This counts every INSERT that succeeded. Actualiza_datos2 flags a
                        ' rejected line in bolErrDatos, so it is not counted.
                        If Not bolErrDatos Then intAlt = intAlt + 1

                    End If
                End If
            End If
        Loop

        cnnBDRef.Close()
        cnnBDRef.Dispose()

        Cursor.Current = Cursors.Default

        FileClose(2)
        ' strCveRef still holds the last key read from the file, so it is cleared to keep the
        ' click handlers from writing to that row.
        strCveRef = ""
        ' The import is logged, with type "A", only when at least one key was inserted.
        If intAlt > 0 Then
            strMsg = "Alta de claves: " & intAlt.ToString & " de " & intKont.ToString & " claves"
            strTipo = "A"
            strActividad = "Importación claves:  " & strMsg
            Registra_seguridad()
        End If
    End Sub

    Private Sub Leer_Plu()
        Try
            bolExiste = False
            ' Runs on the connection Registrar_Plus opened; on an exception bolExiste stays False,
            ' so the caller attempts the insert.
            strRef = "SELECT * FROM OpeRef WHERE OpeRef_Cve = '" & Replace(strCveRef, "'", "''") & "'"
            cmdRef = New SqlCommand(strRef, cnnBDRef)
            dapRef.SelectCommand = New SqlCommand(strRef, cnnBDRef)
            darRef = cmdRef.ExecuteReader
            If darRef.HasRows Then
                If darRef.Read Then
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdRef.Dispose()
            dapRef.Dispose()
            ' The reader must be closed before the next command runs on the same open connection.
            If darRef IsNot Nothing Then darRef.Close()
        End Try

    End Sub

    Private Sub Exhibe_Alm()
        'Exhibe en el Data Grid

        Try
            cnnBDAlm.ConnectionString = modstrcnnBDOpe
            cnnBDAlm.Open()
            ' grdAlm_Click reads "aCve" from this view.
            strAlm = "SELECT * FROM vwAlm "
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDAlm)
            dasAlm = New DataSet
            dapAlm.Fill(dasAlm, "tabAlm")
            datAlm = dasAlm.Tables("tabAlm")
            If Not (dasAlm Is Nothing) Then
                davAlm = New DataView
                davAlm = dasAlm.Tables("tabAlm").DefaultView
                grdAlm.DataSource = davAlm
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAlm.Dispose()
            dasAlm.Dispose()
            cnnBDAlm.Close()
            cnnBDAlm.Dispose()
        End Try
        lblReg3.Text = davAlm.Count.ToString

    End Sub

    Private Sub Exhibe_Ref2()
        'Exhibe en el Data Grid

        Try
            cnnBDRef2.ConnectionString = modstrcnnBDOpe
            cnnBDRef2.Open()
            ' Same query as Exhibe_grid, limited to references with no OpeRef_Alm; the result is
            ' kept in davRef2 and not bound to any grid here.
            strRef2 = "SELECT OpeRef.OpeRef_Cve AS aCve, OpeRef.OpeRef_Des AS aDes, OpeRef.OpeRef_Rec AS aRec, OpeRec.OpeRec_Des AS aNom, OpeRef.OpeRef_Alm AS aAlm FROM   OpeRef LEFT OUTER JOIN OpeRec ON OpeRef.OpeRef_Rec = OpeRec.OpeRec_Cve WHERE OpeRef_Alm IS NULL"
            dapRef2.SelectCommand = New SqlCommand(strRef2, cnnBDRef2)
            dasRef2 = New DataSet
            dapRef2.Fill(dasRef2, "tabRef2")
            datRef2 = dasRef2.Tables("tabRef2")
            If Not (dasRef2 Is Nothing) Then
                davRef2 = New DataView
                davRef2 = dasRef2.Tables("tabRef2").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRef2.Dispose()
            dasRef2.Dispose()
            cnnBDRef2.Close()
            cnnBDRef2.Dispose()
        End Try
    End Sub

End Class
End Namespace
