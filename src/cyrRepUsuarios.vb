Option Strict Off
Option Explicit On

Namespace NormeZa
''' <summary>
''' Typed wrapper over the embedded cyrRepUsuarios.rpt (frmPdp_ImpReportes, modRep 91), reaching five
''' sections and its parameter fields by position.
''' </summary>
Public Class cyrRepUsuarios
    Inherits ReportClass
    
    ''' <summary>
    ''' Only calls the base constructor; the report is fixed by the resource properties below.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Returns the embedded file name; assignments are discarded.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrRepUsuarios.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Constant True; the setter does nothing.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Namespace-qualified resource name. It must stay in step with the namespace and the .rpt file
    ''' name, or the embedded report is not found.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "NormeZa.cyrRepUsuarios.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Kept out of the property grid and out of designer-generated code, like each accessor below.
    ''' </summary>
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section1() As Section
        Get
            ' Section by zero-based index; Section1 is 0 and Section5 is 4. A report with fewer
            ' sections fails when a missing index is read.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section2() As Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section3() As Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section4() As Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section5() As Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            ' The only typed parameter accessor here, taken at index 0. It returns whichever
            ' parameter the .rpt lists first.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
End Class

''' <summary>
''' Lets a report cache obtain cyrRepUsuarios instances and the caching options through the
''' ICachedReport members.
''' </summary>
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions),"report.bmp")>  _
Public Class CachedcyrRepUsuarios
    Inherits System.ComponentModel.Component
    Implements ICachedReport
    
    Public Sub New()
        MyBase.New
    End Sub
    
    Public Overridable Property IsCacheable() As Boolean  _
            Implements ICachedReport.IsCacheable
        Get
            ' Always cacheable; assigning has no effect.
            Return true
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    Public Overridable Property ShareDBLogonInfo() As Boolean  _
            Implements ICachedReport.ShareDBLogonInfo
        Get
            ' Fixed at False for shared logon information.
            Return false
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    Public Overridable Property CacheTimeOut() As TimeSpan  _
            Implements ICachedReport.CacheTimeOut
        Get
            ' The default timeout constant from the library is returned unchanged.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    Public Overridable Function CreateReport() As ReportDocument  _
            Implements ICachedReport.CreateReport
        ' Builds a new report each time and passes along this component's Site.
        Dim rpt As cyrRepUsuarios = New cyrRepUsuarios
        rpt.Site = Me.Site
        Return rpt
    End Function
    
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String  _
            Implements ICachedReport.GetCustomizedCacheKey
        ' No custom key is produced; the request is not read.
        Dim key As String = Nothing
        Return key
    End Function
End Class
End Namespace
