' FastReport stand-in (not the vendor's code): Report with the members FR_clsReportPrint calls (Load, Save, SetName,
' Dictionary, PrintSettings, Pages, AllObjects, FindObject, SetParameterValue, RegisterData, Prepare, ShowPrepared,
' Print, Export) and a plain engine that lays the bands out on pages with their [..] expressions filled in.
' Expressions: [Parameter], [Alias.Column], [Total], [Page#], [TotalPages#], [Date]; others print empty.
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Xml.Linq

Namespace FastReport
    Public Class DataConnectionBase
        Friend Element As XElement
        Public Property ConnectionString As String
            Get
                Return Base.Attr(Element, "ConnectionString")
            End Get
            Set(value As String)
                Element.SetAttributeValue("ConnectionString", value)
            End Set
        End Property
    End Class

    Public Class DataSourceBase
        Public Property Name As String = ""
        Public Property [Alias] As String = ""
        Public Property Table As DataTable
    End Class

    Public Class Parameter
        Public Property Name As String = ""
        Public Property Value As Object
    End Class

    ''' <summary>Sum (or Count/Min/Max/Avg) of Expression over the rows of the Evaluator band, reset after PrintOn is printed.</summary>
    Public Class Total
        Public Property Name As String = ""
        Public Property Expression As String = ""
        Public Property Evaluator As String = ""
        Public Property PrintOn As String = ""
        Public Property TotalType As String = "Sum"
        Friend Sum As Decimal, Count As Integer, Min As Decimal?, Max As Decimal?
        Friend ReadOnly Property Value As Object
            Get
                Select Case TotalType
                    Case "Count" : Return Count
                    Case "Min" : Return Min.GetValueOrDefault()
                    Case "Max" : Return Max.GetValueOrDefault()
                    Case "Avg" : Return If(Count = 0, 0D, Sum / Count)
                    Case Else : Return Sum
                End Select
            End Get
        End Property
    End Class

    Public Class Dictionary
        Public ReadOnly Property Connections As New List(Of DataConnectionBase)
        Public ReadOnly Property DataSources As New List(Of DataSourceBase)
        Public ReadOnly Property Parameters As New List(Of Parameter)
        Public ReadOnly Property Totals As New List(Of Total)

        Public Function FindByAlias([alias] As String) As DataSourceBase
            Return DataSources.FirstOrDefault(Function(d) String.Equals(d.Alias, [alias], StringComparison.OrdinalIgnoreCase))
        End Function

        Friend Function FindSource(name As String) As DataSourceBase
            Return If(FindByAlias(name), DataSources.FirstOrDefault(Function(d) String.Equals(d.Name, name, StringComparison.OrdinalIgnoreCase)))
        End Function
    End Class

    Public Class PrintSettings
        Public Property Printer As String = ""
        Public Property PrintOnSheetWidth As Single
        Public Property PrintOnSheetHeight As Single
        Public Property PaperSource As Integer
    End Class

    ''' <summary>One object of a prepared page, in pixels (96 dpi) from the paper's top left corner.</summary>
    Friend Class PreparedObject
        Public Bounds As RectangleF
        Public Source As ReportComponentBase
        Public Text As String
    End Class

    Friend Class PreparedPage
        Public Width, Height As Single
        Public ReadOnly Objects As New List(Of PreparedObject)
    End Class

    Public Class Report
        Inherits System.ComponentModel.Component
        Friend Const MmToPx As Single = 96 / 25.4F
        Private Const TotalPagesMark As String = ChrW(1) & "TP" & ChrW(1)
        Private Doc As XDocument
        Private Root As Base
        Friend PreparedPages As New List(Of PreparedPage)

        Public Property Name As String = ""
        Public Property Preview As Global.FastReport.Preview.PreviewControl
        Public ReadOnly Property Dictionary As New Dictionary
        Public ReadOnly Property PrintSettings As New PrintSettings
        Public ReadOnly Property IsRunning As Boolean

        Public ReadOnly Property Pages As List(Of ReportPage)
            Get
                If Root Is Nothing Then Return New List(Of ReportPage)
                Return Root.Children.OfType(Of ReportPage)().ToList()
            End Get
        End Property

        ''' <summary>Every page, band and object of the template.</summary>
        Public ReadOnly Property AllObjects As List(Of Base)
            Get
                If Root Is Nothing Then Return New List(Of Base)
                Return Root.Descendants().ToList()
            End Get
        End Property

        Public Sub Load(fileName As String)
            Doc = XDocument.Load(fileName)
            Dim xr = Doc.Root
            Root = New Base
            Name = IO.Path.GetFileName(fileName)
            Dictionary.Connections.Clear() : Dictionary.DataSources.Clear() : Dictionary.Parameters.Clear() : Dictionary.Totals.Clear()
            Dim dic = xr.Element("Dictionary")
            If dic IsNot Nothing Then
                For Each x In dic.Descendants()
                    Dim n = x.Name.LocalName
                    If n.EndsWith("DataConnection") Then
                        Dictionary.Connections.Add(New DataConnectionBase With {.Element = x})
                    ElseIf n.EndsWith("DataSource") Then
                        Dim nm = Base.Attr(x, "Name")
                        Dictionary.DataSources.Add(New DataSourceBase With {.Name = nm, .Alias = Base.Attr(x, "Alias", nm)})
                    ElseIf n = "Parameter" Then
                        Dictionary.Parameters.Add(New Parameter With {.Name = Base.Attr(x, "Name")})
                    ElseIf n = "Total" Then
                        Dictionary.Totals.Add(New Total With {.Name = Base.Attr(x, "Name"), .Expression = Base.Attr(x, "Expression"),
                            .Evaluator = Base.Attr(x, "Evaluator"), .PrintOn = Base.Attr(x, "PrintOn"), .TotalType = Base.Attr(x, "TotalType", "Sum")})
                    End If
                Next
            End If
            For Each x In xr.Elements("ReportPage")
                Dim pg = Base.Create(x)
                pg.Parent = Root
                Root.Children.Add(pg)
            Next
        End Sub

        ''' <summary>Writes the template back (with any changed connection strings).</summary>
        Public Sub Save(fileName As String)
            Doc.Save(fileName)
        End Sub

        Public Sub SetName(value As String)
            Name = value
        End Sub

        Public Function FindObject(name As String) As Base
            Return AllObjects.FirstOrDefault(Function(o) o.Name = name)
        End Function

        Public Sub SetParameterValue(name As String, value As Object)
            Dim p = Dictionary.Parameters.FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
            If p Is Nothing Then
                p = New Parameter With {.Name = name}
                Dictionary.Parameters.Add(p)
            End If
            p.Value = value
        End Sub

        Public Sub RegisterData(data As DataTable, name As String)
            Dim ds = Dictionary.FindSource(name)
            If ds Is Nothing Then
                ds = New DataSourceBase With {.Name = name, .Alias = name}
                Dictionary.DataSources.Add(ds)
            End If
            ds.Table = data
        End Sub

        Public Sub RegisterData(data As DataSet)
            For Each t As DataTable In data.Tables
                RegisterData(t, t.TableName)
            Next
        End Sub

        ' ---------------------------------------------------------------- engine
        Private ReadOnly CurrentRows As New System.Collections.Generic.Dictionary(Of DataSourceBase, DataRow)
        Private Page As PreparedPage, PageNo As Integer, Y, Bottom, BodyTop As Single, RptPage As ReportPage

        Public Function Prepare() As Boolean
            _IsRunning = True
            Try
                PreparedPages.Clear()
                CurrentRows.Clear()
                For Each t In Dictionary.Totals
                    ResetTotal(t)
                Next
                For Each rp In Pages
                    If Not rp.Visible Then Continue For
                    RptPage = rp
                    NewPage(True)
                    For Each b In rp.Children.OfType(Of BandBase)()
                        If TypeOf b Is DataBand OrElse TypeOf b Is GroupHeaderBand Then RunBand(b, Nothing)
                    Next
                    Dim sum = rp.Children.OfType(Of ReportSummaryBand)().FirstOrDefault()
                    If sum IsNot Nothing Then Emit(sum)
                    EndPage()
                Next
                Dim total = PreparedPages.Count.ToString()
                For Each p In PreparedPages
                    For Each o In p.Objects
                        If o.Text IsNot Nothing Then o.Text = o.Text.Replace(TotalPagesMark, total)
                    Next
                Next
                Return True
            Finally
                _IsRunning = False
            End Try
        End Function

        Private Function PageBand(Of T As BandBase)() As T
            Return RptPage.Children.OfType(Of T)().FirstOrDefault()
        End Function

        Private Sub NewPage(first As Boolean)
            PageNo = PreparedPages.Count + 1
            Page = New PreparedPage With {.Width = RptPage.PaperWidth * MmToPx, .Height = RptPage.PaperHeight * MmToPx}
            PreparedPages.Add(Page)
            Y = RptPage.TopMargin * MmToPx
            Bottom = (RptPage.PaperHeight - RptPage.BottomMargin) * MmToPx
            Dim foot = PageBand(Of PageFooterBand)()
            If foot IsNot Nothing AndAlso foot.Visible Then Bottom -= foot.Height
            If first Then Place(PageBand(Of ReportTitleBand)())
            Place(PageBand(Of PageHeaderBand)())
            Place(PageBand(Of ColumnHeaderBand)())
            BodyTop = Y
        End Sub

        Private Sub EndPage()
            Dim foot = PageBand(Of PageFooterBand)()
            If foot IsNot Nothing AndAlso foot.Visible Then
                Y = Bottom
                Place(foot)
            End If
        End Sub

        ''' <summary>Prints a band on the current page, starting a new page when it does not fit.</summary>
        Private Sub Emit(b As BandBase)
            If b Is Nothing OrElse Not b.Visible Then
                AfterPrint(b)
                Return
            End If
            If Y + b.Height > Bottom AndAlso Y > BodyTop Then
                EndPage()
                NewPage(False)
            End If
            Place(b)
            AfterPrint(b)
        End Sub

        Private Sub AfterPrint(b As BandBase)
            If b Is Nothing Then Return
            For Each t In Dictionary.Totals.Where(Function(x) x.PrintOn = b.Name)
                ResetTotal(t)
            Next
        End Sub

        Private Sub Place(b As BandBase)
            If b Is Nothing OrElse Not b.Visible Then Return
            Dim x0 = RptPage.LeftMargin * MmToPx
            For Each o In b.Objects
                If Not o.Visible Then Continue For
                Dim po As New PreparedObject With {.Source = o, .Bounds = New RectangleF(x0 + o.Left, Y + o.Top, o.Width, o.Height)}
                If TypeOf o Is TextObject Then po.Text = FillText(DirectCast(o, TextObject))
                Page.Objects.Add(po)
            Next
            Y += b.Height
        End Sub

        ''' <summary>A data band over the given rows (Nothing = all rows of its source), or a group header with what it holds.</summary>
        Private Sub RunBand(b As BandBase, rows As List(Of DataRow))
            Dim data = FindData(b)
            If data Is Nothing Then Return
            Dim src = Dictionary.FindSource(data.DataSource)
            If rows Is Nothing Then rows = If(src?.Table Is Nothing, Nothing, src.Table.Rows.Cast(Of DataRow)().ToList())
            If TypeOf b Is GroupHeaderBand Then
                Dim g = DirectCast(b, GroupHeaderBand)
                If rows Is Nothing Then Return
                Dim key = Function(r As DataRow)
                              CurrentRows(src) = r
                              Return Convert.ToString(Calc(g.Condition.Trim("["c, "]"c)))
                          End Function
                For Each grp In rows.GroupBy(key).OrderBy(Function(x) x.Key)
                    Dim list = grp.ToList()
                    CurrentRows(src) = list(0)
                    Emit(g)
                    RunBand(g.Children.OfType(Of BandBase)().FirstOrDefault(Function(c) TypeOf c Is DataBand OrElse TypeOf c Is GroupHeaderBand), list)
                    CurrentRows(src) = list(list.Count - 1)
                    Emit(g.Child(Of GroupFooterBand)())
                Next
                Return
            End If
            Emit(b.Child(Of DataHeaderBand)())
            If rows Is Nothing Then
                Emit(b)
            Else
                For Each r In rows
                    CurrentRows(src) = r
                    For Each t In Dictionary.Totals.Where(Function(x) x.Evaluator = b.Name)
                        AddTotal(t)
                    Next
                    Emit(b)
                Next
            End If
            Emit(b.Child(Of DataFooterBand)())
        End Sub

        Private Function FindData(b As BandBase) As DataBand
            If b Is Nothing Then Return Nothing
            If TypeOf b Is DataBand Then Return DirectCast(b, DataBand)
            Return FindData(b.Children.OfType(Of BandBase)().FirstOrDefault(Function(c) TypeOf c Is DataBand OrElse TypeOf c Is GroupHeaderBand))
        End Function

        Private Sub ResetTotal(t As Total)
            t.Sum = 0 : t.Count = 0 : t.Min = Nothing : t.Max = Nothing
        End Sub

        Private Sub AddTotal(t As Total)
            Dim v = Calc(t.Expression.Trim().Trim("["c, "]"c))
            t.Count += 1
            If Not IsNumeric(v) Then Return
            Dim d = Convert.ToDecimal(v)
            t.Sum += d
            If Not t.Min.HasValue OrElse d < t.Min Then t.Min = d
            If Not t.Max.HasValue OrElse d > t.Max Then t.Max = d
        End Sub

        Private Function Calc(expr As String) As Object
            Dim e = expr.Trim()
            Select Case e
                Case "Page#" : Return PageNo
                Case "TotalPages#" : Return TotalPagesMark
                Case "Date" : Return Today
            End Select
            Dim p = Dictionary.Parameters.FirstOrDefault(Function(x) String.Equals(x.Name, e, StringComparison.OrdinalIgnoreCase))
            If p IsNot Nothing Then Return p.Value
            Dim t = Dictionary.Totals.FirstOrDefault(Function(x) String.Equals(x.Name, e, StringComparison.OrdinalIgnoreCase))
            If t IsNot Nothing Then Return t.Value
            Dim dot = e.IndexOf("."c)
            If dot <= 0 Then Return Nothing
            Dim src = Dictionary.FindSource(e.Substring(0, dot))
            If src?.Table Is Nothing Then Return Nothing
            Dim col = e.Substring(dot + 1)
            Dim row As DataRow = Nothing
            If Not CurrentRows.TryGetValue(src, row) AndAlso src.Table.Rows.Count > 0 Then row = src.Table.Rows(0)
            If row Is Nothing OrElse Not src.Table.Columns.Contains(col) Then Return Nothing
            Return row(col)
        End Function

        Private Function FillText(o As TextObject) As String
            Return Regex.Replace(If(o.Text, ""), "\[([^\[\]]+)\]",
                Function(m)
                    Dim v = Calc(m.Groups(1).Value)
                    If v Is Nothing OrElse IsDBNull(v) Then Return ""
                    If o.HideZeros AndAlso IsNumeric(v) AndAlso Convert.ToDecimal(v) = 0D Then Return ""
                    Dim s = o.Format.Apply(v)
                    Return If(o.HideValue <> "" AndAlso s = o.HideValue, "", s)
                End Function)
        End Function

        ' ---------------------------------------------------------------- output
        Public Sub ShowPrepared()
            If Preview IsNot Nothing Then
                Preview.Attach(Me)
                Return
            End If
            Using f As New Form With {.Text = Name, .Size = New Size(900, 700), .StartPosition = FormStartPosition.CenterScreen}
                Dim pc As New Global.FastReport.Preview.PreviewControl With {.Dock = DockStyle.Fill}
                f.Controls.Add(pc)
                pc.Attach(Me)
                f.ShowDialog()
            End Using
        End Sub

        Public Sub Print()
            If PreparedPages.Count = 0 Then Prepare()
            Using doc As New PrintDocument
                If PrintSettings.Printer <> "" Then doc.PrinterSettings.PrinterName = PrintSettings.Printer
                doc.DocumentName = Name
                Dim i = 0
                AddHandler doc.PrintPage,
                    Sub(s, e)
                        e.Graphics.PageUnit = GraphicsUnit.Display
                        e.Graphics.ScaleTransform(100 / 96.0F, 100 / 96.0F)
                        Painter.DrawPage(e.Graphics, PreparedPages(i))
                        i += 1
                        e.HasMorePages = i < PreparedPages.Count
                    End Sub
                doc.Print()
            End Using
        End Sub

        Public Sub Export(export As Global.FastReport.Export.ExportBase, fileName As String)
            If PreparedPages.Count = 0 Then Prepare()
            export.Export(Me, fileName)
        End Sub
    End Class
End Namespace
