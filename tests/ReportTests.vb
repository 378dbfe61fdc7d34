' frmPdp_ImpReportes as a calling screen opens it: modRep, modDataView and what the case reads are
' set in Module1, the form is shown under Xvfb, and its viewer is read back: the TextBox holds the
' report's name and parameters, the DataGridView the rows.
Public Class ReportTests
    ''' <summary>
    ''' Builds a fresh three-row table on every call, so each test gets its own view and a RowFilter
    ''' set in one test never carries into another; the Importe values 10.5, 20 and 30 fall on both
    ''' sides of the 15 used below.
    ''' </summary>
    Private Shared Function Vista() As DataView
        Dim tabla As New DataTable("Datos")
        tabla.Columns.Add("Clave", GetType(String))
        tabla.Columns.Add("Nombre", GetType(String))
        tabla.Columns.Add("Importe", GetType(Decimal))
        tabla.Rows.Add("01", "CARNES", 10.5D)
        tabla.Rows.Add("02", "LACTEOS", 20D)
        tabla.Rows.Add("03", "ABARROTES", 30D)
        Return New DataView(tabla)
    End Function

    ''' <summary>
    ''' Scans only the viewer's direct child controls and returns the text of the first TextBox
    ''' found, or Nothing when the viewer holds none.
    ''' </summary>
    Private Shared Function Texto(ByVal frm As frmPdp_ImpReportes) As String
        For Each ctl As Control In frm.CrystalReportViewer1.Controls
            If TypeOf ctl Is TextBox Then Return ctl.Text
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Does the same scan as Texto but for the first DataGridView; a Nothing result makes the
    ''' callers fail on DataSource or Rows rather than on an assert.
    ''' </summary>
    Private Shared Function Rejilla(ByVal frm As frmPdp_ImpReportes) As DataGridView
        For Each ctl As Control In frm.CrystalReportViewer1.Controls
            If TypeOf ctl Is DataGridView Then Return CType(ctl, DataGridView)
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub Catalogue_1_shows_its_rows_and_company()
        ' The module fields are read when the form loads, so all of them are set before Show.
        modRep = 1
        modDataView = Vista()
        modNombreEmpresa = "COCINA CENTRAL"
        Dim frm As New frmPdp_ImpReportes
        Try
            frm.Show()
            Assert.Contains("cyrGrupos.rpt", Texto(frm))
            Assert.Contains("NombreEmpresa: COCINA CENTRAL", Texto(frm))
            Dim grd As DataGridView = Rejilla(frm)
            ' The grid is bound to a DataTable and not to the DataView that was passed in, so this
            ' cast would throw if the form bound the view directly.
            Assert.Equal(3, CType(grd.DataSource, DataTable).Rows.Count)
            Assert.Equal(3, grd.Rows.Count)
            Assert.Equal("LACTEOS", grd.Rows(1).Cells("Nombre").Value)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Recipes_6_show_their_parameters_and_only_the_visible_rows()
        modRep = 6
        modDataView = Vista()
        ' Keeps rows 02 (20) and 03 (30) and hides 01 (10.5); the two-row table checked below
        ' shows that the form copies only the rows the filter lets through.
        modDataView.RowFilter = "Importe > 15"
        modNombreEmpresa = "COCINA CENTRAL"
        modTit = "PRECIOS DE VENTA"
        modGpoSel = "TODOS"
        modMarTip = "1"
        Dim frm As New frmPdp_ImpReportes
        Try
            frm.Show()
            Dim strTexto As String = Texto(frm)
            Assert.Contains("cyrRecetasPreVta.rpt", strTexto)
            Assert.Contains("Titulo: PRECIOS DE VENTA", strTexto)
            Assert.Contains("GpoSel: TODOS", strTexto)
            Assert.Contains("MarTip: 1", strTexto)
            Dim tabla As DataTable = CType(Rejilla(frm).DataSource, DataTable)
            Assert.Equal(2, tabla.Rows.Count)
            Assert.Equal("02", tabla.Rows(0)("Clave"))
            Assert.Equal("03", tabla.Rows(1)("Clave"))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Recipe_34_names_the_layout_it_loads()
        modRep = 34
        modDataView = Vista()
        modNombreEmpresa = "COCINA CENTRAL"
        ' With modExh at 1 the report is previewed in the viewer; the next test sets it to 0 to
        ' print instead.
        modVecRep = "213"
        modExh = 1
        Dim frm As New frmPdp_ImpReportes
        Try
            frm.Show()
            Assert.Contains("RecetaCP2.rpt", Texto(frm))
            Assert.Contains("NombreEmpresa: COCINA CENTRAL", Texto(frm))
            Assert.Equal(3, Rejilla(frm).Rows.Count)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Recipe_34_without_preview_prints_and_closes()
        Dim strArchivo As String = IO.Path.Combine(IO.Path.GetTempPath(), "NormeZa-print.txt")
        ' Removes output from an earlier run so the reads below see only what this run printed;
        ' File.Delete does not throw when the file is absent.
        IO.File.Delete(strArchivo)
        modRep = 34
        modDataView = Vista()
        modNombreEmpresa = "COCINA IMPRESA"
        modVecRep = "213"
        modExh = 0
        Dim frm As New frmPdp_ImpReportes
        Try
            ' ShowDialog blocks until the form closes itself after printing, and the empty result
            ' from Responde means no message box came up along the way.
            Assert.Empty(Responde(Sub() frm.ShowDialog()))
            Dim strImpreso As String = IO.File.ReadAllText(strArchivo)
            Assert.Contains("RecetaCP2.rpt", strImpreso)
            Assert.Contains("NombreEmpresa: COCINA IMPRESA", strImpreso)
            ' Printed rows put a tab between their columns, so row 02 appears as its key, a tab
            ' and its name.
            Assert.Contains("02" & vbTab & "LACTEOS", strImpreso)
            Assert.False(frm.Visible)
        Finally
            frm.Dispose()
        End Try
    End Sub
End Class
