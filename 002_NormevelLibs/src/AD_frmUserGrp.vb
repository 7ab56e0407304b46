' Maintenance screen for user groups, where a grid, an action bar and text editors all share the
' one binding source held by the list object. The find bar builds a filter, and DataFind loads the
' matching rows into that source. The action bar's add, edit, delete, save and undo buttons move
' the form through the iStatus codes: 0 means no rows, 1 means browsing, 2 means adding and 3
' means editing. StatusChanged then enables or locks the controls to match the current code.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Public Class AD_frmUserGrp
    Inherits Normevel.Libs.JS_Form
    ''' <summary>
    ''' Holds the loaded table and its binding source, which the grid, the action bar and the
    ''' editors all share.
    ''' </summary>
    Private Property List As New AD_clsUserGrp
    Private Sub IniGrid()
        '=== Thiết lập lưới
        Dim objGridLayout As New JS_GridLayout 'Class thiết lập Lưới
        With objGridLayout
            .GridID = MenuAllow.MenuID 'Biến QueryString mã định danh truy vấn dữ liệu lưới
            .GridView = dgvList 'Gán tên lưới
            .GridLayout() 'Phương thức thiết lập lưới
        End With

    End Sub
    ''' <summary>
    ''' The grid and the action bar are pointed at the same binding source, so both follow one
    ''' current row.
    ''' </summary>
    Private Sub DataFind(_Where As String)
        '=== Bind dữ liệu vào lưới
        List.MenuID = MenuAllow.MenuID 'Truyền giá trị cần thiết cho lớp đối tượng
        'Hàm lấy dữ liệu (phụ thuộc vào điều kiện MenuID biến QueryString Global)
        List.ListLoad(_Where)

        dgcList.DataSource = List.ListBind
        JS_ActionBar1.DataSource = List.ListBind

        'Tự động dãn cột
        dgvList.BestFitColumns()
    End Sub
    ''' <summary>
    ''' Binds the editors to the shared source, so moving the grid row changes the record shown. It
    ''' must run only once, because adding a second binding to the same property throws.
    ''' </summary>
    Private Sub DataBind()
        If dgvList.RowCount > 0 Then
            ' Once rows exist, the search panel collapses; F7 reopens it.
            DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
        End If
        '=== Bind dữ liệu vào Editor
        txtUserGrpID.DataBindings.Add("Text", List.ListBind, "UserGrpID", True)
        txtUserGrpName.DataBindings.Add("Text", List.ListBind, "UserGrpName", True)
        chkIsLocked.DataBindings.Add("Checked", List.ListBind, "IsLocked", True)
    End Sub
    ''' <summary>
    ''' Returns False and leaves an error icon on the offending box when the entry is incomplete or
    ''' the ID is duplicated.
    ''' </summary>
    Private Function BefSave() As Boolean
        JS_Common.JS_ErrorPro.Clear()
        List.ListWrite()
        ' The list receives the current status before ListExists runs its check.
        List.iSave = iStatus
        ' Or rather than OrElse runs both checks, so both empty boxes can be flagged at once.
        If JS_ErrorValidate(txtUserGrpID, "") Or JS_ErrorValidate(txtUserGrpName, "") Then Return False
        If List.ListExists Then
            JS_ErrorPro.SetIconAlignment(txtUserGrpID, ErrorIconAlignment.MiddleLeft)
            JS_ErrorPro.SetError(txtUserGrpID, "Mã nhóm người dùng bị trùng.")
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        IniGrid()
        JS_FindBar1.FindLoad(MenuAllow.MenuID)
        JS_FindBar1.Find()
        DataBind()
    End Sub
    Private Sub Me_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F7
                DockPanel1.Show()
                JS_FindBar1.Focus()
        End Select
    End Sub
    Private Sub dgvList_DataSourceChanged(sender As Object, e As EventArgs) Handles dgvList.DataSourceChanged
        ' A reload with rows returns to browsing (1), and an empty result gives 0.
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub
    Private Sub JS_FindBar1_FindClick(Sender As Object, e As EventArgs) Handles JS_FindBar1.FindClick
        DataFind(JS_FindBar1.Where)
    End Sub
    Private Sub btnID_Click(sender As Object, e As EventArgs) Handles btnID.Click
        ' Changing the key goes through a separate dialog, and only while browsing.
        If iStatus <> 1 Then Exit Sub
        Dim frmC As New AD_frmChangeKey
        With frmC
            .MenuID = MenuAllow.MenuID
            .MenuName = Text
            .MRowID = txtUserGrpID.Text
            .EntryID1 = txtUserGrpID.Text
            .IsCL = True
            .MaxLen = txtUserGrpID.Properties.MaxLength
            If .ShowDialog = DialogResult.OK Then
                txtUserGrpID.Text = .EntryID2
            End If
        End With
    End Sub
    Private Sub JS_ActionBar1_ClickAdd(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickAdd
        ' The filter stays off while adding and returns when the status is back to 1.
        dgvList.ActiveFilterEnabled = False
        List.ListAdd()
        iStatus = 2
        txtUserGrpID.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickDel(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDel
        Dim iPosition As Integer = List.ListBind.Position
        If List.ListDel Then
            ' AcceptChanges commits the removal so the row is not kept as a pending delete.
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()
            iStatus = IIf(List.ListCount > 0, 1, 0)
        End If
    End Sub
    Private Sub JS_ActionBar1_ClickDelBef(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickDelBef
        '=== Có thể khóa nút Xóa khi Đang chọn đơn vị đơn vị tổng
        If txtUserGrpID.Text.Equals(JS_Common.JS_LoginID) Then JS_ActionBar1.DelEnable = False
    End Sub
    Private Sub JS_ActionBar1_ClickEdit(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickEdit
        iStatus = 3
        txtUserGrpName.Focus()
    End Sub
    Private Sub JS_ActionBar1_ClickPrint(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickPrint
        List.ListPrint()
    End Sub
    Private Sub JS_ActionBar1_ClickSave(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickSave
        If Not BefSave() Then Exit Sub
        With List
            If .ListSave() Then
                iStatus = 1
            End If
        End With
    End Sub
    Private Sub JS_ActionBar1_ClickUndo(Sender As Object, e As EventArgs) Handles JS_ActionBar1.ClickUndo
        Select Case iStatus
            Case 2
                ' Undoing an add drops the new row at the current position, then picks 1 or 0 from
                ' the remaining count.
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount > 0, 1, 0)
            Case 3
                ' Undoing an edit restores the original values of the changed rows.
                List.ListData.RejectChanges()
                iStatus = 1
            Case Else
        End Select
        ' Returns to the row that was current before the action began.
        If List.ListBind.Position <> JS_ActionBar1.PositionOld Then
            List.ListBind.Position = JS_ActionBar1.PositionOld
        End If

    End Sub
    Private Sub JS_ActionBar1_StatusChanged(Sender As Object, e As EventArgs) Handles JS_ActionBar1.StatusChanged
        dgcList.Enabled = CanClose
        ' Filtering is active only while browsing, when iStatus is 1.
        dgvList.ActiveFilterEnabled = iStatus = 1
        JS_FindBar1.Enabled = CanClose
        btnID.Enabled = iStatus = 1 AndAlso MenuAllow.IsEdit
        Select Case iStatus
            Case 3
                ' The ID box is locked in edit mode.
                txtUserGrpID.Enabled = False
            Case Else
                '=== Case 0,1
                '' Bỏ qua
        End Select
    End Sub

End Class
