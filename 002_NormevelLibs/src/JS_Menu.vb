' Opens application screens from menu codes and loads shared lookup data at start-up. JS_MenuMdi
' checks the user's rights through JS_MenuAllow and maps the menu code to a form. It then shows
' that form as an MDI child of JS_MainForm and writes a "Run" audit entry, or it hands unlisted
' codes to JS_MenuDlg for modal setup dialogs. JS_SystemLoad fills the JS_cb* tables, the server
' date and period, and the default values, all through the shared Js_Svr object. Option Compare
' Text makes the Select Case code matches case-insensitive.
Option Compare Text

Imports Normevel.Libs.SV

Module JS_Menu
    ''' <summary>
    ''' The demo code DM skips the rights check, gets no MenuAllow and is not audit-logged, while
    ''' every other code must pass AllowLoad for the current user and branch.
    ''' </summary>
    Public Sub JS_MenuMdi(ByVal _Allow As JS_MenuAllow)
        Dim _frm As JS_Form = Nothing

        ' String.Equals is an ordinal comparison that Option Compare Text does not affect, so only
        ' the exact "DM" takes this branch, whereas the Select Case below would accept "cls" for
        ' "CLS".
        If _Allow.MenuID.Equals("DM") Then
            _frm = New AD_frmDemo
            With _frm
                .MdiParent = JS_MainForm
                .Show()
                .Activate()
                .Focus()
            End With
        Else
            ' UserID and BranchID are set before AllowLoad so that the rights lookup is for the
            ' logged-in user and branch; when IsRun comes back false, a warning is shown and
            ' nothing opens.
            With _Allow
                .UserID = JS_LoginID
                .BranchID = JS_BranchID
                .AllowLoad()
                If Not .IsRun Then
                    Call JS_MsgBox("Anh/Chị không có quyền sử dụng chức năng này.", MsgBoxStyle.OkOnly, JS_MsgImage.Warning, JS_MsgButton.OKOnly)
                    Exit Sub
                End If
            End With

            Select Case _Allow.MenuID
                Case "ADB"
                    _frm = New AD_frmBranchList
                Case "ADU"
                    _frm = New AD_frmUserList
                Case "AUG"
                    _frm = New AD_frmUserGrp
                Case "ADA"
                    _frm = New AD_frmMenuAllow
                Case "ADL"
                    _frm = New AD_rptAuditLogs
                Case "CLS"
                    _frm = New CL_frmStoreList
                Case "CLG"
                    _frm = New CL_frmItemGrp
                Case "CLC"
                    _frm = New CL_frmItemCate
                Case "CLI"
                    _frm = New CL_frmItemList
                Case "CLR"
                    _frm = New CL_frmItemSeri
                Case "CLE"
                    _frm = New CL_frmErrorList
                Case "CLT"
                    _frm = New CL_frmReasonList
                Case "CLP"
                    _frm = New CL_frmProvinceList
                Case "CLO"
                    _frm = New CL_frmObjectList
                Case "CLOG"
                    _frm = New CL_frmObjectCate
                Case "CLPR"
                    _frm = New CL_frmPRList
                Case "CLA"
                    _frm = New CL_frmUserAllow
                Case "CLY"
                    _frm = New CL_frmOracleSyn
                Case "CLF"
                    _frm = New CL_frmServFee

                ' One form class serves several codes here, and the distinct Name given to each
                ' instance lets JS_IsOpenedForm, which receives that name, tell them apart.
                Case "CR"
                    _frm = New CD_frmCash With {.Name = "CD_frmCashCR"}
                Case "CP"
                    _frm = New CD_frmCash With {.Name = "CD_frmCashCP"}

                Case "WR"
                    _frm = New WM_frmReceipt
                Case "WM"
                    _frm = New WM_frmMove
                Case "WW"
                    _frm = New WM_frmWork
                Case "WC"
                    _frm = New WM_frmRetest
                Case "WT"
                    _frm = New WM_frmReturn
                Case "WS"
                    _frm = New WM_frmStored
                Case "WZF"
                    _frm = New WM_frmSearch
                Case "II"
                    _frm = New IM_frmInside With {.Name = "IM_frmInsideII"}
                Case "IE"
                    _frm = New IM_frmInside With {.Name = "IM_frmInsideIE"}
                Case "IT"
                    _frm = New IM_frmMove With {.Name = "IM_frmMoveIT"}
                Case "MO"
                    _frm = New IM_frmMove With {.Name = "IM_frmMoveMO"}
                Case "MI"
                    _frm = New IM_frmMove With {.Name = "IM_frmMoveMI"}
                Case "ID"
                    _frm = New IM_frmDebt

                    '===========================================================================

                Case "CD11"
                    _frm = New CD_rptCashTrial
                Case "CD12"
                    _frm = New CD_rptCashLedger
                Case "CD13"
                    _frm = New CD_rptCashIn
                Case "CD14"
                    _frm = New CD_rptCashOut

                Case "CD51"
                    _frm = New CD_rptDebtTrial
                Case "CD52"
                    _frm = New CD_rptDebtList
                Case "CD53"
                    _frm = New CD_rptDebtLedger

                Case "IM11"
                    _frm = New IM_rptStoreTrial
                Case "IM12"
                    _frm = New IM_rptStoreEnd
                Case "IM13"
                    _frm = New IM_rptStoreCard
                Case "IM19"
                    _frm = New IM_rptSeriInfo
                Case "IM31"
                    _frm = New IM_rptDebtTrial
                Case "IM32"
                    _frm = New IM_rptDebtEnd
                Case "IM33"
                    _frm = New IM_rptDebtCard

                Case "WM11"
                    _frm = New WM_rptWarranty
                Case "WM12"
                    _frm = New WM_rptAccessories
                Case "WM13"
                    _frm = New WM_rptReceipt
                Case "WM14"
                    _frm = New WM_rptReturnDue
                Case "WM15"
                    _frm = New WM_rptReturn
                Case "WM16"
                    _frm = New WM_rptSwap
                Case "WM17"
                    _frm = New WM_rptRefund
                Case "WM18"
                    _frm = New WM_rptGetBack
                Case "WM19"
                    _frm = New WM_rptServFee
                Case "WM29"
                    _frm = New WM_rptViewPivot
                Case "WM31"
                    _frm = New WM_rptDebtTrial

                ' Codes not listed go to JS_MenuDlg, which shows its own modal form, but _frm
                ' stays Nothing, so the method then leaves at the check below without logging.
                Case Else
                    Call JS_MenuDlg(_Allow)
            End Select

            If _frm Is Nothing Then
                Threading.Thread.Sleep(100)
                Exit Sub
            End If

            ' If a form with this name is already open, the new instance is disposed without being
            ' shown and the wait form is closed. Otherwise it gets the MenuAllow rights before
            ' Show, and the run is logged with an empty MRowID and EntryID.
            If JS_Funs.JS_IsOpenedForm(_frm.Name, _Allow) Then
                Call _frm.Dispose()
                Call JS_WaitFormClose()
            Else
                With _frm
                    .MenuAllow = _Allow
                    .MdiParent = JS_MainForm
                    .Show()
                    .Activate()
                    .Focus()
                End With

                AD_AuditLogs(_Allow.MenuID, "Run", "", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the setup codes ADS and ADE as modal dialogs owned by JS_MainForm. ShowDialog blocks
    ''' until the dialog closes, and the form is disposed here because a form shown with ShowDialog
    ''' is not disposed on close. Any other code is ignored after a 100 ms pause.
    ''' </summary>
    Private Sub JS_MenuDlg(ByVal _Allow As JS_MenuAllow)
        'Show on Form
        Dim _frm As JS_Form = Nothing

        Select Case _Allow.MenuID
            Case "ADS"
                _frm = New AD_frmSetup
            Case "ADE"
                _frm = New AD_frmEmailSetup
            Case Else
                Threading.Thread.Sleep(100)
                Exit Sub
        End Select

        With _frm
            .MenuAllow = _Allow
            .ShowDialog(JS_MainForm)
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Opens a new preview window on every call, with no check for one already open, and ParaFR is
    ''' assigned before Show so it is in place before the form's Load event runs.
    ''' </summary>
    Public Sub JS_ReportShow(ByVal _ParaFR As JS_ParaFR)
        Dim _frm As New FR_frmPreview

        With _frm
            .ParaFR = _ParaFR

            .MdiParent = JS_MainForm
            .Show()
            .Activate()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' PivotAdd is called only when IsUseFtp is false; when it is true, this call does nothing.
    ''' </summary>
    Public Sub JS_PivotShow(ByVal Pivot As FR_clsPivot)
        If Pivot.IsUseFtp Then
        Else
            Pivot.PivotAdd()
        End If
    End Sub

    ''' <summary>
    ''' Writes one audit row through AD_spAuditLogs_Save for the current login user, with an empty
    ''' note and IsReturn set to 1. Any exception is caught and discarded, so a logging failure does
    ''' not stop the caller, such as the form opening in JS_MenuMdi.
    ''' </summary>
    Public Sub AD_AuditLogs(ByVal _MenuID As String, ByVal _ActionID As String, _
                            ByVal _MRowID As String, ByVal _EntryID As String, _
                            Optional ByVal _EntryValue As Decimal = 0)
        Try
            With Js_Svr
                .SqlCmdType = CommandType.StoredProcedure
                .SqlText = "AD_spAuditLogs_Save"

                ' Js_Svr is shared by every loader here, so its parameters are cleared before each
                ' call to keep values from an earlier command out of this one.
                .SqlParaClear()
                .SqlParaAdd("@MenuID", _MenuID)
                .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
                .SqlParaAdd("@ActionID", _ActionID)
                .SqlParaAdd("@MRowID", _MRowID)
                .SqlParaAdd("@EntryID", _EntryID)
                .SqlParaAdd("@EntryValue", _EntryValue)
                .SqlParaAdd("@Noted", "")
                .SqlParaAdd("@IsReturn", 1)
                .ExecNonQuery()
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' SvrDate runs first, so JS_CurrentDate and JS_PeriodID are set before the other loads, and
    ''' JS_Defaults is replaced with a new AD_clsDefaultValue on every call rather than reused.
    ''' </summary>
    Public Sub JS_SystemLoad()
        Call SvrDate()
        Call ComboLoad()
        Call FindFuncLoad()
        Call FindBarLoad()
        Call SystemLoad()

        Call JS_GridInfoLoad()
        Call FR_Info.InfoGet()
        Call ADS.DataGet()

        JS_Defaults = New AD_clsDefaultValue
        JS_Defaults.ListLoad()
    End Sub

    ''' <summary>
    ''' JS_cbData is assigned the table returned for ComboID "%", replacing the whole field, so a
    ''' second call reloads the list rather than adding to it.
    ''' </summary>
    Private Sub ComboLoad()
        JS_cbData = New DataTable
        With Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spCombo_Get"
            .SqlParaClear()
            .SqlParaAdd("@ComboID", "%")
            JS_cbData = .ReturnDataTable()
        End With
    End Sub

    Private Sub FindFuncLoad()
        JS_cbFindFunc = New DataTable
        With Js_Svr
            .SqlCmdType = CommandType.Text
            ' This is plain SQL text rather than a procedure, and the rows come back ordered by
            ' iRow.
            .SqlText = "SELECT DataFunc FROM AD_tblFindFunc ORDER BY iRow"
            .SqlParaClear()
            JS_cbFindFunc = .ReturnDataTable()
        End With
    End Sub

    Private Sub FindBarLoad()
        JS_cbFindBar = New DataTable
        With Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spFindBar_Get"

            .SqlParaClear()
            .SqlParaAdd("@FindID", "")
            JS_cbFindBar = .ReturnDataTable()
        End With
    End Sub

    Private Sub SystemLoad()
        JS_cbSystem = New DataTable
        With Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spSysList_Get"
            .SqlParaClear()
            .SqlParaAdd("@FilterID", "")
            JS_cbSystem = .ReturnDataTable()
        End With
    End Sub

    ''' <summary>
    ''' Takes today's date from the database server rather than the local clock and derives the
    ''' period from it with JS_GetPeriodID, reading the first column of the first returned row.
    ''' </summary>
    Private Sub SvrDate()
        Dim _sdt As New DataTable

        With Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT GETDATE() AS Today"
            .SqlParaClear()
            _sdt = .ReturnDataTable()
        End With

        JS_CurrentDate = _sdt.Rows(0).Item(0)
        JS_PeriodID = JS_GetPeriodID(JS_CurrentDate)
    End Sub

End Module
