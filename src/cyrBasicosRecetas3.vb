' Wraps an embedded Crystal Reports layout in a typed ReportClass, so callers reach its seven
' sections and four parameter fields through named properties instead of raw indexes. A companion
' component gives the Crystal Reports cache a fresh copy of that report. Every accessor looks up
' ReportDefinition or DataDefinition at the moment it is called, so the typed class stores nothing
' of its own. The cached component builds a new report on each CreateReport call and leaves the
' cache key to the cache manager.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

Namespace NormeZa
''' <summary>
''' Every section and parameter accessor below reads by position in collections built from the .rpt
''' layout. If sections or parameters are reordered in that layout, each property silently returns a
''' different object.
''' </summary>
Public Class cyrBasicosRecetas3
    Inherits ReportClass
    
    Public Overrides Property ResourceName() As String
        Get
            ' This is the bare layout file name. The setter discards whatever is assigned, so the
            ' value stays fixed for this class.
            Return "cyrBasicosRecetas3.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    Public Overrides Property NewGenerator() As Boolean
        Get
            ' The value is fixed at True, and assignments are ignored, as with the other overrides
            ' here.
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    Public Overrides Property FullResourceName() As String
        Get
            ' This name combines the NormeZa namespace and the file name, and it must match the
            ' layout's embedded resource name. Renaming either one without updating this string
            ' would break loading of the layout.
            Return "NormeZa.cyrBasicosRecetas3.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Browsable(false) keeps these accessors out of the property grid, and hidden serialization
    ''' keeps them out of designer-generated code. Each one returns a live object from the loaded
    ''' definition rather than a stored setting.
    ''' </summary>
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section1() As Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section2() As Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section6() As Section
        Get
            ' The numbers in the names don't follow index order. Section6 reads index 2, Section3
            ' reads 3, Section7 reads 4, Section4 reads 5 and Section5 reads 6, so go by the
            ' index.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section3() As Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section7() As Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section4() As Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section5() As Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_NombreEmpresa() As IParameterField
        Get
            ' Parameter order matters: NombreEmpresa is 0, Tipo 1, Titulo 2 and GpoSel 3. A value
            ' set through one of these lands on whichever field sits at that position in the .rpt.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Tipo() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Titulo() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_GpoSel() As IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property
End Class


''' <summary>
''' Lets the report be served through ICachedReport. Each getter below returns a fixed answer, and
''' each setter ignores its input.
''' </summary>
<ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>  _
Public Class CachedcyrBasicosRecetas3
    Inherits Component
    Implements CrystalDecisions.ReportSource.ICachedReport
    
    Public Overridable Property IsCacheable() As Boolean  _
            Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return true
        End Get
        Set
        End Set
    End Property
    
    Public Overridable Property ShareDBLogonInfo() As Boolean  _
            Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' False, so cached copies don't share database logon information.
            Return false
        End Get
        Set
        End Set
    End Property
    
    Public Overridable Property CacheTimeOut() As TimeSpan  _
            Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' The library's default timeout is used instead of a value specific to this report.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
        End Set
    End Property
    
    Public Overridable Function CreateReport() As ReportDocument  _
            Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As cyrBasicosRecetas3 = New cyrBasicosRecetas3
        ' A new report is built on every call. Copying Site places it in the same container as
        ' this component, so design-time services that reach the component also reach the report.
        rpt.Site = Me.Site
        Return rpt
    End Function
    
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String  _
            Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' Nothing here means no custom key is supplied.
        Dim key As String = Nothing
        
        'The key will default to the one handled by Cache Manager,
        'which is based on all the current parameters' values and the logged on user.
        'If you want the Report Job Handle to be part of the key
        'use RequestContext.GetContextValue("ReportJobHandle")
        Return key
    End Function
End Class
End Namespace
