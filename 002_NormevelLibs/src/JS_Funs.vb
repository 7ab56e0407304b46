' Shared helpers for a WinForms application. They handle files and byte arrays, daily text
' logging, message and input dialogs, ID generation, rounding, number format strings, working-day
' date arithmetic and required-field validation. Several routines share state through JS_Common.
' The database helpers reuse the single Js_Svr command object, so each call sets the command type
' and text, clears the parameters, adds its own and only then executes. Option Compare Text makes
' the string comparisons with = and Select Case in this module case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Text

Module JS_Funs

    ''' <summary>
    ''' Starts Excel through late-bound COM, opens the workbook, selects every cell of the first
    ''' sheet and resets the font to plain Arial 10. The running Excel.Application is returned, so
    ''' the caller owns it and must close it.
    ''' </summary>
    Public Function JS_OpenExcel(ByRef _FileName As String) As Object
        Dim xlApp = CreateObject("Excel.Application")
        With xlApp
            .Workbooks.Open(_FileName)
            .Sheets(1).Select()
            .Cells.Select()
            With .Selection.Font
                .Name = "Arial"
                .Size = 10
                .Strikethrough = False
                .Superscript = False
                .Subscript = False
                .OutlineFont = False
                .Shadow = False
                .Underline = -4142
            End With
        End With
        Return xlApp
    End Function

    ''' <summary>
    ''' A missing path is created as an empty file because of OpenOrCreate. The length is then 0, so
    ''' ReDim gives an empty array and an empty result is returned.
    ''' </summary>
    Public Function JS_File2Byte(ByVal sFileName As String) As Byte()
        Dim oByte() As Byte
        Dim oMem As MemoryStream
        Dim oFile As FileStream
        Dim lFileSize As Long
        'Mở file ảnh
        oFile = New FileStream(sFileName, FileMode.OpenOrCreate, FileAccess.Read)
        ' Tính chiều dài của file ảnh
        lFileSize = oFile.Length
        ' CInt means files of 2 GB or more overflow here instead of being read.
        ReDim oByte(CInt(lFileSize) - 1)
        'Đọc ảnh từ file vào biến oByte
        oFile.Read(oByte, 0, oByte.Length)
        oFile.Close()
        'Lưu vào MemoryStream
        oMem = New MemoryStream(oByte)
        Return oMem.ToArray
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing image. Otherwise it returns the image re-encoded as JPEG,
    ''' whatever its original format was.
    ''' </summary>
    Public Function JS_File2Byte(ByVal oImage As Image) As Byte()
        Dim oMem As New MemoryStream
        Dim oByte() As Byte = Nothing
        If oImage Is Nothing Then
            oMem = Nothing
        Else
            oImage.Save(oMem, System.Drawing.Imaging.ImageFormat.Jpeg)
            'Lưu vào MemoryStream
            oByte = oMem.ToArray
        End If

        Return oByte
    End Function

    ''' <summary>
    ''' Writes the bytes to the file, replacing any existing file. If no directory exists at the
    ''' target path itself, it first creates the path's parent folder, which CreateDirectory leaves
    ''' alone when it already exists.
    ''' </summary>
    Public Sub JS_Byte2File(ByVal _FileSource() As Byte, ByVal _FileName As String)
        If Not JS_FolderExists(_FileName) Then
            Dim dirInfo As New System.IO.DirectoryInfo(_FileName)
            My.Computer.FileSystem.CreateDirectory(dirInfo.Parent.FullName)
        End If
        Dim fs As New FileStream(_FileName, FileMode.Create)
        fs.Write(_FileSource, 0, Convert.ToInt32(_FileSource.Length))
        fs.Seek(0, SeekOrigin.Begin)
        fs.Close()
    End Sub

    Public Function JS_FolderExists(ByVal sPath As String) As Boolean
        Dim dirInfo As New System.IO.DirectoryInfo(sPath)
        Return dirInfo.Exists
    End Function

    ''' <summary>
    ''' An empty path returns False before FileInfo is built, since FileInfo rejects an empty
    ''' string.
    ''' </summary>
    Public Function JS_FileExists(ByVal _Path As String) As Boolean
        If _Path.Equals("") Then
            Return False
        Else
            Dim fileInfo As New System.IO.FileInfo(_Path)
            Return fileInfo.Exists
        End If
    End Function

    ''' <summary>
    ''' The MemoryStream wraps the given array, so changes to the array show through the stream.
    ''' </summary>
    Public Function JS_Byte2Stream(ByVal _FileAsByte() As Byte) As System.IO.Stream
        If _FileAsByte Is Nothing Then
        Else
            Dim Stream As System.IO.Stream = Nothing
            Stream = New MemoryStream(_FileAsByte)
            Return Stream
        End If

        Return Nothing
    End Function


    ''' <summary>
    ''' Prefixes the current date and time, then hands off to the StringBuilder overload, which does
    ''' the file writing.
    ''' </summary>
    Public Sub JS_LogText(ByVal _Msg As String)
        Dim _sb As New Text.StringBuilder
        _sb.AppendLine(Now.ToString & ": " & _Msg)
        JS_LogText(_sb)
    End Sub


    ''' <summary>
    ''' Writes one entry per call to a per-day file in the Log folder beside the executable. The
    ''' file name is today's date text with slashes, colons and spaces removed, so it follows the
    ''' current culture's date format.
    ''' </summary>
    Public Sub JS_LogText(ByVal _sb As StringBuilder)
        Dim _File As String = Today.ToString & ".txt"
        Dim _Path As String = My.Application.Info.DirectoryPath & "\Log\"
        _File = Replace(_File, "/", "")
        _File = Replace(_File, ":", "")
        _File = Replace(_File, " ", "")
        _File = _Path & _File
        ' When the Log folder is missing it is created and the file started fresh. Otherwise
        ' AppendText creates the day's file on first use and appends after that.
        If Not JS_FolderExists(_Path) Then
            Dim dirInfo As New System.IO.DirectoryInfo(_File)
            My.Computer.FileSystem.CreateDirectory(dirInfo.Parent.FullName)

            Using sw As StreamWriter = IO.File.CreateText(_File)
                sw.WriteLine(_sb.ToString)
            End Using
        Else
            Using sw As StreamWriter = IO.File.AppendText(_File)
                sw.WriteLine(_sb.ToString)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Sets the currency code and amount on a JS_DocSoVN and returns its ToWord text.
    ''' </summary>
    Public Function JS_MoneyByWord(ByVal _Number As Decimal) As String
        Dim Doc = New JS_DocSoVN
        With Doc
            .OrglID = "VND"
            .Number = _Number
        End With
        Return Doc.ToWord
    End Function

    ''' <summary>
    ''' Forwards the message to the SetStatus property of the main form held in JS_Common.
    ''' </summary>
    Public Sub JS_SetStatus(ByVal _Msg As String)
        Dim oMain = TryCast(JS_Common.JS_MainForm, AD_frmMain)
        oMain.SetStatus = _Msg
    End Sub

    ''' <summary>
    ''' Shows the custom message dialog on top, owned by the main form when one is registered. The
    ''' Using block disposes it once the result is returned.
    ''' </summary>
    Public Function JS_MsgBox(ByVal _Msg As String, ByVal _DialogResult As MsgBoxStyle, ByVal _Image As JS_MsgImage, ByVal _Button As JS_MsgButton) As System.Windows.Forms.DialogResult
        Using oMsg As JS_MsgShow = New JS_MsgShow
        With oMsg
            .Msg = _Msg
            ' The MsgBoxStyle value is cast straight to DialogResult and passed as the button
            ' style.
            .ButtonStyle = CType(_DialogResult, DialogResult)
            .ImageShow = _Image
            .Button = _Button
            .TopMost = True
            If JS_Common.JS_MainForm IsNot Nothing Then
                Return .ShowDialog(JS_Common.JS_MainForm)
            Else
                Return .ShowDialog()
            End If
        End With
        End Using
    End Function

    ''' <summary>
    ''' An empty title becomes "Input box". The entered value is returned only when the dialog
    ''' closes with OK; any other close returns the default passed in.
    ''' </summary>
    Public Function JS_InputBox(ByVal _Msg As String, Optional ByVal _Title As String = "",
                                Optional ByVal _Value As Decimal = 0) As Decimal
        If _Title.Equals("") Then _Title = "Input box"
        Dim oMsg As JS_InputShow = New JS_InputShow
        With oMsg
            .Msg = _Msg
            .Title = _Title
            .Value = _Value
            .TopMost = True
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Return .Value
            End If
        End With
        Return _Value
    End Function

    ''' <summary>
    ''' Treats Nothing, DBNull, an empty string and the text "ZZZ" as no value and returns _Return
    ''' for them. Anything else comes back converted to String, so a numeric 0 gives "0" rather than
    ''' the fallback.
    ''' </summary>
    Public Function JS_IsNull(ByVal _Obj As Object, Optional ByVal _Return As Object = "") As String
        If _Obj Is Nothing OrElse IsDBNull(_Obj) OrElse _Obj.Equals("") OrElse _Obj.Equals("ZZZ") Then
            Return _Return
        Else
            Return _Obj
        End If
    End Function

    ''' <summary>
    ''' A GUID without hyphens is 32 upper-case hex characters. Substring(17, 15) ends exactly at
    ''' index 32, so the ID is the GUID's last 15 characters.
    ''' </summary>
    Public Function JS_NewID() As String
        Dim ID As String = Guid.NewGuid.ToString.ToUpper
        ID = Replace(ID, "-", "")
        Return ID.Substring(17, 15).ToUpper
    End Function

    ''' <summary>
    ''' Returns all 32 hex characters of a new GUID, upper case, without hyphens.
    ''' </summary>
    Public Function JS_KeyID() As String
        Dim ID As String = Guid.NewGuid.ToString.ToUpper
        ID = Replace(ID, "-", "")
        Return ID
    End Function

    ''' <summary>
    ''' Math.Round on Decimal rounds midpoints to even. The small nudge for fewer than 5 digits
    ''' pushes exact halves upward. For example, 2.5 at 0 digits gives 2 unnudged but 3 as 2.50001.
    ''' </summary>
    Public Function JS_Round(ByVal _Number As Decimal, ByVal _Digit As Byte) As Decimal
        If _Digit < 5 Then
            _Number = _Number + 0.00001
        End If
        Return Math.Round(_Number, _Digit)
    End Function

    ''' <summary>
    ''' Maps a code to a composite format string with thousands separators, negatives in parentheses
    ''' and a third section for zero. For example, N2 formats 1234.5 as 1,234.50 and -1234.5 as
    ''' (1,234.50). An unknown code is returned as it stands.
    ''' </summary>
    Public Function JS_FormatStr(ByVal _CodeID As String) As String
        ' Because of Option Compare Text, lower-case codes such as "q" or "n2" match here too.
        Select Case _CodeID
            Case "Q" 'So luong
                Return "{0:#,##0;(#,##0);""}"
            Case "U" 'Don gia
                Return "{0:#,##0.00;(#,##0.00);""}"
            Case "B" 'So dong bao bi
                Return "{0:#,##0;(#,##0);""}"
            Case "O", "F" 'Dinh luong
                Return "{0:#,##0.00;(#,##0.00);""}"
            Case "R" 'Tien
                Return "{0:#,##0.00;(#,##0.00);""}"

            Case "N0" 'So: 0
                Return "{0:#,##0;(#,##0);""}"
            Case "N1" 'So: 1
                Return "{0:#,##0.0;(#,##0.0);""}"
            Case "N2" 'So: 2
                Return "{0:#,##0.00;(#,##0.00);""}"
            Case "N3" 'So: 3
                Return "{0:#,##0.000;(#,##0.000);""}"
            Case "N4" 'So: 4
                Return "{0:#,##0.0000;(#,##0.0000);""}"
            Case "N5" 'So: 5
                Return "{0:#,##0.00000;(#,##0.00000);""}"
            Case "N6" 'So: 6
                Return "{0:#,##0.000000;(#,##0.000000);""}"

            Case Else
                Return _CodeID
        End Select
    End Function

    ''' <summary>
    ''' Left-pads with zeros to _Char characters. For example, 7 with 3 gives "007", while a number
    ''' already that long or longer is returned unchanged.
    ''' </summary>
    Public Function JS_Num2Text(ByVal _Number As Integer, ByVal _Char As Byte) As String
        If _Number.ToString.Length < _Char Then
            Dim R As String = StrDup(_Char - _Number.ToString.Length, "0")
            Return R & _Number.ToString
        Else
            Return _Number.ToString
        End If
    End Function

    ''' <summary>
    ''' Builds a single-quoted year-month-day literal for SQL text. Month and day are not
    ''' zero-padded, so a single-digit month stays one digit.
    ''' </summary>
    Public Function JS_DateStr(ByVal _Date As Date) As String
        If IsDate(_Date) Then
            Dim R As String = _Date.Year.ToString()
            R &= "-" & _Date.Month.ToString
            R &= "-" & _Date.Day.ToString
            R = "'" & R & "'"
            Return R
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' iWeekOff 0 adds calendar days, 1 skips Sundays and 2 skips Saturdays and Sundays. Weekday 1
    ''' is Sunday and 7 is Saturday under the default first day of week.
    ''' </summary>
    Public Function JS_DateAdd(ByVal _Date As Date, ByVal iDay As Integer, ByVal iWeekOff As Byte) As Object
        Dim A As Date
        Dim B As Integer
        ' Any value above 2 is clamped to 2, so it behaves as the skip-both-weekend-days mode.
        If iWeekOff >= 2 Then iWeekOff = 2
        Select Case iWeekOff
            Case 1
                'khong tinh chu nhat------------------------
                If DatePart(DateInterval.Weekday, _Date) = 1 Then
                    A = DateAdd(DateInterval.Day, 1, _Date)
                Else
                    A = _Date
                End If
                ' Each step adds one day and jumps over a skipped day, so only working days are
                ' counted. In mode 2, a Friday plus 1 lands on Saturday and jumps 2 to Monday. A
                ' zero or negative iDay runs no steps here.
                For B = 1 To iDay
                    A = DateAdd(DateInterval.Day, 1, A)
                    If DatePart(DateInterval.Weekday, A) = 1 Then
                        A = DateAdd(DateInterval.Day, 1, A)
                    End If
                Next

            Case 2
                'khong tinh thu bay chu nhat-----------------------------
                If DatePart(DateInterval.Weekday, _Date) = 7 Then
                    A = DateAdd(DateInterval.Day, 2, _Date)
                ElseIf DatePart(DateInterval.Weekday, _Date) = 1 Then
                    A = DateAdd(DateInterval.Day, 1, _Date)
                Else
                    A = _Date
                End If

                For B = 1 To iDay
                    A = DateAdd(DateInterval.Day, 1, A)
                    If DatePart(DateInterval.Weekday, A) = 7 Then
                        A = DateAdd(DateInterval.Day, 2, A)
                    ElseIf DatePart(DateInterval.Weekday, A) = 1 Then
                        A = DateAdd(DateInterval.Day, 1, A)
                    End If
                Next
            Case Else
                'tinh ca thu bay chu nhat--------------------------
                A = DateAdd(DateInterval.Day, iDay, _Date)
        End Select

        Return A
    End Function

    ''' <summary>
    ''' Returns the PeriodID whose Date1..Date2 range contains the date.
    ''' </summary>
    Public Function JS_GetPeriodID(ByVal _Date As Date) As String
        Dim DT As New DataTable

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT PeriodID FROM AD_tblPeriodList " & _
                        "WHERE (@Date BETWEEN Date1 AND Date2)"
            .SqlParaClear()
            .SqlParaAdd("@Date", _Date)
            DT = .ReturnDataTable()
        End With

        If DT.Rows.Count > 0 Then
            Return CStr(DT.Rows(0)("PeriodID"))
        Else
            ' With no matching period it falls back to year/month with a zero-padded month, for
            ' example month 3 gives "/03" after the year.
            Return _Date.Year.ToString & "/" & IIf(_Date.Month < 10, "0" & _Date.Month.ToString, _Date.Month.ToString)
        End If
    End Function

    ''' <summary>
    ''' Returns True and flags the control when a required value is missing. It sets the error text
    ''' (the Vietnamese default when no message is given), puts the icon on the left and moves focus
    ''' to the control. When a value is present it clears the error and returns False. Control types
    ''' not listed return False without touching the error provider.
    ''' </summary>
    Public Function JS_ErrorValidate(ByRef Ctrl As Object, Optional ByVal _Msg As String = "") As Boolean
        Dim O As String = Nothing
        If TypeOf Ctrl Is JS_Combo Then
            Dim o1 As New JS_Combo
            If Ctrl.Text.Equals("") OrElse Ctrl.Text.Equals("ZZZ") Then
                O = "" 'để vào đây (NOT O Is Nothing) = true
            Else
                O = Ctrl.Text
            End If
        ElseIf TypeOf Ctrl Is JS_CalcEdit Then
            ' A calculator edit with value 0 counts as empty.
            O = IIf(Ctrl.value <> 0, Ctrl.value.ToString, "")
        ElseIf TypeOf Ctrl Is JS_TextBox OrElse TypeOf Ctrl Is TextBox OrElse TypeOf Ctrl Is DevExpress.XtraEditors.MemoEdit OrElse
            TypeOf Ctrl Is DevExpress.XtraEditors.ButtonEdit Then
            O = Ctrl.Text
        ElseIf TypeOf Ctrl Is JS_DateEdit Then
            O = IIf(IsDate(Ctrl.Text), Ctrl.Text, "")
        Else
            Return False
        End If
        ' In VB, comparing a string to Nothing with = is True for "" as well as Nothing. Blank
        ' text, "ZZZ" in a combo and an invalid date all land here.
        If O = Nothing Then
            If _Msg = "" Then
                JS_Common.JS_ErrorPro.SetError(Ctrl, "Dữ liệu này bắt buộc nhập.")
            Else
                JS_Common.JS_ErrorPro.SetError(Ctrl, _Msg)
            End If
            JS_Common.JS_ErrorPro.SetIconAlignment(Ctrl, Windows.Forms.ErrorIconAlignment.MiddleLeft)
            Ctrl.Focus()
            Return True
        Else
            JS_Common.JS_ErrorPro.SetError(Ctrl, "")
        End If
        Return False
    End Function

    ''' <summary>
    ''' Loads the grid list and the current user's grid column settings into the shared JS_Common
    ''' tables, resetting Js_Svr before each of the two queries.
    ''' </summary>
    Public Sub JS_GridInfoLoad()
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = "SELECT * FROM AD_tblGrid"
            .SqlParaClear()
            JS_Common.JS_cbGridList = .ReturnDataTable
        End With

        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.StoredProcedure
            .SqlText = "AD_spGridDetail_Load"
            .SqlParaClear()
            .SqlParaAdd("@UserID", JS_Common.JS_LoginID)
            JS_Common.JS_cbGridCol = .ReturnDataTable
        End With
    End Sub

    ''' <summary>
    ''' Searches the open forms by Name with case-sensitive String.Equals. The first match is
    ''' brought to the front and focused, and True is returned.
    ''' </summary>
    Public Function JS_IsOpenedForm(ByVal _Name As String) As Boolean
        For Each _Form In Application.OpenForms
            If _Form.Name.Equals(_Name) Then
                _Form.Activate()
                _Form.Focus()
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Works like the single-argument overload, but first copies the five ParaFR menu settings into
    ''' a matching JS_Form, so a reused form picks up the new menu parameters.
    ''' </summary>
    Public Function JS_IsOpenedForm(ByVal _Name As String, ByVal _Allow As JS_MenuAllow) As Boolean
        For Each _Form In Application.OpenForms
            If _Form.Name.Equals(_Name) Then
                If TypeOf _Form Is JS_Form AndAlso _Allow IsNot Nothing Then
                    _Form.MenuAllow.ParaFR.OptionText = _Allow.ParaFR.OptionText
                    _Form.MenuAllow.ParaFR.MRowID = _Allow.ParaFR.MRowID
                    _Form.MenuAllow.ParaFR.EntryID = _Allow.ParaFR.EntryID
                    _Form.MenuAllow.ParaFR.iReport = _Allow.ParaFR.iReport
                    _Form.MenuAllow.ParaFR.iFilter = _Allow.ParaFR.iFilter
                End If
                _Form.Activate()
                _Form.Focus()
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns the first open JS_Form with the name. A form of another type with the same name is
    ''' skipped and the search continues.
    ''' </summary>
    Public Function JS_GetOpenedForm(ByVal _Name As String) As JS_Form
        For Each _Form In Application.OpenForms
            If _Form.Name.Equals(_Name) Then
                If TypeOf _Form Is JS_Form Then
                    Return _Form
                End If
            End If
        Next
        Return Nothing
    End Function
End Module
