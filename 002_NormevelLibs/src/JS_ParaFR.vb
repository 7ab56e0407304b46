#Region " Imports Namespaces "
Imports System
Imports System.Drawing
Imports System.ComponentModel
#End Region

Public Class JS_ParaFR

    ''' <summary>
    ''' Each instance gets a new SessionID when built; Clone copies it, so a clone shares the
    ''' original's SessionID.
    ''' </summary>
    Public Property SessionID As String = JS_Funs.JS_NewID()
    Public Property ModuleID As String = ""
    Public Property MenuID As String = ""
    Public Property ReportID As String = ""
    Public Property RptRowID As String = ""
    Public Property TransID As String = ""
    Public Property CreatorID As String = ""
    '__Danh muc bat buoc
    Public Property BranchID As String = "" 'Tendonvi mac dinh
    Public Property DepartID As String = "" 'Phong ban
    Public Property PeriodID As String = "" 'Ky hoach dinh mac dinh
    Public Property PeriodID1 As String = "" 'Ky hoach dinh
    Public Property PeriodID2 As String = "" 'Ky hoach dinh
    Public Property ObjCateID As String = "" 'PhanLoai
    Public Property ObjectID As String = "" 'Tendoituong
    Public Property StaffID As String = ""
    Public Property StoreID As String = "" 'Kho
    Public Property ItemID As String = "" 'Tenmathang
    Public Property CateID As String = ""
    ''' <summary>
    ''' Unlike the other text fields, SeriNo starts as Nothing.
    ''' </summary>
    Public Property SeriNo As String
    Public Property MRowID As String = "" 'RowID tu Grid Master
    Public Property EntryID As String = ""
    ''' <summary>
    ''' EntryText also starts as Nothing.
    ''' </summary>
    Public Property EntryText As String
    ''' <summary>
    ''' Read once when the object is built, so all three dates start equal and do not move
    ''' afterwards.
    ''' </summary>
    Public Property Date1 As Date = JS_Common.JS_CurrentDate
    Public Property Date2 As Date = JS_Common.JS_CurrentDate
    Public Property Date3 As Date = JS_Common.JS_CurrentDate
    Public Property OptionText As String = ""
    Public Property CanPrt As Boolean = True
    Public Property IsBranch As Boolean = False
    Public Property IsFooterPrt As Boolean = True
    Public Property IsChecked As Boolean = False

    Public Property iReport As Integer = 0
    Public Property iReturn As Integer = 0
    Public Property iFilter As Integer = 0
    Public Property iDecCZ As Byte = 0

    Public Sub New()
        'tra ve toagalc tri mac dinh khi phat sinh bien

    End Sub

    ''' <summary>
    ''' Every member is a string or value type, so the shallow copy can be changed without touching
    ''' the original.
    ''' </summary>
    Public ReadOnly Property Clone As JS_ParaFR
        Get
            Return Me.MemberwiseClone()
        End Get
    End Property

End Class 'Lop chua thong tin cua that thu tuc gen Grid ve FR
