' Designer-side part of a form built on JS_Form, declaring event-bound text boxes, a combo box,
' labels, a memo, a flyout panel and a log grid. Each form instance also gets its own WM_clsWork
' and JS_UnitAmt, and the constructor builds the controls.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class WM_frmWork
    Inherits JS_Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtTestName As JS_TextBox
    Friend WithEvents txtRepairName As JS_TextBox
    Friend WithEvents txtEntryID As JS_TextBox
    Friend WithEvents txtReasonName As JS_TextBox
    Friend WithEvents cmbReasonID As JS_Combo
    Friend WithEvents JS_Label18 As JS_Label
    Friend WithEvents JS_Label9 As JS_Label
    Friend WithEvents txtRepairedNote As JS_MemoText
    Friend WithEvents flpZalo As DevExpress.Utils.FlyoutPanel
    Friend WithEvents dgcLogs As JS_GridControl
    Friend WithEvents dgvLogs As JS_GridView

#Region "Property"
    ''' <summary>
    ''' Auto-property initializers run once per form, before the constructor body.
    ''' </summary>
    Private Property List As New WM_clsWork
    Private Property Calc As JS_UnitAmt = New JS_UnitAmt
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, and only if the
            ' container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base cleanup runs even if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
