' frmPdp_ConsultarPlus: the point-of-sale PLU catalogue read from BDPdv (modVecCom position 137 on),
' filtered, picked and printed.
Public Class ConsultarPlusTests
    ''' <summary>
    ''' Set after the first seed so later tests of the class reuse the PdvPlu rows.
    ''' </summary>
    Private Shared blnSembrado As Boolean

    ' Catalogue under 7: super 7, category 73, sub 735, three PLUs; a modifier (73503), a courtesy
    ' (89xxx) and a payment (9xxxx) that the screen leaves out.
    Private Shared Sub Siembra()
        ' Prepara and the settings before the flag check run on every call; the server string
        ' takes its port from NZ_SQL_PORT, or 14330 when that variable is unset.
        Prepara()
        Mid(modVecCom, 137, 1) = "1"
        mSvrPdv = "127.0.0.1," & If(Environment.GetEnvironmentVariable("NZ_SQL_PORT"), "14330")
        modPswSql = "x"
        modStaPluRec = "0"
        modCatPlu = "0"
        modStaRep = 0
        If blnSembrado Then Exit Sub
        blnSembrado = True
        ' Rows with the seeded keys are deleted first, so a rerun starts from the same catalogue.
        Using cnn As New SqlConnection(Cadena("BDPdv"))
            cnn.Open()
            For Each strSql As String In New String() {
                "DELETE PdvPlu WHERE PdvPlu_Cve IN ('7', '73', '735', '73501', '73502', '73503', '73504', '89735', '97350')",
                "INSERT INTO PdvPlu VALUES ('7', 'BEBIDAS', 'BEBIDAS', 0, 0, 0, '0')",
                "INSERT INTO PdvPlu VALUES ('73', 'BARRA', 'BARRA', 0, 0, 0, '0')",
                "INSERT INTO PdvPlu VALUES ('735', 'CAFES DE GRANO', 'CAFES', 0, 0, 0, '0')",
                "INSERT INTO PdvPlu VALUES ('73501', 'CAFE AMERICANO', 'AMERICANO', 25, 28, 30, '0')",
                "INSERT INTO PdvPlu VALUES ('73502', 'CAFE CAPUCHINO', 'CAPUCHINO', 35, 38, 40, '0')",
                "INSERT INTO PdvPlu VALUES ('73503', 'EXTRA LECHE', 'EXT LECHE', 5, 5, 5, '1')",
                "INSERT INTO PdvPlu VALUES ('73504', 'TE VERDE', 'TE VERDE', 20, 22, 24, '0')",
                "INSERT INTO PdvPlu VALUES ('89735', 'CAFE CORTESIA', 'CORTESIA', 0, 0, 0, '0')",
                "INSERT INTO PdvPlu VALUES ('97350', 'PAGO CAFE', 'PAGO', 0, 0, 0, '0')"}
                Call New SqlCommand(strSql, cnn).ExecuteNonQuery()
            Next
        End Using
    End Sub

    ' Opens the screen and narrows it to the 7 catalogue as a user types the PLU range.
    Private Shared Function Abre() As frmPdp_ConsultarPlus
        Dim frm As New frmPdp_ConsultarPlus
        Assert.Empty(Responde(Sub() frm.Show()))
        ' The range is typed after Show, so the form's own text handlers refilter as they would
        ' for a user; this range keeps all seeded keys that start with 7.
        frm.ctxtPluIni.Text = "7"
        frm.ctxtPluFin.Text = "79999"
        Return frm
    End Function

    Private Shared Function Plus(ByVal frm As frmPdp_ConsultarPlus) As List(Of String)
        ' Keys are trimmed before comparing, and the list keeps the view's order, so an index in
        ' it is a grid row index.
        Return CType(frm.grdIns.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) CStr(r("aPlu")).Trim).ToList()
    End Function

    <Fact>
    Public Sub Browsing_shows_the_sale_plus_with_counts_per_level()
        Siembra()
        Dim frm = Abre()
        Try
            ' Modifier 73503 is absent though inside the range; the counts split the six rows into
            ' one super (7), one category (73), one sub (735) and three PLUs.
            Assert.Equal(New String() {"7", "73", "735", "73501", "73502", "73504"}, Plus(frm))
            Assert.Equal("6", frm.lblReg.Text)
            Assert.Equal("6", frm.lblTot.Text)
            Assert.Equal("1", frm.lblSup.Text)
            Assert.Equal("1", frm.lblCat.Text)
            Assert.Equal("1", frm.lblSub.Text)
            Assert.Equal("3", frm.lblPlu.Text)
            Dim dav = CType(frm.grdIns.DataSource, DataView)
            ' dav(4) is 73502 in the listed order; aPr1 is the first of its three prices, 35.
            Assert.Equal(35D, CDec(dav(4)("aPr1")))
            Assert.Equal("CAFE CAPUCHINO", CStr(dav(4)("aNom")))
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Filtering_by_name_or_by_levels_only_narrows_the_list()
        Siembra()
        Dim frm = Abre()
        Try
            frm.txtNombre.Text = "CAFE"
            ' The name filter keeps 735 for CAFES DE GRANO but drops 7 and 73, whose names lack
            ' the text; lblPlu counts only 73501 and 73502.
            Assert.Equal(New String() {"735", "73501", "73502"}, Plus(frm))
            Assert.Equal("2", frm.lblPlu.Text)
            frm.txtNombre.Text = "CAFEZ"        ' matches nothing
            Assert.Equal("0", frm.lblReg.Text)
            frm.txtNombre.Text = ""
            ' After an empty result and a cleared filter, the grid again draws every row its view
            ' holds.
            Assert.Equal(Plus(frm).Count, frm.grdIns.VisibleRowCount)
            frm.rad2.Checked = True         ' no modifiers: this source has left them out already
            Assert.Equal(New String() {"7", "73", "735", "73501", "73502", "73504"}, Plus(frm))
            frm.rad1.Checked = True
            frm.radC1.Checked = True        ' levels only
            Assert.Equal(New String() {"7", "73", "735"}, Plus(frm))
            ' radC1 keeps the level rows only, so the PLU count drops to 0.
            Assert.Equal("0", frm.lblPlu.Text)
            ' The new button resets the options to radC2 and the range start to 1, not to the
            ' range Abre typed.
            frm.NuevoToolStripButton1.PerformClick()
            Assert.True(frm.radC2.Checked)
            Assert.Equal("1", frm.ctxtPluIni.Text.Trim)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Double_clicking_a_plu_returns_its_code_and_name()
        Siembra()
        ' Starts as X so the assertions prove the double-click wrote it; modClaveNom receives the
        ' full name.
        modClaveIns = "X"
        Dim frm = Abre()
        Try
            frm.txtNombre.Text = "CAFEZ"        ' matches nothing, then cleared
            frm.txtNombre.Text = ""
            frm.grdIns.CurrentRowIndex = Plus(frm).IndexOf("73502")
            Evento(frm.grdIns, "OnDoubleClick")
            Assert.Equal("73502", modClaveIns)
            Assert.Equal("CAFE CAPUCHINO", modClaveNom)
            Assert.False(frm.Visible)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Printing_shows_cyrPlus_with_the_listed_plus_and_level_counts()
        Siembra()
        Dim frm = Abre()
        Try
            frm.txtNombre.Text = "CAFE"
            Dim strTexto As String = ""
            Dim tabla As DataTable = Nothing
            Responde(Sub() frm.ImprimirToolStripButton.PerformClick(),
                     Sub(f)
                         Dim rep = CType(f, frmPdp_ImpReportes)
                         strTexto = rep.CrystalReportViewer1.Controls.OfType(Of TextBox)().First().Text
                         tabla = CType(rep.CrystalReportViewer1.Controls.OfType(Of DataGridView)().First().DataSource, DataTable)
                         f.Close()
                     End Sub)
            Assert.Contains("cyrPlus", strTexto)
            Assert.Contains("NombreEmpresa: COCINA CENTRAL", strTexto)
            ' The report counts come from the filtered list, 735 plus two PLUs, not from the whole
            ' catalogue.
            Assert.Contains("Sup: 0", strTexto)
            Assert.Contains("Cat: 0", strTexto)
            Assert.Contains("Sub: 1", strTexto)
            Assert.Contains("Plu: 2", strTexto)
            Assert.Equal(New String() {"735", "73501", "73502"}, tabla.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("aPlu"))).ToArray())
            ' Rows(1) is 73501 at its first price, 25.
            Assert.Equal(25D, CDec(tabla.Rows(1)("aPr1")))
        Finally
            frm.Dispose()
        End Try
        ' In LIKE the _ matches any single character, so the accented letter in the logged text
        ' needs no exact spelling.
        Assert.Equal(1, Consulta("SELECT * FROM SegBitacora WHERE SegBitacora_Act LIKE 'Reporte: Cat_logo de plus.'", modstrCnnBDSEG).Rows.Count)
    End Sub
End Class
