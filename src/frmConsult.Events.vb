' Runs the consultation form's events: printing the report page by page, opening code search and
' registration dialogs, and loading consultation records from the list, history grid or patient
' search. Search and registration classes are created at run time by DllReflection from
' cspSeek.dll and cspKicho.dll, and their methods are called late-bound. List and history clicks
' read a record by its Auto value into the shared conR, and the patient search builds a new conR
' from the database. Each then passes conR to ConsultDisplay, and the list click and patient
' search also pass it to historyList.
Imports DevExpress
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors.Controls
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports cspModCommon
Imports cspDrawPrint
Imports cspModComSpread
Imports cspRefInterface

Partial Public Class frmConsult
    Inherits DevComponents.DotNetBar.OfficeForm

#Region " 인쇄하기 관련 "
    ''' <summary>
    ''' Draws one page per call. PrintData.nPage is raised on every call and picks which slice of
    ''' the Request and rConsult line buffers this page shows, so its value before the first page
    ''' sets where printing starts.
    ''' </summary>
    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim prt As New clsDrawPrint
        Dim loopF As Integer
        Dim loopT As Integer

        prt.Set_Position(e, 100, 150, 0, 0)
        ' Raised before any drawing, so the first page has nPage = 1 and the slice formulas below
        ' begin at index 0.
        PrintData.nPage += 1

        prt.Font("굴림", 20, FontStyle.Bold, GraphicsUnit.Point, 1)

        prt.myCelText_ForVB("Consultation Report", 7, 13, 3, 95, "C", 0, 0)

        prt.Font("굴림", 11, FontStyle.Regular, GraphicsUnit.Point, 1)
        prt.myDrawBox(3, 13, 95, 13)

        ' Labels are drawn here and the matching values further down in the same bands (13–16,
        ' 16–19, 19–22), with the label's span ending where the value's span begins.
        prt.myCelText_ForVB("수진자명 ː ", 13, 16, 3, 15, "L", 0, 0)
        prt.myCelText_ForVB("차트번호 ː ", 13, 16, 25, 40, "L", 0, 0)
        prt.myCelText_ForVB("성/나이 ː ", 13, 16, 48, 60, "L", 0, 0)
        prt.myCelText_ForVB("병실 ː ", 13, 16, 65, 75, "L", 0, 0)

        prt.myCelText_ForVB("의뢰일자 ː ", 16, 19, 3, 15, "L", 0, 0)
        prt.myCelText_ForVB("Consult To ː ", 16, 19, 25, 40, "L", 0, 0)
        prt.myCelText_ForVB("From ː ", 16, 19, 64, 74, "L", 0, 0)

        prt.myCelText_ForVB("의뢰시간 ː ", 19, 22, 3, 15, "L", 0, 0)
        prt.myCelText_ForVB("답변시간 ː ", 19, 22, 25, 37, "L", 0, 0)
        prt.myCelText_ForVB("소요시간 ː ", 19, 22, 48, 60, "L", 0, 0)

        prt.myDrawBox(3, 22, 95, 22)
        prt.Font("굴림", 12, FontStyle.Bold, GraphicsUnit.Point, 1)

        prt.myCelText_ForVB("Reason for request ː ", 24, 24, 3, 25, "L", 0, 0)
        ' The reason beside "Reason for request" is the From message and the text beside
        ' "Consultation" is the To message, matching the From and Consult To header fields below.
        prt.myCelText_ForVB(Trim(PrintData.fromJinchalMessage), 24, 24, 28, 38, "L", 0, 0)
        prt.myDrawPic(PrintData.ReqDocSignImage, 50, 23, 60, 29)
        prt.myCelText_ForVB("Consultation ː ", 59, 59, 3, 20, "L", 0, 0)
        prt.myCelText_ForVB(Trim(PrintData.toJinchalMessage), 59, 59, 23, 33, "L", 0, 0)
        prt.myDrawPic(PrintData.ConDocSignImage, 50, 57, 60, 62)

        prt.myDrawBox(3, 145, 95, 145)
        ' The footer centres WKSREC(1).Myung1 and Myung2 across the full width below the rule at
        ' 145.
        prt.myCelText_ForVB(Trim(WKSREC(1).Myung1 & " " & WKSREC(1).Myung2), 145, 148, 3, 95, "C", 0, 0)

        prt.Font("굴림", 12, FontStyle.Bold, GraphicsUnit.Point, 1)

        ' Font calls affect all text drawn after them, so only the patient name is bold 12 and the
        ' other values are switched back to regular 11.
        prt.myCelText_ForVB(lblSuname.Text, 13, 16, 13, 25, "L", 0, 0)

        prt.Font("굴림", 11, FontStyle.Regular, GraphicsUnit.Point, 1)
        prt.myCelText_ForVB(lblChart.Text, 13, 16, 36, 46, "L", 0, 0)
        prt.myCelText_ForVB(lblSexAge.Text, 13, 16, 58, 72, "L", 0, 0)
        prt.myCelText_ForVB(lblBsCode.Text, 13, 16, 72, 92, "L", 0, 0)
        prt.myCelText_ForVB(StartDateInput.Text, 16, 19, 13, 25, "L", 0, 0)
        prt.myCelText_ForVB(Trim(PrintData.toJinchalMessage), 16, 19, 38, 61, "L", 0, 0)
        prt.myCelText_ForVB(Trim(PrintData.fromJinchalMessage), 16, 19, 72, 95, "L", 0, 0)
        prt.myCelText_ForVB(dtpSTime.Text, 19, 22, 13, 24, "L", 0, 0)
        prt.myCelText_ForVB(dtpETime.Text, 19, 22, 36, 49, "L", 0, 0)
        ' Elapsed time is printed only once an end time exists. The start stamp is the date with
        ' dashes removed plus HHmmss, so "yyyy-MM-dd" gives 8 + 6 = 14 characters.
        ' ConsultDateLabel.Text is used as it is, so it must already be in the compact form for
        ' the two stamps to line up.
        If dtpETime.Text <> "" Then
            Dim sTime As String = Replace(StartDateInput.Text, "-", "") & dtpSTime.Value.ToString("HHmmss")
            Dim eTime As String = ConsultDateLabel.Text & dtpETime.Value.ToString("HHmmss")
            Dim hm As String = GetTimeBySpecificDateTime(sTime, eTime, "HM")
            prt.myCelText_ForVB(hm, 19, 22, 59, 77, "L", 0, 0)
        End If
        If chkEmergency.Checked = True Then
            prt.myCelText_ForVB("(응급)", 19, 22, 78, 90, "L", 0, 0)
        End If

        ' The page number is printed only for reports longer than one page.
        If PrintData.Maesu > 1 Then
            prt.myCelText_ForVB("# Page ː" & PrintData.nPage, 10, 13, 75, 95, "R", 0, 0)
        End If

        loopF = 25

        ' Each page prints 11 request lines, 3 units high, from band 25. The last line fills
        ' 55–58, just above the consultation block. Page 2, for example, prints Request(11)
        ' through Request(21).
        For j As Integer = 0 To 10
            loopT = (PrintData.nPage - 1) * 11 + j
            prt.myCelText_ForVB(Request(loopT), loopF, loopF + 3, 7, 95, "L", 0, 0)
            loopF += 3
        Next

        loopF = 60

        ' Each page prints 28 consultation lines from band 60, ending at 60 + 28 × 3 = 144, just
        ' above the footer rule at 145. Page 3, for example, prints rConsult(56) through
        ' rConsult(83).
        For j As Integer = 0 To 27
            loopT = (PrintData.nPage - 1) * 28 + j
            prt.myCelText_ForVB(rConsult(loopT), loopF, loopF + 3, 7, 95, "L", 0, 0)
            loopF += 3
        Next

        ' Printing stops once the page counter reaches Maesu. Until then, the print engine calls
        ' this method again for the next slice.
        If PrintData.Maesu <= PrintData.nPage Then
            e.HasMorePages = False
        Else
            e.HasMorePages = True
        End If

    End Sub
#End Region

    Private Sub cmdList_Click(sender As System.Object, e As System.EventArgs) Handles cmdList.Click
    End Sub

    Private Sub btn_Exit_Click(sender As System.Object, e As System.EventArgs) Handles cmdExit.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Keyword "8" is passed to Sosearch for request codes. seekStr is passed to the late-bound
    ''' call as a variable, and the next line reads it back for a result. The first two characters
    ''' are dropped before soSeek receives it.
    ''' </summary>
    Private Sub btn_rCodeSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdRCodeSeek.Click
        Dim cls As Object
        Dim seekStr As String = ""
        Dim fKeyword As String = ""
        Dim fpath As String = ""

        fKeyword = "8"
        fpath = "cspSeek.dll"
        cls = DllReflection(fpath, "clsSeek")
        cls.Sosearch(WSREC, myCon, fKeyword, seekStr)
        If Trim(seekStr) <> "" Then soSeek(fKeyword, Mid(Trim(seekStr), 3))

    End Sub

    ''' <summary>
    ''' Registers the current request text, with right-hand spaces trimmed, through clsKicho.Soapp.
    ''' Request codes use keyword 7 here, while the request search above passes "8".
    ''' </summary>
    Private Sub btn_rCodeRegister_Click(sender As System.Object, e As System.EventArgs) Handles cmdRCodeAdd.Click
        Dim cls As Object
        Dim seekOriStr As String = ""
        Dim fKeyword As Integer
        Dim fpath As String = ""

        seekOriStr = RTrim(txtRequest.Text)
        fKeyword = 7
        fpath = "cspKicho.dll"
        cls = DllReflection(fpath, "clsKicho")
        cls.Soapp(WSREC, myCon, seekOriStr, fKeyword)
    End Sub

    ''' <summary>
    ''' Same flow as the request search but with keyword "9", for consultation codes.
    ''' </summary>
    Private Sub btn_cCodeSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdCCodeSeek.Click
        Dim cls As Object
        Dim seekStr As String = ""
        Dim fKeyword As String = ""
        Dim fpath As String = ""

        fKeyword = "9"
        fpath = "cspSeek.dll"
        cls = DllReflection(fpath, "clsSeek")
        cls.Sosearch(WSREC, myCon, fKeyword, seekStr)
        If Trim(seekStr) <> "" Then soSeek(fKeyword, Mid(Trim(seekStr), 3))

    End Sub

    ''' <summary>
    ''' Registers the consultation text with keyword 8, the number the request search uses.
    ''' </summary>
    Private Sub btn_cCodeRegister_Click(sender As System.Object, e As System.EventArgs) Handles cmdCCodeAdd.Click
        Dim cls As Object
        Dim seekOriStr As String = ""
        Dim fKeyword As Integer
        Dim fpath As String = ""

        seekOriStr = RTrim(txtConsult.Text)
        fKeyword = 8
        fpath = "cspKicho.dll"
        cls = DllReflection(fpath, "clsKicho")
        cls.Soapp(WSREC, myCon, seekOriStr, fKeyword)
    End Sub



    ''' <summary>
    ''' Every tab change reloads the list.
    ''' </summary>
    Private Sub tabList_SelectedTabChanged(sender As System.Object, e As DevComponents.DotNetBar.SuperTabStripSelectedTabChangedEventArgs) Handles tabList.SelectedTabChanged
        listLoad()
    End Sub


    ''' <summary>
    ''' A header click on column 0 toggles all check boxes, using the header cell's Tag as the
    ''' state. An empty Tag or "C" checks all rows and stores "U", and "U" unchecks them and stores
    ''' "C". Every header click, column 0 included, then sorts the grid.
    ''' </summary>
    Private Sub sprList_CellClick(sender As System.Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprList.CellClick
        Dim tAuto As Double = 0
        Dim Ymd As String = Format(dtpEndymd.Value, "yyyyMMdd")

        If e.ColumnHeader = True Then

            Select Case e.Column
                Case 0
                    If UCase(sprList.Sheets(0).ColumnHeader.Cells(0, 0).Tag) = "C" Or UCase(sprList.Sheets(0).ColumnHeader.Cells(0, 0).Tag & "") = "" Then
                        SpreadCheckChecked(True)
                        sprList.Sheets(0).ColumnHeader.Cells(0, 0).Tag = "U"
                    Else
                        SpreadCheckChecked(False)
                        sprList.Sheets(0).ColumnHeader.Cells(0, 0).Tag = "C"
                    End If
            End Select
            Call SpreadSort(sprList, e)

        Else
            If e.Button = MouseButtons.Left Then

                ' Column 0 is the check box column, so a left click there loads nothing. Other
                ' columns load the row's record, using the end date picker as the reference date.
                If e.Column <> 0 Then

                    Dim sp As FarPoint.Win.Spread.SheetView = sprList.Sheets(0)
                    tAuto = 0
                    ' A non-numeric Auto cell leaves tAuto at 0.
                    If IsNumeric(sp.Cells(e.Row, sp.Columns("Auto").Index).Value) = True Then tAuto = sp.Cells(e.Row, sp.Columns("Auto").Index).Value
                    sp = Nothing

                    If consultReadFromAuto(tAuto, conR, Ymd) = True Then

                        Call historyList(conR)
                        ConsultDisplay(conR)
                    End If

                End If

            ElseIf e.Button = MouseButtons.Right Then

                ' A right click on any body cell opens the context menu at the mouse position.
                ctmsSelect.Show(Cursor.Position)

            End If


        End If

    End Sub

    ''' <summary>
    ''' Writes the given value into column 0 of every row up to the last row holding data, so blank
    ''' trailing rows stay unchanged.
    ''' </summary>
    Private Sub SpreadCheckChecked(ByVal Chk As Boolean)
        Dim sp As FarPoint.Win.Spread.SheetView = sprList.Sheets(0)
        Dim iLast As Integer = sp.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
        For i As Integer = 0 To iLast
            sp.Cells(i, 0).Value = Chk
        Next
        sp = Nothing
    End Sub

    ''' <summary>
    ''' Unlike the list, a history click takes its reference date from the row's 종료일자 column with
    ''' dashes removed. It only redisplays the record and leaves the history grid as it is.
    ''' </summary>
    Private Sub sprHistory_CellClick(sender As System.Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprHistory.CellClick
        Dim tAuto As Double = 0
        Dim Ymd As String

        If e.ColumnHeader = True Then

            SpreadSort(sprHistory, e)

        Else

            Dim sp As FarPoint.Win.Spread.SheetView = sprHistory.Sheets(0)
            tAuto = 0
            If IsNumeric(sp.Cells(e.Row, sp.Columns("Auto").Index).Value) = True Then tAuto = sp.Cells(e.Row, sp.Columns("Auto").Index).Value
            Ymd = Replace(CellX(sp, e.Row, "종료일자").Value, "-", "")
            sp = Nothing

            If consultReadFromAuto(tAuto, conR, Ymd) = True Then

                ConsultDisplay(conR)
            End If

        End If

    End Sub

    ''' <summary>
    ''' On Enter, numeric input shorter than 9 characters is padded to 8 digits and searched in
    ''' column 1; for example, "123" becomes "00000123". Any other text is searched in column 3. The
    ''' box is cleared afterwards.
    ''' </summary>
    Private Sub txtSeek_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSeek.KeyDown
        Dim seekStr As String = ""
        Dim col As Integer = 0
        Select Case e.KeyCode
            Case Keys.Enter
                seekStr = Trim(txtSeek.Text)
                If IsNumeric(seekStr) = True And Len(seekStr) < 9 Then
                    seekStr = Format(myVal(seekStr), "00000000")
                    col = 1
                Else
                    col = 3
                End If
                SpreadSeek(sprList, col, seekStr)
                txtSeek.Text = ""
        End Select
    End Sub

    Private Sub chkHistoryAll_CheckValueChanged(sender As System.Object, e As System.EventArgs) Handles chkHistoryAll.CheckValueChanged
        ' History is rebuilt only when a record with a chart number is loaded.
        If Trim(conR.Chart) <> "" Then Call historyList(conR)
    End Sub

    Private Sub cmdSeek_Click(sender As System.Object, e As System.EventArgs) Handles cmdSeek.Click
        ibwonSeek()
    End Sub

    Private Sub ibwonSeek(Optional ByVal seekGubun As String = "수진자명")

        Dim seekStr As String = ""
        Dim cls As Object

        cls = DllReflection("cspSeek.dll", "clsSeek")
        cls.IbSearch(WSREC, WKSREC, myCon, "1", seekGubun, seekStr)

        ' The returned string is read as fixed fields: characters 1–8 chart, 9–10 yuhyung, 11–18
        ' admission date. Eymd is passed as the reference date.
        If Trim(seekStr) <> "" Then ibwonRead(Strings.Left(seekStr, 8), Mid(seekStr, 9, 2), Mid(seekStr, 11, 8), Eymd)

    End Sub

    ''' <summary>
    ''' Escapes the value for a quoted MySQL literal, and Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return MySqlHelper.EscapeString(If(value, ""))
    End Function

    ''' <summary>
    ''' Finds the admission whose ich period covers Ymd: it started on or before Ymd and has either
    ''' an empty end or an end on or after Ymd. Dates are compared as strings, so they must share
    ''' one fixed-width format. Rows are sorted newest start first, so row 0 is the latest match.
    ''' </summary>
    Private Sub ibwonRead(ByVal Chart As String, ByVal Yuhyung As String, ByVal Ibymd As String, ByVal Ymd As String)
        Dim Query As String = ""
        Dim dt As DataTable

        Query = " Select ch_saup, it_suname, it_sex, it_birthday, it_jinchal, it_bscode FROM it, ich "
        Query = Query & " WHERE it_auto = ch_itauto "
        Query = Query & " And it_chart = '" & SqlText(Chart) & "' "
        Query = Query & " AND it_ibymd = '" & SqlText(Ibymd) & "' "
        Query = Query & " AND ch_yuhyung = '" & SqlText(Yuhyung) & "' "
        Query = Query & " AND ch_startymd <= '" & SqlText(Ymd) & "' "
        Query = Query & " AND ( ch_endymd = '' OR ( ch_endymd <> '' AND ch_endymd >= '" & SqlText(Ymd) & "' )) "
        Query = Query & " ORDER BY ch_startymd DESC "

        dt = My_SELECT(myCon, Query, WSREC.DBDir)
        ' With no match the method returns before touching conR, so the record already on screen
        ' stays.
        If dt.Rows.Count < 1 Then
            dt = Nothing
            Exit Sub
        End If

        ' Builds a new, unsaved record: Auto 0, Weibgu "1", Gubun "9", Status and Dc "0". The To
        ' side copies the From yuhyung and jinchal as defaults, and all text fields start empty.
        conR.Initialize()
        With conR
            .Auto = 0
            .Saup = Trim(dt.Rows(0).Item("ch_saup") & "")
            .Weibgu = "1"
            .Chart = Chart
            .fromYuhyung = Yuhyung
            .toYuhyung = Yuhyung
            .Ibymd = Ibymd
            .Ymd = Ymd
            .fromJinchal = Trim(dt.Rows(0).Item("it_jinchal") & "")
            .toJinchal = .fromJinchal
            .Endymd = ""
            .Gubun = "9"
            .Suname = Trim(dt.Rows(0).Item("it_suname") & "")
            .Sex = Trim(dt.Rows(0).Item("it_sex") & "")
            ' Age is taken as the first three characters of AgeCalculate's result, converted with
            ' myVal.
            .Nai = myVal(Strings.Left(AgeCalculate(.Ymd, Trim(dt.Rows(0).Item("it_birthday") & "")), 3))
            .bsCode = Trim(dt.Rows(0).Item("it_bscode") & "")
            .Request = ""
            .Consult = ""
            .Etc1 = ""
            .Etc2 = ""
            .Etc3 = ""
            .Status = "0"
            .Dc = "0"
            .inDate = ""
            .upDate = ""
            .dcDate = ""
            .upUser = ""
            .dcUser = ""
            .inSign = ""
            .upSign = ""
            .dcSign = ""
            .inCert = ""
            .upCert = ""
            .dcCert = ""
            .Etc4 = ""
            .Etc5 = ""
            .Etc6 = ""
            .Etc7 = ""
            .Etc8 = ""
            .Etc9 = ""
            .Etc10 = ""
        End With
        dt = Nothing

        ' The record is shown first, and then its history list is loaded.
        Call ConsultDisplay(conR)

        Call historyList(conR)

    End Sub

    Private Sub cmdListPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdListPrint.Click
        ' 의뢰인쇄
        Call consultToPrint()
    End Sub

    Private Sub cmdListExcel_Click(sender As System.Object, e As System.EventArgs) Handles cmdListExcel.Click
        ' Excel로 내보내기
        Call consultToExcel()
    End Sub
End Class
