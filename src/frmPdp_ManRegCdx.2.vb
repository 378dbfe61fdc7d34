' Partial Windows Forms form class with a constructor that builds the designer controls, a Dispose
' override that releases the designer's component container and then the base form, and a large
' set of private fields for the whole class. The fields are mostly ADO.NET objects created empty
' at construction: separate SqlConnection instances and groups of SqlCommand, SqlDataAdapter,
' DataSet, DataTable and DataView. There are also fixed-size control arrays, matching bound
' constants and preset strings.
Imports System.Data.SqlClient
Namespace NormeZa
Partial Public Class frmPdp_ManRegCdx
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MyBase.New must run before InitializeComponent so the base Form exists when the designer
    ''' code creates and attaches controls; any code touching controls has to come after that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' When disposing is True the call came from Dispose() and managed objects may be released;
    ''' when False it came from finalization and only the base class runs.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The container can be Nothing when the designer added no components, so the check
            ' avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base Form always releases its window handle and its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

#Region "Variables, DataSets."
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each connection is a distinct object created with no connection string; nothing here assigns
    ''' one or opens it.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cnnBDOpePrv As New SqlConnection
    Private cnnBDOpeCdxN As New SqlConnection
    Private cnnBDOpeCdxR As New SqlConnection
    Private cnnBDOpeCom As New SqlConnection
    Private cnnBDOpeBas As New SqlConnection
    Private cnnBDOpeDoc As New SqlConnection
    Private cnnBDOpeCdx As New SqlConnection
    Private cnnBDOpeInsRec As New SqlConnection
    Private cnnBDOpeInsBas As New SqlConnection
    Private cnnBDOpeInsC As New SqlConnection
    Private cnnBDOpeInsCua As New SqlConnection
    Private cnnBDOpeCdxDoc As New SqlConnection
    Private cnnBDOpeCdxIns As New SqlConnection
    Private cnnBDOpePorIva As New SqlConnection
    Private cnnBDOpeIva As New SqlConnection
    Private cnnBDOpeAlm As New SqlConnection
    Private cnnBDOpeCiu As New SqlConnection
    Private cnnBDOpeFec As New SqlConnection
    Private cnnBDCntFolio As New SqlConnection
    Private claImpTxt As New claseImporteAtexto
    ''' <summary>
    ''' These commands, adapters and data containers start unlinked: no adapter's SelectCommand or
    ''' DataView's table is set at construction.
    ''' </summary>
    Private cmdSum As New SqlCommand
    Private dapFec As New SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlCommand
    Private davFec As New DataView
    Private datFec As New DataTable
    Private dapIns As New SqlDataAdapter
    Private cmdIns As New SqlCommand
    Private dasIns As New DataSet
    Private davCdx As New DataView
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private cmdCdx As New SqlCommand
    Private davCdxN As New DataView
    Private dapCdxN As New SqlDataAdapter
    Private dasCdxN As New DataSet
    Private datCdxN As New DataTable
    Private cmdCdxN As New SqlCommand
    Private davInsRec As New DataView
    Private dapInsRec As New SqlDataAdapter
    Private dasInsRec As New DataSet
    Private datInsRec As New DataTable
    Private cmdInsRec As New SqlCommand
    Private davInsBas As New DataView
    Private dapInsBas As New SqlDataAdapter
    Private dasInsBas As New DataSet
    Private datInsBas As New DataTable
    Private cmdInsBas As New SqlCommand
    Private davInsC As New DataView
    Private davInsCA As New DataView
    Private dapInsC As New SqlDataAdapter
    Private dasInsC As New DataSet
    Private datInsC As New DataTable
    Private cmdInsC As New SqlCommand
    Private davInsCua As New DataView
    Private dapInsCua As New SqlDataAdapter
    Private dasInsCua As New DataSet
    Private datInsCua As New DataTable
    Private cmdInsCua As New SqlCommand
    Private davCdxDoc As New DataView
    Private dapCdxDoc As New SqlDataAdapter
    Private dasCdxDoc As New DataSet
    Private datCdxDoc As New DataTable
    Private cmdCdxDoc As New SqlCommand
    Private davCdxIns As New DataView
    Private dapCdxIns As New SqlDataAdapter
    Private dasCdxIns As New DataSet
    Private datCdxIns As New DataTable
    Private cmdCdxIns As New SqlCommand
    Private dapAlm As New SqlDataAdapter
    Private cmdAlm As New SqlCommand
    Private dasAlm As New DataSet
    Private davDoc As New DataView
    Private dapDoc As New SqlDataAdapter
    Private dasDoc As New DataSet
    Private datDoc As New DataTable
    Private cmdDoc As New SqlCommand
    Private davCdxR As New DataView
    Private dapCdxR As New SqlDataAdapter
    Private dasCdxR As New DataSet
    Private datCdxR As New DataTable
    Private cmdCdxR As New SqlCommand
    Private davBas As New DataView
    Private dapBas As New SqlDataAdapter
    Private dasBas As New DataSet
    Private datBas As New DataTable
    Private cmdBas As New SqlCommand
    Private dapCompras As New SqlDataAdapter
    Private cmdCompras As New SqlCommand
    Private dasCompras As New DataSet
    Private cmdDatos As New SqlCommand
    Private cmdIva As New SqlCommand
    Private dasIva As New DataSet
    Private dapIva As New SqlDataAdapter
    Private cmdPorIva As New SqlCommand
    Private dasPorIva As New DataSet
    Private dapPorIva As New SqlDataAdapter
    Private dapProveedores As New SqlDataAdapter
    Private cmdProveedores As New SqlCommand
    Private dasProveedores As New DataSet
    Private dapSel As New SqlDataAdapter
    Private cmdSel As New SqlCommand
    Private dasSel As New DataSet
    Private datSel As New DataTable
    Private davSel As New DataView
    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlCommand
    Private dasGpo As New DataSet
    ''' <summary>
    ''' In Visual Basic the declared bound is the last index, so MsgErr holds eleven slots, 0
    ''' through 10, each Nothing until assigned.
    ''' </summary>
    Private MsgErr(10) As String
    Private strZfac As String = "ZFACTURA"
    ''' <summary>
    ''' ctrlSel also has eleven slots, 0 to 10, all Nothing until filled; intMax equals that upper
    ''' bound, and strMax is the same value zero-padded to three digits.
    ''' </summary>
    Private ctrlSel(10) As System.Windows.Forms.CheckBox
    Private intMax As Integer = 10
    Private strMax As String = "010"
    ''' <summary>
    ''' The trailing space lets arguments be appended directly to form one executable statement
    ''' text, for example the prefix plus a value.
    ''' </summary>
    Private strIncFolio As String = "EXEC dbo.FolioCnt "
    Private cmdFolio As New SqlCommand
    ''' <summary>
    ''' intMaxOpc equals the upper bound of ctrlMenu, which holds four items, indices 0 to 3.
    ''' </summary>
    Private intMaxOpc As Integer = 3
    Private ctrlMenu(3) As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Five-character zero string, so it keeps its leading zeros as text.
    ''' </summary>
    Private strNumCliente As String = "00000"
    Private strNulo As String = ""
    Private strVac As String = ""
    Private claRegSeg As New claseRegistraSeguridad

#End Region
End Class
End Namespace
