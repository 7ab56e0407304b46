' Copies data from an Oracle source into the local SQL store on a background thread. SynGet reads
' the last sync date into Date1 and sets Date2 to today. OracleGet runs one of four date-filtered
' queries into the shared ListData field, and the matching save method sends that table through a
' stored procedure. SynSave records Date2 as the latest sync date. TaskExec fixes the order: read
' the date, check the connection, record today, run the four fetch/save pairs, then write the old
' date back if anything failed.
Imports Normevel.Svr

Public Class CL_clsOracleSyn
    ''' <summary>
    ''' Date1 is the lower bound of all four queries. Date2 is the upper bound of query 4 and the
    ''' value SynSave stores. Both start as today until SynGet replaces them.
    ''' </summary>
    Public Property Date1 As Date = Today
    Public Property Date2 As Date = Today
    ''' <summary>
    ''' Created once in the constructor and reused, so each OracleGet overwrites OracleText on this
    ''' same instance.
    ''' </summary>
    Private ReadOnly Oracle As JS_OracleSvr
    ''' <summary>
    ''' Holds only the result of the latest OracleGet, and every save method reads it. A save called
    ''' before any OracleGet dereferences Nothing and throws.
    ''' </summary>
    Private ListData As DataTable
    Public Sub New()
        Oracle = New JS_OracleSvr
    End Sub
    ''' <summary>
    ''' Calls InstantCreated on the Oracle object first and then returns its connection state.
    ''' </summary>
    Public Function IsConnected() As Boolean
        Oracle.InstantCreated()
        Return Oracle.IsConnected()
    End Function
    ''' <summary>
    ''' A value of iList outside 1 to 4 matches no Case, so OracleText keeps its previous text and
    ''' that query runs again. Returns the number of fetched rows.
    ''' </summary>
    Public Function OracleGet(ByVal iList As Byte) As Integer
        With Oracle
            Select Case iList
                ' TRUNC drops the time part of the column, so rows created at any hour of Date1
                ' pass the filter.
                Case 1 : .OracleText = "SELECT DISTINCT NHOM_HANG, TEN_NHOM, UOM_CODE, THOI_HAN_BAO_HANH " &
                                                     "FROM APPS.CALBEDEX_ITEM_LIST_V " &
                                                     "WHERE TRUNC(CREATION_DATE) >= TO_DATE(" & JS_Funs.JS_DateStr(Date1) & ", 'YYYY-MM-DD') " &
                                                     "ORDER BY NHOM_HANG"
                Case 2 : .OracleText = "SELECT * " &
                                       "FROM APPS.CALBEDEX_ITEM_LIST_V " &
                                       "WHERE TRUNC(CREATION_DATE) >= TO_DATE(" & JS_Funs.JS_DateStr(Date1) & ", 'YYYY-MM-DD') " &
                                       "ORDER BY CREATION_DATE"
                Case 3 : .OracleText = "SELECT * " &
                                       "FROM APPS.CALBEDEX_LIST_CUSTOMER_T " &
                                       "WHERE TRUNC(CREATION_DATE) >= TO_DATE(" & JS_Funs.JS_DateStr(Date1) & ", 'YYYY-MM-DD') " &
                                       "ORDER BY CREATION_DATE"
                ' BETWEEN is inclusive at both ends. For example, Date1 on the 3rd and Date2 on
                ' the 5th return sales dated the 3rd, 4th and 5th.
                Case 4 : .OracleText = "SELECT * " &
                                       "FROM APPS.CALBEDEX_ITEM_SERIAL_SALE_OUT_V " &
                                       "WHERE (TRUNC(NGAY_BAN) BETWEEN TO_DATE(" & JS_Funs.JS_DateStr(Date1) & ", 'YYYY-MM-DD') AND TO_DATE(" & JS_Funs.JS_DateStr(Date2) & ", 'YYYY-MM-DD')) " &
                                       "ORDER BY NGAY_BAN"
            End Select

            ' Values are written into the query text itself, so no parameters are needed and any
            ' left from an earlier call are removed.
            .OracleParaClear()
            ListData = .ReturnDataTable()
        End With

        Return ListData.Rows.Count
    End Function
    Public Sub SynGet()
        Dim SyncDate As New DataTable
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT LastestDate FROM CL_tblOracleSyn"
            .SqlParaClear()

            ' Reads the single stored date; an empty table makes Rows(0) throw.
            SyncDate = .ReturnDataTable()
        End With

        Date1 = CDate(SyncDate.Rows(0).Item("LastestDate"))
        Date2 = Today

        ' A stored date in the future is clamped to today. For example, a date of tomorrow gives a
        ' DateDiff of -1, so Date1 becomes today and TaskExec then exits.
        If DateDiff(DateInterval.Day, Date1, Date2) < 0 Then Date1 = Date2
    End Sub
    ''' <summary>
    ''' Stores Date2 together with the login ID and returns the result of ExecNonQuery.
    ''' </summary>
    Public Function SynSave() As Boolean
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spOracleSyn_Save"
            .SqlParaClear()
            .SqlParaAdd("@LastestDate", Date2)
            .SqlParaAdd("@CreatorID", Js_Common.JS_LoginID)

            Return .ExecNonQuery
        End With
    End Function
    Public Function CateSave() As Boolean
        ' Rows still Unchanged are switched to Added so each fetched row counts as a pending
        ' insert. Deleted rows keep their state.
        For i As Integer = 0 To ListData.Rows.Count - 1
            If ListData.Rows(i).RowState = DataRowState.Deleted Then Continue For
            If ListData.Rows(i).RowState = DataRowState.Unchanged Then ListData.Rows(i).SetAdded()
            ListData.Rows(i).EndEdit()
        Next
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemCate_Orc"
            .SqlParaClear()
            ' Each parameter binds to a ListData column by name, so the rows from query 1 must
            ' carry these four columns.
            .SqlParaAdd("@ItemCateID", SqlDbType.VarChar, 15, "NHOM_HANG")
            .SqlParaAdd("@ItemCateName", SqlDbType.NVarChar, 150, "TEN_NHOM")
            .SqlParaAdd("@UMName", SqlDbType.NVarChar, 20, "UOM_CODE")
            .SqlParaAdd("@mWarrText", SqlDbType.NVarChar, 50, "THOI_HAN_BAO_HANH")
            .SqlParaAdd("@CreatorID", Js_Common.JS_LoginID)

            Return .TableSave(ListData)
        End With
    End Function
    Public Function ItemSave() As Boolean
        For i As Integer = 0 To ListData.Rows.Count - 1
            If ListData.Rows(i).RowState = DataRowState.Deleted Then Continue For
            If ListData.Rows(i).RowState = DataRowState.Unchanged Then ListData.Rows(i).SetAdded()
            ListData.Rows(i).EndEdit()
        Next
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemList_Orc"
            .SqlParaClear()
            .SqlParaAdd("@ItemID", SqlDbType.VarChar, 25, "MA_HANG")
            .SqlParaAdd("@ItemCateID", SqlDbType.VarChar, 15, "NHOM_HANG")
            .SqlParaAdd("@ItemName", SqlDbType.NVarChar, 150, "TEN_HANG")
            .SqlParaAdd("@Model", SqlDbType.VarChar, 50, "MODEL")
            .SqlParaAdd("@UMName", SqlDbType.NVarChar, 20, "UOM_CODE")
            .SqlParaAdd("@CreatorID", Js_Common.JS_LoginID)

            Return .TableSave(ListData)
        End With
    End Function
    ''' <summary>
    ''' Unlike the other table saves, this one passes no CreatorID.
    ''' </summary>
    Public Function CustSave() As Boolean
        For i As Integer = 0 To ListData.Rows.Count - 1
            If ListData.Rows(i).RowState = DataRowState.Deleted Then Continue For
            If ListData.Rows(i).RowState = DataRowState.Unchanged Then ListData.Rows(i).SetAdded()
            ListData.Rows(i).EndEdit()
        Next
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spCustomer_Orc"
            .SqlParaClear()
            .SqlParaAdd("@CustID", SqlDbType.VarChar, 20, "MA_KH")
            .SqlParaAdd("@SiteID", SqlDbType.VarChar, 20, "SITE_USE_ID")
            .SqlParaAdd("@CustName", SqlDbType.NVarChar, 250, "TEN_KH")
            .SqlParaAdd("@Addr", SqlDbType.NVarChar, 250, "DIA_CHI_KH")
            .SqlParaAdd("@Taxcode", SqlDbType.NVarChar, 20, "MA_SO_THUE_KH")

            Return .TableSave(ListData)
        End With
    End Function
    Public Function SeriSave() As Boolean
        ' A new ID groups this batch so the second procedure works on exactly the rows staged by
        ' the first.
        Dim SessionID As String = JS_Funs.JS_NewID()

        For i As Integer = 0 To ListData.Rows.Count - 1
            If ListData.Rows(i).RowState = DataRowState.Deleted Then Continue For
            If ListData.Rows(i).RowState = DataRowState.Unchanged Then ListData.Rows(i).SetAdded()
            ListData.Rows(i).EndEdit()
        Next
        With Js_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "CL_spItemOrc_Syn"
            .SqlParaClear()
            .SqlParaAdd("@SessionID", SessionID)
            .SqlParaAdd("@ItemID", SqlDbType.VarChar, 25, "MA_HANG")
            .SqlParaAdd("@SoldDate", SqlDbType.Date, 18, "NGAY_BAN")
            .SqlParaAdd("@SeriNo", SqlDbType.VarChar, 30, "SERIAL_NUMBER")
            .SqlParaAdd("@SoldCustID", SqlDbType.VarChar, 30, "MA_KH")
            .SqlParaAdd("@SoldSiteID", SqlDbType.VarChar, 30, "SITE_USE_ID")
            .SqlParaAdd("@SoldEntry", SqlDbType.VarChar, 25, "SO_PHIEU")
            ' Staging and commit run in two steps. CL_spItemOrc_Save runs only when every row was
            ' staged, and it receives the same SessionID.
            If .TableSave(ListData) Then
                .SqlText = "CL_spItemOrc_Save"
                .SqlParaClear()
                .SqlParaAdd("@SessionID", SessionID)
                .SqlParaAdd("@CreatorID", Js_Common.JS_LoginID)

                Return .ExecNonQuery
            Else
                Return False
            End If
        End With
    End Function
    Public Sub RunTask()
        ' Runs on a background thread so it does not keep the process alive. RunTask returns at
        ' once and nothing waits for the result.
        Dim Task As New Threading.Thread(AddressOf TaskExec)

        With Task
            .IsBackground = True
            .SetApartmentState(Threading.ApartmentState.MTA)
            .Start()
        End With
    End Sub
    Private Sub TaskExec()
        Try
            ' Lay thong tin ngay dong bo gan nhat
            SynGet()
            ' Exits when the last sync date is today or later, so at most one successful run
            ' happens per day.
            If DateDiff(DateInterval.Day, Date1, Date2) <= 0 Then Exit Sub

            ' Thuc hien dong bo thong tin
            If IsConnected() = False Then Exit Sub

            ' Today's date is written before any data is copied. The failure paths below overwrite
            ' it with Date1.
            SynSave()
            ' Each fetch refills ListData, so every OracleGet must stay directly before its own
            ' save. A False result from any save stores the previous date again.
            Dim Saved As Boolean = True
            ' The non-short-circuit And makes every save run even after an earlier one failed.
            OracleGet(1) : Saved = CateSave() And Saved
            OracleGet(2) : Saved = ItemSave() And Saved
            OracleGet(3) : Saved = CustSave() And Saved
            OracleGet(4) : Saved = SeriSave() And Saved
            If Not Saved Then Date2 = Date1 : SynSave()
        Catch ex As Exception
            ' Any exception, including one thrown by a fetch, stores the last sync date again so
            ' the next run repeats the same range.
            Date2 = Date1 : SynSave()
        End Try
    End Sub
End Class
