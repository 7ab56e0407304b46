' Looks up a serial number from a scanned or typed code and shows its warranty and store records
' in grids or as a printed report. A scan goes through BarcodeScan, which must set txtSeriID
' before Print uses it as the report key. Print runs both stored procedures and then either binds
' the results or opens the report. The warranty and store grids share BindingSources with hidden
' text boxes, so a change of the current warranty row reloads the item grid through txtWRowID.
' Option Compare Text makes the string Select Case tests below case-insensitive.
Option Compare Text

Public Class IM_rptSeriInfo
    Property ParaFR As New JS_ParaFR
    Private Property WarrData As New DataTable
    Private Property StoreData As New DataTable
    Private Property StoreBind As New BindingSource
    Private Property WarrBind As New BindingSource
    Private Sub GridPrint()
        dgcWarr.Dock = DockStyle.Fill
        Dim objLayout As New JS_GridLayout

        With objLayout
            ' Suffixes "1" and "2" keep separate saved layouts for the two grids of the same menu.
            .GridID = MenuAllow.MenuID & "1"
            .GridView = dgvWarr
            .GridLayout()
        End With
        ' Columns are generated from the data only when the saved layout added none; a layout
        ' defining five columns keeps exactly those five shown.
        dgvWarr.OptionsBehavior.AutoPopulateColumns = IIf(dgvWarr.Columns.Count <= 0, True, False)
        dgvWarr.OptionsBehavior.ReadOnly = True


        dgcStore.Dock = DockStyle.Fill
        Dim oLayout As New JS_GridLayout
        With oLayout
            .GridID = MenuAllow.MenuID & "2"
            .GridView = dgvStore
            .GridLayout()
        End With
        dgvStore.OptionsBehavior.AutoPopulateColumns = IIf(dgvStore.Columns.Count <= 0, True, False)
        dgvStore.OptionsBehavior.ReadOnly = True

        dgcItem.Dock = DockStyle.Fill
        Dim objLayout1 As New JS_GridLayout
        With objLayout1
            .GridID = "WCI"
            .GridView = dgvItem
            .GridLayout()
        End With
        dgvItem.OptionsBehavior.AutoPopulateColumns = IIf(dgvItem.Columns.Count <= 0, True, False)
        dgvItem.OptionsBehavior.ReadOnly = True

        dgcSold.Dock = DockStyle.Fill
        Dim objLayout2 As New JS_GridLayout
        With objLayout2
            .GridID = "WCS"
            .GridView = dgvSold
            .GridLayout()
        End With
        dgvSold.OptionsBehavior.AutoPopulateColumns = IIf(dgvSold.Columns.Count <= 0, True, False)
        dgvSold.OptionsBehavior.ReadOnly = True
    End Sub

    Private Sub DataBind()
        ' Bindings attach to the BindingSources, not the tables, so adding them once is enough
        ' when Print swaps DataSource; adding them twice would bind the same property twice, which
        ' WinForms rejects.
        If txtWRowID.DataBindings.Count > 0 Then Return
        txtWRowID.DataBindings.Add(New Binding("Text", WarrBind, "WRowID", True))
        txtStoreID.DataBindings.Add(New Binding("Text", StoreBind, "StoreIDB", True))
        txtOwnerID.DataBindings.Add(New Binding("Text", StoreBind, "OwnerIDB", True))
        nudSeriBal.DataBindings.Add(New Binding("Value", StoreBind, "SeriBal", True))
    End Sub

    ''' <summary>
    ''' Reloads the items of the warranty record whose WRowID is in txtWRowID; it runs on every text
    ''' change of that box, including the first binding.
    ''' </summary>
    Private Sub ItemLoad()
        Dim tblItem As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "WM_spWorkDetail_Load"
            .SqlParaClear()
            .SqlParaAdd("@WRowID", txtWRowID.Text)
            ' An empty CreatorID is passed every time; this form never filters items by creator.
            .SqlParaAdd("@CreatorID", "")
            tblItem = .ReturnDataTable()
        End With

        dgcItem.DataSource = tblItem
        dgvItem.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Lists the sales for the serial currently in txtSeriID.
    ''' </summary>
    Private Sub SoldLoad()
        Dim tblData As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = Data.CommandType.StoredProcedure
            .SqlText = "IM_rptSeriSold"
            .SqlParaClear()
            .SqlParaAdd("@SeriID", txtSeriID.Text)
            tblData = .ReturnDataTable()
        End With

        dgcSold.DataSource = tblData
        dgvSold.BestFitColumns()
    End Sub

    ''' <summary>
    ''' _iReturn 2 fills the on-screen grids; any other value, such as 1 from ClickPrint, opens the
    ''' report with ParaFR.
    ''' </summary>
    Private Sub Print(ByVal _iReturn As Byte)
        With ParaFR
            .ModuleID = "IM"
            .MenuID = MenuAllow.MenuID
            .ReportID = MenuAllow.MenuID
            ' The serial ID from BarcodeScan, Me_Activated or the popup list is the report key.
            .MRowID = txtSeriID.Text
            .CanPrt = MenuAllow.IsPrt
            .iReturn = _iReturn
            .iFilter = 0
            .iReport = 0
            .OptionText = txtSeriScan.Text
        End With

        '''''    Run SchemaSQL    '''''
        WarrData = New DataTable
        StoreData = New DataTable

        ' Both queries must succeed. RunSP1/RunSP2 show any error in a message, and a failure
        ' returns and the grids keep their previous rows.
        If Not RunSP1() Then Return
        If Not RunSP2() Then Return

        Select Case _iReturn
            Case 2
                WarrBind.DataSource = WarrData
                dgcWarr.DataSource = WarrBind
                dgvWarr.ExpandAllGroups()
                dgvWarr.BestFitColumns()
                StoreBind.DataSource = StoreData
                dgcStore.DataSource = StoreBind
                dgvStore.ExpandAllGroups()
                dgvStore.BestFitColumns()

                ' DataBind runs after both BindingSources have data so the text boxes pick up the
                ' first rows' values.
                DataBind()
                SoldLoad()
            Case Else
                ' The queries still run first on this path, so an error is shown before any report
                ' opens.
                JS_Menu.JS_ReportShow(ParaFR)
        End Select


    End Sub

    ''' <summary>
    ''' Returns True only when the call returned a table; any exception is shown and yields False.
    ''' </summary>
    Function RunSP1() As Boolean
        Dim bReturn As Boolean = False

        Try
            With JS_Common.Js_Svr
                .SqlCmdType = Data.CommandType.StoredProcedure
                .SqlText = "IM_rptSeriWarr"
                .SqlParaClear()
                .SqlParaAdd("@SeriID", ParaFR.MRowID)
                ' This is a comparison, so @IsReturn receives True only when the grids are wanted
                ' (iReturn 2).
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                WarrData = .ReturnDataTable()
            End With
            If WarrData IsNot Nothing Then bReturn = True

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Return bReturn
    End Function
    ''' <summary>
    ''' Same pattern as RunSP1, but fills the store table behind dgvStore and nudSeriBal.
    ''' </summary>
    Function RunSP2() As Boolean
        Dim bReturn As Boolean = False

        Try
            With JS_Common.Js_Svr
                .SqlCmdType = Data.CommandType.StoredProcedure
                .SqlText = "IM_rptSeriInfo"
                .SqlParaClear()
                .SqlParaAdd("@SeriID", ParaFR.MRowID)
                .SqlParaAdd("@IsReturn", ParaFR.iReturn = 2)
                .SqlParaAdd("@OutputName", JS_Common.JS_OutputName)
                StoreData = .ReturnDataTable()
            End With
            If StoreData IsNot Nothing Then bReturn = True

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' Prepares the popup list of candidate serials used when a scan matches more than one.
    ''' </summary>
    Private Sub GridSeri()
        dgcSeri.Dock = DockStyle.Fill
        Dim objLayout As New JS_GridLayout
        With objLayout
            .GridID = "CLIS"
            .GridView = dgvSeri
            .GridLayout()
        End With
        With dgvSeri
            .OptionsSelection.MultiSelect = True
            .OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        End With
    End Sub

    ''' <summary>
    ''' Returns False when the box is empty, no serial matches or several match. With several matches the list
    ''' pops up and loading waits for a double-click in dgvSeri. A single match fills the number and
    ''' ID. No match clears txtSeriID.
    ''' </summary>
    Private Function BarcodeScan() As Boolean
        If txtSeriScan.Text.Equals("") Then Return False

        With JS_Common.Js_Svr
            .SqlCmdType = Data.CommandType.StoredProcedure
            .SqlText = "CL_spItemSeri_Scan"
            .SqlParaClear()
            .SqlParaAdd("@SeriNo", txtSeriScan.Text)

            Dim tblData As New DataTable
            tblData = .ReturnDataTable()

            If tblData.Rows.Count = 1 Then
                ' The matched row's SeriNo replaces the typed text, so the box shows the stored
                ' form of the number.
                txtSeriScan.Text = tblData.Rows(0)("SeriNo")
                txtSeriID.Text = tblData.Rows(0)("SeriID")
            ElseIf tblData.Rows.Count > 1 Then
                dgcSeri.DataSource = tblData
                dgvSeri.BestFitColumns()
                flpSeri.ShowPopup()
                Return False
            Else
                txtSeriID.Text = ""
                Return False
            End If
        End With

        Return True
    End Function

    ''' <summary>
    ''' Another screen can hand over a serial through MenuAllow.ParaFR; an empty EntryID means
    ''' nothing is pending.
    ''' </summary>
    Private Sub Me_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If MenuAllow.ParaFR.EntryID.Equals("") Then Return
        txtSeriID.Text = MenuAllow.ParaFR.MRowID
        txtSeriScan.Text = MenuAllow.ParaFR.EntryID
        ' Clearing EntryID stops the next activation from loading the same serial again.
        MenuAllow.ParaFR.EntryID = ""
        MenuAllow.ParaFR.IsChecked = True

        Print(2)
    End Sub

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        GridSeri()
        GridPrint()
        ' Zero width hides the ID boxes while they stay bound and still raise TextChanged.
        txtWRowID.Width = 0
        txtSeriID.Width = 0

        ' The print bar's two buttons map to report output (Print 1) and grid output (Print 2).
        AddHandler JS_PrintBar1.ClickPrint, AddressOf ClickPrint
        AddHandler JS_PrintBar1.ClickGrid, AddressOf ClickGrid
    End Sub

    Private Sub ClickPrint(sender As Object, e As EventArgs)
        If BarcodeScan() = False Then Return
        Print(1)
    End Sub

    Private Sub ClickGrid(sender As Object, e As EventArgs)
        If BarcodeScan() = False Then Return
        Print(2)
    End Sub

    Private Sub txtSerial_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSeriScan.KeyDown
        ' Enter in the scan box acts like the grid button.
        If e.KeyCode = Keys.Enter Then
            If BarcodeScan() = False Then Return
            Print(2)
        End If
    End Sub

    Private Sub txtSeriScan_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtSeriScan.ButtonClick
        ' The edit button toggles the candidate list whether or not a scan has filled it.
        If flpSeri.IsPopupOpen Then
            flpSeri.HidePopup()
        Else
            flpSeri.ShowPopup()
        End If
    End Sub
    ''' <summary>
    ''' Fires when the bound WRowID changes, keeping the item grid in step with the current warranty
    ''' row.
    ''' </summary>
    Private Sub txtWRowID_TextChanged(sender As Object, e As EventArgs) Handles txtWRowID.TextChanged
        ItemLoad()
    End Sub
    Private Sub dgvStore_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvStore.RowCellClick
        ' Only double-clicks on real data rows open anything; negative handles are group or header
        ' rows.
        If CType(e, MouseEventArgs).Clicks <= 1 Then Return
        If e.RowHandle < 0 Then Return

        Select Case e.Column.Name
            Case "EntryID"
                Dim dr As DataRow = dgvStore.GetDataRow(e.RowHandle)
                ' Rows without an entry number have nothing to open.
                If dr("EntryID").Equals("") Then Return

                JS_Subs.JS_ShowEntry(dr("TransID"), dr("EntryID"), "")

        End Select
    End Sub

    ''' <summary>
    ''' A double-click on a candidate serial fills both boxes and loads the grids directly, skipping
    ''' BarcodeScan.
    ''' </summary>
    Private Sub dgvSeri_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles dgvSeri.RowCellClick
        If e.RowHandle < 0 Then Return
        If CType(e, MouseEventArgs).Clicks <= 1 Then Return

        flpSeri.HidePopup()
        Dim dr As DataRow = dgvSeri.GetDataRow(e.RowHandle)
        txtSeriScan.Text = dr("SeriNo")
        txtSeriID.Text = dr("SeriID")

        txtSeriScan.Focus()
        Print(2)
    End Sub

    Private Sub dgvWarr_MenuClick(sender As Object, e As EventArgs) Handles dgvWarr.MenuClick
        ' Sender is late-bound, so Tag and RowIndex are read at run time from the menu item.
        Select Case sender.Tag
            Case "WWP"
                If (sender.RowIndex < 0) Then Return
                Dim objAllow As JS_MenuAllow = MenuAllow.Clone

                With objAllow
                    Dim dr As DataRow = dgvWarr.GetDataRow(sender.RowIndex)
                    ' The warranty row's WRowID travels as EntryID in the cloned menu settings
                    ' passed to the picture viewer.
                    .ParaFR.EntryID = dr("WRowID")

                    JS_Subs.WM_ShowPicture(objAllow)
                End With
        End Select
    End Sub
End Class
