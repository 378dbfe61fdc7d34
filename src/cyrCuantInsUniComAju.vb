' Attaches an embedded Crystal Reports layout to a typed report class whose accessors return its
' five sections and twelve parameter fields by index. A companion component serves new copies of
' that class to report caching code. Callers obtain a cyrCuantInsUniComAju, either directly or
' through CreateReport, and assign parameter values through the accessors before the report is
' processed. Because every accessor uses a fixed index, the parameter and section order saved in
' the .rpt is what keeps each name tied to the right field. Setters throughout ignore their
' values.
Imports CrystalDecisions.CrystalReports.Engine

Namespace NormeZa
Public Class cyrCuantInsUniComAju
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The file name here and the namespace-qualified FullResourceName must both match the embedded
    ''' .rpt. Changing the file name or the root namespace requires updating both strings.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrCuantInsUniComAju.rpt"
        End Get
        Set(ByVal value As String)
            'Do nothing
        End Set
    End Property
    ''' <summary>
    ''' Always True, and the setter ignores its value.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property
    Public Overrides Property FullResourceName() As String
        Get
            Return "NormeZa.cyrCuantInsUniComAju.rpt"
        End Get
        Set(ByVal value As String)
            'Do nothing
        End Set
    End Property


    ''' <summary>
    ''' Browsable(False) and the Hidden serialization setting keep these accessors out of the
    ''' property grid and out of designer-generated code.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The five section accessors read indexes 0 to 4 in layout order. A layout with fewer
            ' sections leaves the later ones pointing past the end of the collection.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' Parameter accessors index by position, not by name. Parameter_NombreEmpresa returns the
    ''' first parameter field whatever its name in the layout, and a reordered .rpt shifts every
    ''' accessor below it.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ImporteTexto() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 1 is the second parameter field.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Mensaje() As CrystalDecisions.Shared.IParameterField
        Get
            ' Each index equals the accessor's place in the list minus one, so the third accessor
            ' reads index 2.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Moneda() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Iva() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 4 makes Parameter_Iva the fifth parameter field.
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Reimpresion() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 5 is the sixth parameter field.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Poliza() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Reviso() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_Reviso reads index 7, the eighth parameter field.
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_LugarExp() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 8 is the ninth parameter field.
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Piva() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameter_Piva reads index 9 and is a field of its own, distinct from Parameter_Iva
            ' at index 4.
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Interes() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 10 is the eleventh parameter field.
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Titulo() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 11 requires at least twelve parameters in the layout. With fewer, this
            ' accessor reaches past the end of the collection.
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

End Class
''' <summary>
''' ICachedReport is what report caching code calls to decide caching, timeout and creation for this
''' report. The toolbox icon is "report.bmp" from the assembly that defines ExportOptions.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedcyrCuantInsUniComAju
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Cacheable in every case, and the setter ignores its value.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            'do nothing
        End Set
    End Property

    ''' <summary>
    ''' Constant False for ShareDBLogonInfo, and assignments are ignored.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            'do nothing
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Names are case-insensitive in Visual Basic, so DEFAULT_TIMeOUT refers to the same
            ' default timeout constant as DEFAULT_TIMEOUT.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMeOUT
        End Get
        Set(ByVal value As TimeSpan)
            'do nothing
        End Set
    End Property

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Each request gets its own new report, so parameter values assigned on one are not seen
        ' by another.
        Dim rpt As cyrCuantInsUniComAju = New cyrCuantInsUniComAju
        ' The report inherits this component's Site and with it the same container services. It
        ' receives Nothing if the component has no site.
        rpt.Site = Site
        Return rpt
    End Function

    ''' <summary>
    ''' No custom key is built, because the request argument goes unread and Nothing is returned.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As System.String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing

        Return key
    End Function
End Class
End Namespace
