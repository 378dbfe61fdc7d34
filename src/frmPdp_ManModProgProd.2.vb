' Holds the shared state for one part of a partial Windows Forms class: a constructor that builds
' the designer controls, a Dispose override, and a large set of form-level SQL Server connections,
' commands, adapters, datasets, tables and views. Every one of these objects is created by its
' field initializer, so all exist before the constructor body runs and are shared by every method
' of the form. Nothing here opens a connection or runs a query, so the order of those steps rests
' with the methods that use these fields.
#Region " Importaciones "

Option Explicit On 

Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb
Imports System.Configuration.ConfigurationSettings

#End Region

Namespace NormeZa
Partial Public Class frmPdp_ManModProgProd
    Inherits System.Windows.Forms.Form

    Public Sub New()
        ' Field initializers have already run by this point, so InitializeComponent can build
        ' controls alongside ready data objects; controls must not be touched before this call.
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call, not from the finalizer path,
        ' where managed objects may already be gone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs in both cases so the form's own resources, such as its window handle,
        ' are always released.
        MyBase.Dispose(disposing)
    End Sub

#Region " Variables "
    Dim fln As Integer

    Dim strNomPrv1 As String
    ''' <summary>
    ''' In Visual Basic .NET all three names in one Dim share the trailing As clause, so each is a
    ''' String.
    ''' </summary>
    Dim strPrv, strPrv1, strPrv2 As String


#End Region

#Region " Conexiones "

    Private claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Each connection is created unopened and separate, so one form can hold several distinct
    ''' connections at once.
    ''' </summary>
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private cnnBDOpeMov As New SqlClient.SqlConnection
    Private cnnBDOpeIni As New SqlClient.SqlConnection
    Private cnnBDOpePdp As New SqlClient.SqlConnection
    Private cnnBDOpeCli As New SqlClient.SqlConnection
    Private cnnBDOpeCiu As New SqlClient.SqlConnection
    Private cnnBDOpeRec As New SqlClient.SqlConnection
    Private cnnBDOpeDoc As New SqlClient.SqlConnection
    Private cnnBDOpeCdx As New SqlClient.SqlConnection
    Private cnnBDOpeCdx3 As New SqlClient.SqlConnection
    Private cnnBDOpeCdxIns As New SqlClient.SqlConnection
    Private cnnBDOpePorIva As New SqlClient.SqlConnection
    Private cnnBDOpefolio As New SqlClient.SqlConnection


    Private claImpTxt As New claseImporteAtexto

    Private dapConc As New SqlClient.SqlDataAdapter
    Private cmdConc As New SqlClient.SqlCommand
    Private dasConc As New DataSet

    Private davInsC As New DataView
    Private davInsCA As New DataView
    Private dapInsC As New SqlClient.SqlDataAdapter
    Private dasInsC As New DataSet
    Private datInsC As New DataTable
    Private cmdInsC As New SqlClient.SqlCommand

    Private cmdMov As New SqlClient.SqlCommand
    Private dasMov As New DataSet
    Private dapMov As New SqlClient.SqlDataAdapter
    Private davMov As New DataView
    Private datMov As New DataTable


    Private dapProveedores As New SqlClient.SqlDataAdapter
    Private cmdProveedores As New SqlClient.SqlCommand
    Private dasProveedores As New DataSet

    Private dapCiudades As New SqlClient.SqlDataAdapter
    Private cmdCiudades As New SqlClient.SqlCommand


    Private cmdIni As New SqlClient.SqlCommand
    Private dasIni As New DataSet
    Private dapIni As New SqlClient.SqlDataAdapter
    Private davIni As New DataView
    Private datIni As New DataTable

    Private dapIns As New SqlClient.SqlDataAdapter
    Private cmdIns As New SqlClient.SqlCommand
    Private dasIns As New DataSet

    Private dapRec As New SqlClient.SqlDataAdapter
    Private cmdRec As New SqlClient.SqlCommand
    Private dasRec As New DataSet

    Private dapPdp As New SqlClient.SqlDataAdapter
    Private cmdPdp As New SqlClient.SqlCommand
    Private dasPdp As New DataSet

    Private davCdx As New DataView
    Private dapCdx As New SqlClient.SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private cmdCdx As New SqlClient.SqlCommand

    Private davCdx2 As New DataView
    Private dapCdx2 As New SqlClient.SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private datCdx2 As New DataTable
    Private cmdCdx2 As New SqlClient.SqlCommand

    Private davCdx3 As New DataView
    Private dapCdx3 As New SqlClient.SqlDataAdapter
    Private dasCdx3 As New DataSet
    Private datCdx3 As New DataTable
    Private cmdCdx3 As New SqlClient.SqlCommand

    Private davCdxIns As New DataView
    Private dapCdxIns As New SqlClient.SqlDataAdapter
    Private dasCdxIns As New DataSet
    Private datCdxIns As New DataTable
    Private cmdCdxIns As New SqlClient.SqlCommand

    Private dapOpe As New SqlClient.SqlDataAdapter
    Private cmdOpe As New SqlClient.SqlCommand
    Private dasOpe As New DataSet

    Private dapDoc As New SqlClient.SqlDataAdapter
    Private cmdDoc As New SqlClient.SqlCommand
    Private dasDoc As New DataSet

    Private dapCompras As New SqlClient.SqlDataAdapter
    Private cmdCompras As New SqlClient.SqlCommand
    Private dasCompras As New DataSet

    Private cmdDatos As New SqlClient.SqlCommand

    Private cmdIva As New SqlClient.SqlCommand
    Private dasIva As New DataSet
    Private dapIva As New SqlClient.SqlDataAdapter

    Private cmdPorIva As New SqlClient.SqlCommand
    Private dasPorIva As New DataSet
    Private dapPorIva As New SqlClient.SqlDataAdapter


    Private dapGpo As New SqlClient.SqlDataAdapter
    Private cmdGpo As New SqlClient.SqlCommand
    Private dasGpo As New DataSet

    '*******
    Private MsgErr(10) As String


    Private strZfac As String = "ZFACTURA"

    ''' <summary>
    ''' An upper bound of 10 gives eleven CheckBox slots, indices 0 to 10, each Nothing until
    ''' assigned; intMax repeats that bound and strMax is the same number padded to three digits.
    ''' </summary>
    Private ctrlSel(10) As CheckBox
    Private intMax As Integer = 10
    Private strMax As String = "010"

#End Region

#Region " Conexion Menu "

    Private cnnBDCntCdx As New SqlClient.SqlConnection

    ''' <summary>
    ''' Command text prefix ending in a space, so arguments can be appended directly after it.
    ''' </summary>
    Private strIncFolio As String = "EXEC dbo.sp_FolioPdp "

    Private cmdFolio As New SqlClient.SqlCommand
    ''' <summary>
    ''' CStr(0) yields "0", the text form of the zero that intTipMov also starts with.
    ''' </summary>
    Private strTipoMov As String = CStr(0)

    Private intTipMov As Integer = 0 

#End Region


#Region " Menu "

    Public intMaxOpc As Integer = 2
    ''' <summary>
    ''' Public array with upper bound 2, giving three MenuItem slots, indices 0 to 2; intMaxOpc
    ''' holds that same bound.
    ''' </summary>
    Public ctrlMenu(2) As MenuItem
    Private claRegSeg As New claseRegistraSeguridad


#End Region

End Class
End Namespace
