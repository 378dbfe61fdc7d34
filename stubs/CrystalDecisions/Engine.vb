' Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine): not the real
' engine. A report here is its name (ResourceName, or the layout file given to Load), its
' parameter values and its data table; no .rpt layout is read or rendered. CrystalReportViewer
' shows that content and PrintToPrinter writes it to a text file (ArchivoImpresion).

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits System.ComponentModel.Component

        ' Printed output: appended to this text file in the temporary folder.
        Friend Shared ReadOnly ArchivoImpresion As String = Path.Combine(Path.GetTempPath(), "NormeZa-print.txt")

        Private mResourceName As String = ""
        Private mNewGenerator As Boolean
        Private mFullResourceName As String = ""
        Private mLayout As String = ""
        Private mDatos As DataTable
        Private ReadOnly mParametros As New OrderedDictionary
        Private ReadOnly mReportDefinition As New ReportDefinition
        Private ReadOnly mDataDefinition As New DataDefinition

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overridable Property ResourceName() As String
            Get
                Return mResourceName
            End Get
            Set(ByVal value As String)
                mResourceName = value
            End Set
        End Property

        Public Overridable Property NewGenerator() As Boolean
            Get
                Return mNewGenerator
            End Get
            Set(ByVal value As Boolean)
                mNewGenerator = value
            End Set
        End Property

        Public Overridable Property FullResourceName() As String
            Get
                Return mFullResourceName
            End Get
            Set(ByVal value As String)
                mFullResourceName = value
            End Set
        End Property

        Public ReadOnly Property ReportDefinition() As ReportDefinition
            Get
                Return mReportDefinition
            End Get
        End Property

        Public ReadOnly Property DataDefinition() As DataDefinition
            Get
                Return mDataDefinition
            End Get
        End Property

        ' Records the layout's name; the file itself is not read, and a missing file is no error.
        Public Sub Load(ByVal filename As String)
            mLayout = filename
        End Sub

        Public Sub SetDataSource(ByVal dataSource As DataTable)
            mDatos = dataSource
        End Sub

        ' A name set twice keeps its first place and its last value.
        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            mParametros(name) = val
        End Sub

        ' Appends the report (name, parameters, rows) to ArchivoImpresion, once per copy; the page
        ' range is ignored (0, 0 = all pages).
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Dim sb As New StringBuilder
            For intC As Integer = 1 To Math.Max(nCopies, 1)
                sb.AppendLine(Encabezado())
                sb.Append(Renglones())
                sb.AppendLine(New String("-"c, 40))
            Next
            File.AppendAllText(ArchivoImpresion, sb.ToString())
        End Sub

        ' The layout given to Load (file name only), else ResourceName, else the class name.
        Friend ReadOnly Property Nombre() As String
            Get
                If mLayout <> "" Then Return mLayout.Substring(mLayout.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
                If ResourceName <> "" Then Return ResourceName
                Return Me.GetType().Name
            End Get
        End Property

        Friend ReadOnly Property Datos() As DataTable
            Get
                Return mDatos
            End Get
        End Property

        ' Report name, then one "name: value" line per parameter.
        Friend Function Encabezado() As String
            Dim sb As New StringBuilder
            sb.Append("Reporte: ").Append(Nombre)
            For Each de As System.Collections.DictionaryEntry In mParametros
                sb.Append(vbCrLf).Append(de.Key).Append(": ").Append(Convert.ToString(de.Value))
            Next
            Return sb.ToString()
        End Function

        ' Column names, then each row, tab-separated.
        Friend Function Renglones() As String
            Dim sb As New StringBuilder
            If mDatos Is Nothing Then Return ""
            Dim nombres As New List(Of String)
            For Each col As DataColumn In mDatos.Columns
                nombres.Add(col.ColumnName)
            Next
            sb.AppendLine(String.Join(vbTab, nombres))
            For Each dr As DataRow In mDatos.Rows
                If dr.RowState <> DataRowState.Deleted Then
                    Dim valores As New List(Of String)
                    For Each valor As Object In dr.ItemArray
                        valores.Add(Convert.ToString(valor))
                    Next
                    sb.AppendLine(String.Join(vbTab, valores))
                End If
            Next
            Return sb.ToString()
        End Function
    End Class

    Public Class ReportClass
        Inherits ReportDocument
    End Class

    Public Class Section
    End Class

    Public Class ReportDefinition
        Private ReadOnly mSections As New Sections

        Public ReadOnly Property Sections() As Sections
            Get
                Return mSections
            End Get
        End Property
    End Class

    ' Sections by position; a position not yet asked for is created on first use.
    Public Class Sections
        Private ReadOnly mLista As New List(Of Section)

        Default Public ReadOnly Property Item(ByVal index As Integer) As Section
            Get
                While mLista.Count <= index
                    mLista.Add(New Section)
                End While
                Return mLista(index)
            End Get
        End Property
    End Class

    Public Class DataDefinition
        Private ReadOnly mParameterFields As New ParameterFieldDefinitions

        Public ReadOnly Property ParameterFields() As ParameterFieldDefinitions
            Get
                Return mParameterFields
            End Get
        End Property
    End Class

    ' Parameter fields by position; a position not yet asked for is created on first use.
    Public Class ParameterFieldDefinitions
        Private ReadOnly mLista As New List(Of ParameterFieldDefinition)

        Default Public ReadOnly Property Item(ByVal index As Integer) As ParameterFieldDefinition
            Get
                While mLista.Count <= index
                    mLista.Add(New ParameterFieldDefinition)
                End While
                Return mLista(index)
            End Get
        End Property
    End Class

    Public Class ParameterFieldDefinition
        Implements CrystalDecisions.Shared.IParameterField
    End Class

End Namespace
