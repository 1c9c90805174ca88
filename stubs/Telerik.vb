' Stand-in for the Telerik Reporting engine and its Windows Forms viewer, which no package
' registry serves here. It keeps what the report designer sets; the viewer writes out, for each
' report, its visible text boxes and one line per item of a visible Crosstab's DataSource.
Imports System.ComponentModel
Imports System.Drawing

Namespace Telerik.Reporting.Drawing

    Public Enum UnitType
        Cm
        Inch
        Point
    End Enum

    Public Enum HorizontalAlign
        Left
        Center
        Right
    End Enum

    Public Enum VerticalAlign
        Top
        Middle
        Bottom
    End Enum

    Public Structure Unit
        Public ReadOnly Value As Double
        Public ReadOnly Type As UnitType
        Public Sub New(value As Double, type As UnitType)
            Me.Value = value
            Me.Type = type
        End Sub
    End Structure

    Public Structure SizeU
        Public ReadOnly Width, Height As Unit
        Public Sub New(width As Unit, height As Unit)
            Me.Width = width
            Me.Height = height
        End Sub
    End Structure

    Public Structure PointU
        Public ReadOnly X, Y As Unit
        Public Sub New(x As Unit, y As Unit)
            Me.X = x
            Me.Y = y
        End Sub
    End Structure

    Public Class Font
        Public Property Bold As Boolean
        Public Property Italic As Boolean
        Public Property Underline As Boolean
        Public Property Name As String
        Public Property Size As Unit
    End Class

    Public Class Padding
        Public Property Left As Unit
    End Class

    Public Class Style
        Public ReadOnly Property Font As New Font
        Public ReadOnly Property Padding As New Padding
        Public Property TextAlign As HorizontalAlign
        Public Property VerticalAlign As VerticalAlign
        Public Property Visible As Boolean = True
        Public Property BackgroundColor As Color
    End Class

End Namespace

Namespace Telerik.Reporting

    Public Interface IReportDocument
    End Interface

    Public Class ReportItemBase
        Public Property Name As String
        Public Property Visible As Boolean = True
        Public Property Location As Drawing.PointU
        Public Property Size As Drawing.SizeU
        Public ReadOnly Property Style As New Drawing.Style
        Public ReadOnly Property Items As New List(Of ReportItemBase)
    End Class

    Public Class TextBox
        Inherits ReportItemBase
        Public Property Value As String = ""
        Public Property Format As String
        Public Property StyleName As String
        Public Property Multiline As Boolean
    End Class

    Public Class ReportSection
        Inherits ReportItemBase
        Public Property Height As Drawing.Unit
    End Class

    Public Class PageHeaderSection
        Inherits ReportSection
    End Class

    Public Class DetailSection
        Inherits ReportSection
    End Class

    Public Class PageFooterSection
        Inherits ReportSection
    End Class

    Public Class Grouping
        Public ReadOnly Expression As String
        Public Sub New(expression As String)
            Me.Expression = expression
        End Sub
    End Class

    Public Class TableGroup
        Public Property Name As String
        Public Property ReportItem As ReportItemBase
        Public ReadOnly Property Groupings As New List(Of Grouping)
        Public ReadOnly Property ChildGroups As New List(Of TableGroup)
    End Class

    Public Class TableBodyColumn
        Public ReadOnly Width As Drawing.Unit
        Public Sub New(width As Drawing.Unit)
            Me.Width = width
        End Sub
    End Class

    Public Class TableBodyRow
        Public ReadOnly Height As Drawing.Unit
        Public Sub New(height As Drawing.Unit)
            Me.Height = height
        End Sub
    End Class

    Public Class TableBody
        Public ReadOnly Property Columns As New List(Of TableBodyColumn)
        Public ReadOnly Property Rows As New List(Of TableBodyRow)
        Public ReadOnly Property Cells As New Dictionary(Of Point, ReportItemBase)
        Public Sub SetCellContent(row As Integer, column As Integer, item As ReportItemBase)
            Cells(New Point(column, row)) = item
        End Sub
    End Class

    Public Class Crosstab
        Inherits ReportItemBase
        Public ReadOnly Property Body As New TableBody
        Public ReadOnly Property ColumnGroups As New List(Of TableGroup)
        Public ReadOnly Property RowGroups As New List(Of TableGroup)
        Public Property DataSource As Object
    End Class

    Public Class Margins
        Public Property Top As Drawing.Unit
        Public Property Bottom As Drawing.Unit
        Public Property Left As Drawing.Unit
        Public Property Right As Drawing.Unit
    End Class

    Public Class PageSettings
        Public Property Landscape As Boolean
        Public Property PaperKind As System.Drawing.Printing.PaperKind
        Public ReadOnly Property Margins As New Margins
    End Class

    Public Class Report
        Inherits ReportItemBase
        Implements IReportDocument, ISupportInitialize
        Public Property Width As Drawing.Unit
        Public ReadOnly Property PageSettings As New PageSettings
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Several reports shown as one document.</summary>
    Public Class ReportBook
        Implements IReportDocument
        Public ReadOnly Property Reports As New List(Of Report)
    End Class

End Namespace

Namespace Telerik.ReportViewer.WinForms

    Public Class ReportViewer
        Inherits System.Windows.Forms.TextBox

        Public Property Report As Telerik.Reporting.IReportDocument

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            ScrollBars = System.Windows.Forms.ScrollBars.Both
        End Sub

        ''' <summary>
        ''' The Telerik viewer renders laid-out report pages. This stub only fills its own multiline
        ''' text box with plain lines.
        ''' </summary>
        Public Sub RefreshReport()
            Dim Lineas As New List(Of String)
            Dim Libro = TryCast(Report, Telerik.Reporting.ReportBook)
            Dim Reportes = If(Libro IsNot Nothing, Libro.Reports, New List(Of Telerik.Reporting.Report) From {CType(Report, Telerik.Reporting.Report)})
            For Each Rpt In Reportes
                Escribir(Rpt, Lineas)
            Next
            Text = String.Join(vbCrLf, Lineas)
        End Sub

        ''' <summary>
        ''' Text boxes with a plain value are written as they are; a Crosstab writes one line per
        ''' item of its DataSource, each cell's "=name" read from that item.
        ''' </summary>
        Private Shared Sub Escribir(Item As Telerik.Reporting.ReportItemBase, Lineas As List(Of String))
            If Not Item.Visible Then Return
            Dim Texto = TryCast(Item, Telerik.Reporting.TextBox)
            Dim Tabla = TryCast(Item, Telerik.Reporting.Crosstab)
            If Texto IsNot Nothing Then
                ' Telerik evaluates a value that starts with "=" as an expression and shows the
                ' result. This stub leaves such text boxes out and writes nothing for them.
                If Not Texto.Value.StartsWith("=") Then Lineas.Add(Texto.Value)
            ElseIf Tabla IsNot Nothing Then
                If Tabla.DataSource Is Nothing Then Return
                For Each Fila In CType(Tabla.DataSource, IEnumerable)
                    ' The text after "=" is looked up as a property of the data item itself. A
                    ' Telerik expression such as "=Fields.Name" therefore does not resolve here
                    ' the way Telerik resolves it.
                    Lineas.Add(String.Join(" | ", Tabla.Items.OfType(Of Telerik.Reporting.TextBox).Select(Function(c) Fila.GetType().GetProperty(c.Value.Substring(1)).GetValue(Fila, Nothing))))
                Next
            Else
                For Each Hijo In Item.Items
                    Escribir(Hijo, Lineas)
                Next
            End If
        End Sub

    End Class

End Namespace
