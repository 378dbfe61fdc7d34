Namespace NormeZa
''' <summary>
''' Mantenimiento › Consultar Seguridad: the security log (BDSeg.SegBitacora) between two dates,
''' printed as report 90 with the range in modFechas; the users (SegUsuarios) as report 91.
''' </summary>
Public Class frmPdp_ConsultarSeguridad

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' One connection, adapter, data set and view serve both the log query and the users query; the
    ''' connection is opened and closed within each call, and davSeg keeps the last log view for
    ''' printing.
    ''' </summary>
    Private cnnBDSEG As New SqlConnection
    Private dapSeg As New SqlDataAdapter
    Private dasSeg As New DataSet
    Private davSeg As New DataView
    Private strSeg As String
    ''' <summary>
    ''' True until Load has set both date pickers, so their ValueChanged events raised during Load
    ''' do not each run the query.
    ''' </summary>
    Private bLoad As Boolean = True

    Private Sub frmPdp_ConsultarSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The default range runs from the first day of the current month to today.
        dtpFechaIni.Value = New Date(Today.Year, Today.Month, 1)
        dtpFechaFin.Value = Today
        ' Cleared before the one explicit load, so that any later date change reloads the grid.
        bLoad = False
        Exhibe_grid()

        Dim clase_Resize As New claseResizeForm
        clase_Resize.ResizeForm(Me, mWidht, mHeight)
        mGrd = Me.grdSeg
        clase_Resize.ResizeGrid()
        CenterToScreen()

        Dim clase_LogoSierra As New claseLogoSierra
        clase_LogoSierra.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = clase_LogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = clase_LogoSierra.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dtpFecha_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged, dtpFechaFin.ValueChanged
        If bLoad Then Exit Sub
        Exhibe_grid()
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            ' The range is half-open: it runs from the start of the first day up to, but not
            ' including, midnight after the last day. A log time during the last day therefore
            ' counts, and with both pickers on the same day one full day is listed.
            strSeg = "SELECT SegBitacora_Fec AS aFec, SegBitacora_Usu AS aUsu, SegBitacora_Nom AS aNom, SegBitacora_Tip AS aTip, " & _
                "SegBitacora_Act AS aAct FROM SegBitacora WHERE SegBitacora_Fec >= @Ini AND SegBitacora_Fec < @Fin ORDER BY SegBitacora_Fec"
            dapSeg.SelectCommand = New SqlCommand(strSeg, cnnBDSEG)
            dapSeg.SelectCommand.Parameters.AddWithValue("@Ini", dtpFechaIni.Value.Date)
            dapSeg.SelectCommand.Parameters.AddWithValue("@Fin", dtpFechaFin.Value.Date.AddDays(1))
            dasSeg = New DataSet()
            dapSeg.Fill(dasSeg, "grdSeg")
            davSeg = dasSeg.Tables("grdSeg").DefaultView
            grdSeg.DataSource = davSeg
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSeg.Dispose()
            cnnBDSEG.Close()
        End Try
        ' If the query fails, davSeg still holds the previous view, so the label shows that view's
        ' count.
        lblReg.Text = davSeg.Count.ToString
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        ' The range text uses the current culture's short date format.
        modFechas = "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
        ' The report gets the same view that is bound to the grid, so it prints the rows loaded
        ' for the current range.
        modDataView = davSeg
        Imprime(90, "Reporte: Bitácora de seguridad " & modFechas)
    End Sub

    Private Sub UsuariosToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsuariosToolStripButton.Click
        Dim datUsu As New DataTable
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            dapSeg.SelectCommand = New SqlCommand("SELECT SegUsuarios_Clave AS aUsu, SegUsuarios_Nombre AS aNom FROM SegUsuarios ORDER BY SegUsuarios_Clave", cnnBDSEG)
            ' Fill opens the closed connection itself and closes it again when done.
            dapSeg.Fill(datUsu)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSeg.Dispose()
            cnnBDSEG.Close()
        End Try
        modDataView = datUsu.DefaultView
        Imprime(91, "Reporte: Usuarios.")
    End Sub

    ''' <summary>
    ''' modRep is set before the modal report form opens. After it closes, the printing is logged
    ''' with type R and the given text through Registra_seguridad.
    ''' </summary>
    Private Sub Imprime(ByVal intRep As Integer, ByVal strAct As String)
        Cursor.Current = Cursors.WaitCursor
        modRep = intRep
        Dim frm As New frmPdp_ImpReportes
        frm.ShowDialog()
        frm.Dispose()
        strTipo = "R"
        strActividad = strAct
        Registra_seguridad()
        Cursor.Current = Cursors.Default
    End Sub

End Class
End Namespace
