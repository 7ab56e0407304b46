''' <summary>
''' Checks the current login against the online-user list that ListLoad reads from
''' AD_spUserList_Online into ListData. IsLoginCount reloads that list and fails when the logged-in
''' user ID appears on more than one row, showing those rows in a grid dialog. IsLicensed reads
''' ListData without reloading it, so ListLoad or IsLoginCount must run first. IsLicensed fails when
''' the online count exceeds the server's ExpUser limit or when ExpDate has passed.
''' </summary>
Public Class AD_clsOnline
    Public Property ListData As DataTable

    Public Sub ListLoad()
        With JS_Common.Js_Svr
            .Svr.LoginID = JS_Common.JS_LoginID
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spUserList_Online"
            .SqlParaClear()
            ListData = .ReturnDataTable
        End With
    End Sub

    Public Function IsLoginCount() As Boolean

        ListLoad()

        Dim IsLogin As Boolean = True
        ' String.Equals is a case-sensitive ordinal comparison, so IDs that differ only in letter
        ' case are not counted as the same user.
        Dim LoginRows = From row In ListData Where row.Field(Of String)("UserID").Equals(JS_Common.JS_LoginID) Select row
        If LoginRows.Count > 1 Then
            IsLogin = False
            With New JS_ShowData
                .GridID = "ADUO"
                .Msg = "Tài khoản này đang đăng nhập ở máy khác."
                .Msg += vbCrLf & "Anh/Chị vui lòng kiểm tra lại."
                .Data = LoginRows.AsDataView
                .ShowDialog()
            End With
        End If
        Return IsLogin

    End Function

    Public Function IsLicensed() As Boolean

        Dim IsLogin As Boolean = True
        Dim CountUser As Byte = ListData.Rows.Count
        ' The seat limit is tested before the date, so when both fail only the seat message
        ' appears; expiry fails only when the day count from today to ExpDate is negative, so an
        ' ExpDate of today gives 0 and passes.
        If CountUser > JS_Common.Js_Svr.Svr.ExpUser Then
            IsLogin = False
            With New JS_ShowData
                .GridID = "ADUO"
                .Msg = "Anh/Chị đã đăng nhập quá số lượng License đã đăng ký."
                .Msg += vbCrLf & "     - Số lượng License đã đăng ký: " & JS_Common.Js_Svr.Svr.ExpUser.ToString
                .Msg += vbCrLf & "     - Số lượng User đã đăng nhập: " & CountUser.ToString
                .Data = ListData
                .ShowDialog()
            End With
        ElseIf DateDiff(DateInterval.Day, DateAndTime.Today, JS_Common.Js_Svr.Svr.ExpDate) < 0 Then
            IsLogin = False
            JS_Funs.JS_MsgBox("Thời hạn giấy phép sử dụng phần mềm đã hết." & vbCrLf &
                               "Anh/Chị vui lòng liên hệ Người quản trị phần mềm," & vbCrLf &
                               "Hoặc liên hệ Welvotro để biết thêm thông tin chi tiết." & vbCrLf &
                               "   - Ngày hết hạn: " & JS_Common.Js_Svr.Svr.ExpDate,
                               MsgBoxStyle.OkOnly, JS_MsgImage.Warning, JS_MsgButton.OKOnly)
        End If
        Return IsLogin
    End Function
End Class
