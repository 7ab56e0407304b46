''' <summary>
''' A form whose four buttons each run one fixed Oracle query through Demo2 and show the result in
''' JS_GridControl1. A fifth button fills the Para object of an AD_clsZaloLormenix with fixed
''' values, then calls ZaloSend.
''' </summary>
Public Class AD_frmDemo

    ''' <summary>
    ''' iList picks the query text from 1 to 4; any other value sets no OracleText before the query
    ''' runs.
    ''' </summary>
    Private Sub Demo2(ByVal iList As Byte)
        ' Case 1 uses this date as a lower bound on CREATION_DATE; case 4 uses it for both ends of
        ' its range.
        Dim vDate As Date = #10/01/2018#
        Dim dt As New DataTable
        With New JS_OracleSvr
            .InstantCreated()
            Select Case iList
                Case 1
                    .OracleText = "SELECT DISTINCT NHOM_HANG, TEN_NHOM FROM APPS.CALBEDEX_ITEM_LIST_V WHERE TRUNC(CREATION_DATE) >= TO_DATE(" + JS_Funs.JS_DateStr(vDate) + ", 'YYYY-MM-DD')"
                Case 2
                    .OracleText = "SELECT * FROM APPS.CALBEDEX_ITEM_LIST_V"
                Case 3
                    .OracleText = "SELECT * FROM APPS.CALBEDEX_LIST_CUSTOMER_T"
                Case 4
                    ' With the same date at both ends of BETWEEN, only sales whose truncated
                    ' NGAY_BAN falls on that one day are returned.
                    .OracleText = "SELECT * FROM APPS.CALBEDEX_ITEM_SERIAL_SALE_OUT_V " & _
                                    "WHERE (TRUNC(NGAY_BAN) BETWEEN TO_DATE(" + JS_Funs.JS_DateStr(vDate) + ", 'YYYY-MM-DD') " & _
                                    "AND TO_DATE(" + JS_Funs.JS_DateStr(vDate) + ", 'YYYY-MM-DD')) ORDER BY NGAY_BAN"
            End Select
            .OracleParaClear()
            dt = .ReturnDataTable
        End With
        ' Each button click replaces the grid's previous data source.
        JS_GridControl1.DataSource = dt
    End Sub
    Private Sub btnCate_Click(sender As Object, e As EventArgs) Handles btnCate.Click
        Demo2(1)
    End Sub


    Private Sub btnItem_Click(sender As Object, e As EventArgs) Handles btnItem.Click
        Demo2(2)
    End Sub

    Private Sub btnObject_Click(sender As Object, e As EventArgs) Handles btnObject.Click
        Demo2(3)
    End Sub

    Private Sub btnSeri_Click(sender As Object, e As EventArgs) Handles btnSeri.Click
        Demo2(4)
    End Sub

    Private Sub AD_frmDemo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnZalo_Click(sender As Object, e As EventArgs) Handles btnZalo.Click
        With New AD_clsZaloLormenix
            ' The Para values are set first because ZaloSend is called only after they are filled.
            With .Para
                .TransID = "WT"
                .EntryText = "0900000000"
                .ObjectID = "Cty Demo ABC"
                .ObjCateID = "JSK123"
                .EntryID = "WR123456"
                .SeriNo = "WMS"
            End With
            .ZaloSend()
        End With

    End Sub
End Class
