' Tests of the data access (003's SqlSvr) through the SQL Server stand-in and MariaDB: connect with the
' DEMO profile of Normevel.Info.xml, read rows through a stored procedure with @Where, save rows with
' TableSave. The table and procedures they use are created here (OneTimeSetUp) and dropped afterwards.
' Needs the stand-in running (bash stubs/SqlServer/start.sh) and Normevel.Info.xml beside SqlAccess.dll.
Imports System.Data
Imports NUnit.Framework

<TestFixture>
Public Class SqlSvrTests
    Private Sql As SV.SqlSvr

    ''' <summary>Runs one text statement through SqlSvr.</summary>
    Private Function Exec(text As String) As Boolean
        Sql.SqlCmdType = CommandType.Text
        Sql.SqlText = text
        Sql.SqlParaClear()
        Return Sql.ExecNonTrans()
    End Function

    Private Function Find(where As String) As DataTable
        Sql.SqlCmdType = CommandType.StoredProcedure
        Sql.SqlText = "ZT_spSqlSvrTest_Find"
        Sql.SqlParaClear()
        Sql.SqlParaAdd("@Where", where)
        Return Sql.ReturnDataTable()
    End Function

    <OneTimeSetUp>
    Public Sub CreateTestObjects()
        Sql = New SV.SqlSvr
        Sql.Svr.IsShowEx = False
        Sql.CustomerID = "DEMO"
        Assert.IsTrue(Sql.IsConnected(), "no connection with the DEMO profile (is the stand-in on 127.0.0.1:14330?)")
        For Each s In {
            "DROP TABLE IF EXISTS zSqlSvrTest_Item",
            "DROP TABLE IF EXISTS zSqlSvrTest_Bulk",
            "DROP PROCEDURE IF EXISTS ZT_spSqlSvrTest_Find",
            "DROP PROCEDURE IF EXISTS ZT_spSqlSvrTest_Save",
            "CREATE TABLE zSqlSvrTest_Item (ItemID VARCHAR(20) NOT NULL PRIMARY KEY, ItemName VARCHAR(100) NULL, Qty DECIMAL(18,2) NULL, LoginID VARCHAR(20) NULL)",
            "CREATE TABLE zSqlSvrTest_Bulk (ItemID VARCHAR(20) NULL, ItemName VARCHAR(100) NULL, Qty DECIMAL(18,2) NULL)",
            "CREATE PROCEDURE ZT_spSqlSvrTest_Find(IN p_Where TEXT) BEGIN " &
                "SET @zt_sql = CONCAT('SELECT a.ItemID, a.ItemName, a.Qty FROM zSqlSvrTest_Item a ', IFNULL(p_Where, ''), ' ORDER BY a.ItemID'); " &
                "PREPARE zt_stmt FROM @zt_sql; EXECUTE zt_stmt; DEALLOCATE PREPARE zt_stmt; END",
            "CREATE PROCEDURE ZT_spSqlSvrTest_Save(IN p_ItemID VARCHAR(20), IN p_ItemName VARCHAR(100), IN p_Qty DECIMAL(18,2), IN p_LoginID VARCHAR(20)) BEGIN " &
                "INSERT INTO zSqlSvrTest_Item (ItemID, ItemName, Qty, LoginID) VALUES (p_ItemID, p_ItemName, p_Qty, p_LoginID) " &
                "ON DUPLICATE KEY UPDATE ItemName = p_ItemName, Qty = p_Qty, LoginID = p_LoginID; END",
            "INSERT INTO zSqlSvrTest_Item (ItemID, ItemName, Qty, LoginID) VALUES ('A01', 'Seed', 1, 'ADMIN')"}
            Assert.IsTrue(Exec(s), s)
        Next
    End Sub

    <OneTimeTearDown>
    Public Sub DropTestObjects()
        If Sql Is Nothing OrElse Not Sql.IsConnected() Then Return
        For Each s In {"DROP PROCEDURE IF EXISTS ZT_spSqlSvrTest_Find", "DROP PROCEDURE IF EXISTS ZT_spSqlSvrTest_Save",
                       "DROP TABLE IF EXISTS zSqlSvrTest_Item", "DROP TABLE IF EXISTS zSqlSvrTest_Bulk"}
            Exec(s)
        Next
    End Sub

    <Test>
    Public Sub ConnectsByCustomerIDOnly()
        Dim other As New SV.SqlSvr
        other.CustomerID = "NO_SUCH_CUSTOMER"
        Assert.IsFalse(other.IsConnected())
        Assert.IsTrue(Sql.IsConnected())
    End Sub

    <Test>
    Public Sub StoredProcedureWithWhereFillsDataTable()
        Dim dt = Find(" WHERE (a.ItemID = 'A01')")
        Assert.AreEqual(1, dt.Rows.Count)
        Assert.AreEqual("Seed", dt.Rows(0)("ItemName"))
        Assert.AreEqual(1D, CDec(dt.Rows(0)("Qty")))
    End Sub

    <Test>
    Public Sub TextSqlWithParametersAndTSql()
        Sql.SqlParaClear()
        Sql.SqlParaAdd("@ItemID", "A01")
        Dim dt = Sql.ReturnDataTable("SELECT TOP 1 [ItemID], ISNULL(ItemName, N'') + N' *' AS Label, GETDATE() AS Today " &
                                     "FROM dbo.[zSqlSvrTest_Item] WHERE (ItemID = @ItemID)", CommandType.Text)
        Assert.AreEqual(1, dt.Rows.Count)
        Assert.AreEqual("Seed *", dt.Rows(0)("Label"))
        Assert.That(CDate(dt.Rows(0)("Today")), [Is].EqualTo(Date.Now).Within(1).Days)
    End Sub

    <Test>
    Public Sub FailingProcedureGivesEmptyTableAndFalse()
        Sql.SqlCmdType = CommandType.StoredProcedure
        Sql.SqlText = "ZT_spNoSuchProcedure"
        Sql.SqlParaClear()
        Assert.AreEqual(0, Sql.ReturnDataTable().Rows.Count)
        Assert.IsFalse(Sql.ExecNonQuery())
    End Sub

    <Test>
    Public Sub TableSaveRunsSaveProcedureForAddedAndModifiedRows()
        Dim dt = Find(" WHERE (a.ItemID LIKE 'T%')")
        Assert.AreEqual(0, dt.Rows.Count)
        dt.Rows.Add("T01", "Bút bi xanh", 3.5D)
        dt.Rows.Add("T02", "Ốc vít", 10D)
        dt.Rows.Add("T03", "Unchanged", 1D)
        dt.AcceptChanges()
        dt.Rows(0)("Qty") = 4.5D          ' Modified
        dt.Rows(1).SetAdded()             ' Added, as the callers mark rows to send
        dt.Rows.Add("T04", "Mới thêm", 7D) ' Added; T03 stays Unchanged and is not sent

        Sql.SqlCmdType = CommandType.StoredProcedure
        Sql.SqlText = "ZT_spSqlSvrTest_Save"
        Sql.SqlParaClear()
        Sql.SqlParaAdd("@ItemID", SqlDbType.VarChar, 20, "ItemID")
        Sql.SqlParaAdd("@ItemName", SqlDbType.NVarChar, 100, "ItemName")
        Sql.SqlParaAdd("@Qty", SqlDbType.Decimal, 18, "Qty")
        Sql.SqlParaAdd("@LoginID", "ADMIN")
        Assert.IsTrue(Sql.TableSave(dt))

        Dim saved = Find(" WHERE (a.ItemID LIKE 'T%')")
        Assert.AreEqual({"T01", "T02", "T04"}, saved.Rows.Cast(Of DataRow).Select(Function(r) r("ItemID").ToString).ToArray())
        Assert.AreEqual("Bút bi xanh", saved.Rows(0)("ItemName"))
        Assert.AreEqual(4.5D, CDec(saved.Rows(0)("Qty")))
        Assert.AreEqual("Ốc vít", saved.Rows(1)("ItemName"))
        Assert.AreEqual("Mới thêm", saved.Rows(2)("ItemName"))
    End Sub

    <Test>
    Public Sub TableSaveIntoTableInsertsEveryRow()
        Dim dt As New DataTable
        dt.Columns.Add("ItemID", GetType(String))
        dt.Columns.Add("ItemName", GetType(String))
        dt.Columns.Add("Qty", GetType(Decimal))
        dt.Rows.Add("B01", "Đèn LED", 2D)
        dt.Rows.Add("B02", Nothing, DBNull.Value)
        Assert.IsTrue(Sql.TableSave(dt, "zSqlSvrTest_Bulk"))

        Sql.SqlParaClear()
        Dim back = Sql.ReturnDataTable("SELECT ItemID, ItemName, Qty FROM zSqlSvrTest_Bulk ORDER BY ItemID", CommandType.Text)
        Assert.AreEqual(2, back.Rows.Count)
        Assert.AreEqual("Đèn LED", back.Rows(0)("ItemName"))
        Assert.IsTrue(IsDBNull(back.Rows(1)("Qty")))
    End Sub
End Class
