' FastReport stand-in (not the vendor's code): the preview control that FR_frmPreview hosts (PreviewControl with
' its ToolBar of ButtonItems, Zoom, UIStyle ...), built on a WinForms ToolStrip and a panel painting the pages.
' Toolbar items of its own: btnPrint, btnSave (sub items: the template .frx, PDFExport), btnZoomIn, btnZoomOut, btnClose.
Imports FastReport.DevComponents.DotNetBar

Namespace FastReport.Utils
    Public Enum UIStyle
        VisualStudio2005
        Office2003
        Office2007Blue
        Office2007Silver
        Office2007Black
        VistaGlass
        VisualStudio2010
    End Enum
End Namespace

Namespace FastReport
    ''' <summary>Which preview buttons are shown; the stand-in keeps the value only.</summary>
    <Flags> Public Enum PreviewButtons
        None = 0
        All = &HFFFF
    End Enum
End Namespace

Namespace FastReport.DevComponents.DotNetBar
    Public Enum eButtonStyle
        [Default]
        TextOnlyAlways
        ImageAndText
    End Enum

    Public Enum eItemAlignment
        Near
        Far
    End Enum

    Public Class SubItemsCollection
        Inherits List(Of ButtonItem)
        Default Public Overloads ReadOnly Property Item(name As String) As ButtonItem
            Get
                Return Me.FirstOrDefault(Function(b) b.Name = name)
            End Get
        End Property
        Public Overloads Sub Add(item As ButtonItem, index As Integer)
            Insert(index, item)
        End Sub
    End Class

    Public Class ButtonItem
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Tooltip As String = ""
        Public Property Image As Image
        Public Property ImageFixedSize As Size
        Public Property ButtonStyle As eButtonStyle
        Public Property ItemAlignment As eItemAlignment
        Public Property BeginGroup As Boolean
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        Public ReadOnly Property SubItems As New SubItemsCollection
        Public Event Click As EventHandler

        Public Sub New()
        End Sub
        Public Sub New(name As String, text As String)
            Me.Name = name : Me.Text = text
        End Sub

        Public Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Friend Function State() As String
            Return String.Join("|", Name, Text, Tooltip, If(Image Is Nothing, 0, Image.GetHashCode()), ButtonStyle, ItemAlignment,
                               BeginGroup, Visible, Enabled, String.Concat(SubItems.Select(Function(s) "{" & s.State() & "}")))
        End Function
    End Class

    ''' <summary>The preview's toolbar: its Items, found by index or Name.</summary>
    Public Class Bar
        Public ReadOnly Property Items As New SubItemsCollection
    End Class
End Namespace

Namespace FastReport.Preview
    Public Class PreviewControl
        Inherits UserControl
        Private ReadOnly Strip As New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly Scroller As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.DarkGray}
        Private ReadOnly Canvas As New PageCanvas With {.Dock = DockStyle.Fill}
        Private StripState As String = ""
        Private _Zoom As Single = 1
        Friend Report As Report

        Public Property Buttons As PreviewButtons = PreviewButtons.All
        Public Property FastScrolling As Boolean
        Public Property OutlineVisible As Boolean
        Public Property UIStyle As Utils.UIStyle
        Public ReadOnly Property ToolBar As New Bar

        Public Property PageOffset As Point
            Get
                Return Canvas.Offset
            End Get
            Set(value As Point)
                Canvas.Offset = value
                Canvas.Relayout()
            End Set
        End Property

        Public Property Zoom As Single
            Get
                Return _Zoom
            End Get
            Set(value As Single)
                _Zoom = Math.Max(0.1F, value)
                Canvas.Zoom = _Zoom
                Canvas.Relayout()
            End Set
        End Property

        Public Sub New()
            Scroller.Controls.Add(Canvas)
            Controls.Add(Scroller)
            Controls.Add(Strip)
            Dim save As New ButtonItem("btnSave", "Save")
            save.SubItems.Add(New ButtonItem("btnSaveTemplate", "Report template (.frx)"))
            save.SubItems.Add(New ButtonItem("PDFExport", "Adobe Acrobat (.pdf)"))
            ToolBar.Items.AddRange({New ButtonItem("btnPrint", "Print"), save, New ButtonItem("btnZoomIn", "Zoom +"),
                                    New ButtonItem("btnZoomOut", "Zoom -"), New ButtonItem("btnClose", "Close")})
            AddHandler ToolBar.Items(0).Click, Sub() Run(Sub() Report.Print())
            AddHandler save.SubItems(0).Click, Sub() SaveAs("Report template (*.frx)|*.frx", Sub(f) Report.Save(f))
            AddHandler save.SubItems(1).Click, Sub() SaveAs("PDF (*.pdf)|*.pdf", Sub(f) Report.Export(New Global.FastReport.Export.Pdf.PDFExport, f))
            AddHandler ToolBar.Items(2).Click, Sub() Zoom *= 1.25F
            AddHandler ToolBar.Items(3).Click, Sub() Zoom /= 1.25F
            AddHandler ToolBar.Items(4).Click, Sub() FindForm()?.Close()
            AddHandler Application.Idle, AddressOf SyncStrip
            SyncStrip(Nothing, EventArgs.Empty)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            RemoveHandler Application.Idle, AddressOf SyncStrip
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>Shows the prepared pages of the report.</summary>
        Friend Sub Attach(r As Report)
            Report = r
            Canvas.Pages = r.PreparedPages
            Canvas.Relayout()
            SyncStrip(Nothing, EventArgs.Empty)
        End Sub

        Private Sub Run(a As Action)
            If Report Is Nothing Then Return
            Try
                a()
            Catch ex As Exception
                MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End Sub

        Private Sub SaveAs(filter As String, write As Action(Of String))
            If Report Is Nothing Then Return
            Using dlg As New SaveFileDialog With {.Filter = filter, .FileName = IO.Path.GetFileNameWithoutExtension(Report.Name)}
                If dlg.ShowDialog(Me) = DialogResult.OK Then Run(Sub() write(dlg.FileName))
            End Using
        End Sub

        ''' <summary>Rebuilds the ToolStrip whenever the ToolBar items changed.</summary>
        Private Sub SyncStrip(sender As Object, e As EventArgs)
            Dim st = String.Concat(ToolBar.Items.Select(Function(i) "{" & i.State() & "}"))
            If st = StripState Then Return
            StripState = st
            Strip.Items.Clear()
            For Each it In ToolBar.Items.Where(Function(i) i.Visible)
                If it.BeginGroup AndAlso Strip.Items.Count > 0 Then Strip.Items.Add(New ToolStripSeparator With {.Alignment = Align(it)})
                Dim ti As ToolStripItem
                If it.SubItems.Count > 0 Then
                    Dim dd As New ToolStripDropDownButton
                    For Each s In it.SubItems.Where(Function(i) i.Visible)
                        dd.DropDownItems.Add(MakeItem(New ToolStripMenuItem, s))
                    Next
                    ti = dd
                Else
                    ti = New ToolStripButton
                End If
                Strip.Items.Add(MakeItem(ti, it))
            Next
        End Sub

        Private Shared Function Align(it As ButtonItem) As ToolStripItemAlignment
            Return If(it.ItemAlignment = eItemAlignment.Far, ToolStripItemAlignment.Right, ToolStripItemAlignment.Left)
        End Function

        Private Shared Function MakeItem(ti As ToolStripItem, it As ButtonItem) As ToolStripItem
            ti.Text = it.Text
            ti.ToolTipText = If(it.Tooltip = "", it.Text, it.Tooltip)
            ti.Image = it.Image
            ti.Enabled = it.Enabled
            ti.Alignment = Align(it)
            ti.DisplayStyle = If(it.Image Is Nothing OrElse it.ButtonStyle = eButtonStyle.TextOnlyAlways, ToolStripItemDisplayStyle.Text,
                                 If(it.ButtonStyle = eButtonStyle.ImageAndText, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image))
            If Not TypeOf ti Is ToolStripDropDownButton Then AddHandler ti.Click, Sub() it.RaiseClick()
            Return ti
        End Function
    End Class

    ''' <summary>The pages one under another, scaled by Zoom, on a scrolled surface (a control as tall as a long
    ''' report would pass the window system's size limit).</summary>
    Friend Class PageCanvas
        Inherits Panel
        Friend Pages As New List(Of PreparedPage)
        Friend Zoom As Single = 1
        Friend Offset As New Point(10, 10)

        Public Sub New()
            DoubleBuffered = True
            AutoScroll = True
            BackColor = Color.DarkGray
        End Sub

        Protected Overrides Sub OnScroll(se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
        End Sub

        Friend Sub Relayout()
            Dim w = If(Pages.Count = 0, 0, Pages.Max(Function(p) p.Width)) * Zoom + Offset.X * 2
            Dim h = Pages.Sum(Function(p) p.Height * Zoom + Offset.Y) + Offset.Y
            AutoScrollMinSize = New Size(CInt(w), CInt(h))
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            Dim y As Single = Offset.Y
            For Each p In Pages
                Dim top = y + AutoScrollPosition.Y
                If top < ClientSize.Height AndAlso top + p.Height * Zoom > 0 Then
                    Dim state = e.Graphics.Save()
                    e.Graphics.TranslateTransform(Offset.X, y)
                    e.Graphics.ScaleTransform(Zoom, Zoom)
                    Painter.DrawPage(e.Graphics, p)
                    e.Graphics.Restore(state)
                End If
                y += p.Height * Zoom + Offset.Y
            Next
        End Sub
    End Class
End Namespace
