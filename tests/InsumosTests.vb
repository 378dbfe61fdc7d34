' The input screens: raw material (frmPdp_AltaInsMp, type 1), labour (frmPdp_AltaInsMo, type 2) and
' equipment (frmPdp_AltaInsEq, type 3), as the recipe and basic screens open them.
Public Class InsumosTests
    Private Shared Sub Siembra()
        Prepara()
        modPathInsumos = IO.Path.Combine(IO.Path.GetTempPath(), "nz-insumos")
        IO.Directory.CreateDirectory(modPathInsumos)
        For Each strImg As String In {"jitomate.jpg", "cebolla.jpg"}
            Using bmp As New Bitmap(40, 30)
                bmp.Save(IO.Path.Combine(modPathInsumos, strImg), Imaging.ImageFormat.Jpeg)
            End Using
        Next
        Ejecuta("DELETE OpeGpo WHERE OpeGpo_Clave IN ('101', '102')")
        Ejecuta("INSERT INTO OpeGpo VALUES ('101', 'VERDURAS')")
        Ejecuta("INSERT INTO OpeGpo VALUES ('102', 'SERVICIOS')")
        Ejecuta("DELETE OpeSel WHERE OpeSel_Clave IN ('002', '003')")
        Ejecuta("INSERT INTO OpeSel VALUES ('002', 'ORGANICO')")
        Ejecuta("INSERT INTO OpeSel VALUES ('003', 'LOCAL')")
        Ejecuta("DELETE OpeIesp WHERE OpeIesp_Cve = '08'")
        Ejecuta("INSERT INTO OpeIesp VALUES ('08', 8)")
    End Sub

    Private Shared Function Abre(Of T As {Form, New})() As T
        Dim frm As New T
        Assert.Empty(Responde(Sub() frm.Show()))
        Return frm
    End Function

    Private Shared Function Ins(ByVal strCve As String) As DataRow
        Dim tabla = Consulta("SELECT * FROM OpeIns WHERE OpeIns_Cve = '" & strCve & "'")
        Return If(tabla.Rows.Count = 0, Nothing, tabla.Rows(0))
    End Function

    Private Shared Function Cuenta(ByVal strSql As String) As Integer
        Return CInt(Consulta(strSql).Rows(0)(0))
    End Function

    Private Shared Function Bitacora(ByVal strCve As String) As DataTable
        Return Consulta("SELECT * FROM SegBitacora WHERE SegBitacora_Act LIKE '%" & strCve & "%' ORDER BY SegBitacora_Fec", modstrCnnBDSEG)
    End Function

    Private Shared Sub Tecla(ByVal ctl As Control, ByVal k As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {New KeyEventArgs(k)})
    End Sub

    <Fact>
    Public Sub A_new_raw_material_is_saved_with_its_period_rows_and_logged()
        Siembra()
        Dim frm = Abre(Of frmPdp_AltaInsMp)()
        Try
            frm.txtIns.Text = "00101"
            Assert.False(frm.txtIns.Enabled)
            frm.cmbTip.SelectedIndex = 2
            frm.txtDes.Text = "JITOMATE BOLA"
            frm.txtUco.Text = "CAJA"
            frm.txtUan.Text = "KG"
            frm.txtPco.Text = "240"
            frm.txtFco.Text = "20"
            frm.txtIva.Text = "1"
            frm.txtIesp.Text = "8"
            Tecla(frm.txtIesp, Keys.Enter)
            Assert.Equal("8.00", frm.lblIesp.Text)
            frm.txtGpo.Text = "101"
            frm.txtUpc.Text = "7501000000101"
            frm.CheckBox2.Checked = True
            frm.cmbIns.SelectedItem = "jitomate.jpg"
            Assert.Equal(2, frm.cmbIns.Items.Count)
            Assert.NotNull(frm.picIns.Image)
            Assert.Empty(Responde(Sub() frm.GuardarToolStripButton.PerformClick()))
            Assert.True(frm.txtIns.Enabled)
        Finally
            frm.Dispose()
        End Try
        Dim row = Ins("100101")
        Assert.Equal("JITOMATE BOLA", CStr(row("OpeIns_Des")).Trim)
        Assert.Equal("CAJA", CStr(row("OpeIns_Uco")).Trim)
        Assert.Equal("KG", CStr(row("OpeIns_Uan")).Trim)
        Assert.Equal(240D, CDec(row("OpeIns_Pco")))
        Assert.Equal(12D, CDec(row("OpeIns_Pan")))
        Assert.Equal(20D, CDec(row("OpeIns_Fco")))
        Assert.Equal("2", CStr(row("OpeIns_Tip")))
        Assert.Equal("jitomate.jpg", CStr(row("OpeIns_Img")).Trim)
        Assert.Equal("7501000000101", CStr(row("OpeIns_Upc")))
        Assert.Equal("101", CStr(row("OpeIns_Gpo")))
        Assert.Equal("01" & StrDup(98, "0"), CStr(row("OpeIns_Sel")))
        Assert.Equal("1", CStr(row("OpeIns_Iva")))
        Assert.Equal("08", CStr(row("OpeIns_Iesp")))
        Assert.Equal(100, Cuenta("SELECT COUNT(*) FROM OpeIfi WHERE OpeIfi_Ins = '100101'"))
        Assert.Equal(100, Cuenta("SELECT COUNT(*) FROM OpeCif WHERE OpeCif_Ins = '100101'"))
        Dim log = Bitacora("100101")
        Assert.Equal("A", log.Rows(0)("SegBitacora_Tip"))
        Assert.Contains("Insumo materia prima", CStr(log.Rows(0)("SegBitacora_Act")))
    End Sub
End Class
