Option Compare Text
Imports FastReport
Imports FastReport.Bars
Imports FastReport.Utils
Imports Normevel.Svr

''' <summary>
''' Loads the report template that InfoFR points to, then fills it with layout settings, signatures,
''' company details, parameters and SQL data before preparing it. The prepared report is then either
''' shown in Preview or exported to PDF. Every step works on the ReportFR property, so Print and
''' ExpPdf put a new Report there before calling PrepareFR.
''' </summary>
Public Class FR_clsReportPrint
    ''' <summary>
    ''' Print attaches this control to each new report and then sets OutlineVisible on it, so it
    ''' must be assigned before Print is called.
    ''' </summary>
    Public Property Preview As FastReport.Preview.PreviewControl
    ''' <summary>
    ''' Holds the report currently in use. Print keeps its new report here only on success. ExpPdf
    ''' always restores the report that was here before the call.
    ''' </summary>
    Private Property ReportFR As Report
    Public Property ParaFR As JS_ParaFR
    Public Property InfoFR As FR_spReportList
    Private Property Sign As FR_clsFastReportSign
    ''' <summary>
    ''' Holds the outcome of the last PrepareFR call. It is reset to False at the start of each
    ''' call, so any early exit or exception leaves it False.
    ''' </summary>
    Private _Prepared As Boolean
    ''' <summary>
    ''' Creates both helper objects at once, so callers can set ParaFR values and call ReportList
    ''' without null checks.
    ''' </summary>
    Public Sub New()
        ParaFR = New JS_ParaFR()
        InfoFR = New FR_spReportList()
    End Sub
    ''' <summary>
    ''' Copies the report ID chosen in ParaFR into InfoFR, then has InfoFR load its list for that
    ''' ID.
    ''' </summary>
    Public Sub ReportList()
        With InfoFR
            .ReportID = ParaFR.ReportID
            .ListLoad()
        End With
    End Sub
    ''' <summary>
    ''' Returns False if InfoFR.ListFile fails or the new report cannot be prepared. In both cases
    ''' the previously shown report stays in place.
    ''' </summary>
    Public Function Print() As Boolean
        Dim _Flag As Boolean = InfoFR.ListFile()
        If _Flag = False Then Return _Flag
        Dim _Prev As Report = ReportFR
        ReportFR = New Report
        ReportFR.Preview = Preview
        PrepareFR()
        ' Discards the failed report and puts the previous one back, so the preview keeps showing
        ' a report that has not been disposed.
        If Not _Prepared Then ReportFR.Dispose() : ReportFR = _Prev : Return False
        ReportFR.ShowPrepared()
        ' The old report is disposed only after ShowPrepared has moved the preview to the new one.
        If _Prev IsNot Nothing Then _Prev.Dispose()
        Preview.OutlineVisible = False
        Return _Flag
    End Function
    ''' <summary>
    ''' Returns the full path of the written PDF, or "" on failure. ExpPdf does not call ListFile,
    ''' so it uses whatever InfoFR already holds.
    ''' </summary>
    Public Function ExpPdf(Optional ByVal _FileName As String = "") As String
        Dim _Prev As Report = ReportFR
        ReportFR = New Report
        PrepareFR()

        ' The default name is built after PrepareFR because ReportFR.Name comes from SetName. For
        ' example, a Name of "Sales.frx" gives DirectoryPath\Temp\Sales-yyMMdd.pdf, filled in with
        ' today's date.
        If _FileName.Equals("") Then
            _FileName = My.Application.Info.DirectoryPath + "\Temp\" + Replace(ReportFR.Name, ".frx", "", 1, -1, CompareMethod.Text)
            _FileName = _FileName + "-" + Today.ToString("yyMMdd")
            _FileName = _FileName + ".pdf"
        Else
            ' EndsWith here is a case-sensitive string method and is not affected by Option
            ' Compare Text. So "Sales.PDF" becomes "Sales.PDF.pdf". A caller's name is always
            ' placed under the Temp folder.
            If Not _FileName.EndsWith(".pdf") Then _FileName = _FileName + ".pdf"
            _FileName = My.Application.Info.DirectoryPath + "\Temp\" + _FileName
        End If

        Dim out As New FastReport.Export.Pdf.PDFExport
        Try
            ' This Return still runs the Finally block, so the unprepared report is disposed and
            ' the previous one is restored.
            If Not _Prepared Then Return ""
            ReportFR.Export(out, _FileName)
        Catch ex As Exception
            ' Any export error is turned into an empty result instead of being thrown.
            _FileName = ""
        Finally
            ' ExpPdf never keeps its own report, so a preview opened earlier by Print remains
            ' current.
            ReportFR.Dispose()
            ReportFR = _Prev
        End Try
        Return _FileName
    End Function
    ''' <summary>
    ''' Loading must come first because every later step looks up objects in the loaded template.
    ''' Data is registered last, just before Prepare builds the pages.
    ''' </summary>
    Private Sub PrepareFR()
        _Prepared = False
        ' A report that is already running is left alone and counts as not prepared.
        If ReportFR.IsRunning = True Then Exit Sub
        Try
            With ReportFR
                .Load(InfoFR.RptFile)
                .SetName(InfoFR.RptRow("FileName"))
                ' Connections(0) requires at least one connection in the template. Without one,
                ' the indexer throws and the error goes to the message box below. The cleared
                ' connection string is then saved back into RptFile, which changes the file on
                ' disk on every preparation.
                .Dictionary.Connections(0).ConnectionString = ""
                .Save(InfoFR.RptFile)
            End With
            Call SetAllObject()
            Call SetSign()
            Call SetCompany()
            Call SetPara()
            Call RegisterData()
            _Prepared = ReportFR.Prepare()

        Catch ex As Exception
            ' The error is shown and not rethrown, so callers only ever see _Prepared as False.
            JS_MsgBox(ex.Message, MsgBoxStyle.OkOnly, JS_MsgImage.Warning, JS_MsgButton.OKOnly)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Each row of InfoFR.SqlData supplies a DataID and an SQLQuery. An empty table registers
    ''' nothing.
    ''' </summary>
    Private Sub RegisterData()
        If InfoFR.SqlData.Rows.Count > 0 Then
            For Each row As DataRow In InfoFR.SqlData.Rows
                With ReportFR
                    .Dictionary.Connections(0).ConnectionString = ""
                    ' Rows whose DataID is not a data source alias in the template are skipped, so
                    ' their queries never run.
                    If .Dictionary.FindByAlias(row("DataID")) Is Nothing Then Continue For
                    Dim tbl1 As New DataTable
                    With JS_Common.Js_Svr
                        .SqlCmdType = CommandType.Text
                        .SqlText = SetSQLText(row("SQLQuery"))
                        ' Parameters are cleared because SetSQLText writes the values straight
                        ' into the query text.
                        .SqlParaClear()
                        tbl1 = .ReturnDataTable()
                    End With
                    ' The fetched table is registered under the same alias, and the template's
                    ' data source then reads from it.
                    .RegisterData(tbl1, row("DataID"))
                End With
            Next
        End If
    End Sub
    Private Function SetSQLText(ByVal _SQL As String) As String
        _SQL = Replace(_SQL, "@OutputName", JS_OutputName, 1, -1, CompareMethod.Text)
        _SQL = Replace(_SQL, "@Date1", ParaFR.Date1, 1, -1, CompareMethod.Text)
        _SQL = Replace(_SQL, "@Date2", ParaFR.Date2, 1, -1, CompareMethod.Text)
        _SQL = Replace(_SQL, "@PeriodID1", ParaFR.PeriodID1, 1, -1, CompareMethod.Text)
        _SQL = Replace(_SQL, "@PeriodID2", ParaFR.PeriodID2, 1, -1, CompareMethod.Text)
        _SQL = Replace(_SQL, "@EntryID", ParaFR.EntryID, 1, -1, CompareMethod.Text)
        Return _SQL
    End Function
    Private Sub SetAllObject()
        If InfoFR.RptRow("Printer").Equals("") = False Then ReportFR.PrintSettings.Printer = InfoFR.RptRow("Printer")
        ' Paper size is applied only when both height and width are positive. It is set on every
        ' page and on the print-on-sheet size, and the paper source is reset to 0.
        If InfoFR.RptRow("PaperSizeH") > 0 AndAlso InfoFR.RptRow("PaperSizeW") > 0 Then
            For Each pg As ReportPage In ReportFR.Pages
                pg.PaperHeight = InfoFR.RptRow("PaperSizeH")
                pg.PaperWidth = InfoFR.RptRow("PaperSizeW")
            Next
            ReportFR.PrintSettings.PrintOnSheetHeight = InfoFR.RptRow("PaperSizeH")
            ReportFR.PrintSettings.PrintOnSheetWidth = InfoFR.RptRow("PaperSizeW")
            ReportFR.PrintSettings.PaperSource = 0
        End If
        ' This runs after the size block, so a positive PaperSource overrides the 0 set there.
        If InfoFR.RptRow("PaperSource") > 0 Then ReportFR.PrintSettings.PaperSource = InfoFR.RptRow("PaperSource")
        Dim _Flag As Boolean
        For Each ctr In ReportFR.AllObjects
            SetFormat(ctr)
            _Flag = False
        Next
    End Sub
    ''' <summary>
    ''' ctr is typed as Object, so every member below is resolved at run time. BaseName uses
    ''' ordinal, case-sensitive Equals.
    ''' </summary>
    Private Sub SetFormat(ByVal ctr As Object)
        ' The double negative reduces to: BaseName is Line, Cell or Text.
        If Not (ctr.BaseName.Equals("Line") = False AndAlso ctr.BaseName.Equals("Cell") = False) _
             OrElse ctr.BaseName.Equals("Text") = True Then ctr.Border.Color = Color.SteelBlue
        If ctr.BaseName.Equals("Text") = True OrElse ctr.BaseName.Equals("Cell") = True Then
            If ctr.AutoShrink = AutoShrinkMode.FontSize Then
                ' A minimum size of 0 is raised to 4, and only for objects that shrink by font
                ' size.
                If ctr.AutoShrinkMinSize = 0 Then ctr.AutoShrinkMinSize = 4
            End If
            Dim _Flag As Boolean = False
            ' Only text that is exactly "[PrintDate2]" gets the login prefix. FastReport still
            ' fills in the expression from the PrintDate2 parameter that SetPara sets.
            If ctr.Text.Equals("[PrintDate2]") = True Then
                ctr.Text = JS_LoginID + " - " + "[PrintDate2]"
            End If
            ' UseLocale is turned off so the DecimalDigits set below takes effect.
            If ctr.Format.Name.Equals("Number") = True Then
                ctr.Format.UseLocale = False
                If ctr.HideValue.ToString.ToLower.Equals("none") = False Then
                    ' HideValue acts as a digits code. Option Compare Text makes these cases
                    ' case-insensitive. Q, B, R and N0 give 0 digits, O, U and N2 give 2, N1 to N6
                    ' give their own number, and CZ uses ParaFR.iDecCZ. Any other value, including
                    ' "", leaves the digits unchanged.
                    Select Case ctr.HideValue
                        Case "Q"
                            ctr.Format.DecimalDigits = 0
                        Case "B"
                            ctr.Format.DecimalDigits = 0
                        Case "O"
                            ctr.Format.DecimalDigits = 2
                        Case "U"
                            ctr.Format.DecimalDigits = 2
                        Case "R"
                            ctr.Format.DecimalDigits = 0
                        Case "N0"
                            ctr.Format.DecimalDigits = 0
                        Case "N1"
                            ctr.Format.DecimalDigits = 1
                        Case "N2"
                            ctr.Format.DecimalDigits = 2
                        Case "N3"
                            ctr.Format.DecimalDigits = 3
                        Case "N4"
                            ctr.Format.DecimalDigits = 4
                        Case "N5"
                            ctr.Format.DecimalDigits = 5
                        Case "N6"
                            ctr.Format.DecimalDigits = 6
                        Case "CZ"
                            ctr.Format.DecimalDigits = ParaFR.iDecCZ
                        Case Else
                    End Select
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' s1 combines the date from JS_CurrentDate with the current clock time. s2 is the actual
    ''' current date and time. Both use the pattern dd/MM/yyyy HH:mm.
    ''' </summary>
    Private Sub SetPara()
        Dim s1 As String = Format(New DateTime(JS_CurrentDate.Year, JS_CurrentDate.Month, JS_CurrentDate.Day,
                                Now.Hour, Now.Minute, Now.Second), "dd/MM/yyyy HH:mm")
        Dim s2 As String = Format(Now, "dd/MM/yyyy HH:mm")
        ReportFR.SetParameterValue("Date1", ParaFR.Date1)
        ReportFR.SetParameterValue("Date2", ParaFR.Date2)
        ReportFR.SetParameterValue("Date3", ParaFR.Date3)
        ReportFR.SetParameterValue("PeriodID", ParaFR.PeriodID)
        ReportFR.SetParameterValue("PeriodID1", ParaFR.PeriodID1)
        ReportFR.SetParameterValue("PeriodID2", ParaFR.PeriodID2)
        ReportFR.SetParameterValue("BaseID", "VND")
        ReportFR.SetParameterValue("ReportName", ReportFR.Name)
        ReportFR.SetParameterValue("OptionText", ParaFR.OptionText)
        ReportFR.SetParameterValue("iReport", ParaFR.iReport)
        ReportFR.SetParameterValue("iFilter", ParaFR.iFilter)
        ReportFR.SetParameterValue("PrintDate1", s1)
        ReportFR.SetParameterValue("PrintDate2", s2)
        ' The branch group bands and the page footer are shown or hidden by ParaFR flags.
        ' Templates that lack these objects are left unchanged.
        Dim obj As GroupHeaderBand = ReportFR.FindObject("grhBranch")
        Dim obj1 As GroupFooterBand = ReportFR.FindObject("grfBranch")
        Dim foot As PageFooterBand = ReportFR.FindObject("PageFooter1")
        If obj IsNot Nothing Then obj.Visible = ParaFR.IsBranch
        If obj1 IsNot Nothing Then obj1.Visible = ParaFR.IsBranch
        If foot IsNot Nothing Then foot.Visible = ParaFR.IsFooterPrt
    End Sub
    ''' <summary>
    ''' Copies branch details from JS_Common.FR_Info into report parameters, then fills the two logo
    ''' pictures.
    ''' </summary>
    Private Sub SetCompany()
        With JS_Common.FR_Info
            ReportFR.SetParameterValue("BranchName", .BranchName)
            ReportFR.SetParameterValue("BranchAddr", .BranchAddr)
            ReportFR.SetParameterValue("BranchTel", .BranchTel)
            ReportFR.SetParameterValue("BranchFax", .BranchFax)
            ReportFR.SetParameterValue("BranchEmail", .BranchEmail)
            ReportFR.SetParameterValue("BranchTaxCode", .BranchTaxCode)
            ReportFR.SetParameterValue("BranchDirector", .BranchDirector)
            ReportFR.SetParameterValue("BranchTitle", .BranchTitle)
            ReportFR.SetParameterValue("BranchCreator", JS_Common.JS_LoginName)
            ReportFR.SetParameterValue("PrintLine1", .PrintLine1)
            ReportFR.SetParameterValue("PrintLine2", .PrintLine2)
            ReportFR.SetParameterValue("PrintLine3", .PrintLine3)
            Dim img1 As PictureObject = ReportFR.FindObject("picLogo1")
            Dim img2 As PictureObject = ReportFR.FindObject("picLogo2")
            If .LogoStream IsNot Nothing Then
                ' Image.FromStream reads from the stream's current position, so the stream is
                ' rewound before each of the two reads.
                .LogoStream.Position = 0
                If img1 IsNot Nothing Then img1.Image = Image.FromStream(JS_Common.FR_Info.LogoStream)
                .LogoStream.Position = 0
                If img2 IsNot Nothing Then img2.Image = Image.FromStream(JS_Common.FR_Info.LogoStream)
            Else
                ' With no logo stream, Logo.png is loaded from the application folder. If the file
                ' is missing, the error is caught by PrepareFR.
                If img1 IsNot Nothing Then img1.Image = Image.FromFile(My.Application.Info.DirectoryPath & "\Logo.png")
                If img2 IsNot Nothing Then img2.Image = Image.FromFile(My.Application.Info.DirectoryPath & "\Logo.png")
            End If
        End With
    End Sub
    ''' <summary>
    ''' Runs only when the loaded sign settings are custom. The title is replaced unless it is "",
    ''' or "NONE" in any case.
    ''' </summary>
    Private Sub SetSign()
        Sign = New FR_clsFastReportSign With {.MRowID = InfoFR.RptRow!MRowID}
        Sign.DataGet()
        If Sign.IsCustom = False Then Exit Sub
        Dim lab0 As TextObject = ReportFR.FindObject("txtReportTitle")
        If lab0 IsNot Nothing AndAlso Not {"NONE", ""}.Contains(Sign.ReportTitle.ToUpper) Then
            lab0.Text = Sign.ReportTitle
        End If
        ' Each of the five signer slots has three objects: title, caption and signer name. If the
        ' title object exists and the title is not NONE, the title and name are written. The
        ' caption gets the fixed caption text, or "" when the title is empty. If the title is
        ' NONE, all three objects keep their template text.
        Dim lab1 As TextObject = ReportFR.FindObject("txtSigner11")
        Dim lab2 As TextObject = ReportFR.FindObject("txtSigner12")
        Dim lab3 As TextObject = ReportFR.FindObject("txtSigner13")
        If lab1 IsNot Nothing AndAlso Sign.Title1.ToUpper.Equals("NONE") = False Then
            lab1.Text = Sign.Title1
            If lab2 IsNot Nothing Then
                If Sign.Title1.Equals("") Then lab2.Text = "" Else lab2.Text = "(Ký, họ tên)"
            End If
            If lab3 IsNot Nothing Then
                lab3.Text = Sign.Signer1
            End If
        ElseIf Sign.Title1.ToUpper.Equals("NONE") = False Then
            If lab1 IsNot Nothing Then lab1.Text = ""
            If lab2 IsNot Nothing Then lab2.Text = ""
            If lab3 IsNot Nothing Then lab3.Text = ""
        End If
        ' Same rule as the first slot, applied to Title2 and Signer2.
        Dim lab11 As TextObject = ReportFR.FindObject("txtSigner21")
        Dim lab12 As TextObject = ReportFR.FindObject("txtSigner22")
        Dim lab13 As TextObject = ReportFR.FindObject("txtSigner23")
        If lab11 IsNot Nothing AndAlso Sign.Title2.ToUpper.Equals("NONE") = False Then
            lab11.Text = Sign.Title2
            If lab12 IsNot Nothing Then
                If Sign.Title2.Equals("") Then lab12.Text = "" Else lab12.Text = "(Ký, họ tên)"
            End If
            If lab13 IsNot Nothing Then
                lab13.Text = Sign.Signer2
            End If
        ElseIf Sign.Title2.ToUpper.Equals("NONE") = False Then
            If lab11 IsNot Nothing Then lab11.Text = ""
            If lab12 IsNot Nothing Then lab12.Text = ""
            If lab13 IsNot Nothing Then lab13.Text = ""
        End If
        ' Same rule, applied to Title3 and Signer3.
        Dim lab21 As TextObject = ReportFR.FindObject("txtSigner31")
        Dim lab22 As TextObject = ReportFR.FindObject("txtSigner32")
        Dim lab23 As TextObject = ReportFR.FindObject("txtSigner33")
        If lab21 IsNot Nothing AndAlso Sign.Title3.ToUpper.Equals("NONE") = False Then
            lab21.Text = Sign.Title3
            If lab22 IsNot Nothing Then
                If Sign.Title3.Equals("") Then lab22.Text = "" Else lab22.Text = "(Ký, họ tên)"
            End If
            If lab23 IsNot Nothing Then
                lab23.Text = Sign.Signer3
            End If
        ElseIf Sign.Title3.ToUpper.Equals("NONE") = False Then
            If lab21 IsNot Nothing Then lab21.Text = ""
            If lab22 IsNot Nothing Then lab22.Text = ""
            If lab23 IsNot Nothing Then lab23.Text = ""
        End If
        ' Same rule, applied to Title4 and Signer4.
        Dim lab31 As TextObject = ReportFR.FindObject("txtSigner41")
        Dim lab32 As TextObject = ReportFR.FindObject("txtSigner42")
        Dim lab33 As TextObject = ReportFR.FindObject("txtSigner43")
        If lab31 IsNot Nothing AndAlso Sign.Title4.ToUpper.Equals("NONE") = False Then
            lab31.Text = Sign.Title4
            If lab32 IsNot Nothing Then
                If Sign.Title4.Equals("") Then lab32.Text = "" Else lab32.Text = "(Ký, họ tên)"
            End If
            If lab33 IsNot Nothing Then
                lab33.Text = Sign.Signer4
            End If
        ElseIf Sign.Title4.ToUpper.Equals("NONE") = False Then
            If lab31 IsNot Nothing Then lab31.Text = ""
            If lab32 IsNot Nothing Then lab32.Text = ""
            If lab33 IsNot Nothing Then lab33.Text = ""
        End If
        ' Same rule, applied to Title5 and Signer5.
        Dim lab41 As TextObject = ReportFR.FindObject("txtSigner51")
        Dim lab42 As TextObject = ReportFR.FindObject("txtSigner52")
        Dim lab43 As TextObject = ReportFR.FindObject("txtSigner53")
        If lab41 IsNot Nothing AndAlso Sign.Title5.ToUpper.Equals("NONE") = False Then
            lab41.Text = Sign.Title5
            If lab42 IsNot Nothing Then
                If Sign.Title5.Equals("") Then lab42.Text = "" Else lab42.Text = "(Ký, họ tên)"
            End If
            If lab43 IsNot Nothing Then
                lab43.Text = Sign.Signer5
            End If
        ElseIf Sign.Title5.ToUpper.Equals("NONE") = False Then
            If lab41 IsNot Nothing Then lab41.Text = ""
            If lab42 IsNot Nothing Then lab42.Text = ""
            If lab43 IsNot Nothing Then lab43.Text = ""
        End If
    End Sub
End Class
