' Stand-in for DevExpress.Data, DevExpress.Data.Filtering, DevExpress.XtraSplashScreen, DevExpress.Utils.Drawing
' and DevExpress.Utils.Win (not the vendor's code): data enums, criteria objects that keep their filter text
' (the grid evaluates it), a plain wait form, and the pop-up enums of FlyoutPanel.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevExpress.Data
    Public Enum ColumnSortOrder
        None = 0
        Ascending = 1
        Descending = 2
    End Enum
    Public Enum SummaryItemType
        Sum = 0
        Min = 1
        Max = 2
        Count = 3
        Average = 4
        Custom = 5
        None = 6
    End Enum
    Public Enum UnboundColumnType
        Bound = 0
        [Integer] = 1
        [Decimal] = 2
        DateTime = 3
        [String] = 4
        [Boolean] = 5
        [Object] = 6
    End Enum
    Public Class SelectionChangedEventArgs
        Inherits EventArgs
        Public Sub New()
            Me.New(CollectionChangeAction.Refresh, -2147483648)
        End Sub
        Public Sub New(action As CollectionChangeAction, controllerRow As Integer)
            Me.Action = action : Me.ControllerRow = controllerRow
        End Sub
        Public ReadOnly Property Action As CollectionChangeAction
        Public ReadOnly Property ControllerRow As Integer
    End Class
    Public Delegate Sub SelectionChangedEventHandler(sender As Object, e As SelectionChangedEventArgs)
End Namespace

Namespace DevExpress.Data.Filtering
    Public Enum FunctionOperatorType
        None = 0
        Contains = 1
        StartsWith = 2
        EndsWith = 3
        IsNullOrEmpty = 4
        Upper = 5
        Lower = 6
    End Enum
    Public Enum BinaryOperatorType
        Equal = 0
        NotEqual = 1
        Greater = 2
        Less = 3
        LessOrEqual = 4
        GreaterOrEqual = 5
        [Like] = 6
    End Enum
    Public Enum GroupOperatorType
        [And] = 0
        [Or] = 1
    End Enum

    ''' <summary>A filter condition in the criteria language ("[Col] = 'x'", "Contains([Col], 'x')"...).
    ''' ToString gives the text; evaluation is left to the grid.</summary>
    Public Class CriteriaOperator
        Private ReadOnly fText As String
        Private ReadOnly fParams As Object()
        Protected Sub New()
        End Sub
        Friend Sub New(text As String, params As Object())
            fText = text : fParams = params
        End Sub
        ' Keeps the text and the parameters that replace each ? outside quotes.
        Public Shared Function Parse(criteria As String, ParamArray parameters As Object()) As CriteriaOperator
            If String.IsNullOrWhiteSpace(criteria) Then Return Nothing
            Return New CriteriaOperator(criteria, parameters)
        End Function
        Private Function Substitute(literal As Func(Of Object, String)) As String
            If fParams Is Nothing OrElse fParams.Length = 0 Then Return fText
            Dim sb As New System.Text.StringBuilder(), k = 0, inStr = False
            For Each ch In fText
                If ch = "'"c Then inStr = Not inStr
                If ch = "?"c AndAlso Not inStr AndAlso k < fParams.Length Then
                    sb.Append(literal(fParams(k))) : k += 1
                Else
                    sb.Append(ch)
                End If
            Next
            Return sb.ToString()
        End Function
        Public Overrides Function ToString() As String
            Return Substitute(AddressOf OperandValue.ToLiteral)
        End Function
        Public Overloads Shared Function ToString(op As CriteriaOperator) As String
            Return If(op Is Nothing, "", op.ToString())
        End Function
        Public Shared Function [And](ParamArray operands As CriteriaOperator()) As CriteriaOperator
            Return New GroupOperator(GroupOperatorType.And, operands)
        End Function
        Public Shared Function [Or](ParamArray operands As CriteriaOperator()) As CriteriaOperator
            Return New GroupOperator(GroupOperatorType.Or, operands)
        End Function
        Public Shared Operator And(a As CriteriaOperator, b As CriteriaOperator) As CriteriaOperator
            Return [And](a, b)
        End Operator
        Public Shared Operator Or(a As CriteriaOperator, b As CriteriaOperator) As CriteriaOperator
            Return [Or](a, b)
        End Operator
    End Class

    Public Class OperandProperty
        Inherits CriteriaOperator
        Public Sub New()
        End Sub
        Public Sub New(propertyName As String)
            Me.PropertyName = propertyName
        End Sub
        Public Property PropertyName As String = ""
        Public Overrides Function ToString() As String
            Return "[" & PropertyName & "]"
        End Function
    End Class

    Public Class OperandValue
        Inherits CriteriaOperator
        Public Sub New()
        End Sub
        Public Sub New(value As Object)
            Me.Value = value
        End Sub
        Public Property Value As Object
        Public Overrides Function ToString() As String
            Return ToLiteral(Value)
        End Function
        Friend Shared Function ToLiteral(v As Object) As String
            If v Is Nothing OrElse v Is DBNull.Value Then Return "Null"
            If TypeOf v Is CriteriaOperator Then Return v.ToString()
            If TypeOf v Is Boolean Then Return If(CBool(v), "True", "False")
            If TypeOf v Is Date Then Return "#" & CDate(v).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
            If TypeOf v Is String OrElse TypeOf v Is Char OrElse TypeOf v Is Guid Then Return "'" & Convert.ToString(v).Replace("'", "''") & "'"
            Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

    Public Class FunctionOperator
        Inherits CriteriaOperator
        Public Sub New(operatorType As FunctionOperatorType, ParamArray operands As Object())
            Me.OperatorType = operatorType
            For Each o In operands
                Me.Operands.Add(If(TypeOf o Is CriteriaOperator, DirectCast(o, CriteriaOperator), New OperandValue(o)))
            Next
        End Sub
        Public Property OperatorType As FunctionOperatorType
        Public ReadOnly Property Operands As New List(Of CriteriaOperator)
        Public Overrides Function ToString() As String
            Return OperatorType.ToString() & "(" & String.Join(", ", Operands.Select(Function(o) If(o Is Nothing, "Null", o.ToString()))) & ")"
        End Function
    End Class

    Public Class BinaryOperator
        Inherits CriteriaOperator
        Public Sub New(propertyName As String, value As Object, Optional type As BinaryOperatorType = BinaryOperatorType.Equal)
            Me.New(New OperandProperty(propertyName), If(TypeOf value Is CriteriaOperator, DirectCast(value, CriteriaOperator), New OperandValue(value)), type)
        End Sub
        Public Sub New(left As CriteriaOperator, right As CriteriaOperator, type As BinaryOperatorType)
            LeftOperand = left : RightOperand = right : OperatorType = type
        End Sub
        Public Property LeftOperand As CriteriaOperator
        Public Property RightOperand As CriteriaOperator
        Public Property OperatorType As BinaryOperatorType
        Public Overrides Function ToString() As String
            Dim ops = {"=", "<>", ">", "<", "<=", ">=", "Like"}
            Return $"{LeftOperand} {ops(CInt(OperatorType))} {RightOperand}"
        End Function
    End Class

    Public Class GroupOperator
        Inherits CriteriaOperator
        Public Sub New(type As GroupOperatorType, ParamArray operands As CriteriaOperator())
            OperatorType = type
            If operands IsNot Nothing Then Me.Operands.AddRange(operands.Where(Function(o) o IsNot Nothing))
        End Sub
        Public Property OperatorType As GroupOperatorType
        Public ReadOnly Property Operands As New List(Of CriteriaOperator)
        Public Overrides Function ToString() As String
            If Operands.Count = 1 Then Return Operands(0).ToString()
            Return String.Join(If(OperatorType = GroupOperatorType.And, " And ", " Or "), Operands.Select(Function(o) "(" & o.ToString() & ")"))
        End Function
    End Class
End Namespace

Namespace DevExpress.Data.Filtering.Helpers
    ''' <summary>Placeholder namespace (imported by the project).</summary>
    Friend Class FilteringHelpersPlaceholder
    End Class
End Namespace

Namespace DevExpress.XtraSplashScreen
    ''' <summary>Shows a small "please wait" window (ShowDefaultWaitForm) and closes it.</summary>
    Public Class SplashScreenManager
        Inherits Component
        Private Shared fWait As Form
        Private Shared fDefault As SplashScreenManager
        Public Shared Property ActivateParentOnSplashFormClosing As Boolean
        Public Shared Property ActivateParentOnWaitFormClosing As Boolean
        ''' <summary>The manager of the open wait form, Nothing when none is shown.</summary>
        Public Shared ReadOnly Property [Default] As SplashScreenManager
            Get
                Return fDefault
            End Get
        End Property
        Public ReadOnly Property IsSplashFormVisible As Boolean
            Get
                Return fWait IsNot Nothing
            End Get
        End Property
        Public Shared Sub ShowDefaultWaitForm()
            ShowDefaultWaitForm(Nothing, False, "Please wait", "Loading ...")
        End Sub
        Public Shared Sub ShowDefaultWaitForm(caption As String, description As String)
            ShowDefaultWaitForm(Nothing, False, caption, description)
        End Sub
        Public Shared Sub ShowDefaultWaitForm(parentForm As Form, useFadeIn As Boolean)
            ShowDefaultWaitForm(parentForm, useFadeIn, "Please wait", "Loading ...")
        End Sub
        Public Shared Sub ShowDefaultWaitForm(parentForm As Form, useFadeIn As Boolean, caption As String, description As String)
            If fWait IsNot Nothing Then Return
            Try
                Dim f As New Form With {.FormBorderStyle = FormBorderStyle.FixedSingle, .ControlBox = False, .ShowInTaskbar = False, .Text = "",
                    .Size = New Size(240, 80), .StartPosition = If(parentForm Is Nothing, FormStartPosition.CenterScreen, FormStartPosition.CenterParent), .TopMost = True}
                f.Controls.Add(New Label With {.Text = caption & Environment.NewLine & description, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
                If parentForm IsNot Nothing AndAlso parentForm.IsHandleCreated AndAlso parentForm.Visible Then
                    f.StartPosition = FormStartPosition.Manual
                    f.Location = New Point(parentForm.Left + (parentForm.Width - f.Width) \ 2, parentForm.Top + (parentForm.Height - f.Height) \ 2)
                End If
                f.Show()
                f.Refresh()
                fWait = f
                fDefault = New SplashScreenManager()
            Catch ex As Exception ' no display: nothing to show
                fWait = Nothing
            End Try
        End Sub
        Public Shared Sub CloseDefaultWaitForm()
            Dim f = fWait
            fWait = Nothing : fDefault = Nothing
            If f IsNot Nothing Then
                f.Close() : f.Dispose()
            End If
        End Sub
        Public Sub SetWaitFormCaption(caption As String)
        End Sub
        Public Sub SetWaitFormDescription(description As String)
        End Sub
        Public Shared Sub CloseForm(Optional throwException As Boolean = False)
            CloseDefaultWaitForm()
        End Sub
    End Class
End Namespace

Namespace DevExpress.Utils.Drawing
    Public Class ObjectInfoArgs
        Inherits EventArgs
        Public Property Bounds As Rectangle
        Public Property Graphics As Graphics
    End Class
    ''' <summary>Drawing info of a column header; InnerElements are the sort/filter glyphs.</summary>
    Public Class HeaderObjectInfoArgs
        Inherits ObjectInfoArgs
        Public ReadOnly Property InnerElements As New List(Of Object)
        Public Property Caption As String = ""
        Public Property Appearance As New AppearanceObject
        Public Property PaintArgs As Object
    End Class
End Namespace


Namespace DevExpress.Utils.Win
    Public Enum PopupToolWindowAnchor
        Manual = 0
        Top = 1
        Bottom = 2
        Left = 3
        Right = 4
        TopLeft = 5
        TopRight = 6
        BottomLeft = 7
        BottomRight = 8
        Center = 9
    End Enum
    Public Enum PopupToolWindowAnimation
        None = 0
        Fade = 1
        Slide = 2
    End Enum
End Namespace
