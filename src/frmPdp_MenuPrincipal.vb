' Declares the state of the main menu form and builds it in the constructor. Helper forms and
' classes, five SQL connections and a set of adapters and commands are created first, then path,
' parameter and option defaults are set. Only after that does InitializeComponent run, and the
' legacy menu is detached. The per-table groups of adapter, dataset, command, reader, view and SQL
' text fields are form-level, so whatever a method loads into them stays available to later calls
' until overwritten. Dispose frees the designer's component container before handing off to the
' base form.
Namespace NormeZa
Partial Public Class frmPdp_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Helper forms and classes referenced through these fields are built once in the constructor
    ''' and reused for the life of the menu form, not recreated per use.
    ''' </summary>
    Dim frmMsgConecSql As frmPdp_MsgConecSql
    Dim claExhibeLogo As claseExhibeLogo
    Dim claLicMacAdr As claseMacAdr
    Dim claLicMacAdrVista As claseMacAdrVista
    Dim claLeerSSkey As claseLeerSSkey
    ''' <summary>
    ''' The constructor creates neither frmSplash nor frmfin, so each stays Nothing until something
    ''' assigns it.
    ''' </summary>
    Dim frmSplash As frmPdp_Splash
    Dim frmAcceso As frmPdp_Acceso
    Dim frmfin As frmPdp_Fin
    Dim frmAnoOperacion As frmPdp_AnoOperacion
    Dim frmAcercaDe As frmPdp_AcercaDe
    Dim claValFormatoFecha As claseValidarFormatoFecha
    ''' <summary>
    ''' claLicsServidor is also not created in the constructor, unlike the other helper classes
    ''' above it.
    ''' </summary>
    Dim claLicsServidor As claseLicsServidor

    Dim InstalaLicencia As claseInstalaLicencia
    ''' <summary>
    ''' These three updater objects and the installer object come from separate assemblies; they are
    ''' instantiated in the constructor alongside the local helper classes.
    ''' </summary>
    Dim ActualizaBDope As dllActualizaBDOpe.claActBDOpe
    Dim ActualizaSsDat As dllActualizaSsDat.claActSsDat
    Dim ActualizaSskey As dllActualizaSsKey.claActSsKey
    Dim InstServSierra As dllInstServSierra.claInstServSierra
    Dim claVersionAut As claseVersionAutorizada
    ''' <summary>
    ''' The operations, point-of-sale and accounting connections are created without a connection
    ''' string, so ConnectionString must be assigned before Open or the open fails.
    ''' </summary>
    Dim cnnBDOpe As System.Data.SqlClient.SqlConnection
    Dim cnnBDPdv As SqlClient.SqlConnection
    Dim cnnBDCnt As System.Data.SqlClient.SqlConnection
    Dim strcnnBDOpe As String
    ''' <summary>
    ''' cnnBDOpeCdx and the Cdx group below are not instantiated in the constructor, unlike
    ''' cnnBDOpe.
    ''' </summary>
    Dim cnnBDOpeCdx As System.Data.SqlClient.SqlConnection
    Dim dapCiudades As System.Data.SqlClient.SqlDataAdapter
    Dim dasCiudades As System.Data.DataSet
    Dim cmdCiudades As System.Data.SqlClient.SqlCommand
    Dim strCiudades As String
    ''' <summary>
    ''' In a single Dim with one trailing As clause, every name in the list takes that type, so
    ''' windir, strBDOpe and strDir are all String.
    ''' </summary>
    Dim windir, strBDOpe, strDir As String

    ''' <summary>
    ''' Each group that follows pairs an adapter, dataset or reader, command, view and SQL text for
    ''' one data area; only some adapters and commands are pre-created in the constructor, the rest
    ''' start as Nothing.
    ''' </summary>
    Dim dapCnt As SqlClient.SqlDataAdapter
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As SqlClient.SqlCommand

    Dim dapOpe As SqlClient.SqlDataAdapter
    Dim dasOpe As DataSet
    Dim darOpe As SqlClient.SqlDataReader
    Dim cmdOpe As SqlClient.SqlCommand
    Dim davOpe As DataView
    Dim strOpe As String

    Dim dapPdv As SqlClient.SqlDataAdapter
    Dim cmdPdv As SqlClient.SqlCommand
    Dim darPdv As SqlClient.SqlDataReader
    Dim dasPdv As DataSet
    Dim davPdv As DataView
    Dim datPdv As DataTable
    Dim strPdv As String

    Dim dapCdx As System.Data.SqlClient.SqlDataAdapter
    Dim dasCdx As System.Data.DataSet
    Dim cmdCdx As System.Data.SqlClient.SqlCommand
    Dim strCdx As String
    Dim davCdx As DataView
    Dim datCdx As DataTable

    Dim dapRec As SqlClient.SqlDataAdapter
    Dim dasRec As System.Data.DataSet
    Dim cmdRec As System.Data.SqlClient.SqlCommand
    Dim strRec As String
    Dim davRec As DataView
    Dim datRec As DataTable
    Dim darRec As SqlClient.SqlDataReader

    Dim dapBas As SqlClient.SqlDataAdapter
    Dim dasBas As System.Data.DataSet
    Dim cmdBas As SqlClient.SqlCommand
    Dim darBas As SqlClient.SqlDataReader
    Dim strBas As String
    Dim davBas As DataView
    Dim datBas As DataTable

    Dim dapIns As SqlClient.SqlDataAdapter
    Dim dasIns As System.Data.DataSet
    Dim cmdIns As SqlClient.SqlCommand
    Dim darIns As SQlClient.SqlDataReader
    Dim strIns As String
    Dim davIns As DataView
    Dim datIns As DataTable

    Dim dapPlu As System.Data.SqlClient.SqlDataAdapter
    Dim dasPlu As System.Data.DataSet
    Dim cmdPlu As SqlClient.SqlCommand
    Dim darPlu As SQlClient.SqlDataReader
    Dim strPlu As String
    Dim davPlu As DataView
    Dim datPlu As DataTable


    Dim dapParametros As SqlClient.SqlDataAdapter
    Dim dasParametros As System.Data.DataSet
    Dim darParametros As SQlClient.SqlDataReader
    Dim cmdParametros As SqlClient.SqlCommand
    Dim strParametros As String

    Dim dapPrm As SqlClient.SqlDataAdapter
    Dim dasPrm As System.Data.DataSet
    Dim darPrm As SQlClient.SqlDataReader
    Dim cmdPrm As SqlClient.SqlCommand
    Dim strPrm As String, strPrmReg As String

    Dim dapOpciones As SqlClient.SqlDataAdapter
    Dim dasOpciones As System.Data.DataSet
    Dim strOpciones As String
    Dim strNombre As String
    Dim strVectorOpciones As String

    ''' <summary>
    ''' cnnBDSEG is created in the constructor along with the other connections, but the year
    ''' adapter and command in this group are not.
    ''' </summary>
    Dim cnnBDSEG As System.Data.SqlClient.SqlConnection
    Dim dapAnos As System.Data.SqlClient.SqlDataAdapter
    Dim dasAnos As System.Data.DataSet
    Dim darTemp As System.Data.SqlClient.SqlDataReader
    Dim strAnos As String
    Dim cmdAnos As System.Data.SqlClient.SqlCommand
    Dim strClaveAnos As String

    Dim dapVersion As System.Data.SqlClient.SqlDataAdapter
    Dim dasVersion As System.Data.DataSet
    Dim cmdVersion As System.Data.SqlClient.SqlCommand
    Dim darVersion As System.Data.SqlClient.SqlDataReader
    Dim strVersion As String
    ''' <summary>
    ''' Both strVector and strVectorZero are String, and intVer and intKont on the next line are
    ''' both Integer, by the shared As clause.
    ''' </summary>
    Dim strVector, strVectorZero As String
    Dim intVer, intKont As Integer
    Dim strDatos As String
    Dim cmdDatos As System.Data.SqlClient.SqlCommand
    Dim intIr, intJr, intSegundos As Integer
    Dim strRota As String

    Private bolExisteRegistro As Boolean
    Private bolAutorizaLicencia As Boolean
    Private bolAutorizafecha As Boolean
    Private bolErrLicPc As Boolean
    Private strClaveLicencia As String
    Private strVectorAnos As String
    Private strUsuarioSistema As String
    Private strManual As String
    ''' <summary>
    ''' These two fields hold values of types declared in Module1; their layout is defined there,
    ''' not here.
    ''' </summary>
    Private strRegistroLicencia As Module1.RegistroLicencia
    Private strLicenciaTemporal As Module1.LicenciaTemporal

    Private strLicencia As String
    Private strLicenciaSS As String
    Private strNombreFiscalSS As String
    Private strCodigoSS As String
    Private strClaveSS As String
    Private strAutorizacionesSS As String
    Private strStatusPruebaSS As String
    Private strFechaPruebaSS As String
    Private strNumeroAutSS As String
    Private strNumeroStaSS As String

    Dim dr1 As DataRow
    Dim dr2 As DataRow

    ''' <summary>
    ''' All four names share the trailing As String.
    ''' </summary>
    Dim strClaveRec, strClaveBas, strFiltro, strFilRad As String
    ''' <summary>
    ''' Decimal fields keep money and percentage figures in exact base-ten arithmetic, so sums of
    ''' costs do not pick up binary rounding error.
    ''' </summary>
    Dim decPmi As Decimal
    Dim decPreVta As Decimal
    Dim decPorCto1 As Decimal
    Dim decPorCto2 As Decimal
    Dim decCtoRec As Decimal
    Dim decPde As Decimal
    Dim decCtoBas As Decimal
    Dim decCto As Decimal
    Dim decFr As Decimal, decCtoMap As Decimal, decCtoMao As Decimal, decCtoEqu As Decimal
    Dim decCtoDir As Decimal, decManInt As Decimal, decUsoHer As Decimal, decCtoInd As Decimal
    Dim decCtoUni As Decimal

    Dim intJ, intI, intOpc, intMaxOpc As Integer
    ''' <summary>
    ''' ctrlMenu is an array field that stays Nothing until some code sizes it with ReDim or assigns
    ''' it.
    ''' </summary>
    Dim ctrlMenu() As MenuItem
    Dim strClave As String, strClaveCnt As String
    Dim intAA As Integer
    ''' <summary>
    ''' Respuesta is typed Object, so it can hold whatever a call returns without conversion at
    ''' assignment.
    ''' </summary>
    Dim Respuesta As Object
    Dim proLoc As Process
    Dim strUrl, strPathFs As String
    Dim strDirSie As String
    Dim strPF As String
    Dim strPathWget As String
    Dim str1 As String
    Dim str2 As String
    Dim strPathCalc As String

    Dim strRegistro, strServidor, strFue As String
    Dim RegSvr As Module1.RegistroServidor
    Private bolExisteLicPc As Boolean
    Dim strSelCarp As String
    Private strPathPos As String, strPathTrfOpe As String
    Private strPathBdriveZBack As String
    Private strPathBdriveZBack2 As String
    Dim strClaveInt As String
    Dim proProc As Process
    Dim intRec As Integer
    Private bolExisteRec As Boolean
    Private bolError As Boolean
    Private intK, intLinea, intReg, intMax As Integer
    Dim strSupT() As String
    Dim strPathOrder As String
    ''' <summary>
    ''' strAscb has its own As String, and the rest of the list up to staCnx shares the final As
    ''' String, so every name here is a String.
    ''' </summary>
    Dim strAscb As String, strOrder1, strNumPlu, strNomPlu, strNcoPlu, staCnx As String
    Dim decPr1Plu As Decimal
    Dim decPr2Plu As Decimal
    Dim decPr3Plu As Decimal
    ''' <summary>
    ''' Every name in this list is a String through the single As clause at the end.
    ''' </summary>
    Dim strSistema, strArchivo, strMensaje, strArch, strTem, strPath, strSft, strKey, strVerSft As String
    Dim strRegTem As Module1.RegistroTem
    Dim strTip2, strTipDat As String
    Dim RegCarpeta As CARPETA
    Dim strPathDocs As String
    Dim intSel As Integer
    Dim strVerSO As String
    ''' <summary>
    ''' WithEvents lets Handles clauses bind event handlers to this picture box; it is declared here
    ''' rather than in the region below with the other controls.
    ''' </summary>
    Friend WithEvents picNet As System.Windows.Forms.PictureBox
    Dim strLinea, strCnx As String
    Dim strManualSis, strPathManOpe As String
    Dim strDirUti As String

    Dim claValUtiKeyDoc As claseValidaUtiKeyDoc
    Dim FuncCls As EncDecMD5
    Dim strNomSvr, strPathSsDat As String
    Dim objStreamReader As System.IO.StreamReader
    Dim objDesencriptado As Object
    Dim objStreamWriter As System.IO.StreamWriter
    Dim objEncriptado As Object
    Dim cnnBDAut As System.Data.SqlClient.SqlConnection
    Dim strCnnBDAut As String
    Dim claManUsu As claseManualUsuario
    Dim claLic As claseLicenciamiento
    Dim claLeerLicmacAdr As claseLeerLicMacAdr
    Dim dapLic As System.Data.SqlClient.SqlDataAdapter
    Dim cmdLic As System.Data.SqlClient.SqlCommand
    Dim darLic As System.Data.SqlClient.SqlDataReader
    Dim strLic As String
    Dim strAutSs As String
    Dim strActSft As String
    Dim strSvrSqlCnx As String

    Dim strSvRCxp As String, strSvrCnt As String
    Dim strLicCnt As String
    Dim strLicCxp As String
    Dim strSis As String
    Dim bolexisteUso As Boolean
    ''' <summary>
    ''' intUsr is Integer; strLInea2 and strSiNo share the trailing As String.
    ''' </summary>
    Dim intUsr As Integer, strLInea2, strSiNo As String
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picLogoM As System.Windows.Forms.PictureBox
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents AltasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AltProgramaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ALtRecetasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltAlmacenesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AltGruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Dim datFecUsr As Date
#Region " Código generado por el Diseñador de Windows Forms "

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The order matters: helper objects and defaults are set before InitializeComponent so they
    ''' exist when designer-created controls raise their first events.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Dependent forms are constructed here, not shown; showing them is left to later code.
        frmMsgConecSql = New frmPdp_MsgConecSql
        claExhibeLogo = New claseExhibeLogo
        claLicMacAdr = New claseMacAdr
        claLicMacAdrVista = New claseMacAdrVista
        claLeerSSkey = New claseLeerSSkey
        frmAcceso = New frmPdp_Acceso
        frmAnoOperacion = New frmPdp_AnoOperacion
        frmAcercaDe = New frmPdp_AcercaDe
        claValFormatoFecha = New claseValidarFormatoFecha
        InstalaLicencia = New claseInstalaLicencia
        ActualizaBDope = New dllActualizaBDOpe.claActBDOpe
        ActualizaSsDat = New dllActualizaSsDat.claActSsDat
        ActualizaSskey = New dllActualizaSsKey.claActSsKey
        InstServSierra = New dllInstServSierra.claInstServSierra
        claVersionAut = New claseVersionAutorizada
        claValUtiKeyDoc = New claseValidaUtiKeyDoc
        FuncCls = New EncDecMD5
        claManUsu = New claseManualUsuario
        claLic = New claseLicenciamiento
        claLeerLicmacAdr = New claseLeerLicMacAdr
        ' Five connections are allocated empty here, one per database area used by the menu.
        cnnBDOpe = New SqlClient.SqlConnection
        cnnBDPdv = New SqlClient.SqlConnection
        cnnBDCnt = New SqlClient.SqlConnection
        cnnBDSEG = New SqlClient.SqlConnection
        cnnBDAut = New SqlClient.SqlConnection
        ' Adapters and commands are created with no SQL text or connection; callers must set
        ' CommandText and Connection before executing them.
        dapOpe = New SqlClient.SqlDataAdapter
        dapCnt = New SqlClient.SqlDataAdapter
        dapPdv = New SqlClient.SqlDataAdapter
        dapLic = New SqlClient.SqlDataAdapter
        dapVersion = New SqlClient.SqlDataAdapter
        dapParametros = New SqlClient.SqlDataAdapter
        cmdDatos = New SqlClient.SqlCommand
        cmdOpe = New SqlClient.SqlCommand
        cmdCnt = New SqlClient.SqlCommand
        cmdPdv = New SqlClient.SqlCommand
        cmdLic = New SqlClient.SqlCommand
        cmdVersion = New SqlClient.SqlCommand
        cmdParametros = New SqlClient.SqlCommand
        ' ss.dat and Calc.exe are in the utilities' folder under Program Files.
        strDirUti = modPathDirUti & "\"
        ' Mid(CurDir(), 1, 2) keeps only the drive of the current directory; with a current
        ' directory of D:\Apps\Bin it yields "D:" and the documents folder is placed at that
        ' drive's root. It depends on the directory current when the form is constructed, not on
        ' where the executable lives.
        strPathDocs = Mid(CurDir(), 1, 2) & "\SierraDocs"
        ' The OpePrm and CntPrm parameter rows.
        strClave = "0001"
        strClaveCnt = "0001"
        ' Options 1 to 22 are the menu's, 25 to 33 the screens'; 23 lets the user choose the year.
        intMaxOpc = 33
        intAA = 23
        intSegundos = 30
        ' strSis takes a copy of the module-level system value at construction time; later changes
        ' to modSistema are not seen through it.
        strSis = modSistema

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' MenuStrip1 is the menu; the empty legacy MainMenu1 shows nothing, and Mono fails to attach
        ' it to a form that Load has already closed (every refusal of the licence gate).
        Menu = Nothing
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from finalization, and managed objects such as
        ' the component container must not be touched then.
        If disposing Then
            ' components is Nothing when the designer adds no components that need it, so it is
            ' checked before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form's Dispose always runs, in both paths, so the window handle and base
        ' resources are released.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' MainMenu1 is created by the designer but set aside in the constructor by clearing Menu.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' The status bar panels below split the bar into fields for company number and name, user
    ''' number and name, connection, authorized server and machine licence.
    ''' </summary>
    Friend WithEvents sbaPrincipal As System.Windows.Forms.StatusBar
    Friend WithEvents sbpNumeroEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNumeroUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Conexion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpServidorAutorizado As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLicenciaPc As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PicSierra As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogoF As System.Windows.Forms.PictureBox
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList

#End Region


End Class
End Namespace
