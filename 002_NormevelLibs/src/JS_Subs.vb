' Holds the application entry point and shared form and DataTable helpers. Main sets a dd/MM/yyyy
' date format on both the Windows user profile and the process culture before the main form runs,
' so dates are shown and parsed the same way. The other routines lock editors on a form, show
' entries, status text, alerts and a wait form, and copy, update, delete, default or build
' DataTable rows and tables. Option Compare Text makes the String "=" and Select Case tests in
' this module case-insensitive, but String.Equals calls stay case-sensitive.
Option Compare Text
Imports DevExpress.XtraBars.Alerter
Imports Normevel.SV
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports Microsoft.Win32 ' Registry
Imports System.Globalization ' Dinh dạng ngày
Imports System.Threading

Module JS_Subs


    Sub Main()
        Try
            ' Đăng ký
            Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Control Panel\\International", True)
            key.SetValue("sShortDate", "dd/MM/yyyy")
            key.Close()
            key = Nothing
        Catch ex As Exception

        End Try
        My.Application.ChangeCulture("en-US")
        My.Application.ChangeUICulture("en-US")

        Dim newCulture As CultureInfo = New CultureInfo("en-US")
        ' The culture is en-US apart from its short date pattern, which is set to dd/MM/yyyy to
        ' match the registry value.
        newCulture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
        Thread.CurrentThread.CurrentCulture = newCulture
        Thread.CurrentThread.CurrentUICulture = newCulture
        Windows.Forms.Application.CurrentCulture = newCulture

        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        DevExpress.Skins.SkinManager.EnableFormSkins()
        Dim frmMain As New AD_frmMain
        Application.Run(frmMain)
    End Sub

    Sub WM_ShowPicture(_Allow As JS_MenuAllow)
        ' Only the "WW" menu (an exact, case-sensitive match) keeps add and delete rights in the
        ' picture dialog, and every other menu loses both.
        If Not _Allow.MenuID.Equals("WW") Then
            _Allow.IsAdd = False
            _Allow.IsDel = False
        End If
        Dim frm As New WM_frmWarrantyPic
        With frm
            .MenuAllow = _Allow
            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' Recursively enables or disables the editors inside a container, skipping grids, action bars
    ''' and data navigators. Only editors whose IsCanEdit is True get Enabled set to the opposite of
    ''' IsLock. Other controls that have children are searched further, but known editor types with
    ''' children are not looked into.
    ''' </summary>
    Sub JS_LockEdit(ByRef GrpBox As Object, IsLock As Boolean)
        If GrpBox Is Nothing Then Return
        Dim ctlObject As Object
        For Each ctlObject In GrpBox.Controls

            ' En Date ko bỏ Grid
            If TypeOf ctlObject Is JS_GridControl Then
                Continue For
            ElseIf TypeOf ctlObject Is JS_ActionBar Then
                Continue For
            ElseIf TypeOf ctlObject Is DevExpress.XtraEditors.DataNavigator Then

                Continue For
            Else

                If ctlObject.HasChildren() Then
                    If TypeOf ctlObject Is JS_DateEdit OrElse _
                                    TypeOf ctlObject Is JS_Button OrElse _
                                    TypeOf ctlObject Is JS_Combo OrElse _
                                    TypeOf ctlObject Is JS_CheckBox OrElse _
                                    TypeOf ctlObject Is JS_CalcEdit OrElse _
                                    TypeOf ctlObject Is JS_RadioGroup OrElse _
                                    TypeOf ctlObject Is JS_MemoText OrElse _
                                    TypeOf ctlObject Is JS_TextBox OrElse _
                                    TypeOf ctlObject Is JS_TextButton Then
                        If ctlObject.IsCanEdit = True Then ctlObject.Enabled = Not IsLock
                        Continue For
                    Else
                        JS_LockEdit(ctlObject, IsLock)
                    End If
                Else
                    If TypeOf ctlObject Is JS_DateEdit OrElse _
                                    TypeOf ctlObject Is JS_Button OrElse _
                                    TypeOf ctlObject Is JS_Combo OrElse _
                                    TypeOf ctlObject Is JS_CheckBox OrElse _
                                    TypeOf ctlObject Is JS_CalcEdit OrElse _
                                    TypeOf ctlObject Is JS_RadioGroup OrElse _
                                    TypeOf ctlObject Is JS_MemoText OrElse _
                                    TypeOf ctlObject Is JS_TextBox OrElse _
                                    TypeOf ctlObject Is JS_TextButton Then
                        If ctlObject.IsCanEdit = True Then ctlObject.Enabled = Not IsLock
                    End If
                End If
            End If
            
        Next
    End Sub
    ''' <summary>
    ''' Opens the entry _EntryID for row _MRowID through JS_Menu.JS_MenuMdi with filter 0, and does
    ''' nothing when no menu ID is given.
    ''' </summary>
    Sub JS_ShowEntry(_MenuID As String, _EntryID As String, _MRowID As String)
        If _MenuID.Equals("") Then Return
        Dim _MenuAllow As New JS_MenuAllow
        With _MenuAllow
            .MenuID = _MenuID
            .ParaFR.MRowID = _MRowID
            .ParaFR.EntryID = _EntryID
            .ParaFR.iFilter = 0
            JS_Menu.JS_MenuMdi(_MenuAllow)
        End With
    End Sub
    ''' <summary>
    ''' Works only for forms that have an MDI parent, and the late-bound SetStatus must exist on
    ''' that parent.
    ''' </summary>
    Sub JS_ShowStatus(_Form As JS_Form, _Status As String)
        Dim MainForm As Object = _Form.MdiParent
        If MainForm Is Nothing Then Return

        Select Case _Status
            ' The code "ErrorSave" (matched without regard to case) is turned into its Vietnamese
            ' save-failure message, and any other text is shown unchanged.
            Case "ErrorSave"
                _Status = "Hành động Lưu bị lỗi."
        End Select
        MainForm.SetStatus = _Status
    End Sub
    Sub JS_ShowAlert(_Form As JS_Form, _Msg As String, Optional _Title As String = "Thông báo . . .")
        Dim Alert As New AlertControl
        With Alert
            ' The alert closes on its own after 5000 ms.
            .AutoFormDelay = 5000
            .Show(_Form, _Title, _Msg, My.Resources.warning)
        End With
    End Sub
    Sub JS_WaitFormShow()
        DevExpress.XtraSplashScreen.SplashScreenManager.ActivateParentOnSplashFormClosing = True
        DevExpress.XtraSplashScreen.SplashScreenManager.ActivateParentOnWaitFormClosing = True
        ' With no main form registered, the wait form is shown without a parent form.
        If JS_Common.JS_MainForm Is Nothing Then
            DevExpress.XtraSplashScreen.SplashScreenManager.ShowDefaultWaitForm()
        Else
            DevExpress.XtraSplashScreen.SplashScreenManager.ShowDefaultWaitForm(JS_Common.JS_MainForm, False)
        End If

    End Sub

    Sub JS_WaitFormClose()
        ' Closing when no wait form is active does nothing instead of calling the close method.
        If DevExpress.XtraSplashScreen.SplashScreenManager.Default Is Nothing Then Return
        DevExpress.XtraSplashScreen.SplashScreenManager.CloseDefaultWaitForm()
    End Sub

    ''' <summary>
    ''' Appends a copy of row _iRow at the end of the table. For example, with 3 rows and _iRow 1,
    ''' the copy becomes row index 3. An index of Rows.Count or more returns Nothing. Changes are
    ''' accepted before and after, so the whole table, copy included, ends up Unchanged.
    ''' </summary>
    Function JS_CopyRow(_Data As DataTable, _iRow As Integer) As DataRow
        _Data.AcceptChanges()
        If _iRow >= _Data.Rows.Count Then Return Nothing
        Dim Row1 As DataRow = _Data.Rows(_iRow)
        Dim Row2 As DataRow = _Data.NewRow

        For i1 As Integer = 0 To _Data.Columns.Count - 1
            Row2.Item(i1) = Row1.Item(i1)
        Next
        _Data.Rows.Add(Row2)
        _Data.AcceptChanges()
        Return Row2
    End Function

    ''' <summary>
    ''' Copies every column of _Row2's table from _Row1 by column name, only when both rows have
    ''' equal values in _PriCol. The copy is skipped when _Row1 is Nothing or the keys differ. _Row1
    ''' must have all of _Row2's columns, and _Row2 is marked Unchanged afterwards.
    ''' </summary>
    Function JS_UpdateRow(_Row1 As DataRow, _Row2 As DataRow, Optional _PriCol As String = "MRowID") As DataRow
        If _Row1 Is Nothing Then Return _Row2
        If Not _Row1.Item(_PriCol).Equals(_Row2.Item(_PriCol)) Then Return _Row2
        For i1 As Integer = 0 To _Row2.Table.Columns.Count - 1
            _Row2(_Row2.Table.Columns(i1).ColumnName) = _Row1(_Row2.Table.Columns(i1).ColumnName)
        Next
        _Row2.AcceptChanges()
        Return _Row2
    End Function

    ''' <summary>
    ''' Dùng để xóa Row của 1 table
    ''' 
    ''' </summary>
    ''' <param name="_Data"></param>
    ''' <param name="_Col"></param>
    ''' <param name="_Value">Giá trị cần kiểm tra để xóa Row</param>
    ''' <param name="iKindValue">1: Compare Decimal
    ''' 2: Compare Byte
    ''' 3: Compare Date</param>
    Sub JS_DelRow(_Data As DataTable, _Col As String, _Value As Object, iKindValue As Byte)
        ' Accepting first makes every row Unchanged, so Delete below only marks rows instead of
        ' removing them while the query is still being enumerated.
        _Data.AcceptChanges()
        Select Case iKindValue
            ' Each branch puts a null cell in place with a default (False, 0, Today or ""). It
            ' turns the cell into a String and compares it with _Value converted to the chosen
            ' type through VB's implicit conversions.
            Case clsTypeColumn.Boolean
                Dim query = From Row As DataRow In _Data.AsEnumerable
                                    Let ColumnID As String = JS_IsNull(Row.Field(Of Object)(_Col), False)
                                    Where ColumnID = CBool(_Value)
                                    Select Row
                For Each item As DataRow In query
                    item.Delete()
                Next
            ' Because null cells become 0 here, _Value 0 also deletes rows whose cell is null.
            Case clsTypeColumn.Decimal, clsTypeColumn.Byte
                Dim query = From Row As DataRow In _Data.AsEnumerable
                                    Let ColumnID As String = JS_IsNull(Row.Field(Of Object)(_Col), 0)
                                    Where ColumnID = CDec(_Value)
                                    Select Row
                For Each item As DataRow In query
                    item.Delete()
                Next


            Case clsTypeColumn.DateTime
                Dim query = From Row As DataRow In _Data.AsEnumerable
                                    Let ColumnID As String = JS_IsNull(Row.Field(Of Object)(_Col), Today)
                                    Where ColumnID = CDate(_Value)
                                    Select Row
                For Each item As DataRow In query
                    item.Delete()
                Next
            Case Else
                Dim query = From Row As DataRow In _Data.AsEnumerable
                                    Let ColumnID As String = JS_IsNull(Row.Field(Of Object)(_Col), "")
                                    Where ColumnID.Equals(_Value)
                                    Select Row
                For Each item As DataRow In query
                    item.Delete()
                Next
        End Select


        ' Physically removes the rows that were marked Deleted.
        _Data.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Dùng để Fix Null -> "" With Only 1 Row Input - Len Data;
    ''' Don't use for Row Set Data
    ''' </summary>
    ''' <param name="data"></param>
    Public Sub JS_FixNull(data As DataTable)
        ' Every row is processed. Null numeric or Boolean cells get 0, strings get "" and dates
        ' get Today. Columns of other types stay null, and the changed rows are left Modified.
        For Each row As DataRow In data.Rows
            For Each col As DataColumn In data.Columns
                If IsDBNull(row(col)) Then
                    Select Case col.DataType.Name
                        Case "Decimal", "Byte", "Boolean", "Int16", "Int32", "Int64", "Double"
                            row(col) = 0
                        Case "String"
                            row(col) = ""
                        Case "DateTime"
                            row(col) = Today
                    End Select
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Dùng để Fix Null -> "" With Only Row Input - Len Data
    ''' </summary>
    ''' <param name="row"></param>
    Public Sub JS_FixNull(row As DataRow)
        ' Uses the same defaults as the table overload, applied only to this row.
        For Each col As DataColumn In row.Table.Columns

            If IsDBNull(row(col)) Then
                Select Case col.DataType.Name
                    Case "Decimal", "Byte", "Boolean", "Int16", "Int32", "Int64", "Double"
                        row(col) = 0
                    Case "String"
                        row(col) = ""
                    Case "DateTime"
                        row(col) = Today
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds an empty table from parallel name and type-code arrays, and returns Nothing if their
    ''' lengths differ.
    ''' </summary>
    Function Jx_TableCreate(colList() As String, colType() As Byte) As DataTable
        If colList.Count <> colType.Count Then Return Nothing
        Dim Data As New DataTable
        For i As Integer = 0 To colList.Count - 1
            Dim Col As DataColumn
            ' Both Decimal and Byte codes give a Decimal column, DateTime gives DateTime, and any
            ' other code, Boolean included, gives String. For example, names {"A","B"} with codes
            ' {Byte, Boolean} give A as Decimal and B as String.
            Select Case colType(i)
                Case clsTypeColumn.Decimal, clsTypeColumn.Byte
                    Col = New DataColumn(colList(i), GetType(Decimal))
                Case clsTypeColumn.DateTime
                    Col = New DataColumn(colList(i), GetType(DateTime))
                Case Else
                    Col = New DataColumn(colList(i), GetType(String))
            End Select
            Data.Columns.Add(Col)
        Next
        Return Data
    End Function

End Module
