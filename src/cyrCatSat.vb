Option Strict Off
Option Explicit On

Namespace NormeZa
''' <summary>
''' Typed wrapper over the embedded cyrCatSat.rpt (frmPdp_ImpReportes, modRep 5, mRep 1), reaching five
''' sections and its parameter fields by position.
''' </summary>
Public Class cyrCatSat
    Inherits ReportClass
    
    ''' <summary>
    ''' This constructor only calls the base. The layout comes from the embedded resource named by
    ''' FullResourceName.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' The setter is empty, so the name always stays "cyrCatSat.rpt".
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "cyrCatSat.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' The getter returns true and assignments are ignored.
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
    ''' ReportClass uses this full manifest name to find the embedded report. A change to the root
    ''' namespace or to the file name must be made here as well.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "NormeZa.cyrCatSat.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section1() As Section
        Get
            ' The index is a position in ReportDefinition.Sections. The five SectionN properties
            ' follow the section order of the .rpt, not section names.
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
            ' Fails with an index error if the report holds fewer than five sections.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
    
    ''' <summary>
    ''' Browsable(false) and hidden serialization keep the designer from listing or persisting this
    ''' property.
    ''' </summary>
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_NombreEmpresa() As CrystalDecisions.Shared.IParameterField
        Get
            ' Looked up by index 0 in DataDefinition.ParameterFields. This stays correct only
            ' while the company-name parameter remains first in the report's parameter list.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property
End Class
End Namespace
