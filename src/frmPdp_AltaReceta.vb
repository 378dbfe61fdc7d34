Option Strict Off
Option Explicit On
Imports System.Security.Cryptography
Imports System.IO
Imports System.Data.SqlClient
Imports System.Drawing.Imaging

Namespace NormeZa
Partial Public Class frmPdp_AltaReceta
#Region "Declaracion de Objetos"
    Inherits System.Windows.Forms.Form
#Region "Objetos que aprovechan funciones"
    ''' <summary>
    ''' Created with the form, so its methods can be used from any handler without further setup.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo
    Private claCtoBas As New claseCostoBasico

#End Region
#Region "Objetos de conexión al servidor de SQL Server"
    ''' <summary>
    ''' A SqlConnection without multiple active result sets allows only one open data reader at a
    ''' time. Readers that must be open together, such as darOpeRec and darOpeRec2, therefore need
    ''' different connections.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cnnBDPdv As New SqlConnection
    Private cnnBDPlu As New SqlConnection
    Private cnnBDOpeCdx As New SqlConnection
    Private cnnBDOpeCdx2 As New SqlConnection
    Private cnnBDOpeRec As New SqlConnection
    Private cnnBDOpeRec2 As New SqlConnection
    Private cnnBDOpeGpo As New SqlConnection
    Private cnnBDOpeSel As New SqlConnection
    Private cnnBDOpeIva As New SqlConnection

#End Region
#Region "Objetos que manipulan a la tabla de tipos de recetas"
    'Manipula el catalogo de tipos
    Private dapTip As New SqlDataAdapter          'Adaptador de datos
    ''' <summary>
    ''' Created empty with the form; Fill adds its tables when a query runs.
    ''' </summary>
    Private dasTip As New DataSet                 'Data Set de datos
    Private cmdTip As New SqlCommand              'Comando Sql de datos (sentencia Sql)
    Private strTip As String                      'Cadena de caracteres
    Private davTip As New DataView                'Vista de los datos
    Private datTip As New DataTable               'Tabla de datos
#End Region
#Region "Objetos que manipulan a la tabla de conceptos"
    'Manipula el catalogo de conceptos
    Private dapPlu As New SqlDataAdapter          'Adaptador de datos
    Private dasPlu As New DataSet                 'Data Set de datos
    Private cmdPlu As New SqlCommand              'Comando Sql de datos (sentencia Sql)
    Private strPlu As String                      'Cadena de caracteres
    Private davPlu As New DataView                'Vista de los datos
    Private datPlu As New DataTable               'Tabla de datos
#End Region
#Region "Objetos que manipulan la tabla de insumos"
    'Manipula el catalogo de insumos
    Private dapIns As New SqlDataAdapter          'Adaptador de datos
    Private cmdIns As New SqlCommand              'Comando Sql de datos (sentencia Sql)
    ''' <summary>
    ''' Not created with New. A reader only exists once ExecuteReader returns one, and is Nothing
    ''' until then.
    ''' </summary>
    Private darIns As SqlDataReader               'Lector rapido de datos (Datareader)
    Private dasIns As New DataSet                 'Data Set de datos
    Private strIns As String                      'Cadena de caracteres
#End Region
#Region "Objetos que manipulan la tabla de operadores"
    'Manipula la tabla de operadores
    Private dapOpeRec As New SqlDataAdapter       'Adaptador de datos
    Private cmdOpeRec As New SqlCommand           'Comando Sql de datos (sentencia Sql)
    Private darOpeRec As SqlDataReader            'Lector rapido de datos (Datareader)
    Private dasOpeRec As New DataSet              'Data Set de datos
    Private strOpeRec As String                   'Cadena de caracteres
    Private dapOpeRec2 As New SqlDataAdapter      'Adaptador de datos
    Private cmdOpeRec2 As New SqlCommand          'Comando Sql de datos (sentencia Sql)
    Private darOpeRec2 As SqlDataReader           'Lector rapido de datos (Datareader)
    Private dasOpeRec2 As New DataSet             'Data Set de datos
    Private strOpeRec2 As String                  'Cadena de caracteres
#End Region
#Region "Objetos que manipulan la tabla de costos basicos"
    'Manipula la tabla de costos basicos
    Private dapBas As New SqlDataAdapter          'Adaptador de datos
    Private cmdBas As New SqlCommand              'Comando Sql de datos (sentencia Sql)
    Private darBas As SqlDataReader               'Lector rapido de datos (Datareader)
    Private dasBas As New DataSet                 'Data Set de datos
    Private strBas As String                      'Cadena de caracteres
#End Region
#Region "Objetos que manipulan la tabla de recetas"
    'Manipula el catalogo de recetas
    Private dapRec As New SqlDataAdapter          'Adaptador de datos
    Private cmdRec As New SqlCommand              'Comando Sql de datos (sentencia Sql)
    Private darRec As SqlDataReader               'Lector rapido de datos (Datareader)
    Private dasRec As New DataSet                 'Data Set de datos
    Private strRec As String                      'Cadena de caracteres
#End Region
#Region "Objetos que manipulan la tabla de grupos"
    'Manipula el catalogo de grupos
    Private dapGpo As New SqlDataAdapter          'Adaptador de datos
    Private cmdGpo As New SqlCommand              'Comando Sql de datos(Sentencia Sql)
    Private darGpo As SqlDataReader               'Lector rapido de datos (Datareader)
    Private dasGpo As New DataSet                 'Data Set de datos
    Private strGpo As String                      'Cadena de caracteres
#End Region
#Region "Objetos que manipulan a la tabla de ivas"
    'Manipula el catalogo de ivas
    Private dapIva As New SqlDataAdapter          'Adaptador de datos
    Private cmdIva As New SqlCommand              'Comando Sql de datos(Sentencia Sql)
    Private darIva As SqlDataReader               'Lector rapido de datos (Datareader)
    Private dasIva As New DataSet                 'Data Set de datos
    Private strIva As String                      'Cadena de caracteres
#End Region
#Region "Objetos que manipulan la tabla de operadores"
    'Manipula el catalogo de operadores
    Private dapOpe As New SqlDataAdapter          'Adaptador de datos
    Private dasOpe As New DataSet                 'Data Set de datos
    Private darOpe As SqlDataReader               'Lector rapido de datos (Datareader)
    Private cmdOpe As New SqlCommand              'Comando Sql de datos(Sentencia Sql)
    Private davOpe As New DataView                'Vista de los datos
    Private strOpe As String                      'Cadena de caracteres
#End Region
#Region "Objetos que manipulan la tabla de busqueda de insumos y basicos"
    Private dapSel As New SqlDataAdapter          'Adaptador de datos
    Private cmdSel As New SqlCommand              'Comando Sql de datos (sentencia Sql)
    Private darSel As SqlDataReader               'Lector rapido de datos (Datareader)
    Private dasSel As New DataSet                 'Data Set de datos
    Private datSel As New DataTable               'Tabla de datos
    Private davSel As New DataView                'Vista de los datos
    Private strSel As String                      'Cadena de caracteres
#End Region
#Region "Objetos que manipulan la tabla de componentes de recetas"
    'Manipula el catalogo de detalles de componentes de costos basicos
    Private davCdx As New DataView                'Vista de datos
    Private dapCdx As New SqlDataAdapter          'Adaptador de datos
    Private dasCdx As New DataSet                 'Data Set de datos
    Private datCdx As New DataTable               'Tabla de datos
    Private strCdx As String                      'Cadena de caracteres
    Private davCdx2 As New DataView               'Vista de datos
    Private dapCdx2 As New SqlDataAdapter         'Adaptador de datos
    Private dasCdx2 As New DataSet                'Data Set de datos
    Private datCdx2 As New DataTable              'Tabla de datos
    Private strCdx2 As String                     'Cadena de caracteres
    Private davCdxBas As New DataView             'Vista de datos
    Private dapCdxBas As New SqlDataAdapter       'Adaptador de datos
    Private dasCdxBas As New DataSet              'Data Set de datos
    Private datCdxBas As New DataTable            'Tabla de datos
    Private strCdxBas As String                   'Cadena de caracteres

#End Region
#Region "Objetos que manipulan la tabla de datos compartidos"
    Private strDatos As String                    'Cadena de caracteres
    Private cmdDatos As New SqlCommand            'Comando Sql de datos (sentencia Sql)
#End Region
#Region "Objetos que manipulan la copia de recetas"
    Private strClaveRecDup As String              'Variable que almacena la clave de la receta en el programa
    ''' <summary>
    ''' False until a lookup sets it, since Boolean fields default to False.
    ''' </summary>
    Private bolExisteRecDup As Boolean
#End Region
#Region "Objetos que manipulan las variables temporales de los componentes de recetas"
    'Objetos que manipulan a las variables temporales de los componentes de una receta
    Private strInsX As String                     'Almacena el numero del insumo
    Private strDesX As String                     'Almacena la descripcion del insumo
    Private strVolX As String                     'Almacena el volumen de utilizacion del insumo
    Private strUniX As String                     'Almacena la unidad de mendida del insumo
    Private strPanX As String                     'Almacena el precio del insumo
    Private strPdeX As String                     'Almacena el porcentaje de desperdicio
    Private strExtX As String                     'Almacena el extension del insumo
    ''' <summary>
    ''' DataRow has no public constructor. These cursors are only filled from a table's NewRow or
    ''' its Rows collection, and stay Nothing until then.
    ''' </summary>
    Private dr1 As DataRow          'Cursor de datos
    Private dr2 As DataRow          'Cursor de datos
    Private dr3 As DataRow          'Cursor de datos

#End Region
#Region "Declaración de Objetos de carga de archivos"
    ''' <summary>
    ''' Image is abstract, so this stays Nothing until an image is loaded from a file or stream.
    ''' </summary>
    Private imgImagen As Image              'Objeto que alberga la imagen a cargar
    Private byteImagen As Byte              'Objeto que guarda la imagen
#End Region
#Region "Variables de inicio, certificación y resultado de operaciones"
    Private bolExisteIns As Boolean               'Existe el insumo
    Private bolExisteBas As Boolean               'Existe el costo básico
    Private bolExisteInsBas As Boolean
    Private bolExisteRec As Boolean               'Existe la receta
    Private bolExisteGpo As Boolean               'Existe la gpo
    Private bolExisteIva As Boolean               'Existe el iva
    ''' <summary>
    ''' Starts False. It tells saving whether the grid row is new or existing, so it must be set
    ''' before each component is saved.
    ''' </summary>
    Private bolNuevoCdx As Boolean                'Variable que permite identificar si es un nuevo componente o uno existente

    Private intMensaje As Integer                 'Entero que contiene el número de mensaje
    ''' <summary>
    ''' Declared without a type, so with Option Strict Off it is Object. It can hold a message-box
    ''' result or any other value, and it is late bound.
    ''' </summary>
    Private Respuesta                             'Objeto que almacena la respuestas de los mensajes
    Private bolError As Boolean                   'Objeto que indica si ocurrió o no un error

    Private strTemporal As String                 'Cadena de caracteres temporal
    Private strFechaG As String                   'Cadena de caracteres que almacena la fecha de grabacion
    Private strClaveBas As String                 'Clave del costo basico
    Private strClaveIns As String                 'Variable que almacena la clave de la receta en el programa
    Private strClaveRec As String                 'Variable que almacena la clave de la receta en el programa
    ''' <summary>
    ''' MsgErr(10) holds eleven entries, indices 0 through 10.
    ''' </summary>
    Private MsgErr(10) As String                  'Guarda el número e instrucción del mensaje a mostrar en pantalla
    ''' <summary>
    ''' In VB.NET all three names in one declaration share the trailing type, so each is Integer.
    ''' </summary>
    Private intI, intJ, intK As Integer           'Enteros comunes
    Private intReg As Integer                     'Almacena el numero total de registros
    ''' <summary>
    ''' All three are Integer, as in the line above.
    ''' </summary>
    Private intId, intJd, intKd As Integer        'Enteros comunes
    Private strPF As String                       'Cadena de caracteres Path de imagen 
    Private strImg As String                       'Cadena de caracteres que almacena el numero de imagen
#End Region
    '======================================================================================
#Region "Variables que almacenan los costeos del ente"
    'Variables que almacenan los costeos
    Private decPco As Decimal
    Private decPan As Decimal
    Private decFco As Decimal                     'Flete de compra
    Private decCtoBas As Decimal                  'Costo basico
    Private decCtoDir As Decimal                  'Costo directo (ctobas + flete)
    Private decManInt As Decimal                  'Mano de obra indirecta
    Private decUsoHer As Decimal                  'Uso de herramientas
    Private decCtoInd As Decimal                  'Costo indirecto (manint+usoher)
    Private decCtoUni As Decimal                  'Costo unitario (ctodir+ctoind)
    ''' <summary>
    ''' All three are Decimal.
    ''' </summary>
    Private decCtoMap, decCtoMao, decCtoEqu As Decimal
    ''' <summary>
    ''' All five are Decimal. Decimal keeps amounts like 0.10 exact, which binary floating point
    ''' does not.
    ''' </summary>
    Private decCto, decExt, decPde, decFr, decPmi As Decimal
#End Region
    '================================================================================
#Region "Variables para controle de grupos"
    ''Manipula a los campos de la tabla de grupos
    Private ctrlSel(10) As System.Windows.Forms.CheckBox   'Controles tipo check en pantalla
    ''' <summary>
    ''' Ten levels, matching CheckBox1 to CheckBox10. ctrlSel(10) declares indices 0 through 10, so
    ''' it has one more slot than levels.
    ''' </summary>
    Private intMax As Integer = 10                         'Máximo de niveles del menu
    ''' <summary>
    ''' The same number as intMax, zero-padded to three digits. Nothing ties the two together, so
    ''' changing one does not change the other.
    ''' </summary>
    Private strMax As String = "010"
#End Region
#Region "Proceso de lanzamiento de programa cliente"
    ''' <summary>
    ''' Creating a Process starts nothing; a program only runs once Start is called with StartInfo
    ''' set.
    ''' </summary>
    Private proProc As New Diagnostics.Process
    Private strDes As String
    ''' <summary>
    ''' All four are String.
    ''' </summary>
    Private strInsA, strBasA, strRecA, strNomImg As String
    Private bolDup As String                      'Existe el registro, pero con estatus de baja
#End Region
    '=================================================================================================
    '------------------------------ Declaración de variables ---------------------------------
    Private decPr1Plu As Decimal                  'Precio 1 del concepto
    Private decPr2Plu As Decimal                  'Precio 2 del concepto
    Private decPr3Plu As Decimal                  'Precio 3 del concepto

    ''' <summary>
    ''' A second Process, separate from proProc, so each can be configured and started on its own.
    ''' </summary>
    Private proLoc As New Diagnostics.Process     'Objeto de lanzamiento de aplicaciones
    Private strFue As String                      'Cadena de caracteres que contiene el numero de fuente de información

    Private strNumPlu As String                   'Cadena de caracteres que almacena el numero de concepto
    Private strNomPlu As String                   'Cadena de caracteres que almacena el nombre del concepto
    Private strNcoPlu As String                   'Cadena de caracteres que almacena el nombre del concepto
    ''' <summary>
    ''' Starts with a backslash, so plain concatenation after a root with no trailing separator
    ''' forms a valid path.
    ''' </summary>
    Private strPathPos As String = "\Pos"         'Cadena de caracteres que almacena el path del sistema Aspel-View
    ''' <summary>
    ''' A bare file name with no folder; it resolves against whatever directory it is joined to.
    ''' </summary>
    Private strPluToCsv As String = "PLUtoCSV.csv"
    Private strVacio As String = ""
    ''' <summary>
    ''' Zero until assigned, since Integer fields default to 0.
    ''' </summary>
    Private intAut As Integer                     'Entero que indica la forma de invocar el formulario
    Private intZ As Integer
    '------------------------------------------------------------------------------------------------
#Region "######## Declaración de variables de operadores y autorizaciones ########"
    Private intMaxOpc As Integer = 7                                              'Máximo número de opciones del sistema
    ''' <summary>
    ''' ctrlMenu(7) has indices 0 through 7, eight slots for the seven options in intMaxOpc.
    ''' </summary>
    Private ctrlMenu(7) As System.Windows.Forms.MenuItem         'Almacena los controles menu en un arreglo
    ''' <summary>
    ''' Created with the form, before the menu array is filled.
    ''' </summary>
    Private claRegSeg As New claseRegistraSeguridad                              'Almacena el objeto de registro de autorizaciones
#End Region
#Region "Variables tipo-registro"
    ''Manipula a los campos de la tabla de campos dinamicos
    Private strTip2 As String = "Tip.Dat"       'Identifica el campo Tip.DAt en la Tabla de Catalogo con nombre ´personalizado

    ''' <summary>
    ''' Kept as a string so the leading zero survives comparisons and concatenation.
    ''' </summary>
    Private strTipDat As String = "01"          'Encabezado de configuracion de las rutas de documentos

    Private RegCarpeta As CARPETA              'Crea una instancia de la estructura carpeta llamada RegCarpeta
    ''' <summary>
    ''' Evaluated once, when the form is constructed, from the process's current directory at that
    ''' moment. Mid keeps the first two characters, e.g. "C:\Apps\Sie" gives "C:" and the result
    ''' "C:\SierraDocs". A later directory change does not update it.
    ''' </summary>
    Private strPathDocs As String = Mid(CurDir(), 1, 2) + "\SierraDocs"
#End Region
    '=================================================================================================
    Private intSel As Integer                     'Almacena el numero de items obtenidos
    Private strLinea As String
#End Region

#Region " Windows Form Designer generated code "
    ' Requerido por el Diseñador de Windows Forms
    Public Sub New()
        ' Field initializers such as strPathDocs and the New objects above run after MyBase.New
        ' and before InitializeComponent, so they exist before any designer control is created.
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub
    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from finalization, so only the base class is told
        ' and managed components are left alone.
        If disposing Then
            ' components stays Nothing when the designer placed nothing that needs the container,
            ' so it is tested before use.
            If Not (components Is Nothing) Then
                ' The container holds only what the designer added. The connections, commands,
                ' adapters and processes declared as fields are not in it.
                components.Dispose()
            End If
        End If
        ' Always called, whether disposing is True or False, and after this form's own components
        ' are released.
        MyBase.Dispose(disposing)
    End Sub
    ' Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ' NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    ' Puede modificarse utilizando el Diseñador de Windows Forms. 
    ' No lo modifique con el editor de código.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtDes As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents fraSel As System.Windows.Forms.GroupBox
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    Friend WithEvents grdSel As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cve As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltGpo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuAltSel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtUni As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtPrep As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents txtTipIns As System.Windows.Forms.TextBox
    Friend WithEvents lblIns As System.Windows.Forms.Label
    Friend WithEvents lblUni As System.Windows.Forms.Label
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents Insumo As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Volumen As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtVol As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PrecioAnalisis As NormeZa.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuBas As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConBas As System.Windows.Forms.MenuItem
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents mnuConInsBas As System.Windows.Forms.MenuItem
    Friend WithEvents cmbRec As System.Windows.Forms.ComboBox
    Friend WithEvents picRec As System.Windows.Forms.PictureBox
    Friend WithEvents txtRec As System.Windows.Forms.TextBox
    Friend WithEvents txtTipRec As System.Windows.Forms.TextBox
    Friend WithEvents cmnuRec As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConRec As System.Windows.Forms.MenuItem
    Friend WithEvents btnLimpiar As System.Windows.Forms.Button
    Friend WithEvents lblCtoUni As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblCtoInd As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblUsoHer As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblManInt As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblCtoDir As System.Windows.Forms.Label

#End Region

End Class
End Namespace
