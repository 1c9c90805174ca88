' Stand-in for the Crystal Reports engine and viewer, which no package registry serves for Mono.
' The .rpt layout is not read: Load keeps its path, SetDataSource keeps the data, and the viewer
' shows that data's rows and columns as a grid.
Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Public Property FileName As String
        Public Property DataSource As Object

        Public Sub Load(filename As String)
            Me.FileName = filename
        End Sub

        Public Sub SetDataSource(dataSet As Object)
            DataSource = dataSet
        End Sub
    End Class

End Namespace

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.DataGridView

        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property SelectionFormula As String
        Public Property ViewTimeSelectionFormula As String

        Private _ReportSource As Object
        Public Property ReportSource As Object
            Get
                Return _ReportSource
            End Get
            Set(value As Object)
                _ReportSource = value
                DataSource = CType(value, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataSource
            End Set
        End Property

        Public Sub New()
            [ReadOnly] = True
            AllowUserToAddRows = False
        End Sub
    End Class

End Namespace
