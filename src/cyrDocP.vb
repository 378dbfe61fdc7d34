Option Strict Off
Option Explicit On

Namespace NormeZa
''' <summary>
''' Typed wrapper over the embedded cyrDocP.rpt (frmPdp_ImpReportes, modRep 94), reaching five
''' sections and its parameter fields by position.
''' </summary>
Public Class cyrDocP
    Inherits ReportClass
    
    ''' <summary>
    ''' Only runs the base constructor. Which report the class stands for is decided by the
    ''' resource-name properties below, not here.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' The setter throws away any value assigned to it, so this short name stays "cyrDocP.rpt"
    ''' whatever a caller or the designer writes.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrDocP.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Like the other overrides here, the getter returns a constant and the setter ignores its
    ''' value, so every instance reports true.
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
    ''' This namespace-qualified string has to match the manifest name under which the .rpt is
    ''' embedded. If the namespace or the file is renamed without changing this string, it points at
    ''' a resource that no longer exists.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "NormeZa.cyrDocP.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' These attributes keep the property out of the designer's property grid and out of
    ''' designer-generated code, so it is reached only from code.
    ''' </summary>
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section1() As Section
        Get
            ' Sections are taken by position, not by name. Adding, removing or reordering sections
            ' in the .rpt changes what Section1 through Section5 return, and nothing here checks
            ' that.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section2() As Section
        Get
            ' Index 1, the second section in layout order. Each SectionN property reads index N
            ' minus 1.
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
            ' Index 3. A layout change that drops a section moves the later ones down, so this
            ' would then return what Section5 used to return.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section5() As Section
        Get
            ' Index 4 is the last of the five positions wrapped. A layout with fewer sections goes
            ' out of range when this getter runs, not when the object is built.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameters are also read by position from DataDefinition.ParameterFields. Index 0
            ' must stay the report's first parameter, or this property silently hands back a
            ' different field.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Moneda() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 1. Each Parameter_ property below reads the next index, so their order in this
            ' class mirrors the order of the parameters inside the report.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Iva() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_ImporteTexto() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Reimpresion() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_Reimpresion is the fifth parameter: index 4 means position 5 in the
            ' report's list.
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Poliza() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_NumAlm() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 6. Inserting a parameter anywhere earlier in the report would move this field
            ' to index 7, and this getter would return its neighbour instead.
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_AlmO() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_AlmOdes() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_MsgTraspaso() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_MsgTraspaso reads index 9, the tenth parameter.
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Ciudad() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Domicilio() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Colonia() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Cp() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 13. The numbers count up by one from the first parameter property, with no
            ' gaps.
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Rfc() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Folio() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_Folio reads index 15, the sixteenth parameter. It shifts like the rest if
            ' the report's parameter list is reordered.
            Return Me.DataDefinition.ParameterFields(15)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Curp() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(16)
        End Get
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Titulo2() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 17 is the last one wrapped, so the report must hold at least 18 parameters,
            ' numbered 0 through 17. Any parameters past that are reachable only through
            ' DataDefinition.ParameterFields directly.
            Return Me.DataDefinition.ParameterFields(17)
        End Get
    End Property
End Class

''' <summary>
''' The toolbox icon is the "report.bmp" resource looked up beside the ExportOptions type, which
''' gives this component a report icon in the designer.
''' </summary>
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions),"report.bmp")>  _
Public Class CachedcyrDocP
    Inherits System.ComponentModel.Component
    Implements ICachedReport
    
    ''' <summary>
    ''' Only the Component constructor runs. No report object exists until CreateReport is called.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Fixed at true, and the setter ignores its value, so this report is always declared
    ''' cacheable.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean  _
            Implements ICachedReport.IsCacheable
        Get
            Return true
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Always false, so instances of this report are not marked to share database logon
    ''' information.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean  _
            Implements ICachedReport.ShareDBLogonInfo
        Get
            Return false
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    Public Overridable Property CacheTimeOut() As TimeSpan  _
            Implements ICachedReport.CacheTimeOut
        Get
            ' The timeout comes from the library's default constant. The setter does nothing, so
            ' the timeout cannot be changed per instance.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
            ' Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' This factory builds a new cyrDocP on every call. No instance is reused here.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument  _
            Implements ICachedReport.CreateReport
        Dim rpt As cyrDocP = New cyrDocP
        ' The new report gets the same Site as this component. When the component is unsited, Site
        ' is Nothing and the report gets Nothing as well.
        rpt.Site = Me.Site
        Return rpt
    End Function
    
    ''' <summary>
    ''' The request argument is never read and Nothing is always returned, so nothing from the
    ''' request becomes part of a cache key here.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String  _
            Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing
        Return key
    End Function
End Class
End Namespace
