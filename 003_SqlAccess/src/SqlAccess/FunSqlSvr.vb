Imports System.Data.SqlClient
Imports System.Xml
Imports System.Windows.Forms
Imports CryptoHelpers.CryptoUtil


Namespace SV
''' <summary>
''' 連接設定
''' </summary>
''' <remarks></remarks>
Public Class FtpInfo
    Public Property FtpAddr As String
    Public Property FtpPort As Integer
    Public Property FtpUser As String
    Public Property FtpEncrypt As String

    Public Property FtpFolder As String
End Class
''' <summary>
''' 連接設定
''' </summary>
''' <remarks></remarks>
Public Class SqlSvr
#Region "connection"

    Public Property Ftp As FtpInfo = New FtpInfo
    Public Property Svr As SvrInfo
    ''' <summary>
    ''' 數據庫連接
    ''' </summary>
    ''' <remarks></remarks>
    Dim SqlConn As SqlConnection

    Public Property SqlText As String
    Public Property CustomerID As String
        Get
            Return _CustomerID
        End Get
        Set(value As String)
            _CustomerID = value : SqlOpen()
        End Set
    End Property
    Private _CustomerID As String
    Public Property EncryptPVStr As String
    Public Property SqlCmdType As CommandType


    Private Property LineID As String
    Private Property SqlComm As SqlCommand
    Private Property SqlDA As SqlDataAdapter

#End Region

    Sub New()
        Svr = New SvrInfo : SqlConn = New SqlConnection
        SqlComm = New SqlCommand With {.Connection = SqlConn} : SqlDA = New SqlDataAdapter(SqlComm)
        AddHandler SqlDA.RowUpdated, Sub(s, e) If TypeOf e.Errors Is DBConcurrencyException Then e.Status = UpdateStatus.Continue ' a save procedure's row count is not a concurrency check
    End Sub

#Region "Dispose"
    Public Sub Dispose()
        GC.SuppressFinalize(Me)
        GC.Collect()
    End Sub
#End Region

#Region "Connect Status"
    Public Function IsConnected() As Boolean
        ' Returns True for every state except Closed, so a Broken connection also counts as
        ' connected.
        If SqlConn.State = ConnectionState.Closed Then SqlOpen()
        Return SqlConn.State <> ConnectionState.Closed
    End Function

    ''' <summary>Opens SqlConn from the CustomerID's profile row (Server, Database, UserID, Password) in &lt;app&gt;\Normevel.Info.xml.</summary>
    Private Sub SqlOpen()
        Try
            SqlConn.Close()
            Dim dt = New XmlData().Table1XmlSchema(IO.Path.Combine(AppFolder(), "Normevel.Info.xml"))
            Dim r = dt.Select().First(Function(x) String.Compare(x("CustomerID").ToString, CustomerID, True) = 0)
            SqlConn.ConnectionString = New SqlConnectionStringBuilder With {.DataSource = r("Server"), .InitialCatalog = r("Database"), .UserID = r("UserID"), .Password = r("Password")}.ConnectionString
            SqlConn.Open()
            Svr.DataName = r("Database").ToString ' the database name the status bar and the logout audit read
        Catch ex As Exception
            Call WriteLogFile(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Para"

    Public Sub SqlParaClear()
        ' One command object is reused by every query and command here, and its parameters persist
        ' between calls. Clear them before adding the set for a new statement.
        SqlComm.Parameters.Clear()
    End Sub

    Public Sub SqlParaAdd(_Name As String, _Value As Object)
        ' The SQL type is inferred from the runtime type of _Value.
        SqlComm.Parameters.AddWithValue(_Name, _Value)
    End Sub

    Public Sub SqlParaAdd(_Name As String, _SqlDbType As SqlDbType, _Size As Integer, _Value As String)
        ' _Size limits the parameter length for variable-length types such as NVarChar.
        SqlComm.Parameters.Add(New SqlParameter(_Name, _SqlDbType, _Size) With {.SourceColumn = _Value})
    End Sub

#End Region

#Region "query"

#Region "return table"

    Public Function ReturnDataTable() As DataTable
        Return Me.ReturnDataTable(Me.SqlText, Me.SqlCmdType)
    End Function

    Public Function ReturnDataTable(_SQL As String) As DataTable
        Return Me.ReturnDataTable(_SQL, Me.SqlCmdType)
    End Function

    Public Function ReturnDataTable(_SQL As String, _CommandType As CommandType) As DataTable

        ' On any error the failure is only logged, and this table is returned empty or partly
        ' filled. Callers cannot tell a failed query from an empty result.
        Dim dt As New DataTable("_S0")
        ' This overwrites SqlText, so a later ExecNonQuery without a new SqlText runs this query
        ' text. The command type is applied to the command but not stored in SqlCmdType.
        Me.SqlText = _SQL
        Me.SqlComm.CommandType = _CommandType
        Me.SqlComm.CommandText = Me.SqlText
        Me.SqlDA.SelectCommand = Me.SqlComm


        Try
            Me.SqlDA.Fill(dt)
        Catch ex As Exception
            Call WriteLogFile(ex.ToString)
        End Try

        Return dt
    End Function

#End Region
    Public Function ExecNonQuery() As Boolean

        ' This uses the SqlText and SqlCmdType properties, not the values last passed to
        ' ReturnDataTable.
        Me.SqlComm.CommandText = Me.SqlText
        Me.SqlComm.CommandType = Me.SqlCmdType

        Dim _af As Integer

        Try
            _af = Me.SqlComm.ExecuteNonQuery()
        Catch ex As Exception
            Call WriteLogFile(ex.ToString)
            Return False
        End Try
        Console.WriteLine("Ok")
        ' ExecuteNonQuery returns -1 when no row count applies, for example under SET NOCOUNT ON,
        ' so this returns False even when no error occurred. Zero affected rows still gives True.
        Return _af >= 0

    End Function
    ''' <summary>
    ''' No transaction is started here. It behaves like ExecNonQuery without the console output.
    ''' </summary>
    Public Function ExecNonTrans() As Boolean

        Me.SqlComm.CommandText = Me.SqlText
        Me.SqlComm.CommandType = Me.SqlCmdType

        Dim _af As Integer

        Try
            _af = Me.SqlComm.ExecuteNonQuery()
        Catch ex As Exception
            Call WriteLogFile(ex.ToString)
            Return False
        End Try
        Return _af >= 0

    End Function

#End Region

#Region "async"


#End Region

#Region "export"


    <STAThread()>
    Public Function TableSave(_dt As DataTable) As Boolean

        Try
            Me.SqlComm.CommandText = Me.SqlText
            Me.SqlComm.CommandType = Me.SqlCmdType
            Me.SqlDA.InsertCommand = Me.SqlComm : Me.SqlDA.UpdateCommand = Me.SqlComm
            Me.SqlDA.Update(_dt.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent))
        Catch ex As Exception
            Call WriteLogFile(ex.ToString)
            Return False
        End Try
        Return True

    End Function

    <STAThread()>
    Public Function TableSave(_Data1 As DataTable, _TableName As String) As Boolean

        Try
            Using bulk As New SqlBulkCopy(Me.SqlConn) With {.DestinationTableName = _TableName}
                bulk.WriteToServer(_Data1)
            End Using
        Catch ex As Exception
            Call WriteLogFile(ex.ToString)
            Return False
        End Try
        Return True


    End Function
    ''' <summary>
    ''' 数据表转换为XML
    ''' </summary>
    ''' <param name="_Table"></param>
    ''' <param name="_dtName"></param>
    ''' <param name="_dsName"></param>
    ''' <returns></returns>
    Public Function Table2Xml(_Table As DataTable, _dtName As String, _dsName As String) As String

        Dim _xmlData As String


        Dim _message As String

        Dim _Data As XmlData = New XmlData

        _xmlData = _Data.Table2Xml(_Table, _dtName, _dsName)


        MessageBox.Show(_message)


        Return _xmlData

    End Function

#End Region
#Region "excel pivot"
    ''' <summary>
    ''' excel outer +sql+ pivot table
    ''' </summary>
    ''' <param name="_SQL"></param>
    <STAThread()>
    Public Sub ExcelPivotAdd(_SQL As String, Optional reportName As String = "", Optional timeRange As String = "", Optional fileName As String = "", Optional isAutoSave As Boolean = False)

        Try
            Dim wb As clsReport = New clsReport()

            'add report data
            wb.AddPivotData2(reportName, timeRange, _SQL, Me.SqlConn)
            'save
            If isAutoSave Then
                wb.SaveAs(fileName)
            Else
                wb.Show()
            End If

        Catch ex As Exception
        End Try


    End Sub

    Public Sub ExcelPivotOpen(_File As String, _SQL As String, _TimeRange As String)


        Dim oAPP As Object
        Dim oBOOK As Object
        Dim oSheet As Object

        Dim _RowID As Integer = 6


        Try

            oAPP = CreateObject("Excel.Application")
            '打开xls格式
            oBOOK = oAPP.Workbooks.Open(_File)
            If oBOOK Is Nothing Then MsgBox("没有找到指定的文件：" + _File) : Return

        Catch ex As Exception
            MsgBox("打开EXCEL文件异常" & ex.Message)
            Return

        End Try


        Try
            oSheet = oBOOK.Worksheets("微信公众号")

            Dim E1 As String = String.Format("{0:yyyy-MM-dd}", _TimeRange)
            Dim E2 As String = String.Format("{0:yyyy-MM-dd}", DateAdd("d", 1, _TimeRange))

            Dim strSQL As String
            strSQL = _SQL

            '外联EXCEL既有透视表
            Dim oSource = oBOOK.PivotCaches.Create(2, '1:for excel table 2:for outer excel table 
                                                   2, '1:for excel table 2:for odbc connection
                                                   2, '1:ole 2:odbc
                                                   "ODBC;DSN=MyDSN;Description=SQL;" _
              & "DRIVER={SQL Server};SERVER=db01.example;DATABASE=DEV2011;Trusted_Connection=yes;Integrated Security=SSPI", strSQL)

            'extenal excel file with odbc dsn, pivot table listobject contiues query:
            '   write-back query results automatically, when connecting to external resource
            '   see microsoft-query article

            Dim pivotTable = oBOOK.Sheets("LastOrder").PivotTables("数据透视表6")

            ' Refresh re-runs the query already stored in this pivot table's own cache.
            pivotTable.Refresh()   '刷新数据

        Catch ex As Exception
            MsgBox("更新EXCEL文件异常" & ex.Message)
            oBOOK = Nothing
            Exit Sub
        End Try


    End Sub

#End Region


End Class

''' <summary>
''' Converts DataTables to and from XML text and XML schema files.
''' </summary>
Public Class XmlData

    ''' <summary>
    ''' 表结构
    ''' </summary>
    ''' <param name="_dtData"></param>
    ''' <param name="_dtName"></param>
    ''' <param name="_dsName"></param>
    ''' <param name="xmlFile">xs</param>
    Public Function Table2XmlSchema(_dtData As DataTable, _dtName As String, _dsName As String, xmlFile As String) As Boolean
        Dim _ds As DataSet
        Dim _dt As DataTable
        Dim appPath As String

        Try
            ' Element 0 is the executable's own path. With it, "C:\app\wh.exe/../s.xsd" resolves
            ' to C:\app\s.xsd. StartupPath is a folder, so the same expression resolves one level
            ' higher.
            appPath = Environment.GetCommandLineArgs()(0)

        Catch 'Call: get application startupPath
            appPath = System.Windows.Forms.Application.StartupPath()
        End Try


        Try


            ' The table is copied because a DataTable can belong to only one DataSet. Copying also
            ' leaves the caller's table name unchanged.
            _dt = _dtData.Copy
            _dt.TableName = _dtName

            _ds = New DataSet(_dsName)
            _ds.Tables.Add(_dt)

            'Get(row)ds to xmlScheme: the table with its schema (MainDataTable), as Normevel.Live's XmlData reads it.
            _dt.WriteXml(xmlFile, XmlWriteMode.WriteSchema)


        Catch ex As Exception
            Call WriteLogFile(ex.ToString)
            Return False
        End Try

        Return True

    End Function

    ''' <param name="xmlFile">xmlSchema</param>
    ''' <returns></returns>
    Public Function Table1XmlSchema(xmlFile As String) As DataTable

        '获取appPath 以及访问文件
        Dim appPath As String

        Try
            appPath = Environment.GetCommandLineArgs()(0)

        Catch 'Call: get application startupPath
            appPath = System.Windows.Forms.Application.StartupPath()
        End Try


        '创建DataSet
        Dim _ds As DataSet = New DataSet("ds")

        '读取XmlSchema/并且转换成ds】
        Try : _ds.ReadXml(xmlFile) : Catch ex As Exception : Return Nothing : End Try

        If _ds Is Nothing Then
            MsgBox("没有处理好的XML结构文件，程序挂起，请处理好文件后打开程序", MsgBoxStyle.Critical + vbOKOnly)
            Return Nothing
        End If

        ' The file's first table with its rows (inline schema), as Normevel.Info.xml holds it.
        Dim dt As DataTable = If(_ds.Tables.Count > 0, _ds.Tables(0), Nothing)

        Return dt

    End Function
    Public Function Table2Xml(_Table As DataTable, _dtName As String, _dsName As String) As String
        Dim _ds As DataSet
        Dim _dt As DataTable
        Dim _XML As String

        _dt = _Table.Copy

        _dt.TableName = _dtName

        _ds = New DataSet(_dsName)
        _ds.Tables.Add(_dt)

        'Get(row)ds to xml:
        _XML = _ds.GetXml

        Table2Xml = _XML

    End Function

    ''' <summary>
    ''' 保存XML
    ''' </summary>
    Public Function Table2Xml(_Table As DataTable, _dtName As String, _dsName As String, _xmlFile As String, _Append As Boolean) As Boolean

        Dim _ds As DataSet

        Dim _XML As String
        Dim _dt As DataTable

        _dt = _Table.Copy

        _dt.TableName = _dtName

        _ds = New DataSet(_dsName)
        _ds.Tables.Add(_dt)


        Return True


    End Function


End Class
End Namespace
