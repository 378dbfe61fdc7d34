' Holds the state of a Windows Forms form: a constructor that builds the controls, a Dispose
' override for the designer's component container, and many public fields. The fields include SQL
' Server connections and, for several data areas, a matching set of adapter, command, DataSet,
' DataTable and DataView objects. Arrays for checkboxes, menu items and error text sit alongside
' them. Every field is created with New or given a value where it is declared. Visual Basic runs
' those initializers before the rest of the constructor, so all of these objects already exist
' when InitializeComponent runs.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Namespace NormeZa
Partial Public Class frmPdp_CuantificarProgProd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent builds the form's controls. The field initializers below have already
    ''' run by this point, so designer code can use any of these objects.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' When disposing is True, only the components container is released here. The connection,
    ''' adapter, dataset and command fields declared below are not touched by this method.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container can be Nothing if the designer created no component that needs
        ' it, so it is checked before Dispose is called.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether disposing is True or False, so the form's own window
        ' resources are always released.
        MyBase.Dispose(disposing)
    End Sub

    Public claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each connection starts with no connection string. A connection string must be assigned
    ''' before Open is called, or the call throws.
    ''' </summary>
    Public cnnBDOpe As New SqlConnection
    Public cnnBDOpeCdxN As New SqlConnection
    Public cnnBDOpeCdxR As New SqlConnection
    Public cnnBDCntFolio As New SqlConnection
    Public cnnBDOpePrv As New SqlConnection
    Public cnnBDOpeCom As New SqlConnection
    Public cnnBDOpeBas As New SqlConnection
    Public cnnBDOpeDoc As New SqlConnection
    Public cnnBDOpeCdx As New SqlConnection
    Public cnnBDOpeInsRec As New SqlConnection
    Public cnnBDOpeInsBas As New SqlConnection
    Public cnnBDOpeInsC As New SqlConnection
    Public cnnBDOpeInsCua As New SqlConnection
    Public cnnBDOpeCdxDoc As New SqlConnection
    Public cnnBDOpeCdxIns As New SqlConnection

    Public cnnBDOpePorIva As New SqlConnection
    Public cnnBDOpeIva As New SqlConnection
    Public cnnBDOpeAlm As New SqlConnection
    Public cnnBDOpeCiu As New SqlConnection
    Public cnnBDOpeFec As New SqlConnection
    Public claImpTxt As New claseImporteAtexto
    Public cmdSum As New SqlCommand
    Public dapFec As New SqlDataAdapter
    Public dasFec As New DataSet
    Public cmdFec As New SqlCommand
    Public davFec As New DataView
    Public datFec As New DataTable
    Public dapIns As New SqlDataAdapter
    Public cmdIns As New SqlCommand
    Public dasIns As New DataSet
    ''' <summary>
    ''' The value is only the start of an EXEC statement for dbo.FolioCnt. Arguments are appended
    ''' after its trailing space before it is run.
    ''' </summary>
    Public strIncFolio As String = "EXEC dbo.FolioCnt "
    Public cmdFolio As New SqlCommand

    Public davCdx As New DataView
    Public dapCdx As New SqlDataAdapter
    Public dasCdx As New DataSet
    Public datCdx As New DataTable
    Public cmdCdx As New SqlCommand

    Public davInsRec As New DataView
    Public dapInsRec As New SqlDataAdapter
    Public dasInsRec As New DataSet
    Public datInsRec As New DataTable
    Public cmdInsRec As New SqlCommand

    Public davInsBas As New DataView
    Public dapInsBas As New SqlDataAdapter
    Public dasInsBas As New DataSet
    Public datInsBas As New DataTable
    Public cmdInsBas As New SqlCommand

    Public davInsC As New DataView
    Public davInsCA As New DataView
    Public dapInsC As New SqlDataAdapter
    Public dasInsC As New DataSet
    Public datInsC As New DataTable
    Public cmdInsC As New SqlCommand

    Public davInsCua As New DataView
    Public dapInsCua As New SqlDataAdapter
    Public dasInsCua As New DataSet
    Public datInsCua As New DataTable
    Public cmdInsCua As New SqlCommand

    Public davCdxDoc As New DataView
    Public dapCdxDoc As New SqlDataAdapter
    Public dasCdxDoc As New DataSet
    Public datCdxDoc As New DataTable
    Public cmdCdxDoc As New SqlCommand

    Public davCdxIns As New DataView
    Public dapCdxIns As New SqlDataAdapter
    Public dasCdxIns As New DataSet
    Public datCdxIns As New DataTable
    Public cmdCdxIns As New SqlCommand

    Public dapAlm As New SqlDataAdapter
    Public cmdAlm As New SqlCommand
    Public dasAlm As New DataSet
    Public davAlm As New DataView
    Public datAlm As New DataTable

    Public davCdxN As New DataView
    Public dapCdxN As New SqlDataAdapter
    Public dasCdxN As New DataSet
    Public datCdxN As New DataTable
    Public cmdCdxN As New SqlCommand

    Public davCdxR As New DataView
    Public dapCdxR As New SqlDataAdapter
    Public dasCdxR As New DataSet
    Public datCdxR As New DataTable
    Public cmdCdxR As New SqlCommand

    Public davDoc As New DataView
    Public dapDoc As New SqlDataAdapter
    Public dasDoc As New DataSet
    Public datDoc As New DataTable
    Public cmdDoc As New SqlCommand

    Public davBas As New DataView
    Public dapBas As New SqlDataAdapter
    Public dasBas As New DataSet
    Public datBas As New DataTable
    Public cmdBas As New SqlCommand

    Public dapCompras As New SqlDataAdapter
    Public cmdCompras As New SqlCommand
    Public dasCompras As New DataSet


    Public cmdDatos As New SqlCommand

    Public cmdIva As New SqlCommand
    Public dasIva As New DataSet
    Public dapIva As New SqlDataAdapter

    Public cmdPorIva As New SqlCommand
    Public dasPorIva As New DataSet
    Public dapPorIva As New SqlDataAdapter

    Public dapProveedores As New SqlDataAdapter
    Public cmdProveedores As New SqlCommand
    Public dasProveedores As New DataSet


    Public dapSel As New SqlDataAdapter
    Public cmdSel As New SqlCommand
    Public dasSel As New DataSet
    Public datSel As New DataTable
    Public davSel As New DataView

    Public dapGpo As New SqlDataAdapter
    Public cmdGpo As New SqlCommand
    Public dasGpo As New DataSet

    ''' <summary>
    ''' Visual Basic array declarations give the upper bound, so this array has eleven slots,
    ''' indexed 0 through 10.
    ''' </summary>
    Public MsgErr(10) As String

    Public strZfac As String = "ZFACTURA"

    ''' <summary>
    ''' The array has eleven checkbox slots, indexed 0 through 10. Its upper bound equals intMax,
    ''' and strMax holds that same value as three zero-padded digits.
    ''' </summary>
    Public ctrlSel(10) As System.Windows.Forms.CheckBox
    Public intMax As Integer = 10
    Public strMax As String = "010"

    Public strNumCliente As String = "00000"
    Public strNulo As String = ""
    Public strVac As String = ""
    ''' <summary>
    ''' The array below has four slots, indexed 0 through 3, and its upper bound equals intMaxOpc.
    ''' </summary>
    Public intMaxOpc As Integer = 3

    Public ctrlMenu(3) As System.Windows.Forms.MenuItem


    Public claRegSeg As New claseRegistraSeguridad
End Class
End Namespace
