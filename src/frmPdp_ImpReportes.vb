' Shows or prints one Crystal Reports document chosen through shared values that are set before
' the form opens. modRep picks the report, inner selectors such as mRei, mTipRep, mintTipRep and
' mRep pick a variant, and modDataView supplies the rows. On Load the form finds the Program Files
' folder, resets modForRep and calls ExhibeReporte. ExhibeReporte copies the view's rows into
' datTabla, binds them to the chosen report, fills its named parameters and hands it to
' CrystalReportViewer1. Some branches read their layout from a .rpt file on disk instead of a
' compiled report class, and several can print straight to the printer and close the form instead
' of showing the report.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports System.Data.OleDb
Namespace NormeZa
''' <summary>
''' The form has a single viewer, CrystalReportViewer1, whose ReportSource is decided during Load.
''' The report choice, the rows and every parameter value are read from shared members inside
''' ExhibeReporte, so the caller must assign them before the form is shown; changing them afterwards
''' has no effect until the form is opened again.
''' </summary>
Public Class frmPdp_ImpReportes
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Each field cyrReporteN is bound only in Case N of ExhibeReporte; for example cyrReporte44
    ''' serves modRep = 44. All of them are built whenever the form is constructed, whichever case
    ''' runs. Variants picked by an inner Select are instead declared locally inside their branch,
    ''' so they are created only when that branch is taken.
    ''' </summary>
    Dim cyrReporte1 As New cyrGrupos
    Dim cyrReporte6 As New cyrRecetasPreVta
    Dim cyrReporte7 As New cyrInsumosSolPre
    ''' <summary>
    ''' cyrReporte8, cyrReporte10, cyrReporte34 and cyrReporte35 are plain ReportDocument objects
    ''' with no layout of their own. Their layout and parameter definitions come from the .rpt file
    ''' that Load reads at run time, so Load must come before SetDataSource and SetParameterValue on
    ''' them.
    ''' </summary>
    Dim cyrReporte8 As New ReportDocument
    Dim cyrReporte9 As New cyrAlmacen
    Dim cyrReporte10 As New ReportDocument
    Dim cyrReporte11 As New cyrCuantIns
    Dim cyrReporte12 As New cyrRecetasCtoDirecto
    Dim cyrReporte13 As New cyrCuantInsUniCom
    Dim cyrReporte14 As New cyrFacPorDoc
    Dim cyrReporte15 As New cyrCuantInsUniComAju
    Dim cyrReporte16 As New cyrProgProdAna
    Dim cyrReporte20 As New cyrRecetasCtoDirecto2
    Dim cyrReporte25 As New cyrAgentes
    Dim cyrReporte23 As New cyrRecetasPreVta2
    Dim cyrReporte28 As New cyrGruposIns
    Dim cyrReporte33 As New cyrInsumosSolPre2
    Dim cyrReporte34 As New ReportDocument
    Dim cyrReporte35 As New ReportDocument
    Dim cyrReporte40 As New cyrInsumos2
    Dim cyrReporte41 As New cyrCuentas3
    Dim cyrReporte44 As New cyrPlus
    Dim cyrReporte48 As New cyrClientes
    Dim cyrReporte49 As New cyrClientes2
    Dim cyrReporte50 As New cyrZonas
    Dim cyrReporte60 As New cyrBancosSat
    Dim cyrReporte90 As New cyrRepSeguridad
    Dim cyrReporte91 As New cyrRepUsuarios
    Dim cyrReporte94 As New cyrDocP
    Dim cyrReporte95 As New cyrDocG

    ''' <summary>
    ''' davCdx is the only input of Convierte_DataView_en_Tabla. Each branch that converts assigns
    ''' it from modDataView just before the call, so the converter never reads rows left over from
    ''' an earlier report.
    ''' </summary>
    Dim davCdx As New DataView
    ''' <summary>
    ''' datTabla is the table bound to the report. It is replaced, not cleared, by every conversion
    ''' or ToTable call, so its columns always match the current view's source table.
    ''' </summary>
    Dim datTabla As New DataTable, datTabla2 As New DataTable
    Dim datTabla3 As New DataTable
    ''' <summary>
    ''' intI is the loop index of Convierte_DataView_en_Tabla, kept at class level rather than
    ''' inside the method.
    ''' </summary>
    Dim intI As Integer
    ''' <summary>
    ''' strPF receives the Program Files folder in Load. strFactura and strRep receive full .rpt
    ''' paths built from it in Cases 8, 10, 34 and 35.
    ''' </summary>
    Dim strMon As String, strFactura As String, strPF As String
    ''' <summary>
    ''' Each folder fragment starts with a backslash, so plain concatenation after strPF gives a
    ''' well-formed path. For example, in Case 10 with modForPdp = "2" the path is strPF &amp;
    ''' strDirSie &amp; strDirPdp &amp; "\ProgProd2.rpt".
    ''' </summary>
    Dim strDirSie As String = "\Sistemas SIERRA"
    Dim strDirPdp As String = "\Programación de Producción\Reps"
    ''' <summary>
    ''' strDirPru is the folder for the layouts of Cases 34 and 35, while strDirPdp serves Cases 8
    ''' and 10; both sit under strPF &amp; strDirSie.
    ''' </summary>
    Dim strDirPru As String = "\Costos\Reps", strRep As String
    Dim NumRep As String
    Dim strReporte As String

#Region " Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' In VB the field initializers above run right after MyBase.New(), so every report object
    ''' already exists before InitializeComponent creates the controls, the viewer among them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#End Region


    ''' <summary>
    ''' Runs once per opening of the form and does all its work there: it finds the base folder,
    ''' builds and binds the report, then sizes, centers and decorates the window. The wait cursor
    ''' spans the report preparation, which is usually the slowest step.
    ''' </summary>
    Private Sub frmCnt_ImpReportes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' processor_architecture reports the architecture of the running process. An AMD64 process
        ' reads ProgramFiles(x86) explicitly; any other process reads ProgramFiles. On 64-bit
        ' Windows a 32-bit process already sees ProgramFiles as the x86 folder, so both branches
        ' land on the same folder there, and the .rpt paths are built from it.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        Cursor.Current = Cursors.WaitCursor()

        ' modForRep is reset to "0" right before the report is built. As a result, Cases 34 and 35
        ' compute Mid(modVecRep, CInt("0") + 1, 1), the first character of modVecRep. For example,
        ' if modVecRep starts with "3", Case 34 loads RecetaCP3.rpt.
        modForRep = "0"

        ' The print-only branches call Me.Close() inside ExhibeReporte. The close does not
        ' interrupt this handler, so the cursor reset, resize, centering and icon steps below
        ' still run after ExhibeReporte returns.
        ExhibeReporte()

        Cursor.Current = Cursors.Default()
        ' claseResizeForm adjusts the form using the shared mWidht and mHeight values. Centering
        ' comes after it so that the window is centered at its final size, not at its designed
        ' size.
        Dim clase_form As New claseResizeForm
        clase_form.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        ' claseLog first prepares its logo and then supplies the icon. The assignment sits in a
        ' Try with an empty Catch, so if no icon can be supplied the form keeps its default icon
        ' and loading carries on without a message.
        Dim claseLog As New claseLogoSierra
        claseLog.clase_ExhibeLogo()
        Try
            Me.Icon = claseLog.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmCnt_ImpReportes_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

    ''' <summary>
    ''' Every branch follows the same order. It fills datTabla, binds it with SetDataSource, sets
    ''' parameters by name, assigns the report to the viewer, and calls Zoom(1), which in the
    ''' Crystal viewer fits the page width. Errors inside a branch are caught there and shown in a
    ''' message box, leaving the viewer blank. A modRep value with no matching Case, or an inner
    ''' selector with no match, also leaves the viewer blank, and no message is shown.
    ''' </summary>
    Private Sub ExhibeReporte()
        ' The cursor is set again here so that the wait cursor also shows whenever this method
        ' runs, and it is restored at the end of the method even after a caught error.
        Cursor.Current = Cursors.WaitCursor()
        Select Case modRep
            Case 1 ' cyrGrupos
                Try
                    ' Going through davCdx copies only the rows the view exposes, in its current
                    ' order. A RowFilter or Sort applied to modDataView by the caller therefore
                    ' decides which rows the report prints and in what sequence.
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte1.SetDataSource(datTabla)

                    cyrReporte1.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte1
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    ' Inside a Catch block the VB Err object mirrors the caught exception, so
                    ' Err.Number and Err.Description describe Ex. Some other branches display
                    ' Ex.Message directly instead.
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 2 ' cyrSelecciones
                ' The variant is chosen by mRei: 0 builds cyrSelecciones and 1 builds cyrCec. Any
                ' other value assigns no report. Both variants receive only NombreEmpresa.
                Select Case mRei
                    Case 0 'Reporte de Kardex
                        Dim cyrReporte As New cyrSelecciones
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte
                            CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1 'Reporte de Facturación
                        Dim cyrReporte As New cyrCec
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte
                            CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select

            Case 3
                ' The variant is chosen by mTipRep: 0 builds cyrGpoIng and 1 builds cyrInsumos.
                ' Variant 1 also passes Tipo, Grupo and NombreGrupo from modTip2, modGrupo and
                ' modNombreGrupo.
                Select Case mTipRep
                    Case 0
                        Dim cyrReporte As New cyrGpoIng
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte
                            CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        Dim cyrReporte As New cyrInsumos
                        Try
                            ' ToTable on the view gives a new table holding the rows the view
                            ' exposes, in view order, just as the converter does. It leaves davCdx
                            ' as it was.
                            datTabla = modDataView.ToTable
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte.SetParameterValue("Tipo", modTip2)
                            cyrReporte.SetParameterValue("Grupo", modGrupo)
                            cyrReporte.SetParameterValue("NombreGrupo", modNombreGrupo)
                            CrystalReportViewer1.ReportSource = cyrReporte
                            CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            ' This branch shows the exception's own message, without the Err
                            ' number prefix used in most other branches.
                            MessageBox.Show(Ex.Message.ToString, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select

            Case 4
                ' Case 4 reads mintTipRep, a different member from the mTipRep read by Cases 3 and
                ' 62. The caller must set the selector that this particular case reads: 0 builds
                ' cyrGpoCom, 1 builds cyrIesp and 2 builds cyrIvas.
                Select Case mintTipRep
                    Case 0
                        Dim cyrReporte As New cyrGpoCom
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte
                            CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        Dim cyrReporte As New cyrIesp
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 2
                        Dim cyrReporte As New cyrIvas
                        Try
                            ' Variant 2 builds its table with ToTable instead of the converter;
                            ' the rows and their order are the same as the view's.
                            datTabla = modDataView.ToTable
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte
                            CrystalReportViewer1.Zoom(1)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            Case 5
                ' The variant is chosen by mRep. Only variant 0 replaces the window caption;
                ' variants 1 and 2 keep the caption the form already had. All three variants pass
                ' only NombreEmpresa.
                Select Case mRep
                    Case 0
                        Me.Text = "Sistema de Ordenes de Compra - Imprimir catálogo de ciudades"
                        Dim cyrReporte As New cyrCiudades
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte
                            CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        Dim cyrReporte As New cyrCatSat
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte
                            CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 2
                        Dim cyrReporte As New cyrCatMon
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            CrystalReportViewer1.ReportSource = cyrReporte
                            CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select
            ' Cases 6, 12, 20 and 23 pass the same parameter set: Titulo, GpoSel and MarTip, taken
            ' from modTit, modGpoSel and modMarTip. A layout change to any of them must keep those
            ' three parameter names.
            Case 6
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte6.SetDataSource(datTabla)

                    cyrReporte6.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte6.SetParameterValue("Titulo", modTit)
                    cyrReporte6.SetParameterValue("GpoSel", modGpoSel)
                    cyrReporte6.SetParameterValue("MarTip", modMarTip)
                    CrystalReportViewer1.ReportSource = cyrReporte6
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Cases 7, 33 and 40 pass Tipo, Grupo and NombreGrupo, like variant 1 of Case 3.
            Case 7
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte7.SetDataSource(datTabla)

                    cyrReporte7.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte7.SetParameterValue("Tipo", modTip2)
                    cyrReporte7.SetParameterValue("Grupo", modGrupo)
                    cyrReporte7.SetParameterValue("NombreGrupo", modNombreGrupo)
                    CrystalReportViewer1.ReportSource = cyrReporte7
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 8 reads its layout from disk. The file name is "ProgProdAna" followed by
            ' modForPdp, so modForPdp = "1" loads ProgProdAna1.rpt from the strDirPdp folder. If
            ' the file is missing, Load throws, the Catch shows the message, and no report reaches
            ' the viewer.
            Case 8
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    strFactura = strPF & strDirSie & strDirPdp & "\ProgProdAna" & modForPdp & ".rpt"
                    cyrReporte8.Load(strFactura)

                    cyrReporte8.SetDataSource(datTabla)

                    ' The parameters set here must all exist in the loaded layout. A name the
                    ' layout lacks makes the call fail, and the rest of the branch is skipped into
                    ' the Catch.
                    cyrReporte8.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte8.SetParameterValue("Moneda", modMoneda)
                    cyrReporte8.SetParameterValue("Iva", modDecIva)
                    cyrReporte8.SetParameterValue("Piva", modDecPorIva)
                    cyrReporte8.SetParameterValue("ImporteTexto", modImptxt)
                    cyrReporte8.SetParameterValue("Reimpresion", modStaRei)
                    cyrReporte8.SetParameterValue("Mensaje", modMensaje2)
                    cyrReporte8.SetParameterValue("LugarExp", modLugExp)
                    ' Costo and Porc come from modCto and modPor. Case 8 sets these two
                    ' parameters; Case 10 otherwise passes the same list.
                    cyrReporte8.SetParameterValue("Costo", modCto)
                    cyrReporte8.SetParameterValue("Porc", modPor)
                    CrystalReportViewer1.ReportSource = cyrReporte8
                    CrystalReportViewer1.Zoom(1)

                    ' Mid is 1-based, so this reads the 29th character of modVecFac. A "1" keeps
                    ' the report on screen. Any other character, or none at all when modVecFac is
                    ' shorter than 29 characters, sends the report to the printer instead.
                    If Mid(modVecFac, 29, 1) = "1" Then
                        CrystalReportViewer1.ReportSource = cyrReporte8
                        CrystalReportViewer1.Zoom(1)
                    Else
                        ' PrintToPrinter(1, False, 0, 0) prints one copy, uncollated, with a page
                        ' range of 0 to 0, which Crystal takes as all pages. The form then closes
                        ' so that no empty viewer stays open.
                        cyrReporte8.PrintToPrinter(1, False, 0, 0)
                        Me.Close()
                    End If
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 9
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte9.SetDataSource(datTabla)
                    cyrReporte9.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte9
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Case 10 follows the same pattern as Case 8, loading "ProgProd" & modForPdp & ".rpt"
            ' and using the same display-or-print test on modVecFac. It does not set Costo or
            ' Porc.
            Case 10
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    strFactura = strPF & strDirSie & strDirPdp & "\ProgProd" & modForPdp & ".rpt"
                    cyrReporte10.Load(strFactura)
                    cyrReporte10.SetDataSource(datTabla)
                    cyrReporte10.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte10.SetParameterValue("Moneda", modMoneda)
                    cyrReporte10.SetParameterValue("Iva", modDecIva)
                    cyrReporte10.SetParameterValue("Piva", modDecPorIva)
                    cyrReporte10.SetParameterValue("ImporteTexto", modImptxt)
                    cyrReporte10.SetParameterValue("Reimpresion", modStaRei)
                    cyrReporte10.SetParameterValue("Mensaje", modMensaje2)
                    cyrReporte10.SetParameterValue("LugarExp", modLugExp)
                    CrystalReportViewer1.ReportSource = cyrReporte10
                    CrystalReportViewer1.Zoom(1)

                    If Mid(modVecFac, 29, 1) = "1" Then
                        CrystalReportViewer1.ReportSource = cyrReporte10
                        CrystalReportViewer1.Zoom(1)
                    Else
                        cyrReporte10.PrintToPrinter(1, False, 0, 0)
                        Me.Close()
                    End If
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Cases 11, 13 and 15 pass ImporteTexto, Reimpresion, Titulo and Mensaje. Their Titulo
            ' comes from modMsg, whereas the recipe-style cases take Titulo from modTit.
            Case 11
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte11.SetDataSource(datTabla)

                    cyrReporte11.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte11.SetParameterValue("ImporteTexto", modImptxt)
                    cyrReporte11.SetParameterValue("Reimpresion", modStaRei)
                    cyrReporte11.SetParameterValue("Titulo", modMsg)
                    cyrReporte11.SetParameterValue("Mensaje", modMensaje2)
                    CrystalReportViewer1.ReportSource = cyrReporte11
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 12
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte12.SetDataSource(datTabla)

                    cyrReporte12.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte12.SetParameterValue("Titulo", modTit)
                    cyrReporte12.SetParameterValue("GpoSel", modGpoSel)
                    cyrReporte12.SetParameterValue("MarTip", modMarTip)
                    CrystalReportViewer1.ReportSource = cyrReporte12
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 13
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte13.SetDataSource(datTabla)

                    cyrReporte13.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte13.SetParameterValue("ImporteTexto", modImptxt)
                    cyrReporte13.SetParameterValue("Titulo", modMsg)
                    cyrReporte13.SetParameterValue("Reimpresion", modStaRei)
                    cyrReporte13.SetParameterValue("Mensaje", modMensaje2)
                    CrystalReportViewer1.ReportSource = cyrReporte13
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Cases 14 and 16 pass only the company name and Filtros, taken from modFiltros.
            Case 14
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte14.SetDataSource(datTabla)

                    cyrReporte14.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte14.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte14
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 15
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte15.SetDataSource(datTabla)

                    cyrReporte15.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte15.SetParameterValue("ImporteTexto", modImptxt)
                    cyrReporte15.SetParameterValue("Titulo", modMsg)
                    cyrReporte15.SetParameterValue("Reimpresion", modStaRei)
                    cyrReporte15.SetParameterValue("Mensaje", modMensaje2)
                    CrystalReportViewer1.ReportSource = cyrReporte15
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 16
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte16.SetDataSource(datTabla)

                    cyrReporte16.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte16.SetParameterValue("Filtros", modFiltros)
                    CrystalReportViewer1.ReportSource = cyrReporte16
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 20
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte20.SetDataSource(datTabla)

                    cyrReporte20.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte20.SetParameterValue("Titulo", modTit)
                    cyrReporte20.SetParameterValue("GpoSel", modGpoSel)
                    cyrReporte20.SetParameterValue("MarTip", modMarTip)
                    CrystalReportViewer1.ReportSource = cyrReporte20
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 23
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte23.SetDataSource(datTabla)

                    cyrReporte23.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte23.SetParameterValue("Titulo", modTit)
                    cyrReporte23.SetParameterValue("GpoSel", modGpoSel)
                    cyrReporte23.SetParameterValue("MarTip", modMarTip)
                    CrystalReportViewer1.ReportSource = cyrReporte23
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Cases 1, 9, 25, 28, 41, 50, 60 and 91 pass nothing but NombreEmpresa. Case 28 shows
            ' Ex.Message on error instead of the Err number.
            Case 25
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte25.SetDataSource(datTabla)

                    cyrReporte25.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte25
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 28
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte28.SetDataSource(datTabla)

                    cyrReporte28.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte28
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show(Ex.Message.ToString, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 33
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte33.SetDataSource(datTabla)

                    cyrReporte33.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte33.SetParameterValue("Tipo", modTip2)
                    cyrReporte33.SetParameterValue("Grupo", modGrupo)
                    cyrReporte33.SetParameterValue("NombreGrupo", modNombreGrupo)
                    CrystalReportViewer1.ReportSource = cyrReporte33
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Case 34 picks its layout file from one character of modVecRep at position modForRep
            ' + 1. Since Load sets modForRep to "0", that is the first character; for example, "2"
            ' loads RecetaCP2.rpt from the strDirPru folder.
            Case 34
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    strRep = strPF & strDirSie & strDirPru & "\RecetaCP" & Mid(modVecRep, CInt(modForRep) + 1, 1) & ".rpt"
                    cyrReporte34.Load(strRep)
                    cyrReporte34.SetDataSource(datTabla)

                    cyrReporte34.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' This case decides between screen and printer with modExh, not with a
                    ' character of a flag string: only modExh = 1 shows the report, and any other
                    ' value prints it and closes the form.
                    If modExh = 1 Then
                        CrystalReportViewer1.ReportSource = cyrReporte34
                        CrystalReportViewer1.Zoom(1)
                    Else
                        cyrReporte34.PrintToPrinter(1, False, 0, 0)
                        Me.Close()
                    End If

                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Case 35 mirrors Case 34 but loads "RecetaSP" plus the same modVecRep character. It
            ' is also shown only when modExh = 1.
            Case 35
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    strRep = strPF & strDirSie & strDirPru & "\RecetaSP" & Mid(modVecRep, CInt(modForRep) + 1, 1) & ".rpt"
                    cyrReporte35.Load(strRep)
                    cyrReporte35.SetDataSource(datTabla)

                    cyrReporte35.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    If modExh = 1 Then
                        CrystalReportViewer1.ReportSource = cyrReporte35
                        CrystalReportViewer1.Zoom(1)
                    Else
                        cyrReporte35.PrintToPrinter(1, False, 0, 0)
                        Me.Close()
                    End If

                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 40
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte40.SetDataSource(datTabla)

                    cyrReporte40.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte40.SetParameterValue("Tipo", modTip2)
                    cyrReporte40.SetParameterValue("Grupo", modGrupo)
                    cyrReporte40.SetParameterValue("NombreGrupo", modNombreGrupo)
                    CrystalReportViewer1.ReportSource = cyrReporte40
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show(Ex.Message.ToString, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 41
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte41.SetDataSource(datTabla)

                    cyrReporte41.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte41
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Case 44 passes four further values as Sup, Cat, Sub and Plu, taken from mSup, mCat,
            ' mSub and mPlu.
            Case 44
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte44.SetDataSource(datTabla)

                    cyrReporte44.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte44.SetParameterValue("Sup", mSup)
                    cyrReporte44.SetParameterValue("Cat", mCat)
                    cyrReporte44.SetParameterValue("Sub", mSub)
                    cyrReporte44.SetParameterValue("Plu", mPlu)
                    CrystalReportViewer1.ReportSource = cyrReporte44
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Cases 48 and 49 build the table with ToTable and fill Titulo from modFiltro, which
            ' is a different member from the modFiltros read by Cases 14 and 16.
            Case 48
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte48.SetDataSource(datTabla)
                    cyrReporte48.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte48.SetParameterValue("Titulo", modFiltro)

                    CrystalReportViewer1.ReportSource = cyrReporte48
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 49
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte49.SetDataSource(datTabla)
                    cyrReporte49.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte49.SetParameterValue("Titulo", modFiltro)

                    CrystalReportViewer1.ReportSource = cyrReporte49
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 50
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte50.SetDataSource(datTabla)

                    cyrReporte50.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte50
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 60
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte60.SetDataSource(datTabla)

                    cyrReporte60.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte60
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Case 62 reads mTipRep to choose among six variants: 0 cyrBasicos, 1 cyrBasicos2, and
            ' 2 to 5 cyrBasicosRecetas through cyrBasicosRecetas4. Every variant passes
            ' NombreEmpresa, Titulo and GpoSel, but not MarTip.
            Case 62
                Select Case mTipRep
                    Case 0
                        Dim cyrReporte As New cyrBasicos
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte.SetParameterValue("Titulo", modTit)
                            cyrReporte.SetParameterValue("GpoSel", modGpoSel)
                            CrystalReportViewer1.ReportSource = cyrReporte

                            CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 1
                        Dim cyrReporte As New cyrBasicos2
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte.SetParameterValue("Titulo", modTit)
                            cyrReporte.SetParameterValue("GpoSel", modGpoSel)
                            CrystalReportViewer1.ReportSource = cyrReporte

                            CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    Case 2
                        Dim cyrReporte As New cyrBasicosRecetas
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte.SetParameterValue("Titulo", modTit)
                            cyrReporte.SetParameterValue("GpoSel", modGpoSel)
                            CrystalReportViewer1.ReportSource = cyrReporte

                            CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 3
                        Dim cyrReporte As New cyrBasicosRecetas2
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte.SetParameterValue("Titulo", modTit)
                            cyrReporte.SetParameterValue("GpoSel", modGpoSel)
                            CrystalReportViewer1.ReportSource = cyrReporte

                            CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    Case 4
                        Dim cyrReporte As New cyrBasicosRecetas3
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte.SetParameterValue("Titulo", modTit)
                            cyrReporte.SetParameterValue("GpoSel", modGpoSel)
                            CrystalReportViewer1.ReportSource = cyrReporte

                            CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Case 5
                        Dim cyrReporte As New cyrBasicosRecetas4
                        Try
                            davCdx = modDataView
                            Convierte_DataView_en_Tabla()
                            cyrReporte.SetDataSource(datTabla)
                            cyrReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            cyrReporte.SetParameterValue("Titulo", modTit)
                            cyrReporte.SetParameterValue("GpoSel", modGpoSel)
                            CrystalReportViewer1.ReportSource = cyrReporte

                            CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select

            ' Case 90 adds RangoFechas, taken from modFechas.
            Case 90
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte90.SetDataSource(datTabla)

                    cyrReporte90.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte90.SetParameterValue("RangoFechas", modFechas)
                    CrystalReportViewer1.ReportSource = cyrReporte90
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 91
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte91.SetDataSource(datTabla)

                    cyrReporte91.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    CrystalReportViewer1.ReportSource = cyrReporte91
                    CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Cases 94 and 95 pass the same long parameter list and differ only in the report
            ' class and the Titulo2 text. Both NumAlm and AlmO receive modAlo.
            Case 94
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte94.SetDataSource(datTabla)

                    cyrReporte94.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte94.SetParameterValue("Moneda", modMoneda)
                    cyrReporte94.SetParameterValue("Iva", modDecIva)
                    cyrReporte94.SetParameterValue("ImporteTexto", modImptxt)
                    cyrReporte94.SetParameterValue("Reimpresion", modStaRei)
                    cyrReporte94.SetParameterValue("Poliza", modClavePol)
                    cyrReporte94.SetParameterValue("NumAlm", modAlo)
                    cyrReporte94.SetParameterValue("AlmO", modAlo)
                    cyrReporte94.SetParameterValue("AlmOdes", modAloDes)
                    cyrReporte94.SetParameterValue("MsgTraspaso", modMsgTra)
                    cyrReporte94.SetParameterValue("Ciudad", modCiu)
                    cyrReporte94.SetParameterValue("Domicilio", modDom)
                    cyrReporte94.SetParameterValue("Colonia", modCol)
                    cyrReporte94.SetParameterValue("Ciudad", modCiu)
                    cyrReporte94.SetParameterValue("Cp", modCp)
                    cyrReporte94.SetParameterValue("Rfc", modRfc)
                    cyrReporte94.SetParameterValue("Folio", modFol)
                    cyrReporte94.SetParameterValue("Curp", modCurp)
                    ' Case 94 uses the fixed label "CLIENTE" for Titulo2; Case 95 passes
                    ' "PROVEEDOR" in the same place.
                    cyrReporte94.SetParameterValue("Titulo2", "CLIENTE")
                    ' This reads the 9th character of modVecCom. A "1" shows the report; any other
                    ' character, or none when the string is shorter than 9 characters, prints one
                    ' copy of all pages and closes the form.
                    If Mid(modVecCom, 9, 1) = "1" Then
                        CrystalReportViewer1.ReportSource = cyrReporte94
                        CrystalReportViewer1.Zoom(1)
                    Else
                        cyrReporte94.PrintToPrinter(1, False, 0, 0)
                        Me.Close()
                    End If
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 95
                Try
                    davCdx = modDataView
                    Convierte_DataView_en_Tabla()
                    cyrReporte95.SetDataSource(datTabla)
                    cyrReporte95.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte95.SetParameterValue("Moneda", modMoneda)
                    cyrReporte95.SetParameterValue("Iva", modDecIva)
                    cyrReporte95.SetParameterValue("ImporteTexto", modImptxt)
                    cyrReporte95.SetParameterValue("Reimpresion", modStaRei)
                    cyrReporte95.SetParameterValue("Poliza", modClavePol)
                    cyrReporte95.SetParameterValue("NumAlm", modAlo)
                    cyrReporte95.SetParameterValue("AlmO", modAlo)
                    cyrReporte95.SetParameterValue("AlmOdes", modAloDes)
                    cyrReporte95.SetParameterValue("MsgTraspaso", modMsgTra)
                    cyrReporte95.SetParameterValue("Ciudad", modCiu)
                    cyrReporte95.SetParameterValue("Domicilio", modDom)
                    cyrReporte95.SetParameterValue("Colonia", modCol)
                    cyrReporte95.SetParameterValue("Ciudad", modCiu)
                    cyrReporte95.SetParameterValue("Cp", modCp)
                    cyrReporte95.SetParameterValue("Rfc", modRfc)
                    cyrReporte95.SetParameterValue("Folio", modFol)
                    cyrReporte95.SetParameterValue("Curp", modCurp)
                    cyrReporte95.SetParameterValue("Titulo2", "PROVEEDOR")
                    ' Case 95 uses the same 9th-character test on modVecCom as Case 94, so a
                    ' single flag controls both variants.
                    If Mid(modVecCom, 9, 1) = "1" Then
                        CrystalReportViewer1.ReportSource = cyrReporte95
                        CrystalReportViewer1.Zoom(1)
                    Else
                        cyrReporte95.PrintToPrinter(1, False, 0, 0)
                        Me.Close()
                    End If
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" & Err.Number & " " & Err.Description, "Error", _
                                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select

        ' Because every branch catches its own errors, execution always reaches this line and the
        ' normal cursor is restored, even when the report failed to load or bind.
        Cursor.Current = Cursors.Default()
    End Sub

    ''' <summary>
    ''' Builds datTabla from davCdx. Clone copies the source table's columns and constraints without
    ''' rows, then ImportRow adds a copy of each row the view exposes, in view order. For example, a
    ''' 10-row table filtered by the view to 3 rows yields a 3-row datTabla. An empty view yields
    ''' the columns with no rows. The caller must assign davCdx first, because that field is the
    ''' method's only input.
    ''' </summary>
    Private Sub Convierte_DataView_en_Tabla()
        datTabla = davCdx.Table.Clone
        ' The loop runs from 0 to Count - 1. When the view holds no rows the upper bound is -1, so
        ' the loop body does not run at all.
        For intI = 0 To davCdx.Count - 1
            datTabla.ImportRow(davCdx.Item(intI).Row)
        Next
    End Sub

    ''' <summary>
    ''' Adjusts the viewer's own child controls rather than the report. It hides the status bar and
    ''' flattens the tab strip of the page area, so that only the report page remains visible.
    ''' </summary>
    Private Sub ConfiguraReporte()
        Dim objecto As Object
        Dim tctrs As New TabControl
        ' Child controls are recognised by their type name in upper case, so the matching works on
        ' the class name alone and needs no reference to the other viewer types.
        For Each objecto In CrystalReportViewer1.Controls
            Dim nombre As String
            nombre = UCase(objecto.GetType.Name)
            Select Case nombre
                Case "PAGEVIEW"
                    Dim tCRPv As PageView = CType(objecto, PageView)
                    ' The tab control is taken as the first child of the PageView. If no PageView
                    ' is found, tctrs stays the new TabControl created above, so the settings
                    ' below apply to a control that is not on the form and nothing visible
                    ' changes.
                    tctrs = CType(tCRPv.Controls(0), TabControl)
                Case "STATUSBAR"
                    CType(objecto, StatusBar).Visible = False
            End Select
        Next objecto
        With tctrs
            ' A fixed tab size one pixel high, together with the button appearance, shrinks the
            ' tab headers until the tab strip is effectively hidden.
            .ItemSize = New Size(0, 1)
            .SizeMode = TabSizeMode.Fixed
            .Appearance = TabAppearance.Buttons
        End With
    End Sub

End Class
End Namespace
