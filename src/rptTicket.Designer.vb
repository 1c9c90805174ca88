Partial Class rptTicket
    Inherits Telerik.Reporting.Report

    Private Sub InitializeComponent()
        Dim TableGroup1 As Telerik.Reporting.TableGroup = New Telerik.Reporting.TableGroup()
        Dim TableGroup2 As Telerik.Reporting.TableGroup = New Telerik.Reporting.TableGroup()
        Dim TableGroup3 As Telerik.Reporting.TableGroup = New Telerik.Reporting.TableGroup()
        Me.TextBox5 = New Telerik.Reporting.TextBox()
        Me.TextBox8 = New Telerik.Reporting.TextBox()
        Me.pageHeaderSection1 = New Telerik.Reporting.PageHeaderSection()
        Me.tbxTitulo = New Telerik.Reporting.TextBox()
        Me.tbxSubtitulo = New Telerik.Reporting.TextBox()
        Me.detail = New Telerik.Reporting.DetailSection()
        Me.tbxUsuarios = New Telerik.Reporting.TextBox()
        Me.tbxAsunto = New Telerik.Reporting.TextBox()
        Me.TextBox1 = New Telerik.Reporting.TextBox()
        Me.TextBox2 = New Telerik.Reporting.TextBox()
        Me.lblComentarios = New Telerik.Reporting.TextBox()
        Me.Crosstab1 = New Telerik.Reporting.Crosstab()
        Me.TextBox6 = New Telerik.Reporting.TextBox()
        Me.pageFooterSection1 = New Telerik.Reporting.PageFooterSection()
        Me.TextBox4 = New Telerik.Reporting.TextBox()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TextBox5.Format = "{0:d}"
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New Telerik.Reporting.Drawing.SizeU(New Telerik.Reporting.Drawing.Unit(0.9598546624183655R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(0.25R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.TextBox5.Style.Font.Size = New Telerik.Reporting.Drawing.Unit(8.0R, Telerik.Reporting.Drawing.UnitType.Point)
        Me.TextBox5.Style.VerticalAlign = Telerik.Reporting.Drawing.VerticalAlign.Middle
        Me.TextBox5.StyleName = ""
        Me.TextBox5.Value = "=fechahora"
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New Telerik.Reporting.Drawing.SizeU(New Telerik.Reporting.Drawing.Unit(4.6697869300842285R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(0.25R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.TextBox8.Style.Font.Size = New Telerik.Reporting.Drawing.Unit(8.0R, Telerik.Reporting.Drawing.UnitType.Point)
        Me.TextBox8.Style.Padding.Left = New Telerik.Reporting.Drawing.Unit(0.07000000029802322R, Telerik.Reporting.Drawing.UnitType.Inch)
        Me.TextBox8.Style.VerticalAlign = Telerik.Reporting.Drawing.VerticalAlign.Middle
        Me.TextBox8.Value = "=comentario"
        Me.pageHeaderSection1.Height = New Telerik.Reporting.Drawing.Unit(1.2699999809265137R, Telerik.Reporting.Drawing.UnitType.Cm)
        Me.pageHeaderSection1.Items.AddRange(New Telerik.Reporting.ReportItemBase() {Me.tbxTitulo, Me.tbxSubtitulo})
        Me.pageHeaderSection1.Name = "pageHeaderSection1"
        Me.tbxTitulo.Location = New Telerik.Reporting.Drawing.PointU(New Telerik.Reporting.Drawing.Unit(0.0R, Telerik.Reporting.Drawing.UnitType.Cm), New Telerik.Reporting.Drawing.Unit(0.00010012308484874666R, Telerik.Reporting.Drawing.UnitType.Cm))
        Me.tbxTitulo.Name = "tbxTitulo"
        Me.tbxTitulo.Size = New Telerik.Reporting.Drawing.SizeU(New Telerik.Reporting.Drawing.Unit(5.079999923706055R, Telerik.Reporting.Drawing.UnitType.Cm), New Telerik.Reporting.Drawing.Unit(0.8001997470855713R, Telerik.Reporting.Drawing.UnitType.Cm))
        Me.tbxTitulo.Style.Font.Bold = True
        Me.tbxTitulo.Style.Font.Italic = True
        Me.tbxTitulo.Style.Font.Size = New Telerik.Reporting.Drawing.Unit(15.0R, Telerik.Reporting.Drawing.UnitType.Point)
        Me.tbxTitulo.Style.Font.Underline = True
        Me.tbxTitulo.Style.TextAlign = Telerik.Reporting.Drawing.HorizontalAlign.Center
        Me.tbxTitulo.Style.VerticalAlign = Telerik.Reporting.Drawing.VerticalAlign.Middle
        Me.tbxTitulo.Style.Visible = True
        Me.tbxTitulo.Value = "Ticket"
        Me.tbxSubtitulo.Format = ""
        Me.tbxSubtitulo.Location = New Telerik.Reporting.Drawing.PointU(New Telerik.Reporting.Drawing.Unit(5.0802001953125R, Telerik.Reporting.Drawing.UnitType.Cm), New Telerik.Reporting.Drawing.Unit(0.004827870521694422R, Telerik.Reporting.Drawing.UnitType.Cm))
        Me.tbxSubtitulo.Name = "tbxSubtitulo"
        Me.tbxSubtitulo.Size = New Telerik.Reporting.Drawing.SizeU(New Telerik.Reporting.Drawing.Unit(13.9197998046875R, Telerik.Reporting.Drawing.UnitType.Cm), New Telerik.Reporting.Drawing.Unit(0.7954720854759216R, Telerik.Reporting.Drawing.UnitType.Cm))
        Me.tbxSubtitulo.Style.Font.Bold = True
        Me.tbxSubtitulo.Style.Font.Italic = True
        Me.tbxSubtitulo.Style.Font.Name = "Courier New"
        Me.tbxSubtitulo.Style.Font.Size = New Telerik.Reporting.Drawing.Unit(12.0R, Telerik.Reporting.Drawing.UnitType.Point)
        Me.tbxSubtitulo.Style.TextAlign = Telerik.Reporting.Drawing.HorizontalAlign.Center
        Me.tbxSubtitulo.Style.VerticalAlign = Telerik.Reporting.Drawing.VerticalAlign.Middle
        Me.tbxSubtitulo.Value = "Subtítulo"
        Me.detail.Height = New Telerik.Reporting.Drawing.Unit(4.317999839782715R, Telerik.Reporting.Drawing.UnitType.Cm)
        Me.detail.Items.AddRange(New Telerik.Reporting.ReportItemBase() {Me.tbxUsuarios, Me.tbxAsunto, Me.TextBox1, Me.TextBox2, Me.lblComentarios, Me.Crosstab1})
        Me.detail.Name = "detail"
        Me.tbxUsuarios.Location = New Telerik.Reporting.Drawing.PointU(New Telerik.Reporting.Drawing.Unit(0.10000000149011612R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(0.2001182585954666R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.tbxUsuarios.Multiline = True
        Me.tbxUsuarios.Name = "tbxUsuarios"
        Me.tbxUsuarios.Size = New Telerik.Reporting.Drawing.SizeU(New Telerik.Reporting.Drawing.Unit(7.380275249481201R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(0.2998817563056946R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.tbxUsuarios.Style.Font.Bold = True
        Me.tbxUsuarios.Style.VerticalAlign = Telerik.Reporting.Drawing.VerticalAlign.Middle
        Me.tbxUsuarios.Value = "TextBox1"
        Me.tbxAsunto.Location = New Telerik.Reporting.Drawing.PointU(New Telerik.Reporting.Drawing.Unit(0.10000000149011612R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(0.699999988079071R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.tbxAsunto.Multiline = True
        Me.tbxAsunto.Name = "tbxAsunto"
        Me.tbxAsunto.Size = New Telerik.Reporting.Drawing.SizeU(New Telerik.Reporting.Drawing.Unit(7.3802361488342285R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(0.39992114901542664R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.tbxAsunto.Style.Font.Bold = True
        Me.tbxAsunto.Style.VerticalAlign = Telerik.Reporting.Drawing.VerticalAlign.Middle
        Me.tbxAsunto.Value = "TextBox1"
        Me.TextBox1.Location = New Telerik.Reporting.Drawing.PointU(New Telerik.Reporting.Drawing.Unit(0.0R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(3.941853719879873E-05R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New Telerik.Reporting.Drawing.SizeU(New Telerik.Reporting.Drawing.Unit(0.30000001192092896R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(0.20000000298023224R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.TextBox1.Value = "De:"
        Me.TextBox2.Location = New Telerik.Reporting.Drawing.PointU(New Telerik.Reporting.Drawing.Unit(3.941853719879873E-05R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(0.49992117285728455R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New Telerik.Reporting.Drawing.SizeU(New Telerik.Reporting.Drawing.Unit(0.5999605655670166R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(0.20000000298023224R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.TextBox2.Style.VerticalAlign = Telerik.Reporting.Drawing.VerticalAlign.Bottom
        Me.TextBox2.Value = "Asunto:"
        Me.lblComentarios.Location = New Telerik.Reporting.Drawing.PointU(New Telerik.Reporting.Drawing.Unit(0.0R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(1.100000023841858R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.lblComentarios.Multiline = True
        Me.lblComentarios.Name = "lblComentarios"
        Me.lblComentarios.Size = New Telerik.Reporting.Drawing.SizeU(New Telerik.Reporting.Drawing.Unit(0.8999999761581421R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(0.20000000298023224R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.lblComentarios.Style.VerticalAlign = Telerik.Reporting.Drawing.VerticalAlign.Bottom
        Me.lblComentarios.Value = "Comentarios:"
        Me.Crosstab1.Body.Columns.Add(New Telerik.Reporting.TableBodyColumn(New Telerik.Reporting.Drawing.Unit(1.542260766029358R, Telerik.Reporting.Drawing.UnitType.Inch)))
        Me.Crosstab1.Body.Rows.Add(New Telerik.Reporting.TableBodyRow(New Telerik.Reporting.Drawing.Unit(0.25R, Telerik.Reporting.Drawing.UnitType.Inch)))
        Me.Crosstab1.Body.SetCellContent(0, 0, Me.TextBox6)
        TableGroup1.Groupings.AddRange(New Telerik.Reporting.Grouping() {New Telerik.Reporting.Grouping("='ColumnGroup'")})
        TableGroup1.Name = "ColumnGroup"
        Me.Crosstab1.ColumnGroups.Add(TableGroup1)
        Me.Crosstab1.Items.AddRange(New Telerik.Reporting.ReportItemBase() {Me.TextBox6, Me.TextBox8, Me.TextBox5})
        Me.Crosstab1.Location = New Telerik.Reporting.Drawing.PointU(New Telerik.Reporting.Drawing.Unit(0.30000001192092896R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(1.3000788688659668R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.Crosstab1.Name = "Crosstab1"
        TableGroup3.Name = "Group1"
        TableGroup3.ReportItem = Me.TextBox5
        TableGroup2.ChildGroups.Add(TableGroup3)
        TableGroup2.Groupings.AddRange(New Telerik.Reporting.Grouping() {New Telerik.Reporting.Grouping("=id_coment")})
        TableGroup2.Name = "RowGroup"
        TableGroup2.ReportItem = Me.TextBox8
        Me.Crosstab1.RowGroups.Add(TableGroup2)
        Me.Crosstab1.Size = New Telerik.Reporting.Drawing.SizeU(New Telerik.Reporting.Drawing.Unit(7.171902656555176R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(0.25R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New Telerik.Reporting.Drawing.SizeU(New Telerik.Reporting.Drawing.Unit(1.542260766029358R, Telerik.Reporting.Drawing.UnitType.Inch), New Telerik.Reporting.Drawing.Unit(0.25R, Telerik.Reporting.Drawing.UnitType.Inch))
        Me.TextBox6.Style.Font.Size = New Telerik.Reporting.Drawing.Unit(8.0R, Telerik.Reporting.Drawing.UnitType.Point)
        Me.TextBox6.Style.VerticalAlign = Telerik.Reporting.Drawing.VerticalAlign.Middle
        Me.TextBox6.Value = "=usuario"
        Me.pageFooterSection1.Height = New Telerik.Reporting.Drawing.Unit(0.7000000476837158R, Telerik.Reporting.Drawing.UnitType.Cm)
        Me.pageFooterSection1.Items.AddRange(New Telerik.Reporting.ReportItemBase() {Me.TextBox4})
        Me.pageFooterSection1.Name = "pageFooterSection1"
        Me.TextBox4.Location = New Telerik.Reporting.Drawing.PointU(New Telerik.Reporting.Drawing.Unit(0.0R, Telerik.Reporting.Drawing.UnitType.Cm), New Telerik.Reporting.Drawing.Unit(0.00010012308484874666R, Telerik.Reporting.Drawing.UnitType.Cm))
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New Telerik.Reporting.Drawing.SizeU(New Telerik.Reporting.Drawing.Unit(18.9786319732666R, Telerik.Reporting.Drawing.UnitType.Cm), New Telerik.Reporting.Drawing.Unit(0.49990004301071167R, Telerik.Reporting.Drawing.UnitType.Cm))
        Me.TextBox4.Style.Font.Size = New Telerik.Reporting.Drawing.Unit(8.0R, Telerik.Reporting.Drawing.UnitType.Point)
        Me.TextBox4.Style.TextAlign = Telerik.Reporting.Drawing.HorizontalAlign.Center
        Me.TextBox4.Value = "= ""Página : ""  + PageNumber + "" de "" + PageCount"
        Me.Items.AddRange(New Telerik.Reporting.ReportItemBase() {Me.pageHeaderSection1, Me.detail, Me.pageFooterSection1})
        Me.PageSettings.Landscape = False
        Me.PageSettings.Margins.Bottom = New Telerik.Reporting.Drawing.Unit(1.0R, Telerik.Reporting.Drawing.UnitType.Cm)
        Me.PageSettings.Margins.Left = New Telerik.Reporting.Drawing.Unit(1.0R, Telerik.Reporting.Drawing.UnitType.Cm)
        Me.PageSettings.Margins.Right = New Telerik.Reporting.Drawing.Unit(1.0R, Telerik.Reporting.Drawing.UnitType.Cm)
        Me.PageSettings.Margins.Top = New Telerik.Reporting.Drawing.Unit(1.0R, Telerik.Reporting.Drawing.UnitType.Cm)
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.Style.BackgroundColor = System.Drawing.Color.White
        Me.Width = New Telerik.Reporting.Drawing.Unit(19.0R, Telerik.Reporting.Drawing.UnitType.Cm)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Friend WithEvents pageHeaderSection1 As Telerik.Reporting.PageHeaderSection
    Friend WithEvents detail As Telerik.Reporting.DetailSection
    Friend WithEvents pageFooterSection1 As Telerik.Reporting.PageFooterSection
    Friend WithEvents tbxTitulo As Telerik.Reporting.TextBox
    Friend WithEvents tbxSubtitulo As Telerik.Reporting.TextBox
    Friend WithEvents TextBox4 As Telerik.Reporting.TextBox
    Friend WithEvents tbxUsuarios As Telerik.Reporting.TextBox
    Friend WithEvents tbxAsunto As Telerik.Reporting.TextBox
    Friend WithEvents TextBox1 As Telerik.Reporting.TextBox
    Friend WithEvents TextBox2 As Telerik.Reporting.TextBox
    Friend WithEvents lblComentarios As Telerik.Reporting.TextBox
    Friend WithEvents Crosstab1 As Telerik.Reporting.Crosstab
    Friend WithEvents TextBox6 As Telerik.Reporting.TextBox
    Friend WithEvents TextBox8 As Telerik.Reporting.TextBox
    Friend WithEvents TextBox5 As Telerik.Reporting.TextBox
End Class
