' The consult list and what hangs on it (../shared/NOTES.md jobs 2, 3, 14-17), through the program's own code.
Public Class ListTests
    Public Sub New()
        ' xUnit makes a new instance of the class for each Fact, so this reset runs before every
        ' test and rows added by one test never reach the next.
        TestDb.Reset()
    End Sub

    ' A consult row as the program stores it (ibymd 20261201, type 04, saup 01).
    Private Sub Add(Chart As String, Name As String, Ymd As String, Request As String, Optional Endymd As String = "99991231",
                    Optional FromJ As String = "01", Optional ToJ As String = "03", Optional Gubun As String = "9",
                    Optional CEnd As String = "0", Optional Dc As String = "0", Optional Status As String = "0", Optional Consult As String = "")
        ' Values are pasted straight into the SQL text, so a quote in any argument would break the
        ' statement; con_toyuhyung is "05" only when Gubun is "1", otherwise both types stay "04".
        Run($"INSERT INTO consult (con_saup,con_weibgu,con_chart,con_suname,con_ibymd,con_fromyuhyung,con_toyuhyung,con_fromjinchal,con_tojinchal,con_ymd,con_endymd,con_gubun,con_end,con_dc,con_status,con_request,con_consult)
             VALUES ('01','I','{Chart}','{Name}','20261201','04','{If(Gubun = "1", "05", "04")}','{FromJ}','{ToJ}','{Ymd}','{Endymd}','{Gubun}','{CEnd}','{Dc}','{Status}','{Request}','{Consult}')")
    End Sub

    ' The list's requests (Reason column) in row order.
    Private Function Reasons(spr As FarPoint.Win.Spread.FpSpread) As String
        Dim sh = spr.Sheets(0)
        ' String.Join turns a null Reason cell into an empty item, and an empty sheet gives "".
        Return String.Join(",", Enumerable.Range(0, sh.RowCount).Select(Function(r) Cell(sh, r, "Reason")))
    End Function

    ' A cell's value by its column's tag.
    Private Function Cell(sh As FarPoint.Win.Spread.SheetView, Row As Integer, Tag As String) As Object
        Return sh.Cells(Row, sh.Columns(Tag).Index).Value
    End Function

    ' The check column of the list: "1" checked, "0" not, one character a row.
    Private Function Checks(frm As frmConsult) As String
        Dim sh = frm.sprList.Sheets(0)
        ' A cell whose value is Nothing counts as unchecked through the If(..., False) fallback
        ' ahead of CBool.
        Return String.Concat(Enumerable.Range(0, sh.RowCount).Select(Function(r) If(CBool(If(sh.Cells(r, 0).Value, False)), "1", "0")))
    End Function

    ' What the control does on a user's click or key (its protected handler).
    Private Sub Raise(c As Control, Handler As String, e As EventArgs)
        ' GetMethod returns Nothing when no non-public instance method has that name, and the
        ' Invoke then throws NullReferenceException; the handler must take exactly the one
        ' EventArgs argument passed.
        c.GetType().GetMethod(Handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    <Fact>
    Public Sub Job02_ListByTabDatesDoctorAndPatient()
        Add("00000123", "홍길동", "20261210", "A", Status:="1")
        Add("00000456", "성춘향", "20261201", "B", Endymd:="20261211", ToJ:="80", CEnd:="1", Consult:="답변")
        Add("00000123", "홍길동", "20261205", "C", Dc:="1")
        Add("00000456", "성춘향", "20261212", "D", FromJ:="03", ToJ:="01")
        Add("00000456", "성춘향", "20261101", "E", Endymd:="20261105")
        Add("00000123", "홍길동", "20261101", "F", Endymd:="20261109", CEnd:="1")
        Add("00000123", "홍길동", "20261214", "G")

        Dim frm As frmConsult = Open("doc01")
        frm.dteEymd.Value = #2026-12-13#
        frm.dteSymd.Value = #2026-12-10#
        ' Only A is expected: C carries Dc "1", G's date 12-14 is past the end, D runs from clinic
        ' 03 to 01, and B, E and F are ended or earlier.
        Assert.Equal("A", Reasons(frm.sprList))
        ' A is the only row added with Status "1"; once F holds row 0, its cell is expected to
        ' have another colour.
        Assert.Equal(Color.Blue, frm.sprList.Sheets(0).Cells(0, 3).ForeColor)
        frm.tabList.SelectedTabIndex = 1
        ' B's request date 12-01 lies before the start date; only its end date 12-11 falls inside
        ' the range.
        Assert.Equal("B", Reasons(frm.sprList))
        Assert.Equal(Color.Blue, frm.sprList.Sheets(0).Cells(0, 12).ForeColor)
        frm.tabList.SelectedTabIndex = 2
        Assert.Equal("A,B", Reasons(frm.sprList))
        frm.dteSymd.Value = #2026-11-01#
        ' Worked order: chart 00000123 first (F 11-01, then A 12-10), then 00000456 (E 11-01, then
        ' B 12-01), so rows sort by chart and then by request date.
        Assert.Equal("F,A,E,B", Reasons(frm.sprList))
        Assert.NotEqual(Color.Blue, frm.sprList.Sheets(0).Cells(0, 3).ForeColor)
        frm.dteEymd.Value = #2026-12-15#
        ' Moving the end date to 12-15 takes in G (12-14), which lands between A and E under the
        ' same order.
        Assert.Equal("F,A,G,E,B", Reasons(frm.sprList))
        frm.Dispose()

        ' The consulting side lists the consults asked of its clinic, all of them with 전체; the
        ' one-patient setting keeps the current tab to the patient opened last.
        SettingsBool.진료실_Consult환자별조회 = True
        frm = Open("doc01", True)
        frm.dteEymd.Value = #2026-12-13#
        frm.dteSymd.Value = #2026-12-10#
        Assert.Equal(0, frm.sprList.Sheets(0).RowCount)
        frm.tabList.SelectedTabIndex = 2
        ' Only D runs to clinic 01, so it shows alone until chkAll widens the list to every
        ' clinic.
        Assert.Equal("D", Reasons(frm.sprList))
        frm.chkAll.Checked = True
        Assert.Equal("A,B,D", Reasons(frm.sprList))
        ' After chkAll, row 0 is A (chart 00000123), so this click makes 00000123 the patient
        ' opened last and tab 0 then shows only A.
        ClickCell(frm.sprList, 0, 1)
        frm.tabList.SelectedTabIndex = 0
        Assert.Equal("A", Reasons(frm.sprList))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Job03_RowClickOpensConsultAndHeaderChecksAndSorts()
        Add("00000123", "홍길동", "20261210", "기침")
        Add("00000123", "홍길동", "20261211", "한방", ToJ:="80", Gubun:="4")
        Add("00000456", "성춘향", "20261212", "두통", Consult:="경과 관찰")
        Dim frm As frmConsult = Open("doc01")
        Dim sh = frm.sprList.Sheets(0)

        ' Rows run 기침 and 한방 (00000123, 12-10 and 12-11), then 두통 (00000456), so row 2 is 두통,
        ' whose default ToJ "03" and Gubun "9" fill the combos.
        ClickCell(frm.sprList, 2, 3)
        Assert.Equal("00000456", frm.lblChart.Text)
        Assert.Equal("성춘향", frm.lblSuname.Text)
        Assert.Equal("두통", frm.txtRequest.Text)
        Assert.Equal("경과 관찰", frm.txtConsult.Text)
        Assert.Equal("03", frm.cmbToJinchal.SelectedValue)
        Assert.Equal("9", frm.cmbGubun.SelectedValue)
        Assert.Equal(#2026-12-12#, frm.StartDateInput.Value.Date)
        Assert.Equal("두통", Reasons(frm.sprHistory))

        ' The check column only checks its row.
        ClickCell(frm.sprList, 0, 0)
        Assert.Equal("00000456", frm.lblChart.Text)
        ' The check-column click leaves the opened consult on 00000456.
        Assert.Equal("100", Checks(frm))
        ClickCell(frm.sprList, 1, 2)
        Assert.Equal("한방", frm.txtRequest.Text)
        Assert.Equal("4", frm.cmbGubun.SelectedValue)
        ' The history lists the patient's consults newest first: 한방 (12-11) above 기침 (12-10).
        Assert.Equal("한방,기침", Reasons(frm.sprHistory))

        ' Header clicks on the check column: the first checks all rows, the next clears them.
        ClickCell(frm.sprList, -1, 0)
        Assert.Equal("111", Checks(frm))
        ClickCell(frm.sprList, -1, 0)
        Assert.Equal("000", Checks(frm))
        ClickCell(frm.sprList, -1, 0)
        Assert.Equal("111", Checks(frm))
        ClickCell(frm.sprList, -1, 3)
        ' The two expected orders put 성춘향's row first, then last, with 기침 ahead of 한방 both times.
        Assert.Equal("두통,기침,한방", Reasons(frm.sprList))
        ClickCell(frm.sprList, -1, 3)
        Assert.Equal("기침,한방,두통", Reasons(frm.sprList))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Job14_SearchWindowListsOpenThenEnded()
        Add("00000123", "홍길동", "20261210", "A")
        Add("00000456", "성춘향", "20261201", "B", Endymd:="20261211", CEnd:="1", Consult:="답변")
        Add("00000123", "홍길동", "20261205", "C", Dc:="1")
        Add("00000456", "성춘향", "20261212", "D", FromJ:="03", ToJ:="01", Gubun:="1")
        Dim frm As frmConsult = Open("doc01")
        ' The designer hides cmdSearch (Visible = False), so PerformClick would do nothing: its click is raised.
        Raise(frm.cmdSearch, "OnClick", EventArgs.Empty)
        ' Pumps pending window messages before the open forms are searched; Single throws unless
        ' exactly one frmConsultSearch is open.
        Application.DoEvents()
        Dim s As frmConsultSearch = Application.OpenForms.OfType(Of frmConsultSearch).Single()
        Dim grid = s.sgc_ConsultationList.PrimaryGrid
        Dim cells As Func(Of Integer, String) = Function(j) String.Join(",", grid.Rows.Select(Function(r) r.Cells(j).Value))

        Assert.True(s.Visible)
        ' Open consults only: C is dc and B ended, leaving D (12-12) above A (12-10); D runs from
        ' clinic 03 to 01 and A from 01 to 03, so both directions are listed.
        Assert.Equal("D,A", cells(13))
        Assert.Equal("2026-12-12,2026-12-10", cells(0))
        Assert.Equal("00000456,00000123", cells(2))
        Assert.Equal("성춘향,홍길동", cells(4))
        ' D was added with Gubun "1" and A with the default "9".
        Assert.Equal("타유형협진,일반협진", cells(12))
        Assert.Equal("4,1", cells(22))
        ' Neither open row has an end date, so the two empty cells join to a lone comma.
        Assert.Equal(",", cells(11))

        Raise(s.opt_Complete, "OnClick", EventArgs.Empty)
        Assert.Equal("B", cells(13))
        Assert.Equal("답변", cells(14))
        ' The stored 20261211 comes back with dashes.
        Assert.Equal("2026-12-11", cells(11))
        Raise(s.opt_notComplete, "OnClick", EventArgs.Empty)
        Assert.Equal("D,A", cells(13))
        s.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Job15_HistoryAllAndRowClick()
        Add("00000123", "홍길동", "20261210", "A")
        Add("00000123", "홍길동", "20261201", "H", Endymd:="20261205", CEnd:="1", Consult:="끝")
        Add("00000123", "홍길동", "20261203", "X", Dc:="1")
        Dim frm As frmConsult = Open("doc01")
        ClickCell(frm.sprList, 0, 1)
        ' X carries Dc "1" and H is ended, so only A shows until chkHistoryAll adds H; X stays out
        ' either way.
        Assert.Equal("A", Reasons(frm.sprHistory))

        frm.chkHistoryAll.Checked = True
        Assert.Equal("A,H", Reasons(frm.sprHistory))
        Assert.Equal(Color.Blue, frm.sprHistory.Sheets(0).Cells(1, 0).ForeColor)
        ClickCell(frm.sprHistory, 1, 2)
        Assert.Equal("H", frm.txtRequest.Text)
        Assert.Equal("끝", frm.txtConsult.Text)
        ' H's end date 20261205 loads into EndDateInput.
        Assert.Equal(#2026-12-05#, frm.EndDateInput.Value.Date)
        ClickCell(frm.sprHistory, 0, 2)
        Assert.Equal("A", frm.txtRequest.Text)

        frm.chkHistoryAll.Checked = False
        Assert.Equal("A", Reasons(frm.sprHistory))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Job16_QuickFindByChartOrName()
        Add("00000123", "홍길동", "20261210", "A")
        Add("00000456", "성춘향", "20261210", "B")
        Add("00001234", "김철수", "20261210", "C")
        Dim frm As frmConsult = Open("doc01")
        Dim sh = frm.sprList.Sheets(0)
        Dim seek = Sub(s As String)
                       frm.txtSeek.Text = s
                       Raise(frm.txtSeek, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                   End Sub

        ' Sorted by chart number descending: "123" must find 00000123, not 00001234 above it.
        ClickCell(frm.sprList, -1, 1)
        ' After both clicks the expected rows are C 00001234, B 00000456, A 00000123.
        ClickCell(frm.sprList, -1, 1)
        seek("1234")
        Assert.Equal(0, sh.ActiveRowIndex)
        ' A found row clears the search box.
        Assert.Equal("", frm.txtSeek.Text)
        seek("성춘")
        Assert.Equal(1, sh.ActiveRowIndex)
        seek("123")
        ' 00001234 at row 0 also contains "123", yet row 2 (00000123) is expected.
        Assert.Equal(2, sh.ActiveRowIndex)
        seek("김철")
        Assert.Equal(0, sh.ActiveRowIndex)
        seek("성춘")
        seek("없는이름")
        ' With no match the active row stays where the last seek put it (row 1).
        Assert.Equal(1, sh.ActiveRowIndex)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Job17_ListMenuChecksAllSelectedOrByType()
        Add("00000123", "홍길동", "20261210", "A", Gubun:="1")
        Add("00000456", "성춘향", "20261210", "B", ToJ:="80", Gubun:="4")
        Add("00001234", "김철수", "20261210", "C")
        Dim frm As frmConsult = Open("doc01")

        frm.tsmiSelect전체선택.PerformClick()
        Assert.Equal("111", Checks(frm))
        frm.tsmiSelect전체선택취소.PerformClick()
        Assert.Equal("000", Checks(frm))

        ' Ctrl held down: each click adds its row to the selection.
        Raise(frm.sprList, "OnKeyDown", New KeyEventArgs(Keys.ControlKey Or Keys.Control))
        ClickCell(frm.sprList, 0, 1)
        ClickCell(frm.sprList, 2, 1)
        frm.tsmiSelect선택.PerformClick()
        ' Rows 0 and 2 were picked by the Ctrl clicks, so 선택 checks just those.
        Assert.Equal("101", Checks(frm))
        frm.tsmiSelect전체선택.PerformClick()
        frm.tsmiSelect선택취소.PerformClick()
        ' After checking all, 선택취소 unchecks only the picked rows 0 and 2.
        Assert.Equal("010", Checks(frm))

        frm.tsmiSelect타유형협진선택.PerformClick()
        ' Each type pick replaces the checks rather than adding to them: A (Gubun 1), then B
        ' (Gubun 4, ToJ 80), then C (Gubun 9).
        Assert.Equal("100", Checks(frm))
        frm.tsmiSelect양한방협진선택.PerformClick()
        Assert.Equal("010", Checks(frm))
        frm.tsmiSelect일반협진선택.PerformClick()
        Assert.Equal("001", Checks(frm))

        ' A right click on a row opens the menu.
        ClickCell(frm.sprList, 1, 3, MouseButtons.Right)
        Assert.True(frm.ctmsSelect.Visible)
        frm.ctmsSelect.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Rule_RoomFromLatestBshRow()
        Run("INSERT INTO bsh (bsh_chart,bsh_ibymd,bsh_ymd,bsh_jinchal,bsh_bscode) VALUES ('00000123','20261201','20261208','01','0020301000'),('00000123','20261201','99991231','01','0030402000')")
        Add("00000123", "홍길동", "20261201", "A")
        Dim frm As frmConsult = Open("doc01")
        ' 0020301000 from the 20261208 bsh row shows split as 002/0301/00; the 99991231 row is not
        ' the one used.
        Assert.Equal("002/0301/00", Cell(frm.sprList.Sheets(0), 0, "병실"))
        ClickCell(frm.sprList, 0, 1)
        ' The label shows the middle four digits without the leading zero: 0301 becomes 301호.
        Assert.Equal("301호", frm.lblBsCode.Text)

        frm.dteEymd.Value = #2026-12-05#
        ' Neither bsh row is on or before 12-05, and 001/0123/00 comes from neither of them.
        Assert.Equal("001/0123/00", Cell(frm.sprList.Sheets(0), 0, "병실"))
        frm.dtpEndymd.Value = #2026-12-05#
        ClickCell(frm.sprList, 0, 1)
        Assert.Equal("123호", frm.lblBsCode.Text)

        ' No bsh row on or before the date: the consult's own room.
        Run("UPDATE consult SET con_bscode = '0010555000'")
        frm.dtpEndymd.Value = #2026-11-30#
        ClickCell(frm.sprList, 0, 1)
        ' con_bscode 0010555000 gives 0555, shown as 555호.
        Assert.Equal("555호", frm.lblBsCode.Text)
        frm.Dispose()
    End Sub
End Class
