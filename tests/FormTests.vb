' Each form that is in the build is constructed under Xvfb and found with its controls.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Forms are only constructed here, never shown, so their Load handlers do not run, and neither
''' does whatever those read from Module1 or the databases; the one exception is the MaxImg test,
''' which calls Show. The assembly attribute above runs test classes one at a time, and the shared
''' Module1 fields need that.
''' </summary>
Public Class FormTests
    ''' <summary>
    ''' Each name must match exactly one control anywhere in the form's tree, because Find with True
    ''' searches nested containers too; zero or two matches fail with the name and the form. The
    ''' form is disposed in Finally, so a failed assertion still releases it before the next check.
    ''' </summary>
    Private Shared Sub Construye(ByVal frm As Form, ByVal ParamArray strControles() As String)
        Try
            For Each strNombre As String In strControles
                Assert.True(frm.Controls.Find(strNombre, True).Length = 1, strNombre & " not found in " & frm.Name)
            Next
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Forms_in_the_build_construct_with_their_controls()
        ' Only Controls are searched, so the strips themselves are named (MenuStrip1, ToolStrip1)
        ' but never their items; each line builds a new form and disposes it before the next.
        Construye(New frmPdp_Fin, "PicJalsanix", "PicLogo", "Label3")
        Construye(New frmPdp_MsgConecSql, "lblStatus")
        Construye(New frmPdp_Recetario, "txtNombre", "grdIns", "txtIns")
        Construye(New frmPdp_TablaRef, "grdRef", "grdRec", "grdAlm")
        Construye(New frmPdp_ConsultarProgProd, "grdDoc", "grdCdx", "txtFactura")
        Construye(New frmPdp_ConsultarAnalProgProd, "grdDoc", "grdCdx", "txtFactura")
        Construye(New frmPdp_ManBorProgProd, "grdCdx", "txtFac")
        Construye(New frmPdp_ConsultarPlus, "grdIns")
        Construye(New frmPdp_ImpReportes, "CrystalReportViewer1")
        Construye(New frmPdp_Acceso, "txtClave", "txtPassword", "btnAceptar")
        Construye(New frmPdp_AnoOperacion, "cboAno", "btnAceptar")
        Construye(New frmPdp_Splash, "lblVer")
        Construye(New frmPdp_AcercaDe, "lblVersion", "lblEmpresa", "lblCnx")
        Construye(New frmPdp_CerrarSesion, "btnSi", "btnNo")
        Construye(New frmPdp_ConsultarSeguridad, "grdSeg", "dtpFechaIni", "dtpFechaFin")
        Construye(New frmPdp_BorrarSeguridad, "dtpFecha")
        Construye(New frmPdp_AltaAlmacen, "grdCat", "txtNombre", "txtOpeAlm_Clave", "txtOpeAlm_Cta")
        Construye(New frmPdp_ConsultaAlmacen, "grdCat", "txtNombre", "lblReg")
        Construye(New frmPdp_AltaGrupo, "grdCat", "txtOpeGpo_Des")
        Construye(New frmPdp_ConsultaGrupos, "grdCat")
        Construye(New frmPdp_AltaSel2, "grdCat", "txtOpeSel_Des")
        Construye(New frmPdp_ConsultaSelecciones, "grdCat")
        Construye(New frmPdp_AltaIva, "grdCat", "txtOpeIva_Tasa")
        Construye(New frmPdp_ConsultarIvas, "grdCat")
        Construye(New frmPdp_AltaIeps, "grdCat", "txtOpeIesp_Tasa")
        Construye(New frmPdp_ConsultarIeps, "grdCat")
        Construye(New frmPdp_AltaClientes, "grdCat", "txtOpeCli_Nom", "txtOpeCli_Dom")
        Construye(New frmPdp_ConsultaClientes, "grdCat")
        Construye(New frmPdp_CuantificarProgProd, "grdDoc", "grdCdx", "grdInsC", "txtAlm")
        Construye(New frmPdp_ManRegCdx, "grdDoc", "grdInsC", "txtAld")
        Construye(New frmPdp_ConsultarDocs, "grdDoc", "grdCdx", "txtFactura")
        Construye(New frmPdp_ConsultarRecetas, "grdIns", "txtNombre", "txtIns")
        Construye(New frmPdp_ConsultarBasicos, "grdIns", "txtNombre", "cmbAnaRes")
        Construye(New frmPdp_AltaInsMp, "txtIns", "txtDes", "grdSel2", "picIns")
        Construye(New frmPdp_AltaInsMo, "txtIns", "txtDes", "grdSel", "picIns")
        Construye(New frmPdp_AltaInsEq, "txtIns", "txtDes", "grdSel", "picIns")
        Construye(New frmPdp_AltaReceta, "txtRec", "grdCdx", "grdSel")
        Construye(New frmPdp_AltaBas, "txtBas", "grdCdx", "grdSel")
        Construye(New frmPdp_ConsultarPlusRec, "grdIns", "txtNombre")
        Construye(New frmPdp_AltProgProd, "grdCdx", "txtCli", "txtRec")
        Construye(New frmPdp_ManModProgProd, "grdCdx", "txtFac", "txtCli")
        Construye(New frmPdp_MenuPrincipal, "MenuStrip1", "ToolStrip1", "lblNomMes")
        Construye(New frmPdp_ConsultaInsumos, "txtNombre", "grdIns")
        Construye(New frmPdp_ConsultarAgrupaciones, "txtNombre", "grdAgr", "grdRec")
        Construye(New frmPdp_AltaAgrupaciones, "txtAgr", "txtRec", "txtCan", "grdRag")
        Construye(New frmPdp_AsignarSel, "lblIns", "grdSel")
        Construye(New frmPdp_ManPeriodo, "txtMes", "lblNomMes")
        Construye(New frmPdp_ManParametros, "txtAlmVta", "txtTca", "lblMsgBD")
    End Sub

    <Fact>
    Public Sub MaxImg_shows_the_chosen_image()
        ' MaxImg takes its picture and its title text from Module1 fields, not from arguments, so
        ' both are set before the form is built; an eight by eight blank bitmap is enough.
        modImagen = New Bitmap(8, 8)
        modstrImagen = "Pastel"
        Dim frm As New frmPdp_MaxImg
        Try
            ' After Show the PictureBox must hold the very same Bitmap object (Assert.Same, not an
            ' equal copy), and the window title must contain the chosen name.
            frm.Show()
            Assert.Same(modImagen, frm.picImg.Image)
            Assert.Contains("Pastel", frm.Text)
        Finally
            frm.Dispose()
        End Try
    End Sub
End Class
