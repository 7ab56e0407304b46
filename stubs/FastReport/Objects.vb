' FastReport stand-in (not the vendor's code): the report objects of a template (.frx) as Normevel uses them:
' pages, bands, TextObject, PictureObject, LineObject, the border and display format that FR_clsReportPrint sets late-bound.
' Read from the .frx XML: element names are the class names, attributes the property names
' (Left/Top/Width/Height in pixels at 96 dpi, paper sizes and margins in millimetres).
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports System.Xml.Linq

Namespace FastReport
    Public Enum AutoShrinkMode
        None
        FontSize
        FontWidth
    End Enum

    Public Enum HorzAlign
        Left
        Center
        Right
        Justify
    End Enum

    Public Enum VertAlign
        Top
        Center
        Bottom
    End Enum

    <Flags> Public Enum BorderLines
        None = 0
        Left = 1
        Right = 2
        Top = 4
        Bottom = 8
        All = 15
    End Enum

    Public Class Border
        Public Property Lines As BorderLines = BorderLines.None
        Public Property Color As Color = Color.Black
        Public Property Width As Single = 1
    End Class

    ''' <summary>Display format of a text object: Name is General, Number, Currency, Percent, Date or Time.</summary>
    Public Class FormatBase
        Public Property Name As String = "General"
        Public Property UseLocale As Boolean = True
        Public Property DecimalDigits As Integer = 2
        Public Property DecimalSeparator As String = "."
        Public Property GroupSeparator As String = ","
        Public Property Format As String = ""

        Friend Function Apply(v As Object) As String
            Select Case Name
                Case "Number", "Currency", "Percent"
                    If Not IsNumeric(v) Then Exit Select
                    Dim nfi As NumberFormatInfo
                    If UseLocale Then
                        nfi = CultureInfo.CurrentCulture.NumberFormat
                    Else
                        nfi = New NumberFormatInfo With {.NumberDecimalSeparator = DecimalSeparator, .NumberGroupSeparator = GroupSeparator}
                    End If
                    Dim d = Convert.ToDecimal(v)
                    If Name = "Percent" Then Return (d * 100D).ToString("N" & DecimalDigits, nfi) & "%"
                    Return d.ToString("N" & DecimalDigits, nfi)
                Case "Date", "Time"
                    If TypeOf v Is Date Then Return CDate(v).ToString(If(Format = "", If(Name = "Date", "d", "t"), Format))
            End Select
            Return Convert.ToString(v, CultureInfo.CurrentCulture)
        End Function
    End Class

    ''' <summary>Root of every report object.</summary>
    Public Class Base
        Public Property Name As String = ""
        Public Property Parent As Base
        Friend ReadOnly Children As New List(Of Base)

        ''' <summary>The class name without its Object/Band suffix: "Text", "Picture", "Line", "Data", "Page" ...</summary>
        Public ReadOnly Property BaseName As String
            Get
                Dim n = Me.GetType().Name
                If n = "ReportPage" Then Return "Page"
                If n.EndsWith("Object") Then Return n.Substring(0, n.Length - 6)
                If n.EndsWith("Band") Then Return n.Substring(0, n.Length - 4)
                Return n
            End Get
        End Property

        Friend Shared Function Attr(x As XElement, name As String, Optional def As String = "") As String
            Dim a = x.Attribute(name)
            Return If(a Is Nothing, def, a.Value)
        End Function

        Friend Shared Function Num(x As XElement, name As String, def As Single) As Single
            Dim s = Attr(x, name)
            Dim v As Single
            Return If(Single.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, v), v, def)
        End Function

        Friend Shared Function ToColor(s As String, def As Color) As Color
            If s = "" Then Return def
            Try
                Return CType(TypeDescriptor.GetConverter(GetType(Color)).ConvertFromInvariantString(s), Color)
            Catch
                Return def
            End Try
        End Function

        Friend Overridable Sub Read(x As XElement)
            Name = Attr(x, "Name")
        End Sub

        ''' <summary>Makes the object for an .frx element; Nothing for elements this stand-in does not draw.</summary>
        Friend Shared Function Create(x As XElement) As Base
            Dim b As Base
            Select Case x.Name.LocalName
                Case "TextObject" : b = New TextObject
                Case "PictureObject" : b = New PictureObject
                Case "LineObject" : b = New LineObject
                Case "ReportTitleBand" : b = New ReportTitleBand
                Case "PageHeaderBand" : b = New PageHeaderBand
                Case "ColumnHeaderBand" : b = New ColumnHeaderBand
                Case "DataHeaderBand" : b = New DataHeaderBand
                Case "DataBand" : b = New DataBand
                Case "DataFooterBand" : b = New DataFooterBand
                Case "GroupHeaderBand" : b = New GroupHeaderBand
                Case "GroupFooterBand" : b = New GroupFooterBand
                Case "ReportSummaryBand" : b = New ReportSummaryBand
                Case "PageFooterBand" : b = New PageFooterBand
                Case "ReportPage" : b = New ReportPage
                Case Else : Return Nothing
            End Select
            b.Read(x)
            For Each c In x.Elements()
                Dim o = Create(c)
                If o Is Nothing Then Continue For
                o.Parent = b
                b.Children.Add(o)
            Next
            Return b
        End Function

        Friend Iterator Function Descendants() As IEnumerable(Of Base)
            For Each c In Children
                Yield c
                For Each d In c.Descendants()
                    Yield d
                Next
            Next
        End Function
    End Class

    Public Class ComponentBase
        Inherits Base
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property Visible As Boolean = True

        Friend Overrides Sub Read(x As XElement)
            MyBase.Read(x)
            Left = Num(x, "Left", 0) : Top = Num(x, "Top", 0)
            Width = Num(x, "Width", 0) : Height = Num(x, "Height", 0)
            Visible = Attr(x, "Visible", "true").ToLower() <> "false"
        End Sub
    End Class

    Public Class ReportComponentBase
        Inherits ComponentBase
        Public Property Border As New Border
        Public Property FillColor As Color = Color.Transparent

        Friend Overrides Sub Read(x As XElement)
            MyBase.Read(x)
            Dim lines = Attr(x, "Border.Lines")
            If lines <> "" Then Border.Lines = CType([Enum].Parse(GetType(BorderLines), lines, True), BorderLines)
            Border.Color = ToColor(Attr(x, "Border.Color"), Color.Black)
            Border.Width = Num(x, "Border.Width", 1)
            FillColor = ToColor(Attr(x, "Fill.Color"), Color.Transparent)
        End Sub
    End Class

    Public Class BreakableComponent
        Inherits ReportComponentBase
    End Class

    Public Class BandBase
        Inherits BreakableComponent
        ''' <summary>Report objects placed on the band (not nested bands).</summary>
        Friend ReadOnly Property Objects As IEnumerable(Of ReportComponentBase)
            Get
                Return Children.OfType(Of ReportComponentBase)().Where(Function(o) Not TypeOf o Is BandBase)
            End Get
        End Property
        Friend Function Child(Of T As BandBase)() As T
            Return Children.OfType(Of T)().FirstOrDefault()
        End Function
    End Class

    Public Class HeaderFooterBandBase
        Inherits BandBase
    End Class

    Public Class ReportTitleBand
        Inherits HeaderFooterBandBase
    End Class
    Public Class PageHeaderBand
        Inherits HeaderFooterBandBase
    End Class
    Public Class ColumnHeaderBand
        Inherits HeaderFooterBandBase
    End Class
    Public Class DataHeaderBand
        Inherits HeaderFooterBandBase
    End Class
    Public Class DataFooterBand
        Inherits HeaderFooterBandBase
    End Class
    Public Class GroupFooterBand
        Inherits HeaderFooterBandBase
    End Class
    Public Class ReportSummaryBand
        Inherits HeaderFooterBandBase
    End Class
    Public Class PageFooterBand
        Inherits HeaderFooterBandBase
    End Class

    ''' <summary>Starts a group for each new value of Condition (an expression like [DT1.BranchID]) among the rows of its data band.</summary>
    Public Class GroupHeaderBand
        Inherits HeaderFooterBandBase
        Public Property Condition As String = ""
        Friend Overrides Sub Read(x As XElement)
            MyBase.Read(x)
            Condition = Attr(x, "Condition")
        End Sub
    End Class

    ''' <summary>Printed once per row of its DataSource (once when it has none).</summary>
    Public Class DataBand
        Inherits BandBase
        Public Property DataSource As String = ""
        Friend Overrides Sub Read(x As XElement)
            MyBase.Read(x)
            DataSource = Attr(x, "DataSource")
        End Sub
    End Class

    Public Class PageBase
        Inherits ComponentBase
    End Class

    Public Class ReportPage
        Inherits PageBase
        Public Property PaperWidth As Single = 210
        Public Property PaperHeight As Single = 297
        Public Property LeftMargin As Single = 10
        Public Property TopMargin As Single = 10
        Public Property RightMargin As Single = 10
        Public Property BottomMargin As Single = 10

        Friend Overrides Sub Read(x As XElement)
            MyBase.Read(x)
            PaperWidth = Num(x, "PaperWidth", 210) : PaperHeight = Num(x, "PaperHeight", 297)
            LeftMargin = Num(x, "LeftMargin", 10) : TopMargin = Num(x, "TopMargin", 10)
            RightMargin = Num(x, "RightMargin", 10) : BottomMargin = Num(x, "BottomMargin", 10)
        End Sub
    End Class

    Public Class TextObjectBase
        Inherits ReportComponentBase
        Public Property Text As String = ""
        Public Property HideValue As String = ""
        Public Property HideZeros As Boolean
        Public Property Format As New FormatBase

        Friend Overrides Sub Read(x As XElement)
            MyBase.Read(x)
            Text = Attr(x, "Text")
            HideValue = Attr(x, "HideValue")
            HideZeros = Attr(x, "HideZeros").ToLower() = "true"
            Dim f = Attr(x, "Format", "General")
            If f.EndsWith("Format") Then f = f.Substring(0, f.Length - 6)
            Format.Name = f
            Format.UseLocale = Attr(x, "Format.UseLocale", "true").ToLower() <> "false"
            Format.DecimalDigits = CInt(Num(x, "Format.DecimalDigits", 2))
            Format.DecimalSeparator = Attr(x, "Format.DecimalSeparator", ".")
            Format.GroupSeparator = Attr(x, "Format.GroupSeparator", ",")
            Format.Format = Attr(x, "Format.Format")
        End Sub
    End Class

    Public Class TextObject
        Inherits TextObjectBase
        Public Property Font As New Font("Arial", 10)
        Public Property HorzAlign As HorzAlign
        Public Property VertAlign As VertAlign
        Public Property TextColor As Color = Color.Black
        Public Property WordWrap As Boolean = True
        Public Property AutoShrink As AutoShrinkMode
        Public Property AutoShrinkMinSize As Single

        Friend Overrides Sub Read(x As XElement)
            MyBase.Read(x)
            Dim f = Attr(x, "Font")
            If f <> "" Then
                Try
                    Font = CType(TypeDescriptor.GetConverter(GetType(Font)).ConvertFromInvariantString(f), Font)
                Catch
                End Try
            End If
            [Enum].TryParse(Attr(x, "HorzAlign", "Left"), HorzAlign)
            [Enum].TryParse(Attr(x, "VertAlign", "Top"), VertAlign)
            [Enum].TryParse(Attr(x, "AutoShrink", "None"), AutoShrink)
            AutoShrinkMinSize = Num(x, "AutoShrinkMinSize", 0)
            TextColor = ToColor(Attr(x, "TextFill.Color"), Color.Black)
            WordWrap = Attr(x, "WordWrap", "true").ToLower() <> "false"
        End Sub
    End Class

    Public Class PictureObjectBase
        Inherits ReportComponentBase
    End Class

    ''' <summary>Image is set by the caller or read from the Image attribute (base64).</summary>
    Public Class PictureObject
        Inherits PictureObjectBase
        Public Property Image As Image

        Friend Overrides Sub Read(x As XElement)
            MyBase.Read(x)
            Dim s = Attr(x, "Image")
            If s = "" Then Return
            Try
                Image = Image.FromStream(New MemoryStream(Convert.FromBase64String(s)))
            Catch
            End Try
        End Sub
    End Class

    Public Class LineObject
        Inherits ReportComponentBase
    End Class
End Namespace
