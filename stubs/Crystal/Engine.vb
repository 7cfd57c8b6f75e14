' Stands in for CrystalDecisions.CrystalReports.Engine of the Crystal Reports runtime. There is no .rpt
' layout here: a report is its name, its data source, formula fields, selection formula and subreports,
' and every output (viewer, export, print) is a listing of those.

Namespace CrystalDecisions.CrystalReports.Engine

    Partial Public Class ReportDocument
        Inherits System.ComponentModel.Component

        Friend ReportName As String = ""
        Friend Data As DataSet
        Friend LogonUser As String = ""

        Public Property RecordSelectionFormula As String = ""

        ''' <summary>Keeps the report's name (the file name without folder and extension); the file itself is not read.</summary>
        Public Sub Load(ByVal filename As String)
            Dim n As String = filename.Substring(filename.LastIndexOfAny({"\"c, "/"c}) + 1)
            If n.LastIndexOf("."c) > 0 Then n = n.Substring(0, n.LastIndexOf("."c))
            ReportName = n
        End Sub

        ''' <summary>Takes a DataSet or a DataTable as the report's data.</summary>
        Public Sub SetDataSource(ByVal val As Object)
            If TypeOf val Is DataSet Then
                Data = CType(val, DataSet)
            ElseIf TypeOf val Is DataTable Then
                Data = New DataSet : Data.Tables.Add(CType(val, DataTable).Copy())
            Else
                Throw New ArgumentException("Unsupported data source: " & If(val Is Nothing, "Nothing", val.GetType.FullName))
            End If
        End Sub

        Public Sub SetDatabaseLogon(ByVal user As String, ByVal password As String)
            LogonUser = user
        End Sub

        ''' <summary>The data is read when the report is shown or exported; there is nothing cached to drop.</summary>
        Public Sub Refresh()
        End Sub

        Public ReadOnly Property DataDefinition As New DataDefinition
        Public ReadOnly Property ReportDefinition As New ReportDefinition
        Public ReadOnly Property Subreports As New Subreports
        Public ReadOnly Property ExportOptions As New ExportOptions

        Public Sub Export()
            Export(ExportOptions)
        End Sub

        Public Sub Export(ByVal options As ExportOptions)
            Dim disk = TryCast(options.DestinationOptions, DiskFileDestinationOptions)
            If options.ExportDestinationType <> ExportDestinationType.DiskFile OrElse disk Is Nothing OrElse String.IsNullOrEmpty(disk.DiskFileName) Then
                Throw New InvalidOperationException("Export needs a disk file destination.")
            End If
            ExportToDisk(options.ExportFormatType, disk.DiskFileName)
        End Sub

        Public Sub ExportToDisk(ByVal formatType As ExportFormatType, ByVal fileName As String)
            Select Case formatType
                Case ExportFormatType.PortableDocFormat : ReportOutput.WritePdf(Me, fileName)
                Case ExportFormatType.Excel : ReportOutput.WriteExcel(Me, fileName)
                Case ExportFormatType.WordForWindows : ReportOutput.WriteRtf(Me, fileName)
                Case Else : Throw New NotSupportedException("Export format " & formatType.ToString)
            End Select
        End Sub

        Public Sub Close()
            Data = Nothing
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>Rows of one table that pass the selection formula, where it can be read as a row filter on that table.</summary>
        Friend Function SelectedRows(ByVal t As DataTable) As DataRow()
            Dim f As String = If(RecordSelectionFormula, "").Trim
            If f = "" Then Return t.Select()
            ' {Table.Field} becomes [Field] when every field named belongs to this table.
            Dim ok As Boolean = True
            f = System.Text.RegularExpressions.Regex.Replace(f, "\{([^.}]+)\.([^}]+)\}",
                Function(m)
                    If Not String.Equals(m.Groups(1).Value, t.TableName, StringComparison.OrdinalIgnoreCase) OrElse Not t.Columns.Contains(m.Groups(2).Value) Then ok = False
                    Return "[" & m.Groups(2).Value & "]"
                End Function)
            If Not ok Then Return t.Select()
            Try
                Return t.Select(f)
            Catch ex As Exception
                Return t.Select()
            End Try
        End Function
    End Class

    Partial Public Class DataDefinition
        Public ReadOnly Property FormulaFields As New FormulaFieldDefinitions
    End Class

    Partial Public Class FormulaFieldDefinitions
        Friend ReadOnly Fields As New List(Of FormulaFieldDefinition)
        ''' <summary>The layout that would list the fields is not here, so a field comes to be when it is first named.</summary>
        Default Public ReadOnly Property Item(ByVal fieldName As String) As FormulaFieldDefinition
            Get
                Dim f = Fields.Find(Function(x) String.Equals(x.Name, fieldName, StringComparison.OrdinalIgnoreCase))
                If f Is Nothing Then f = New FormulaFieldDefinition With {.Name = fieldName} : Fields.Add(f)
                Return f
            End Get
        End Property
    End Class

    Partial Public Class FormulaFieldDefinition
        Public Property Name As String
        Public Property Text As String = ""
        ''' <summary>The value a formula that is only a literal shows: 'O''Brien' gives O'Brien.</summary>
        Friend ReadOnly Property Shown As String
            Get
                Dim s As String = If(Text, "").Trim
                If s.Length >= 2 AndAlso (s(0) = "'"c OrElse s(0) = """"c) AndAlso s(s.Length - 1) = s(0) Then
                    Return s.Substring(1, s.Length - 2).Replace(s(0) & s(0), s(0))
                End If
                Return s
            End Get
        End Property
    End Class

    Partial Public Class ReportDefinition
        Public ReadOnly Property Sections As New Sections
    End Class

    Partial Public Class Sections
        Private ReadOnly _items As New Dictionary(Of String, ReportSection)(StringComparer.OrdinalIgnoreCase)
        Default Public ReadOnly Property Item(ByVal sectionName As String) As ReportSection
            Get
                If Not _items.ContainsKey(sectionName) Then _items(sectionName) = New ReportSection
                Return _items(sectionName)
            End Get
        End Property
    End Class

    ''' <summary>Crystal's Section. Named apart so that files importing this namespace and GenricClass still see one Section.</summary>
    Partial Public Class ReportSection
        Public ReadOnly Property SectionFormat As New SectionFormat
    End Class

    Partial Public Class SectionFormat
        Public Property EnableSuppress As Boolean
    End Class

    Partial Public Class Subreports
        Friend ReadOnly Reports As New List(Of ReportDocument)
        Default Public ReadOnly Property Item(ByVal subreportName As String) As ReportDocument
            Get
                Dim r = Reports.Find(Function(x) String.Equals(x.ReportName, subreportName, StringComparison.OrdinalIgnoreCase))
                If r Is Nothing Then r = New ReportDocument With {.ReportName = subreportName} : Reports.Add(r)
                Return r
            End Get
        End Property
    End Class

End Namespace
