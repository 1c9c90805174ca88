''' <summary>
''' Shows the report handed to ReportViewer1. Titulo, when given, is the window's caption.
''' </summary>
Public Class FrmReportesTelerik

    Public Sub New(Titulo As String)
        InitializeComponent()
        If Titulo.Length > 0 Then Me.Text = Titulo
    End Sub

End Class
