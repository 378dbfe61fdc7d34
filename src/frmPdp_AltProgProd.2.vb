' Constructs and tears down the form: the constructor creates every database, data and helper
' object the form's fields hold, sets default text, paths and limits, and only then calls
' InitializeComponent. Dispose releases the designer's component container before handing off to
' the base form.
Imports System.Data.SqlClient
Namespace NormeZa
Partial Public Class frmPdp_AltProgProd
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' All field objects are created before InitializeComponent, so they already exist when the
    ''' designer-generated setup runs and when the form's other code first uses them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        claExhibeLogo = New claseExhibeLogo
        ' Each connection starts with no connection string, so one must be assigned before Open.
        ' Otherwise ADO.NET raises InvalidOperationException.
        cnnBDOpe = New SqlConnection
        cnnBDOpeCve = New SqlConnection
        cnnBDRef = New SqlConnection
        cnnBDOpeMov = New SqlConnection
        cnnBDOpeMpp = New SqlConnection
        cnnBDOpeIni = New SqlConnection
        cnnBDOpeCli = New SqlConnection
        cnnBDOpeCiu = New SqlConnection
        cnnBDOpeRec = New SqlConnection
        cnnBDOpeDoc = New SqlConnection
        cnnBDOpeCdx = New SqlConnection
        cnnBDOpeCdx3 = New SqlConnection
        cnnBDOpeCdxIns = New SqlConnection
        cnnBDOpePorIva = New SqlConnection
        cnnBDOpefolio = New SqlConnection
        claImpTxt = New claseImporteAtexto
        claCtoRec = New claseCostoReceta
        claCtoBas = New claseCostoBasico
        dapConc = New SqlDataAdapter
        cmdConc = New SqlCommand
        dasConc = New DataSet
        dapRef = New SqlDataAdapter
        cmdRef = New SqlCommand
        dasRef = New DataSet
        davRef = New DataView
        datRef = New DataTable
        dapCve = New SqlDataAdapter
        cmdCve = New SqlCommand
        dasCve = New DataSet
        davCve = New DataView
        datCve = New DataTable
        cmdMov = New SqlCommand
        dasMov = New DataSet
        dapMov = New SqlDataAdapter
        davMov = New DataView
        datMov = New DataTable
        dapProveedores = New SqlDataAdapter
        cmdProveedores = New SqlCommand
        dasProveedores = New DataSet
        dapCiudades = New SqlDataAdapter
        cmdCiudades = New SqlCommand
        cmdIni = New SqlCommand
        dasIni = New DataSet
        dapIni = New SqlDataAdapter
        davIni = New DataView
        datIni = New DataTable
        dapIns = New SqlDataAdapter
        cmdIns = New SqlCommand
        dasIns = New DataSet
        dapRec = New SqlDataAdapter
        cmdRec = New SqlCommand
        dasRec = New DataSet
        davCdx = New DataView
        dapCdx = New SqlDataAdapter
        dasCdx = New DataSet
        datCdx = New DataTable
        cmdCdx = New SqlCommand
        dapBas = New SqlDataAdapter
        dasBas = New DataSet
        cmdBas = New SqlCommand
        davBas = New DataView
        datBas = New DataTable
        davMpp = New DataView
        dapMpp = New SqlDataAdapter
        dasMpp = New DataSet
        datMpp = New DataTable
        cmdMpp = New SqlCommand
        davCdx2 = New DataView
        dapCdx2 = New SqlDataAdapter
        dasCdx2 = New DataSet
        datCdx2 = New DataTable
        cmdCdx2 = New SqlCommand
        davCdx3 = New DataView
        dapCdx3 = New SqlDataAdapter
        dasCdx3 = New DataSet
        datCdx3 = New DataTable
        cmdCdx3 = New SqlCommand
        davCdx4 = New DataView
        dapCdx4 = New SqlDataAdapter
        dasCdx4 = New DataSet
        datCdx4 = New DataTable
        cmdCdx4 = New SqlCommand
        davCdxIns = New DataView
        dapCdxIns = New SqlDataAdapter
        dasCdxIns = New DataSet
        datCdxIns = New DataTable
        cmdCdxIns = New SqlCommand
        dapOpe = New SqlDataAdapter
        cmdOpe = New SqlCommand
        dasOpe = New DataSet
        dapDoc = New SqlDataAdapter
        cmdDoc = New SqlCommand
        dasDoc = New DataSet
        dapCompras = New SqlDataAdapter
        cmdCompras = New SqlCommand
        dasCompras = New DataSet
        cmdDatos = New SqlCommand
        cmdIva = New SqlCommand
        dasIva = New DataSet
        dapIva = New SqlDataAdapter
        cmdPorIva = New SqlCommand
        dasPorIva = New DataSet
        dapPorIva = New SqlDataAdapter
        dapGpo = New SqlDataAdapter
        cmdGpo = New SqlCommand
        dasGpo = New DataSet
        ' VB array bounds are upper indexes, so this gives eleven slots, 0 through 10.
        MsgErr = New String(10) {}
        strZfac = "ZFACTURA"
        ' Eleven checkbox slots, 0 through 10, matching the upper bound held in intMax.
        ctrlSel = New System.Windows.Forms.CheckBox(10) {}
        intMax = 10
        ' The same value as intMax, written as three-digit zero-padded text.
        strMax = "010"
        cnnBDCntCdx = New SqlConnection
        ' The trailing space lets arguments be appended to build the full EXEC statement text.
        strIncFolio = "EXEC dbo.sp_FolioPdp "
        cmdFolio = New SqlCommand
        ' The movement type starts at zero in both its text and numeric forms.
        strTipoMov = CStr(0)
        intTipMov = 0
        intMaxOpc = 3
        ' Four menu slots, 0 through 3, matching intMaxOpc.
        ctrlMenu = New System.Windows.Forms.MenuItem(3) {}
        opfExplorador = New System.Windows.Forms.OpenFileDialog
        ' Mid takes the first two characters of the current directory, the drive. For example,
        ' "C:\App\Bin" gives "C:\SierraDocs\Archivos\". The value is fixed when the form is
        ' constructed, so a later change of directory does not move it.
        strPathDocs = Mid(CurDir(), 1, 2) & "\SierraDocs\Archivos\"
        strPathErr = Mid(CurDir(), 1, 2) & "\SierraDocs\CatalogoPluErr.txt"
        strDirUti = "\Utilerias SIERRA"
        ' Both processes start with empty StartInfo, which must be filled in before Start is
        ' called.
        proLoc = New System.Diagnostics.Process
        proProc = New System.Diagnostics.Process
        strArch = "ClavesSinReceta.txt"
        claRegSeg = New claseRegistraSeguridad

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, not during finalization, so managed
        ' components are released only then.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs in both cases, so the form's own window resources are always
        ' released.
        MyBase.Dispose(disposing)
    End Sub

#End Region
End Class
End Namespace
