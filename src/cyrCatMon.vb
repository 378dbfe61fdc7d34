' Wraps an embedded Crystal Reports layout in a typed ReportClass with five sections and one
' parameter field, and adds a component that creates instances of it for the Crystal Reports
' cache. The properties fetch their objects from the loaded definition on each access. The cached
' component returns a new report each time and uses the cache manager's default key.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

Namespace NormeZa
''' <summary>
''' The section and parameter accessors index directly into the layout's collections, so they depend
''' on the .rpt keeping the same order.
''' </summary>
Public Class cyrCatMon
    Inherits ReportClass
    
    Public Overrides Property ResourceName() As String
        Get
            ' Layout file name; the setter ignores assignments.
            Return "cyrCatMon.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    Public Overrides Property FullResourceName() As String
        Get
            ' This must match the embedded resource name, which is the namespace followed by the
            ' .rpt file name. Renaming either one means updating this string.
            Return "NormeZa.cyrCatMon.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Hidden from the property grid and from designer-generated code, since each returns a live
    ''' part of the loaded report.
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
    Public ReadOnly Property Section3() As Section
        Get
            ' Here the names match the indexes in sequence: Section1 through Section5 map to
            ' indexes 0 through 4.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section4() As Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section5() As Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
    
    <Browsable(false),  _
     DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_NombreEmpresa() As IParameterField
        Get
            ' This is the only parameter exposed. It must be the first field in the layout's
            ' parameter list.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
End Class


''' <summary>
''' This component serves the report through ICachedReport, with fixed property values and setters
''' that ignore their input.
''' </summary>
<ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>  _
Public Class CachedcyrCatMon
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
            ' Cached copies keep separate database logon information.
            Return false
        End Get
        Set
        End Set
    End Property
    
    Public Overridable Property CacheTimeOut() As TimeSpan  _
            Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' The cache timeout is the library default rather than one set for this report.
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
        End Set
    End Property
    
    Public Overridable Function CreateReport() As ReportDocument  _
            Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As cyrCatMon = New cyrCatMon
        ' A fresh report is built on each call. Sharing Site puts it in the same container as this
        ' component.
        rpt.Site = Me.Site
        Return rpt
    End Function
    
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String  _
            Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' Nothing lets the cache manager build its default key.
        Dim key As String = Nothing
        
        'The key will default to the one handled by Cache Manager,
        'which is based on all the current parameters' values and the logged on user.
        'If you want the Report Job Handle to be part of the key
        'use RequestContext.GetContextValue("ReportJobHandle")
        Return key
    End Function
End Class
End Namespace
