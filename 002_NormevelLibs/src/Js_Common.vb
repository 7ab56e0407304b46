' Holds the program-wide shared state as public module fields: the logged-in user, branch and
' period, display colours, cached lookup tables, default and setup objects, and one shared SQL
' server object that other classes use for database calls. Option Compare Text makes string
' comparisons in this module case-insensitive.
Option Compare Text
Imports DevExpress.XtraEditors
Public Module JS_Common
    Public JS_LoginID As String = "ADMIN"
    Public JS_LoginName As String = ""
    Public JS_LoginEmail As String = ""
    Public Js_UserRoles As Byte = 0
    Public JS_DesignMode As Boolean = True
    Public JS_BackColor As Color = Color.WhiteSmoke
    Public JS_ForeColor As Color = Color.Black
    Public JS_BranchID As String = ""
    Public JS_PeriodID As String = ""
    Public JS_CurrentDate As Date
    ''' <summary>
    ''' Hyphens become underscores, so a machine named "PC-01" gives "PC_01".
    ''' </summary>
    Public JS_OutputName As String = Replace(Environ("ComputerName"), "-", "_") ' Xác định tên máy để xuất các biểu mẫu ra
    Public JS_MainForm As XtraForm
    Public JS_InActived As Boolean
    Public JS_ErrorPro As New ErrorProvider
    Public JS_EndDate As Date = #12/31/2030#
    Public JS_cbData As DataTable
    Public JS_cbFindFunc As DataTable
    Public JS_cbFindBar As DataTable
    Public JS_cbSystem As DataTable
    Public JS_cbGridList As DataTable
    Public JS_cbGridCol As DataTable
    Public JS_Defaults As AD_clsDefaultValue

    ''' <summary>
    ''' Callers set the command text and parameters on this one instance and then run it, so two
    ''' such sequences must not interleave.
    ''' </summary>
    Public Js_Svr As New SV.SqlSvr
    Public JS_Http As String = "http://files.example:86/public/api/resources/download?hash="
    Public FR_Info As New FR_clsBranchInfo
    Public ADS As New AD_clsSetup
End Module
