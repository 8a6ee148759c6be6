' The screen's own jobs: the printed report and list, the .xls, templates, end date, request period,
' now-time buttons, 열람 menu, clear and exit (../shared/NOTES.md jobs 8-13, 18-20).
Imports NPOI.HSSF.UserModel

Public Class ScreenTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a new instance and a reset database; Dispose below runs after each test.
    ''' </summary>
    Public Sub New()
        TestDb.Reset()
    End Sub

    ' Saved settings changed by a test go back to their defaults.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping leftover timers keeps a handler that never found its dialog from acting on a
        ' later test's dialog.
        Dialogs.ForEach(Sub(t) t.Stop())
        Dim s As New Global.zalriNo.My.MySettings
        ' Settings are written only when a test changed them; otherwise Dispose returns here.
        If s.ConsultPeriod = 0 AndAlso Not s.EndYmdLock Then Exit Sub
        s.ConsultPeriod = 0
        s.EndYmdLock = False
        s.Save()
    End Sub

    ''' <summary>
    ''' Timers started by OnDialog, kept so Dispose can stop any still waiting.
    ''' </summary>
    Private ReadOnly Dialogs As New List(Of Timer)

    ' Acts on the print or save dialog once shown: Mono shows the same dialog form again each time,
    ' which WhenShown passes over.
    Private Sub OnDialog(Act As Action(Of Form))
        ' The WinForms timer ticks on the UI thread, so it runs while the modal dialog's message
        ' loop pumps. Each tick looks for a visible form whose type is named DialogForm; the first
        ' hit stops the timer, so Act runs once.
        Dim t As New Timer With {.Interval = 50}
        Dialogs.Add(t)
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = "DialogForm" AndAlso x.Visible)
                               If f Is Nothing Then Exit Sub
                               t.Stop()
                               Act(f)
                           End Sub
        t.Start()
    End Sub

    Private Sub ClickButton(f As Form, Text As String)
        ' First throws when no button has exactly that text, so a renamed button fails the test at
        ' once.
        f.Controls.OfType(Of Button).First(Function(b) b.Text = Text).PerformClick()
    End Sub

    ' A consult of 홍길동 from clinic 01 to 03, started 2026-12-10, asked 09:00 and answered 11:30.
    Private Sub AddConsult(Request As String, Consult As String, Optional CEnd As String = "0", Optional Endymd As String = "99991231")
        ' con_ymd, con_endymd and con_end decide whether the consult shows as open or ended. The
        ' asked time in con_etc2 and answer timestamp in con_etc3 yield the 2:30 duration that the
        ' report and the .xls show.
        Run("INSERT INTO consult (con_saup,con_weibgu,con_chart,con_toyuhyung,con_ibymd,con_ymd,con_tojinchal,con_fromjinchal,con_fromyuhyung,con_endymd,con_gubun," &
            "con_suname,con_sex,con_nai,con_bscode,con_kwamok,con_request,con_consult,con_etc1,con_etc2,con_etc3,con_end,con_dc,con_status) VALUES " &
            $"('01','1','00000123','04','20261201','20261210','03','01','05','{Endymd}','1','홍길동','M','46','0010123000','03','{Request}','{Consult}','1','090000','20261210113000','{CEnd}','0','0')")
    End Sub

    Private Function MenuItem(Button As Control, Text As String) As ToolStripItem
        ' Picks a context-menu entry of the button by its exact text.
        Return Button.ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(x) x.Text = Text)
    End Function

    Private Function BarItem(Bar As Control, Text As String) As ToolStripItem
        ' Searches the items of every ToolStrip placed directly in the bar control.
        Return Bar.Controls.OfType(Of ToolStrip).SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)).First(Function(x) x.Text = Text)
    End Function

    Private Function Cmd(Exe As String, Args As String) As String
        ' Standard output is read to its end before WaitForExit, so a tool writing more than the
        ' pipe buffer holds cannot stall waiting for the reader.
        Dim p = Process.Start(New ProcessStartInfo(Exe, Args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8})
        Dim s = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return s
    End Function

    ' The PDF the printer wrote since Since that holds Token (other testers print there too).
    Private Function FindPdf(Token As String, Since As Date) As String
        ' Polls the folder up to 120 times at 500 ms, about a minute. A missing folder counts as
        ' empty, and "" comes back when nothing matches in time.
        Dim sDir As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        For i As Integer = 1 To 120
            For Each f In If(IO.Directory.Exists(sDir), IO.Directory.GetFiles(sDir, "*.pdf"), {})
                ' The one-second margin admits a file whose timestamp is rounded down; matching on
                ' Token picks out this test's print among others.
                If IO.File.GetLastWriteTime(f) >= Since.AddSeconds(-1) AndAlso Cmd("pdftotext", f & " -").Contains(Token) Then Return f
            Next
            Threading.Thread.Sleep(500)
        Next
        Return ""
    End Function

    ' Picks the template of that code in cspSeek's dialog once it shows.
    Private Sub PickTemplate(Code As String)
        ' Selects the row whose first cell equals the code and confirms; with no such row it
        ' cancels, so the dialog still closes.
        WhenShown("frmSeek", Sub(f)
                                 Dim g As DataGridView = Ctl(f, "grdList")
                                 Dim r = g.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(x) x.Cells(0).Value & "" = Code)
                                 If r IsNot Nothing Then g.CurrentCell = r.Cells(0)
                                 CType(Ctl(f, If(r Is Nothing, "btnCancel", "btnOk")), Button).PerformClick()
                             End Sub)
    End Sub

    ' Types the code in cspKicho's dialog and confirms.
    Private Sub RegisterAs(Code As String)
        ' The registration dialog is found by the form name "Form".
        WhenShown("Form", Sub(f)
                              Ctl(f, "txtCode").Text = Code
                              CType(Ctl(f, "btnOk"), Button).PerformClick()
                          End Sub)
    End Sub

    <Fact>
    Public Sub Job08_PrintReportWithSignatures()
        Dim ms As New IO.MemoryStream
        ' A 40 by 20 PNG with one diagonal line goes, as a hex literal, into doctor_sign of
        ' doctors 01 and 03, so a report can carry two signature images.
        Using bmp As New Bitmap(40, 20)
            Graphics.FromImage(bmp).DrawLine(Pens.Black, 0, 0, 40, 20)
            bmp.Save(ms, Imaging.ImageFormat.Png)
        End Using
        Run("UPDATE doctor SET doctor_sign = 0x" & BitConverter.ToString(ms.ToArray()).Replace("-", "") & " WHERE doctor_code IN ('01','03')")
        AddConsult("기침", "경과 양호")
        AddConsult("빈답변의뢰", "")
        ' Moving the empty-answer consult to 20261211 makes it row 1 of the list, after the
        ' answered one.
        Run("UPDATE consult SET con_ymd = '20261211' WHERE con_request = '빈답변의뢰'")
        Dim frm As frmConsult = Open("doc01")
        ClickCell(frm.sprList, 0, 2)

        ' No: printed as on screen, not saved; a paragraph wider than the box prints as the box wraps it.
        Dim words As String() = Enumerable.Range(1, 40).Select(Function(i) "기침의뢰" & i.ToString("00")).ToArray()
        ' Forty numbered words make a paragraph wider than the box; the first and last must land
        ' on different PDF lines, showing the print wraps text.
        frm.txtRequest.Text = "저장안한의뢰 " & String.Join(" ", words)
        Dim since As Date = Now
        ' Answering No prints the unsaved screen text while the stored request stays as seeded.
        Dim seen = Answer("No")
        frm.cmdPrint.PerformClick()
        Assert.Equal("저장후 출력하시겠습니까?", Assert.Single(seen))
        Assert.Equal("기침", Rows("SELECT con_request FROM consult").Rows(0)(0))
        Dim pdf As String = FindPdf("저장안한의뢰", since)
        Dim text As String = Cmd("pdftotext", "-raw " & pdf & " -")
        Assert.Contains("Consultation Report", text)
        Assert.Contains("홍길동", text)
        Assert.Contains("00000123", text)
        Assert.Contains("123호", text)
        ' 2:30 is the span from the 09:00 request to the 11:30 answer.
        Assert.Contains("2:30", text)
        Assert.All(words, Sub(w) Assert.Contains(w, text))
        Dim lines = text.Split(vbLf).ToList()
        Assert.NotEqual(lines.FindIndex(Function(l) l.Contains(words(0))), lines.FindIndex(Function(l) l.Contains(words(39))))
        ' pdfimages must list two images, one per doctor signature.
        Assert.Equal(2, Cmd("pdfimages", "-list " & pdf).Split(vbLf).Count(Function(l) l.Contains(" image ")))
        IO.File.Delete(pdf)

        ' Yes: saved first, then printed.
        frm.txtRequest.Text = "저장한의뢰"
        ' Answering Yes saves the edited request before the print, as the query that follows
        ' confirms.
        since = Now
        Answer("Yes")
        frm.cmdPrint.PerformClick()
        Assert.Equal("저장한의뢰", Rows("SELECT con_request FROM consult").Rows(0)(0))
        pdf = FindPdf("저장한의뢰", since)
        Assert.NotEqual("", pdf)
        IO.File.Delete(pdf)

        ' Nothing loaded: the blank form is offered.
        frm.cmdCancel.PerformClick()
        ' After the form is cleared, printing with nothing loaded asks about the blank form
        ' instead of the save question.
        seen = Answer("No")
        frm.cmdPrint.PerformClick()
        Assert.Equal("폼지를 출력하시겠습니까?", Assert.Single(seen))

        ' A consult with no answer yet prints none of the answer printed before it.
        ClickCell(frm.sprList, 1, 2)
        ' Row 1 has an empty answer; its PDF must not contain the answer printed for row 0.
        since = Now
        Answer("No")
        frm.cmdPrint.PerformClick()
        pdf = FindPdf("빈답변의뢰", since)
        Assert.DoesNotContain("경과", Cmd("pdftotext", pdf & " -"))
        IO.File.Delete(pdf)
    End Sub

    <Fact>
    Public Sub Job09_PrintListByTabAndPermission()
        AddConsult("tcopen", "")
        AddConsult("tcdone", "답변", "1", Today.AddDays(1).ToString("yyyyMMdd"))
        Dim frm As frmConsult = Open("doc01")
        ' Tab 0 lists open consults and tab 1 ended ones; each print must hold only its own token.
        ' The .? in the kind pattern allows for the glyph the PDF text drops.
        For Each t In {New With {.Tab = 0, .Token = "tcopen", .Kind = "협진중", .Other = "tcdone"},
                       New With {.Tab = 1, .Token = "tcdone", .Kind = "협진.?료", .Other = "tcopen"}}
            frm.tabList.SelectedTabIndex = t.Tab
            Dim since As Date = Now
            ' The print dialog is confirmed through the polling timer because it opens modally
            ' from the menu click.
            OnDialog(Sub(f) ClickButton(f, "OK"))
            MenuItem(frm.cmdList, "명단출력").PerformClick()
            Dim pdf As String = FindPdf(t.Token, since)
            Dim text As String = Cmd("pdftotext", "-raw " & pdf & " -")
            Assert.Contains("Consultation List", text)
            ' The PDF's text loses some glyphs (완 among them) though the page shows them.
            Assert.Matches("구분 : " & t.Kind & " ", text)
            Assert.DoesNotContain(t.Other, text)
            IO.File.Delete(pdf)
        Next

        ' With user_aprint '0' the list print is refused with a message naming the user. The
        ' Cancel handler is armed in case a dialog still opens; any timer left waiting is stopped
        ' in Dispose.
        Run("UPDATE member SET user_aprint = '0' WHERE user_id = 'doc02'")
        Dim frm2 As frmConsult = Open("doc02")
        OnDialog(Sub(f) ClickButton(f, "Cancel"))
        Dim seen = Answer("OK")
        MenuItem(frm2.cmdList, "명단출력").PerformClick()
        Assert.Contains("이정신님은 `인쇄`권한이 없습니다", Assert.Single(seen))
    End Sub

    <Fact>
    Public Sub Job10_SaveListAsXls()
        AddConsult("tcxls", "답변")
        AddConsult("tcended", "답변", "1", Today.AddDays(1).ToString("yyyyMMdd"))
        ' The file is deleted first so an old file cannot satisfy the reads below.
        Dim sFile As String = "/tmp/tc-consultlist.xls"
        IO.File.Delete(sFile)
        Dim frm As frmConsult = Open("doc01")
        OnDialog(Sub(f)
                     ' The save dialog's file-name combo is found by its default text and pointed
                     ' at the fixed path.
                     f.Controls.OfType(Of ComboBox).First(Function(c) c.Text = "consultlist.xls").Text = sFile
                     ClickButton(f, "Save")
                 End Sub)
        MenuItem(frm.cmdList, "명단엑셀저장").PerformClick()

        Using fs = IO.File.OpenRead(sFile)
            Dim ws = New HSSFWorkbook(fs).GetSheetAt(0)
            ' LastRowNum counts from zero, so 1 means a header and one data row: the ended consult
            ' is not exported.
            Assert.Equal(1, ws.LastRowNum)
            Dim cols() As String = {"차트번호", "수진자명", "Reason For Request", "소요시간"}
            Dim vals() As String = {"00000123", "홍길동", "tcxls", "2:30"}
            For i As Integer = 0 To 3
                ' Columns are located by header text, so their order does not matter; the duration
                ' reads 2:30 as in the report.
                Dim nCol As Integer = Enumerable.Range(0, ws.GetRow(0).LastCellNum).First(Function(x) ws.GetRow(0).GetCell(x).StringCellValue = cols(i))
                Assert.Equal(vals(i), ws.GetRow(1).GetCell(nCol).ToString())
            Next
        End Using

        ' An empty user_aprint refuses the export too.
        Run("UPDATE member SET user_aprint = '' WHERE user_id = 'doc01'")
        Dim frm2 As frmConsult = Open("doc01")
        OnDialog(Sub(f) ClickButton(f, "Cancel"))
        Dim seen = Answer("OK")
        MenuItem(frm2.cmdList, "명단엑셀저장").PerformClick()
        Assert.Contains("김내과님은 `인쇄`권한이 없습니다", Assert.Single(seen))
    End Sub

    <Fact>
    Public Sub Job11_TemplatesLookUpAndRegister()
        Dim frm As frmConsult = Open("doc01")
        frm.txtRequest.Text = "첫줄"
        ' A looked-up template is appended below existing text after a CRLF; into an empty box it
        ' goes without a leading break, as the R77 lookup shows.
        PickTemplate("R01")
        BarItem(frm.barRequest, "코드조회").PerformClick()
        Assert.Equal("첫줄" & vbCrLf & "기침이 2주째 계속됩니다. 진료 부탁드립니다.", frm.txtRequest.Text)

        frm.txtRequest.Text = "tc 새 의뢰 상용구"
        RegisterAs("R77")
        ' Registering stores the box text under the typed code in so, with so_gubun 8 for request
        ' templates and 9 for answer templates.
        BarItem(frm.barRequest, "코드등록").PerformClick()
        Assert.Equal("tc 새 의뢰 상용구", Rows("SELECT so_myung FROM so WHERE so_gubun = '8' AND so_code = 'R77'").Rows(0)(0))
        frm.txtRequest.Text = ""
        PickTemplate("R77")
        BarItem(frm.barRequest, "코드조회").PerformClick()
        Assert.Equal("tc 새 의뢰 상용구", frm.txtRequest.Text)

        PickTemplate("C01")
        BarItem(frm.barConsultation, "코드조회").PerformClick()
        Assert.Equal("경과 관찰 바랍니다.", frm.txtConsult.Text)
        frm.txtConsult.Text = "tc 새 답변 상용구"
        RegisterAs("C77")
        BarItem(frm.barConsultation, "코드등록").PerformClick()
        Assert.Equal("tc 새 답변 상용구", Rows("SELECT so_myung FROM so WHERE so_gubun = '9' AND so_code = 'C77'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Job12_EndDateChoicesDropDownAndLock()
        AddConsult("기침", "")
        Dim frm As frmConsult = Open("doc01")
        ' With nothing loaded, choice 2 gives 9999-12-31.
        frm.cmbEnd.SelectedIndex = 2
        Assert.Equal(#12/31/9999#, frm.EndDateInput.Value)

        ' After loading, choice 1 gives today and drops the combo back to -1, and choice 2 gives
        ' the current month's last day. With start 2024-02-10, choice 3 gives 2024-02-29 in that
        ' leap year; choice 4 gives 9999-12-31.
        ClickCell(frm.sprList, 0, 2)
        frm.cmbEnd.SelectedIndex = 1
        Assert.Equal(Today, frm.EndDateInput.Value)
        Assert.Equal(-1, frm.cmbEnd.SelectedIndex)
        frm.cmbEnd.SelectedIndex = 2
        Assert.Equal(New Date(Today.Year, Today.Month, Date.DaysInMonth(Today.Year, Today.Month)), frm.EndDateInput.Value)
        frm.StartDateInput.Text = "2024-02-10"
        frm.cmbEnd.SelectedIndex = 3
        Assert.Equal(#2/29/2024#, frm.EndDateInput.Value)
        frm.cmbEnd.SelectedIndex = 4
        Assert.Equal(#12/31/9999#, frm.EndDateInput.Value)

        frm.cmbEnd.SelectedIndex = 1
        ' While the calendar is open the value shows 9998-12-31; closing it puts 9999-12-31 back.
        frm.EndDateInput.Controls.OfType(Of Button).First().PerformClick()
        Assert.Equal(#12/31/9998#, frm.EndDateInput.Value)
        frm.EndDateInput.IsPopupCalendarOpen = False
        Assert.Equal(#12/31/9999#, frm.EndDateInput.Value)

        ' The lock disables both the date and its choices, and shows an override box that
        ' re-enables them while checked.
        MenuItem(frm.cmdExit, "의뢰종료일자잠금").PerformClick()
        Assert.False(frm.EndDateInput.Enabled)
        Assert.False(frm.cmbEnd.Enabled)
        Assert.True(frm.chkEndYmdEnable.Visible)
        frm.chkEndYmdEnable.Checked = True
        Assert.True(frm.EndDateInput.Enabled)
        Assert.True(frm.cmbEnd.Enabled)

        ' A form opened afterwards starts locked, so the lock lives in saved settings; unlocking
        ' from the menu clears EndYmdLock there.
        Dim frm2 As frmConsult = Open("doc01")
        Assert.True(frm2.ChkEndYmdLock.Checked)
        Assert.False(frm2.EndDateInput.Enabled)
        MenuItem(frm2.cmdExit, "의뢰종료일자잠금").PerformClick()
        Assert.True(frm2.EndDateInput.Enabled)
        Assert.False(frm2.chkEndYmdEnable.Visible)
        Assert.False(New Global.zalriNo.My.MySettings().EndYmdLock)
    End Sub

    <Fact>
    Public Sub Job13_RequestPeriodDialog()
        AddConsult("기침", "")
        Dim frm As frmConsult = Open("doc01")
        ClickCell(frm.sprList, 0, 2)
        Dim dropped As New List(Of Boolean)
        ' OnKeyPress is protected, so it is invoked through reflection. Handled comes back True
        ' for 'a' and False for '7': the letter is dropped and the digit kept.
        WhenShown("frmConsultPeriodSet", Sub(f)
                                              Dim txt = Ctl(f, "txtDay")
                                              For Each ch As Char In "a7"
                                                  Dim e As New KeyPressEventArgs(ch)
                                                  txt.GetType().GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(txt, {e})
                                                  dropped.Add(e.Handled)
                                              Next
                                              txt.Text = "7"
                                              CType(Ctl(f, "btnSave"), Button).PerformClick()
                                          End Sub)
        MenuItem(frm.cmdExit, "의뢰기간설정").PerformClick()
        Assert.True(frm.Enabled)
        Assert.Equal({True, False}, dropped)
        ' Seven days from the loaded start 2026-12-10 gives 2026-12-17, and 7 is saved as
        ' ConsultPeriod.
        Assert.Equal(#12/17/2026#, frm.EndDateInput.Value)
        Assert.Equal(7, New Global.zalriNo.My.MySettings().ConsultPeriod)

        ' Exit keeps the saved period, not the typed one.
        frm.StartDateInput.Text = "2026-12-12"
        ' Start is now 2026-12-12 and Exit follows typing 30, so the saved 7 still applies:
        ' 2026-12-12 plus 7 gives 2026-12-19.
        Dim shown As String = ""
        WhenShown("frmConsultPeriodSet", Sub(f)
                                              shown = Ctl(f, "txtDay").Text
                                              Ctl(f, "txtDay").Text = "30"
                                              CType(Ctl(f, "btnExit"), Button).PerformClick()
                                          End Sub)
        MenuItem(frm.cmdExit, "의뢰기간설정").PerformClick()
        Assert.True(frm.Enabled)
        Assert.Equal("7", shown)
        Assert.Equal(#12/19/2026#, frm.EndDateInput.Value)
        Assert.Equal(7, New Global.zalriNo.My.MySettings().ConsultPeriod)

        ' A receiving clinic from "80" on.
        frm.cmbToJinchal.SelectedValue = "80"
        ' Receiving clinic 80 sets the open end 9999-12-31; the period dialog then leaves
        ' 9998-12-31.
        Assert.Equal(#12/31/9999#, frm.EndDateInput.Value)
        WhenShown("frmConsultPeriodSet", Sub(f) CType(Ctl(f, "btnExit"), Button).PerformClick())
        MenuItem(frm.cmdExit, "의뢰기간설정").PerformClick()
        Assert.Equal(#12/31/9998#, frm.EndDateInput.Value)
    End Sub

    <Fact>
    Public Sub Job18_NowTimeButtons()
        Dim frm As frmConsult = Open("doc01")
        ' t0 is one second early, so a time stored at second precision still falls in range.
        Dim t0 As Date = Now.AddSeconds(-1)
        frm.btnSNowTime.PerformClick()
        Assert.InRange(frm.dtpSTime.Value, t0, Now)
        ' The start button leaves the end time at Date.MinValue; the end button then sets both the
        ' end time and the consult end time.
        Assert.Equal(Date.MinValue, frm.dtpETime.Value)
        frm.btnENowTime.PerformClick()
        Assert.InRange(frm.dtpETime.Value, t0, Now)
        Assert.InRange(frm.dtpConETime.Value, t0, Now)
    End Sub

    <Fact>
    Public Sub Job19_ReadingMenu()
        AddConsult("기침", "")
        ' The reading menu stays hidden until WSREC.UseReading is set.
        Assert.False(Open("doc01").tsmi열람요청.Available)

        WSREC.UseReading = True
        Dim frm As frmConsult = Open("admin")
        Assert.True(frm.tsmi열람요청.Available)
        ' Admin's entry reads 열람관리, and its message names the entry and the admin user.
        Assert.Equal("열람관리", frm.tsmi열람요청.Text)
        Dim seen = Answer("OK")
        frm.tsmi열람요청.PerformClick()
        Assert.Contains("열람관리", Assert.Single(seen))
        Assert.Contains("admin 관리자", Assert.Single(seen))

        Dim frm2 As frmConsult = Open("doc01")
        Assert.Equal("열람요청", frm2.tsmi열람요청.Text)
        ' For doc01 the entry reads 열람요청; a right click loads the row, and the message carries the
        ' user and the chart.
        ClickCell(frm2.sprList, 0, 2, MouseButtons.Right)
        seen = Answer("OK")
        frm2.tsmi열람요청.PerformClick()
        Assert.Contains("doc01 김내과", Assert.Single(seen))
        Assert.Contains("00000123", Assert.Single(seen))
    End Sub

    <Fact>
    Public Sub Job20_ClearAndExit()
        AddConsult("기침", "답변", "0", Today.AddDays(1).ToString("yyyyMMdd"))
        Dim frm As frmConsult = Open("doc01")
        ' Loading this consult fills the history sheet with one row and ticks chkEmergency.
        ClickCell(frm.sprList, 0, 2)
        Assert.Equal(1, frm.sprHistory.Sheets(0).RowCount)
        Assert.True(frm.chkEmergency.Checked)

        ' Clear empties labels, texts and times and resets the dates to today and 9999-12-31. It
        ' also sets conR.Auto to 0, so a following save inserts a new consult.
        frm.cmdCancel.PerformClick()
        For Each c As Control In {frm.lblChart, frm.lblSuname, frm.lblSexAge, frm.lblBsCode, frm.txtRequest, frm.txtConsult, frm.dtpSTime, frm.dtpETime}
            Assert.Equal("", c.Text)
        Next
        Assert.Equal(Today, frm.StartDateInput.Value)
        Assert.Equal(#12/31/9999#, frm.EndDateInput.Value)
        Assert.False(frm.chkEmergency.Checked)
        Assert.Equal(0R, conR.Auto)
        Assert.Equal(0, frm.sprHistory.Sheets(0).RowCount)

        ' Exit closes the form and disposes it.
        frm.cmdExit.PerformClick()
        Assert.True(frm.IsDisposed)
    End Sub
End Class
