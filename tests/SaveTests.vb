' Jobs 4-7 and 21 (../shared/NOTES.md): patient search, save, delete, batch, electronic signature.
Public Class SaveTests
    ' 홍길동: from 01 to 03, type 04; 성춘향: from 03 to 01, type 05.
    Private Const Consults As String = "INSERT INTO consult (con_saup,con_weibgu,con_chart,con_ibymd,con_ymd,con_fromjinchal,con_tojinchal,con_fromyuhyung,con_toyuhyung,con_endymd,con_gubun,con_suname,con_bscode,con_kwamok,con_request,con_consult,con_status,con_end,con_dc) VALUES " &
        "('01','1','00000123','20261201','20261210','01','03','04','04','99991231','9','홍길동','0010123000','03','기침','','0','0','0')," &
        "('01','1','00000456','20261205','20261210','03','01','05','05','99991231','2','성춘향','0010205000','01','불면','','0','0','0')"

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test starts from the database state that
    ''' TestDb.Reset gives. The tests rely on seeded consults getting con_auto numbers from 1 in
    ''' insert order.
    ''' </summary>
    Public Sub New()
        TestDb.Reset()
    End Sub

    ' The user finds the inpatient in cspSeek's dialog and picks the row.
    Private Sub PickPatient(frm As frmConsult, Name As String)
        ' The handler is registered before the seek button is clicked, so it is in place when the
        ' search dialog opens. It types the name, runs the search, selects the first result and
        ' confirms. The name must match at least one inpatient, or Rows(0) fails.
        WhenShown("frmSeek", Sub(f)
                                 Ctl(f, "txtSeek").Text = Name
                                 CType(Ctl(f, "btnFind"), Button).PerformClick()
                                 Dim grd = CType(Ctl(f, "grdList"), DataGridView)
                                 grd.CurrentCell = grd.Rows(0).Cells(0)
                                 CType(Ctl(f, "btnOk"), Button).PerformClick()
                             End Sub)
        frm.cmdSeek.PerformClick()
    End Sub

    ''' <summary>
    ''' Answer("OK") is armed before the click so any message box the save raises is answered and
    ''' its text recorded. Save returns the first recorded text. When the save raises no box, the
    ''' fallback box's empty text is what comes back, which is why successful saves are asserted
    ''' against "".
    ''' </summary>
    Private Function Save(frm As frmConsult) As String
        Dim seen = Answer("OK")
        frm.cmdSave.PerformClick()
        ' no message came: a box of our own takes the answer still waiting
        If seen.Count = 0 Then MessageBox.Show("")
        Return seen(0)
    End Function

    ''' <summary>
    ''' Number of rows the query returns, used where only presence or quantity matters.
    ''' </summary>
    Private Function Count(sSql As String) As Integer
        Return Rows(sSql).Rows.Count
    End Function

    <Fact>
    Public Sub Job04_PatientSearchFillsTheFormForANewRequest()
        ' Right after a pick with nothing changed, the form mirrors the seeded admission: types 04
        ' to 04, clinics 01 to 01, today as start date, and the admission date in conR.Ibymd.
        ' conR.Auto 0 marks that no saved consult is loaded, so the next save inserts.
        Dim frm As frmConsult = Open("doc01")
        PickPatient(frm, "홍길동")
        Assert.Equal("00000123", frm.lblChart.Text)
        Assert.Equal("홍길동", frm.lblSuname.Text)
        Assert.Equal("04", frm.cmbFromYuhyung.SelectedValue)
        Assert.Equal("04", frm.ToTypeCombo.SelectedValue)
        Assert.Equal("01", frm.cmbFromJinchal.SelectedValue)
        Assert.Equal("01", frm.cmbToJinchal.SelectedValue)
        Assert.Equal(2, frm.ToTypeCombo.Items.Count)
        Assert.Equal("123호", frm.lblBsCode.Text)
        Assert.Equal(Today, frm.StartDateInput.Value.Date)
        Assert.Equal(0.0, conR.Auto)
        Assert.Equal("20261201", conR.Ibymd)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Job05_NewRequestSavesConsultOrderNoteLogAndIch()
        ' With type 05 and clinic 03 this is a new request across both type and clinic. One save
        ' is expected to write the consult row, an addorder notice, a consultlog INSERT row and
        ' ich/ichlog rows for the type change.
        Dim frm As frmConsult = Open("doc01")
        PickPatient(frm, "홍길동")
        frm.ToTypeCombo.SelectedValue = "05"
        frm.cmbToJinchal.SelectedValue = "03"
        frm.EndDateInput.Value = #9999-12-31#
        frm.txtRequest.Text = "기침이 계속됩니다"
        Dim t0 As Date = Now
        Assert.Equal("", Save(frm))

        Dim con = Rows("SELECT * FROM consult").Rows(0)
        ' con_ymd is today because the start date defaulted to today, while con_ibymd keeps the
        ' admission date 20261201.
        Assert.Equal("00000123|20261201|" & Format(Today, "yyyyMMdd") & "|99991231|0", $"{con!con_chart}|{con!con_ibymd}|{con!con_ymd}|{con!con_endymd}|{con!con_end}")
        Assert.Equal("04 05 01 03 1 01 03", $"{con!con_fromyuhyung} {con!con_toyuhyung} {con!con_fromjinchal} {con!con_tojinchal} {con!con_gubun} {con!con_saup} {con!con_kwamok}")
        Assert.Equal("기침이 계속됩니다", con!con_request)
        Assert.Equal("doc01", con!con_username)
        Dim ad = Rows("SELECT * FROM addorder").Rows(0)
        ' The new-request notice goes to receiving clinic 03 with ad_index 20 (deletions use 21),
        ' and ad_etc1 carries that clinic with a PC prefix.
        Assert.Equal("20 03 PC03 doc01", $"{ad!ad_index} {ad!ad_jinchal} {ad!ad_etc1} {ad!ad_username}")
        Assert.Contains("기침이 계속됩니다", ad!ad_message)
        ' ad_time's hour may match either the hour at t0 or the current hour, so a save that
        ' straddles the top of an hour still passes.
        Assert.Contains(Strings.Left(ad!ad_time & "", 2), {Format(t0, "HH"), Format(Now, "HH")})
        Dim lg = Rows($"SELECT * FROM {Db}log.consultlog").Rows(0)
        ' The log row points at the same con_auto as the consult row and copies its request text.
        Assert.Equal($"INSERT doc01 {con!con_auto} 기침이 계속됩니다", $"{lg!log_kind} {lg!log_user} {lg!con_auto} {lg!con_request}")
        ' The type change from 04 to 05 opens one ich row with type 05, ch_jabo 1 and an empty
        ' ch_endymd, plus one matching ichlog row.
        Assert.Equal(1, Count("SELECT * FROM ich WHERE ch_chart = '00000123' AND ch_yuhyung = '05' AND ch_jabo = '1' AND ch_endymd = ''"))
        Assert.Equal(1, Count("SELECT * FROM ichlog WHERE ch_jabo = '1'"))
        ' the form is cleared and the list shows the new request
        Assert.Equal("", frm.lblChart.Text)
        Assert.Equal(1, frm.sprList.Sheets(0).RowCount)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Job05_SaveSetsGubunByTypeAndKwamokAndIchWhenInpatient()
        ' Four saves follow: to clinic 80, to 03 with the type unchanged, a type change after
        ' discharge, and another doctor's request for the second patient from 03 to 01. The form
        ' is reused because each successful save clears it.
        Dim frm As frmConsult = Open("doc01")
        PickPatient(frm, "홍길동")
        frm.cmbToJinchal.SelectedValue = "80"
        Save(frm)
        PickPatient(frm, "홍길동")
        frm.cmbToJinchal.SelectedValue = "03"
        Save(frm)
        ' discharged (it_gubun 2) meanwhile: no ich row for a type change
        PickPatient(frm, "홍길동")
        frm.ToTypeCombo.SelectedValue = "05"
        Run("UPDATE it SET it_gubun = '2' WHERE it_chart = '00000123'")
        Save(frm)
        frm.Dispose()
        frm = Open("doc02")
        PickPatient(frm, "성춘향")
        frm.cmbToJinchal.SelectedValue = "01"
        Save(frm)
        frm.Dispose()

        ' Traced expected con_gubun values: clinic 80 gives 4. Clinic 03 with types 04 to 04 gives
        ' 9. The change to type 05 while clinic stays 01 gives 1. Clinic 03 to 01 with types 05 to
        ' 05 gives 2.
        Assert.Equal("80 4,03 9,01 1,01 2", String.Join(",", Rows("SELECT * FROM consult ORDER BY con_auto").Rows.Cast(Of DataRow).Select(Function(r) r!con_tojinchal & " " & r!con_gubun)))
        ' Only ich rows above ch_auto 2 are compared. The first save adds one (type 04, jabo 4,
        ' kwamok 80) and the last adds one (type 05, jabo 2, kwamok 01). The save to 03 and the
        ' discharged patient's type change add none.
        Assert.Equal("04 4 80,05 2 01", String.Join(",", Rows("SELECT * FROM ich WHERE ch_auto > 2 ORDER BY ch_auto").Rows.Cast(Of DataRow).Select(Function(r) $"{r!ch_yuhyung} {r!ch_jabo} {r!ch_kwamok}")))
    End Sub

    <Fact>
    Public Sub Job05_UpdateByAuthIndexAndSideWithLog()
        ' Seeds consult 1 for the first patient (clinic 01 to 03) and consult 2 for the second
        ' patient (03 to 01). Which one a login sees in row 0 depends on the side it opens.
        Run(Consults)
        ' consult side (doc02, authIndex 0): the answer
        Dim frm As frmConsult = Open("doc02", True)
        ' Column 1 loads the row into the form; on doc02's consult side, row 0 is consult 1.
        ClickCell(frm.sprList, 0, 1)
        Assert.Equal("홍길동", frm.lblSuname.Text)
        frm.txtConsult.Text = "경과 관찰 바랍니다"
        Assert.Equal("", Save(frm))
        frm.Dispose()
        Dim con = Rows("SELECT * FROM consult WHERE con_auto = 1").Rows(0)
        ' Answering sets con_status to 1 and records doc02 in con_upuser, leaving the request text
        ' as seeded.
        Assert.Equal("경과 관찰 바랍니다 1 기침 doc02", $"{con!con_consult} {con!con_status} {con!con_request} {con!con_upuser}")

        ' request side, authIndex 0 (doc02): the request
        frm = Open("doc02")
        ClickCell(frm.sprList, 0, 1)
        Assert.Equal("성춘향", frm.lblSuname.Text)
        frm.txtRequest.Text = "불면이 심합니다"
        Assert.Equal("", Save(frm))
        frm.Dispose()
        Assert.Equal("불면이 심합니다", Rows("SELECT con_request FROM consult WHERE con_auto = 2").Rows(0)(0))

        ' authIndex 1 (admin): any field
        frm = Open("admin")
        ClickCell(frm.sprList, 0, 1)
        frm.txtRequest.Text = "기침 2주"
        frm.txtConsult.Text = ""
        frm.EndDateInput.Value = Today
        Assert.Equal("", Save(frm))
        frm.Dispose()
        con = Rows("SELECT * FROM consult WHERE con_auto = 1").Rows(0)
        Assert.Equal($"기침 2주  0 1 {Format(Today, "yyyyMMdd")} admin", $"{con!con_request} {con!con_consult} {con!con_status} {con!con_end} {con!con_endymd} {con!con_upuser}")

        ' Each update writes one consultlog UPDATE row with the user and the answer as saved, so
        ' the second and third rows show an empty answer.
        Assert.Equal("UPDATE doc02 1 경과 관찰 바랍니다,UPDATE doc02 2 ,UPDATE admin 1 ", String.Join(",",
            Rows($"SELECT * FROM {Db}log.consultlog ORDER BY log_auto").Rows.Cast(Of DataRow).Select(Function(r) $"{r!log_kind} {r!log_user} {r!con_auto} {r!con_consult}")))
    End Sub

    <Fact>
    Public Sub Job05_SaveRefusesAnIncompleteRequest()
        Dim frm As frmConsult = Open("doc01")
        ' The checks run in this order, and each Save stops at the first failure, so every step
        ' repairs only the field the last message named. The order is: no patient, same clinic
        ' both sides, no type, no clinic, end date in the past, start before the 20261201
        ' admission, no it row.
        Assert.Equal("컨설트환자를 조회하세요.!!", Save(frm))
        PickPatient(frm, "홍길동")
        ' Right after a pick both clinics are 01, which the second check refuses.
        Assert.Equal("의뢰진료실과 컨설트진료실 같습니다.!!", Save(frm))
        frm.ToTypeCombo.SelectedIndex = -1
        Assert.Equal("의뢰유형선택이 잘 못되었습니다.!!", Save(frm))
        frm.ToTypeCombo.SelectedValue = "05"
        frm.cmbToJinchal.SelectedIndex = -1
        Assert.Equal("의뢰진료실 선택이 잘 못되었습니다.!!", Save(frm))
        frm.cmbToJinchal.SelectedValue = "03"
        frm.EndDateInput.Value = Today.AddDays(-1)
        Assert.Equal("날짜선택이 잘 못되었습니다.!!", Save(frm))
        frm.EndDateInput.Value = #9999-12-31#
        frm.StartDateInput.Value = #2026-11-30#
        Assert.Equal("시작일자가 입원일자보다 작습니다.!!", Save(frm))
        frm.StartDateInput.Value = Today
        ' The it row is removed last, so every earlier check has already passed with a valid
        ' admission.
        Run("DELETE FROM it WHERE it_chart = '00000123'")
        Assert.Equal("입퇴원 등록을 확인하세요!", Save(frm))
        frm.Dispose()
        ' No refused save leaves a consult row behind.
        Assert.Equal(0, Count("SELECT * FROM consult"))
    End Sub

    <Fact>
    Public Sub Job05_SaveRefusesTheWrongDoctor()
        Run(Consults)
        ' doctor 09 stopped on 20251231: a consult to 09 from 2025 moved to today
        Run("INSERT INTO consult (con_saup,con_weibgu,con_chart,con_ibymd,con_ymd,con_fromjinchal,con_tojinchal,con_fromyuhyung,con_toyuhyung,con_endymd,con_dc) VALUES ('01','1','00000123','20251201','20251215','01','09','04','04','99991231','0')")
        ' Row 3 sends the first patient to clinic 09 in 2025; the test expects clinic 09 to be
        ' refused once the start date is moved to today.
        Dim frm As frmConsult = Open("doc01")
        PickPatient(frm, "성춘향")
        frm.cmbToJinchal.SelectedValue = "01"
        Assert.Equal("`Consult From` 진료실을 확인하세요.!!", Save(frm))
        ' Row 0 of doc01's list is that 2025 consult to 09. Moving its start to today makes the
        ' save check clinic 09 on that date and refuse it.
        ClickCell(frm.sprList, 0, 1)
        Assert.Equal("09", frm.cmbToJinchal.SelectedValue)
        frm.StartDateInput.Value = Today
        Assert.Equal($"[09] {Today:yyyy-MM-dd} 진료하지 않는 진료실입니다.!!", Save(frm))
        frm.Dispose()

        ' With chkAll ticked, doc02's consult side lists the second patient's consult as row 2,
        ' and its answer is refused on the receiving clinic.
        frm = Open("doc02", True)
        frm.chkAll.Checked = True
        ClickCell(frm.sprList, 2, 1)
        Assert.Equal("성춘향", frm.lblSuname.Text)
        frm.txtConsult.Text = "답변"
        Assert.Equal("`Consult To` 진료실을 확인하세요.!!", Save(frm))
        frm.Dispose()
        ' An empty consultlog confirms that none of the refused saves wrote anything.
        Assert.Equal(0, Count($"SELECT * FROM {Db}log.consultlog"))
    End Sub

    <Fact>
    Public Sub Job06_DeleteTheLoadedOrTheCheckedConsults()
        ' Four consults are seeded: the two standard ones, plus two more for the second patient
        ' from 01 to 03 and from 01 to 80.
        Run(Consults & ",('01','1','00000456','20261205','20261211','01','03','05','05','99991231','9','성춘향','0010205000','03','','','0','0','0'),('01','1','00000456','20261205','20261212','01','80','05','05','99991231','4','성춘향','0010205000','80','','','0','0','0')")
        Dim frm As frmConsult = Open("doc01")
        ' Delete with a row loaded removes that one consult after the confirmation; the form
        ' clears and the list drops from three rows to two.
        ClickCell(frm.sprList, 0, 1)
        Dim seen = Answer("Yes")
        frm.cmdDelete.PerformClick()
        Assert.Equal("컨설트기록을 삭제하시겠습니까?", seen(0))
        Assert.Equal("", frm.lblChart.Text)
        Assert.Equal(2, frm.sprList.Sheets(0).RowCount)

        ' Column 0 ticks a row's check box. With boxes ticked, delete asks a batch question
        ' instead and removes every ticked consult.
        ClickCell(frm.sprList, 0, 0)
        ClickCell(frm.sprList, 1, 0)
        seen = Answer("Yes")
        frm.cmdDelete.PerformClick()
        Assert.StartsWith("일괄삭제시", seen(0))
        Assert.Equal(0, frm.sprList.Sheets(0).RowCount)
        frm.Dispose()

        ' Deletion keeps the rows, marking con_dc 1 and con_dcuser. Consult 2, sent from clinic
        ' 03, was never in doc01's list and stays untouched.
        Assert.Equal("1 1 doc01,2 0 ,3 1 doc01,4 1 doc01", String.Join(",", Rows("SELECT * FROM consult ORDER BY con_auto").Rows.Cast(Of DataRow).Select(Function(r) $"{r!con_auto} {r!con_dc} {r!con_dcuser}")))
        ' Each deleted consult sends an ad_index 21 notice to its receiving clinic for its chart.
        Assert.Equal("21 03 00000123,21 03 00000456,21 80 00000456", String.Join(",", Rows("SELECT * FROM addorder ORDER BY ad_auto").Rows.Cast(Of DataRow).Select(Function(r) $"{r!ad_index} {r!ad_jinchal} {r!ad_chart}")))
        Assert.Contains("진료의뢰를 취소하였습니다", Rows("SELECT ad_message FROM addorder").Rows(0)(0))
        Assert.Equal("eDelete 1 1,eDelete 3 1,eDelete 4 1", String.Join(",", Rows($"SELECT * FROM {Db}log.consultlog ORDER BY log_auto").Rows.Cast(Of DataRow).Select(Function(r) $"{r!log_kind} {r!con_auto} {r!con_dc}")))
    End Sub

    <Fact>
    Public Sub Job07_BatchSeparatesOnTheRequestSideAndEndsOnTheConsultSide()
        ' Consult 3 is a second consult of the other patient, from 01 to 03.
        Run(Consults & ",('01','1','00000456','20261205','20261211','01','03','05','05','99991231','9','성춘향','0010205000','03','','','0','0','0')")
        ' the patient moves to another room tomorrow
        Run($"INSERT INTO bsh (bsh_chart,bsh_ibymd,bsh_ymd,bsh_jinchal,bsh_bscode) VALUES ('00000123','20261201','{Today.AddDays(1):yyyyMMdd}','01','0010301000')")
        ' The bsh row dated tomorrow gives the first patient a new room; the batch re-registration
        ' takes its start date and room code from that row.
        Dim frm As frmConsult = Open("doc01")
        ' On the request side the batch closes each ticked consult on dtpEndymd and registers a
        ' copy starting at the move.
        frm.dtpEndymd.Value = Today
        ClickCell(frm.sprList, 0, 0)
        Dim seen = Answer("Yes")
        frm.cmdBatchSave.PerformClick()
        Assert.StartsWith("선택된 환자의 컨설트기록지를 일괄 완료후 일괄 재등록", seen(0))
        frm.Dispose()
        Dim sToday As String = Format(Today, "yyyyMMdd"), sNext As String = Format(Today.AddDays(1), "yyyyMMdd")
        ' Consult 1 now ends today with con_end 1 and keeps its old room. Consult 4 is its copy,
        ' starting tomorrow in room 0010301000 and open until 99991231. Consults 2 and 3 are
        ' unchanged.
        Assert.Equal($"1 20261210 {sToday} 1 0010123000,2 20261210 99991231 0 0010205000,3 20261211 99991231 0 0010205000,4 {sNext} 99991231 0 0010301000",
                     String.Join(",", Rows("SELECT * FROM consult ORDER BY con_auto").Rows.Cast(Of DataRow).Select(Function(r) $"{r!con_auto} {r!con_ymd} {r!con_endymd} {r!con_end} {r!con_bscode}")))
        Dim con = Rows("SELECT * FROM consult WHERE con_auto = 4").Rows(0)
        Assert.Equal("00000123 01 03 기침 doc01", $"{con!con_chart} {con!con_fromjinchal} {con!con_tojinchal} {con!con_request} {con!con_username}")
        Assert.Equal("UPDATE 1,INSERT 4", String.Join(",", Rows($"SELECT * FROM {Db}log.consultlog ORDER BY log_auto").Rows.Cast(Of DataRow).Select(Function(r) $"{r!log_kind} {r!con_auto}")))

        ' On the consult side the batch only ends the ticked consult (row 0 there is consult 3) on
        ' the chosen date and adds no copy.
        frm = Open("doc02", True)
        frm.dtpEndymd.Value = Today.AddDays(2)
        ClickCell(frm.sprList, 0, 0)
        seen = Answer("Yes")
        frm.cmdBatchSave.PerformClick()
        Assert.StartsWith("선택된 환자의 컨설트기록지를 일괄완료", seen(0))
        frm.Dispose()
        Assert.Equal($"3 {Format(Today.AddDays(2), "yyyyMMdd")} 1 doc02,4 99991231 0 ", String.Join(",", Rows("SELECT * FROM consult WHERE con_auto > 2 ORDER BY con_auto").Rows.Cast(Of DataRow).Select(Function(r) $"{r!con_auto} {r!con_endymd} {r!con_end} {r!con_upuser}")))
        ' The consult-side batch adds a single UPDATE log row for consult 3.
        Assert.Equal("UPDATE 1,INSERT 4,UPDATE 3", String.Join(",", Rows($"SELECT * FROM {Db}log.consultlog ORDER BY log_auto").Rows.Cast(Of DataRow).Select(Function(r) $"{r!log_kind} {r!con_auto}")))
    End Sub

    <Fact>
    Public Sub Job21_SaveAsksForTheSignatureStoresAndReadsIt()
        ' The reset is rerun with "Y" before the form opens, so the form is created against that
        ' state rather than the constructor's.
        TestDb.Reset("Y")
        Dim frm As frmConsult = Open("doc01")
        PickPatient(frm, "홍길동")
        frm.ToTypeCombo.SelectedValue = "05"
        ' OK on the pad lets the save go on and writes a row to the current year's emrsign table
        ' with user and program.
        WhenShown("frmSign", Sub(f) CType(Ctl(f, "btnOk"), Button).PerformClick())
        Assert.Equal("", Save(frm))
        Dim es = Rows($"SELECT * FROM emrsign{Today.Year}").Rows(0)
        Assert.Equal("doc01 Consult", $"{es!es_user} {es!es_program}")
        ' con_reqinsign holds, as UTF-8 bytes, today's yyyyMM followed by es_auto padded to ten
        ' digits, so es_auto 7 gives the month followed by 0000000007.
        Dim sKey As String = Format(Today, "yyyyMM") & Format(es!es_auto, "0000000000")
        Assert.Equal(sKey, Text.Encoding.UTF8.GetString(Rows("SELECT con_reqinsign FROM consult").Rows(0)(0)))
        ClickCell(frm.sprList, 0, 1)
        ' Loading the saved row lets the form read a signature image back for index "0".
        Assert.NotNull(frm.DoctorSignImage("0"))

        ' cancel in the pad refuses the save
        PickPatient(frm, "홍길동")
        frm.cmbToJinchal.SelectedValue = "03"
        ' Cancel on the pad stops the save, so the consult count stays at one.
        WhenShown("frmSign", Sub(f) CType(Ctl(f, "btnCancel"), Button).PerformClick())
        Assert.Equal("사인을 하셔야 저장 할 수 있습니다.!!", Save(frm))
        frm.Dispose()
        Assert.Equal(1, Count("SELECT * FROM consult"))
    End Sub
End Class
