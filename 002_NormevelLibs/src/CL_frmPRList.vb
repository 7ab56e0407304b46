' Maintains a list of PR codes, each with a name, a kind and a locked flag. One CL_clsPRList
' object loads, edits, saves and deletes the rows, and its ListBind feeds the grid, the action bar
' and the edit controls. iStatus sets the mode: 0 means no rows, 1 browse, 2 add or copy, and 3
' edit. Me_Load must run Grid before DataBind. A save first passes BefSave, which validates the
' fields and rejects a duplicate code. Undo reverses each mode its own way.
Option Compare Text
Public Class CL_frmPRList : Inherits JS_Form
#Region "<Khai bao bien, hang, thu tuc>"
    ''' <summary>
    ''' Every handler shares this object. The grid and the edit boxes bind to the same ListBind, so
    ''' they follow the same current row.
    ''' </summary>
    Private Property List As New CL_clsPRList
#End Region

#Region "<Thu tuc rieng>"
#Region "<Control>"
    ''' <summary>
    ''' Called once from Me_Load. It sets up the grid layout, the kind combo and the find bar before
    ''' DataBind binds the controls.
    ''' </summary>
    Private Sub Grid()
        '------------------------------------------------------------------------------------------------------------------------------------------------
        dgcList.Dock = DockStyle.Fill
        Dim gr As New JS_GridLayout
        '-----------------<Trang thai ban dau>-----------------
        With gr
            ' The grid layout is keyed by the menu ID, so each menu keeps its own column setup.
            .GridID = MenuAllow.MenuID
            .GridView = dgvList
            .GridLayout()
        End With
        '------------------------------------------------------------------------------------------------------------------------------------------------
        Dim clCom As New AD_cmbSysList : With clCom
            .Combo = cmbKindID
            ' The combo lists only entries under the "CLPR" filter. DataLoad comes last because it
            ' needs Combo and FilterID to be set first.
            .FilterID = "CLPR"
            .DataLoad()
        End With
        '-------------------<Find>--------------------
        With JS_FindBar1
            .Excel = ""
            ' The Select button shows only when the form is modal; SelectedClick then returns the
            ' chosen code to the caller.
            .SelectedVisible = Modal
            .FindLoad(MenuAllow.MenuID)
            .Find()
        End With
        ' The find panel starts auto-hidden, and F7 in Me_KeyDown brings it back.
        DockPanel1.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
    End Sub

    ''' <summary>
    ''' Reloads List with the find bar's where clause and rebinds the grid and action bar. The
    ''' grid's DataSourceChanged handler then recomputes iStatus from the row count.
    ''' </summary>
    Private Sub DataFind(ByVal _Where As String)
        '---------------------------------------------------------------------------------------------------------------------------------
        List.ListLoad(_Where)
        dgcList.DataSource = List.ListBind
        '----------------------<StatusBar>--------------------------
        JS_ActionBar1.DataSource = List.ListBind
        dgvList.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Must run only once, because adding a second binding to the same control property throws.
    ''' </summary>
    Private Sub DataBind()
        '----------------------<Databind>--------------------------
        txtPRID.DataBindings.Add(New Binding("Text", List.ListBind, "PRID", True))
        txtPRName.DataBindings.Add(New Binding("Text", List.ListBind, "PRName", True))
        ' The combo is bound through Text, so moving to another row also raises its TextChanged
        ' and refreshes txtKindName.
        cmbKindID.DataBindings.Add(New Binding("Text", List.ListBind, "KindID", True))
        chkIsLocked.DataBindings.Add(New Binding("Checked", List.ListBind, "IsLocked", True))
    End Sub

    ''' <summary>
    ''' Returns False to stop a save, marking the offending control through JS_ErrorPro. ListWrite
    ''' and the mode handoff come before the checks.
    ''' </summary>
    Private Function BefSave() As Boolean
        JS_ErrorPro.Clear()
        List.ListWrite()
        '-------------------------------------------------------------
        '-------------------------------------------------------------
        List.iSave = iStatus
        Dim bolErr As Boolean : With Me
            bolErr = JS_ErrorValidate(.txtPRID)
            ' Or does not short-circuit, so each validator runs and all invalid fields are marked
            ' together, not just the first.
            bolErr = bolErr Or JS_ErrorValidate(.txtPRName)
            bolErr = bolErr Or JS_ErrorValidate(.cmbKindID)
        End With
        '-------------------------------------------------------------
        If bolErr Then Return False
        ' The duplicate check runs only after all three fields pass. The error icon goes to the
        ' left of txtPRID.
        If List.ListExists() Then
            JS_ErrorPro.SetIconAlignment(txtPRID, ErrorIconAlignment.MiddleLeft)
            JS_ErrorPro.SetError(txtPRID, "Mã danh mục này bị trùng.")
            Return False
        End If
        '-------------------------------------------------------------
        Return True
    End Function

#End Region

#Region "<Stutus Events>"
    Private Sub Me_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Set before Grid so that List already has the menu ID when it loads.
        List.MenuID = MenuAllow.MenuID
        Grid()
        DataBind()
        '------------------------------------------------------------------'Add thêm 1 menu 
        JS_ActionBar1.MenuItemAdd("btnAdd", "mnuCopy", "Sao chép (Ctrl+N)", "Copy", My.Resources.Notes2)
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        '-------------------------------------------------------------------------------------------------------------------------------------------------------------
        Select Case e.KeyCode
            Case Keys.F7
                DockPanel1.Show()
                JS_FindBar1.Focus()
        End Select
    End Sub
#End Region

#Region "<Control Events>"
    Private Sub cmbKindID_TextChanged(sender As Object, e As System.EventArgs) Handles cmbKindID.TextChanged
        ' Shows the CodeName column of the selected kind next to the combo. It updates on typing
        ' and on row moves alike.
        txtKindName.Text = cmbKindID.GetColumnValue("CodeName")
    End Sub

    Private Sub dgvList_DataSourceChanged(sender As Object, e As System.EventArgs) Handles dgvList.DataSourceChanged
        '------------------------------------------------------------------------------------------------------------------------------------------------
        iStatus = IIf(List.ListCount > 0, 1, 0)
    End Sub

    Private Sub JS_FindBar1_FindClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_FindBar1.FindClick
        '-----------------------------------------------------------------------------------------------------------------------------------------------------------
        DataFind(JS_FindBar1.Where)
    End Sub

    Private Sub JS_FindBar1_SelectedClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_FindBar1.SelectedClick
        '-----------------------------------------------------------------------------------------------------------------------------------------------------------
        MenuAllow.ParaFR.EntryID = txtPRID.Text
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub JS_FindBar1_MenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles JS_FindBar1.MenuItemClick
        '-----------------------------------------------------------------------------------------------------------------------------------------------------------
        Select Case sender.Tag
            ' After the Excel import, the grid and action bar are rebound to ListBind, as DataFind
            ' does.
            Case "Excel" : List.ListImp()
                dgcList.DataSource = List.ListBind
                JS_ActionBar1.DataSource = List.ListBind
        End Select
    End Sub

    Private Sub btnReID_Click(sender As Object, e As System.EventArgs) Handles btnReID.Click
        ' Runs only when browsing with a current row, never while an add or edit is pending.
        If iStatus <> 1 Then Return
        '------------------------------------------------------------------------------------------------------------------------------------------
        With New AD_frmChangeKey
            .MenuID = MenuAllow.MenuID
            .MenuName = Me.Text
            .MRowID = txtPRID.Text
            ' The current code goes in as both the row key and the old code. On OK, the new code
            ' EntryID2 is written into the bound txtPRID.
            .EntryID1 = txtPRID.Text
            .IsCL = True
            ' Gives the dialog the text box limit so that the new code fits the field.
            .MaxLen = txtPRID.Properties.MaxLength
            If .ShowDialog = Windows.Forms.DialogResult.OK Then txtPRID.Text = .EntryID2
        End With
    End Sub

    Private Sub CustomButtonClick(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs) Handles grbList.CustomButtonClick
        ' Toggles the logs popup. Each time it opens, it loads the logs for the current code.
        If iStatus <> 1 Then Return
        '-----------------------------------------------------------------------------------------------------------------------
        Select Case e.Button.Properties.Tag
            Case "Task"
                If flpLogs.IsPopupOpen Then
                    flpLogs.HidePopup()
                Else
                    flpLogs.ShowPopup()
                    With JS_EntryLogs1
                        .MenuID = MenuAllow.MenuID
                        .MRowID = txtPRID.Text
                        .IsLogs = True
                        .IsInherit = False
                        .DataLoad()
                    End With
                End If
        End Select
    End Sub
#End Region

#Region "<JS_ActionBar1 Events>"
    Private Sub JS_ActionBar1_ClickAdd(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickAdd
        '-----------------------------------------------------------------------------------------------------------------------------------------
        dgvList.ActiveFilterEnabled = False
        '-----------------------------------------------------------------------------------------------------------------------------------------
        List.ListAdd()
        '-----------------------------------------------------------------------------------------------------------------------------------------
        '-----------------------------------------------------------------------------------------------------------------------------------------
        iStatus = 2
        txtPRID.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickDel(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickDel
        '-----------------------------------------------------------------------------------------------------------------------------------------------------------
        If List.ListDel() Then
            List.ListBind.RemoveAt(List.ListBind.Position)
            List.ListData.AcceptChanges()
            '----------------------------------------------------------------------------------------------------------------------------------------
            iStatus = IIf(List.ListCount > 0, 1, 0)
        End If
    End Sub

    Private Sub JS_ActionBar1_ClickEdit(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickEdit
        '-----------------------------------------------------------------------------------------------------------------------------------------
        '-----------------------------------------------------------------------------------------------------------------------------------------
        '-----------------------------------------------------------------------------------------------------------------------------------------
        iStatus = 3
        txtPRName.Focus()
    End Sub

    Private Sub JS_ActionBar1_ClickPrint(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickPrint
        '-----------------------------------------------------------------------------------------------------------------------------------------
        List.ListPrint()
    End Sub

    Private Sub JS_ActionBar1_ClickSave(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickSave
        '-----------------------------------------------------------------------------------------------------------------------------------------
        If Not BefSave() Then Return
        ' In the single-line If, both the mode reset and AcceptChanges run only when ListSave
        ' returns True. On failure the form stays in mode 2 or 3 with the changes pending.
        With List : If .ListSave() Then iStatus = 1 : .ListData.AcceptChanges()
        End With
    End Sub

    Private Sub JS_ActionBar1_ClickUndo(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.ClickUndo
        '-----------------------------------------------------------------------------------------------------------------------------------------
        Select Case iStatus
            ' Undoing an add or a copy removes the unsaved row at the current position. The mode
            ' then becomes 1, or 0 if no rows remain.
            Case 2
                List.ListBind.RemoveAt(List.ListBind.Position)
                List.ListData.AcceptChanges()
                iStatus = IIf(List.ListCount > 0, 1, 0)
            ' RejectChanges reverts every pending change in ListData, not only the current row.
            Case 3 : List.ListData.RejectChanges() : iStatus = 1
        End Select
        '-----------------------------------------------------------------------------------------------------------------------------------------
        If List.ListBind.Position <> JS_ActionBar1.PositionOld Then List.ListBind.Position = JS_ActionBar1.PositionOld
    End Sub

    Private Sub JS_ActionBar1_StatusChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.StatusChanged
        ' Key changes are allowed only while browsing and only with edit rights.
        btnReID.Enabled = (iStatus = 1) AndAlso MenuAllow.IsEdit
        ' The grid and find bar follow CanClose, which keeps the user from leaving a row in the
        ' middle of an edit.
        dgcList.Enabled = CanClose
        ' Re-enables the filter that ClickAdd turned off, but only after the mode returns to 1.
        dgvList.ActiveFilterEnabled = (iStatus = 1)
        JS_FindBar1.Enabled = CanClose
        If iStatus = 3 Then txtPRID.Enabled = False
    End Sub

    Private Sub JS_ActionBar1_MenuClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles JS_ActionBar1.MenuClick
        '-----------------------------------------------------------------------------------------------------------------------------------------
        Select Case Sender.Tag
            Case "Copy" : Copy()
        End Select
    End Sub

    Private Sub JS_ActionBar1_ControlShortcut(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles JS_ActionBar1.ControlShortcut
        '-----------------------------------------------------------------------------------------------------------------------------------------
        Select Case e.KeyCode
            ' Ctrl+N reaches the same Copy as the "Copy" menu item added in Me_Load.
            Case Keys.N : Copy()
        End Select
    End Sub
#End Region

#End Region

#Region "<Thu tuc chung>"
    Private Sub Copy()
        ' A copy needs add rights and a source row, so mode 0 is refused. The mode is set to 2
        ' before ListCopy, so Undo and BefSave treat the copy like a new row.
        If Not JS_ActionBar1.AddEnable OrElse iStatus = 0 Then Return
        '-------------------------------------------------------------------------------------------------------------------------------------------------------------
        iStatus = 2
        List.ListCopy()
        '-------------------------------------------------------------------------------------------------------------------------------------------------------------
        txtPRID.Focus()
    End Sub
#End Region

End Class
