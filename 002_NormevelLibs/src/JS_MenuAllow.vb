' Holds one user's permissions for one menu in one branch: run, add, edit, delete and print flags
' plus a byte code. AllowLoad fills them by calling a stored procedure through the shared server
' object in JS_Common. The RunID constructor sets the menu and the current branch, then loads at
' once.
Imports System.ComponentModel

Public Class JS_MenuAllow
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ParaFR As New JS_ParaFR
    Public Property ModuleID As String = ""
    Public Property MenuID As String = ""
    Public Property MenuName As String = ""
    Public Property BranchID As String = "" 'Tendonvi mac dinh
    Public Property UserID As String = ""
    Public Property IsRun As Boolean = False
    Public Property IsAdd As Boolean = False
    Public Property IsEdit As Boolean = False
    Public Property IsDel As Boolean = False
    Public Property IsPrt As Boolean = False

    Public Property iSPC As Byte = 0
    Public Property iStatus As Byte = 0

    Public Sub New()
        'tra ve toagalc tri mac dinh khi phat sinh bien
    End Sub
    ''' <summary>
    ''' UserID keeps whatever value it has here when the query runs.
    ''' </summary>
    Public Sub New(ByVal RunID As String)
        MyClass.New()
        Me.MenuID = RunID
        Me.BranchID = JS_Common.JS_BranchID
        Call AllowLoad()
    End Sub

    Public ReadOnly Property Clone As JS_MenuAllow
        Get
            ' MemberwiseClone is shallow, so the copy shares this instance's ParaFR object.
            Return Me.MemberwiseClone()
        End Get
    End Property
    Public Sub AllowLoad()
        Dim dataT As New DataTable
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spMenuAllow_Get"
            .SqlParaClear()
            .SqlParaAdd("@UserID", UserID)
            .SqlParaAdd("@MenuID", MenuID)
            .SqlParaAdd("@BranchID", BranchID)
            dataT = .ReturnDataTable
        End With
        ' Only the first returned row is read. With no rows, every flag and iSPC is reset, but
        ' ModuleID keeps its previous value.
        If dataT.Rows.Count > 0 Then
            ModuleID = dataT.Rows(0)("ModuleID")
            IsRun = dataT.Rows(0)("IsRun")
            IsAdd = dataT.Rows(0)("IsAdd")
            IsEdit = dataT.Rows(0)("IsEdit")
            IsDel = dataT.Rows(0)("IsDel")
            IsPrt = dataT.Rows(0)("IsPrt")
            iSPC = dataT.Rows(0)("iSPC")
        Else
            IsRun = False
            IsAdd = False
            IsEdit = False
            IsDel = False
            IsPrt = False
            iSPC = 0
        End If
    End Sub
End Class
