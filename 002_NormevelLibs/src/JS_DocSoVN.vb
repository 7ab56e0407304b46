' Spells a Decimal amount out in Vietnamese words, followed by a currency name and an optional
' two-digit fraction. ToWord drives the conversion. It first calls Analysis, which records the
' sign, splits the absolute value into an integer part and a rounded fraction, and cuts the
' integer digits into three-digit groups stored in Group. Each group is read from highest to
' lowest by ReadGroup, which builds words from ReadChar, ReadPosition and ReadUnit. ReadOrgl and
' ReadOdd then append the currency and the fraction. Analysis overwrites Number with its absolute
' value, so the properties keep that value after ToWord.
Option Compare Text

Public Class JS_DocSoVN
    Public Property Number As Decimal
    ''' <summary>
    ''' Compared case-insensitively under Option Compare Text. Besides naming the currency, it also
    ''' picks "xu" (VND only) or "cent" for the fraction.
    ''' </summary>
    Public Property OrglID As String = "VND"
    Public Property IsMinus As Boolean = False
    ''' <summary>
    ''' Number of three-digit groups in GroupEven, from 1 to 7, or 0 when the integer part has 22 or
    ''' more digits. Group is indexed 1..iGroup with the highest group last.
    ''' </summary>
    Private Property iGroup As Byte
    Private Property GroupEven As Decimal = Decimal.Zero
    Private Property GroupOdd As Decimal = Decimal.Zero
    Private Group() As String
    Public Function ToWord() As String
        Dim M As String = ""
        Analysis()
        ' Reads groups from the most significant down, so the scale words come out in spoken
        ' order.
        For I As Integer = iGroup To 1 Step -1
            M = M & ReadGroup(Group(I), I)
        Next
        M = IIf(IsMinus, "Âm ", "") & M
        M = M & ReadOrgl() & ReadOdd()

        ' Capitalises only the first character. Example: 1234567.5 gives "Một triệu hai trăm ba
        ' mươi bốn ngàn năm trăm sáu mươi bảy đồng. và năm mươi xu".
        Return M.Substring(0, 1).ToUpper & M.Substring(1, M.Length - 1)
    End Function
    Private Sub Analysis()
        If Me.Number < 0 Then
            IsMinus = True
            Number = -Number
        End If
        ' For zero both parts are cleared to 0, which reads as "Không đồng."
        If Me.Number > 0 Then
            If Me.Number = JS_Funs.JS_Round(Me.Number, 0) Then
                Me.GroupEven = Me.Number
                Me.GroupOdd = 0
            Else
                Me.GroupEven = Decimal.Truncate(Me.Number)
                ' The fraction keeps two decimals. If rounding pushes it to 1 or more, it is
                ' carried into the integer part and no fraction is read.
                Me.GroupOdd = JS_Funs.JS_Round(Me.Number - Me.GroupEven, 2)
                If Me.GroupOdd >= 1 Then
                    Me.GroupEven = Me.GroupEven + 1
                    Me.GroupOdd = 0
                End If
            End If
        Else
            Me.GroupEven = 0
            Me.GroupOdd = 0
        End If
        ' The "0" format yields bare digits, so the length is the digit count used to size the
        ' groups.
        Dim M As String = Me.GroupEven.ToString("0")
        Select Case M.Length
            Case < 4 : iGroup = 1
            Case < 7 : iGroup = 2
            Case < 10 : iGroup = 3
            Case < 13 : iGroup = 4
            Case < 16 : iGroup = 5
            Case < 19 : iGroup = 6
            Case < 22 : iGroup = 7
            Case Else : iGroup = 0
        End Select
        ReDim Group(iGroup)
        For I As Integer = iGroup To 1 Step -1
            If iGroup = 1 Then
                Group(I) = M
            ElseIf I = iGroup Then
                ' The leading group takes whatever is left after full triples. Example: "1234567"
                ' (iGroup 3) gives "1", then I=2 takes Substring(1, 3) = "234" and I=1 takes
                ' "567".
                Group(I) = M.Substring(0, M.Length - (I - 1) * 3)
            ElseIf I = 1 Then
                Group(I) = M.Substring(M.Length - 3, 3)
            Else
                Group(I) = M.Substring(M.Length - I * 3, 3)
            End If
        Next
    End Sub
    Private Function ReadOdd() As String
        Dim M As String = ""
        If GroupOdd = 0 Then M = "" : Return M
        ' Scales the two-decimal fraction to a whole number. Example: 0.05 gives "5", read "năm ",
        ' and 0.21 gives "21", read "hai mươi mốt ".
        Dim Temp As String = (GroupOdd * 100).ToString("0")
        Select Case CType(Temp, Int32)
            Case < 10 : M = ReadChar(CType(Temp, Int32))
            Case 10 : M = "mười "
            Case 11, 12, 13, 14, 16, 17, 18, 19 : M = "mười " & ReadChar(CType(Temp.Substring(1, 1), Byte))
            Case 15 : M = "mười lăm "
            Case 21, 31, 41, 51, 61, 71, 81, 91 : M = ReadChar(CType(Temp.Substring(0, 1), Byte)) & "mươi mốt "
            Case Else
                M = ReadChar(CType(Temp.Substring(0, 1), Byte)) & "mươi "
                ' Covers 20–99 outside the mốt cases: a units 5 reads "lăm", a units 0 adds
                ' nothing, and any other digit is read plainly.
                If Temp.EndsWith("5") Then
                    M = M & "lăm "
                ElseIf Not Temp.EndsWith("0") Then
                    M = M & ReadChar(CType(Temp.Substring(1, 1), Byte))
                End If
        End Select
        If OrglID = "VND" Then
            M = " và " & M & "xu"
        Else
            M = " và " & M & "cent"
        End If

        Return M
    End Function
    Private Function ReadGroup(ByVal _Group As String, _iGroup As Byte) As String
        Dim M As String
        ' A lower "000" group is silent and gets no scale word. A lower group such as "005" reads
        ' "lẻ năm" followed by its unit.
        If _Group.Equals("000") AndAlso _iGroup < iGroup Then
            M = ""
        ElseIf _Group.StartsWith("00") AndAlso _iGroup < iGroup Then
            M = "lẻ "
            M = M & ReadChar(CType(_Group, Integer))
        Else
            ' Only the leading group can be one or two digits long. Lower groups always have
            ' three, so "050" reads "không trăm năm mươi".
            Select Case _Group.Length
                Case 1 : M = ReadChar(CType(_Group, Integer))
                Case 2
                    If _Group.EndsWith("0") Then
                        If _Group.Substring(0, 1).Equals("1") Then
                            M = "mười "
                        Else
                            M = ReadChar(CType(_Group.Substring(0, 1), Integer)) & ReadPosition(1)
                        End If
                    Else
                        If _Group.EndsWith("11") Then
                            M = "mười một "
                        ElseIf _Group.EndsWith("1") Then
                            M = ReadChar(CType(_Group.Substring(0, 1), Integer)) & ReadPosition(1) & "mốt "
                        ElseIf _Group.EndsWith("15") Then
                            M = "mười lăm "
                        ElseIf _Group.EndsWith("5") Then
                            M = ReadChar(CType(_Group.Substring(0, 1), Integer)) & ReadPosition(1) & "lăm "
                        Else
                            If _Group.Substring(0, 1).Equals("1") Then
                                M = "mười "
                                M = M & ReadChar(CType(_Group.Substring(1, 1), Integer))
                            Else
                                M = ReadChar(CType(_Group.Substring(0, 1), Integer)) & ReadPosition(1)
                                M = M & ReadChar(CType(_Group.Substring(1, 1), Integer))
                            End If
                        End If
                    End If
                Case Else
                    If _Group.EndsWith("00") Then
                        M = ReadChar(CType(_Group.Substring(0, 1), Integer)) & ReadPosition(2)
                    ElseIf Not _Group.StartsWith("0") AndAlso Not _Group.EndsWith("0") AndAlso _Group.Substring(1, 1).Equals("0") Then
                        M = ReadChar(CType(_Group.Substring(0, 1), Integer)) & ReadPosition(2)
                        M = M & "lẻ "
                        M = M & ReadChar(CType(_Group.Substring(2, 1), Integer))
                    ElseIf _Group.EndsWith("15") Then
                        M = ReadChar(CType(_Group.Substring(0, 1), Integer)) & ReadPosition(2)
                        M = M & "mười lăm "
                    Else
                        If _Group.EndsWith("10") Then
                            M = ReadChar(CType(_Group.Substring(0, 1), Integer)) & ReadPosition(2)
                            M = M & "mười "
                        ElseIf _Group.Substring(1, 1).Equals("1") Then
                            M = ReadChar(CType(_Group.Substring(0, 1), Integer)) & ReadPosition(2)
                            M = M & "mười "
                            M = M & ReadChar(CType(_Group.Substring(2, 1), Integer))
                        ElseIf _Group.EndsWith("1") Then
                            M = ReadChar(CType(_Group.Substring(0, 1), Integer)) & ReadPosition(2)
                            M = M & ReadChar(CType(_Group.Substring(1, 1), Integer)) & ReadPosition(1)
                            M = M & "mốt "
                        ElseIf _Group.EndsWith("0") Then
                            M = ReadChar(CType(_Group.Substring(0, 1), Integer)) & ReadPosition(2)
                            M = M & ReadChar(CType(_Group.Substring(1, 1), Integer)) & ReadPosition(1)
                        ElseIf _Group.EndsWith("5") Then
                            M = ReadChar(CType(_Group.Substring(0, 1), Integer)) & ReadPosition(2)
                            M = M & ReadChar(CType(_Group.Substring(1, 1), Integer)) & ReadPosition(1)
                            M = M & "lăm "
                        Else
                            M = ReadChar(CType(_Group.Substring(0, 1), Integer)) & ReadPosition(2)
                            M = M & ReadChar(CType(_Group.Substring(1, 1), Integer)) & ReadPosition(1)
                            M = M & ReadChar(CType(_Group.Substring(2, 1), Integer))
                        End If
                    End If
            End Select
        End If
        ' An empty reading returns without a unit, which keeps a silent "000" group from adding
        ' "ngàn" or "triệu".
        If M.Equals("") Then
            Return M
        Else
            Return M & ReadUnit(_iGroup)
        End If
    End Function
    ''' <summary>
    ''' Digits outside 0–9 read as an empty string.
    ''' </summary>
    Private Function ReadChar(ByVal _NumChar As Byte) As String
        Select Case _NumChar
            Case 0 : Return "không "
            Case 1 : Return "một "
            Case 2 : Return "hai "
            Case 3 : Return "ba "
            Case 4 : Return "bốn "
            Case 5 : Return "năm "
            Case 6 : Return "sáu "
            Case 7 : Return "bảy "
            Case 8 : Return "tám "
            Case 9 : Return "chín "
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Maps a group index to its scale word; group 1 (units) and out-of-range indexes get none.
    ''' </summary>
    Private Function ReadUnit(ByVal _iGroup) As String
        Select Case _iGroup
            Case 2 : Return "ngàn "
            Case 3 : Return "triệu "
            Case 4 : Return "tỉ "
            Case 5 : Return "ngàn tỉ "
            Case 6 : Return "triệu tỉ "
            Case 7 : Return "tỉ tỉ "
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Position 2 is the hundreds digit and 1 the tens digit; any other position adds nothing.
    ''' </summary>
    Private Function ReadPosition(ByVal _Position As Byte)
        Select Case _Position
            Case 2 : Return "trăm "
            Case 1 : Return "mươi "
            Case Else : Return ""
        End Select
    End Function
    Private Function ReadOrgl() As String
        Select Case OrglID
            Case "USD" : Return "đô la Mỹ"
            Case "VND" : Return "đồng."
            Case "EUR" : Return "euro"
            ' Codes other than these three are appended as the raw OrglID text. Only "VND" ends
            ' with a period.
            Case Else : Return OrglID
        End Select
    End Function
End Class
