Imports FarPoint.Win.Spread
Imports pelnodexModCommon
Imports pelnodexModCommon.modCommon
Imports pelnodexModCommon.clsCommon
Imports pelnodexVarSetup.clsVarSetup

Partial Public Class frmConsult
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Writes the edited consult back to its row (con_auto = crR.Auto) in one of three column sets.
    ''' A user whose authIndex starts with "1" writes request and answer columns. The answer side
    ''' (CONSULTINDEX) writes answer columns. Any other user writes request columns. Every branch
    ''' recomputes CEnd from Endymd before building the statement, and the changed row is copied to
    ''' the log at the end.
    ''' </summary>
    Private Sub consultTableUpdate(ByVal crR As ConsultRecord)

        Dim Sql As String

        ' Only the first character of the trimmed authIndex counts, so "1" and "12" both take this
        ' branch.
        If Strings.Left(Trim(CurrentUser.authIndex), 1) = "1" Then

            ' End dates are yyyyMMdd text, so a string compare orders them like dates: "20240315"
            ' gives CEnd "1" (ended), while the open value "99991231" gives 0. An empty Endymd is
            ' also less than "99980101" and so gives "1".
            If Trim(crR.Endymd) < "99980101" Then
                crR.CEnd = "1"
            Else
                crR.CEnd = 0
            End If
            ' Status becomes "1" as soon as any answer text is present; blank or whitespace-only
            ' text gives 0.
            If Trim(crR.Consult) <> "" Then
                crR.Status = "1"
            Else
                crR.Status = 0
            End If
            Sql = " UPDATE consult SET "
            Sql += $" con_saup = '{crR.toSaup}', "
            Sql += $" con_kwamok = '{crR.toKwamok}', "
            Sql += $" con_toyuhyung = '{crR.toYuhyung}', "
            Sql += $" con_tojinchal = '{crR.toJinchal}', "
            Sql += $" con_endymd = '{crR.Endymd}', "
            Sql += $" con_gubun = '{crR.Gubun}', "
            Sql += $" con_endymd = '{crR.Endymd}', "
            Sql += $" con_request = '{crR.Request}', "
            Sql += $" con_end = '{crR.CEnd}', "
            Sql += $" con_consult = '{crR.Consult}', "
            Sql += $" con_status = '{crR.Status}', "
            Sql += " con_update = DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
            ' With Setup240 "Y" the sign fields hold the EMR sign value (the batch methods fill
            ' them from EMRSignAuto); otherwise the byte variants of the same signs are written.
            If WSREC.Setup240 = "Y" Then
                Sql += $" con_upsign = '{crR.upSign}', "
                Sql += $" con_requpsign = '{crR.ReqUpSign}', "
            Else
                Sql += $" con_upsign = '{crR.UpSignByte}', "
                Sql += $" con_requpsign = '{crR.ReqUpSignByte}', "
            End If
            Sql = Sql & " con_upuser = '" & CurrentUser.ID & "', "
            Sql += " con_requpdate = DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
            Sql += $" con_etc1 = '{crR.Etc1}', "
            Sql += $" con_etc2 = '{crR.Etc2}', "
            Sql += $" con_etc3 = '{crR.Etc3}'"
            ' The row is found only by its numeric auto key, placed unquoted in the statement.
            Sql = Sql & " WHERE con_auto = " & crR.Auto & " "
            My_EXECUTE(myCon, Sql, WSREC.DBDir)

        ElseIf CONSULTINDEX = True Then

            ' The answer side (set by StartConsult when the second start argument is "1") writes
            ' destination, end date, answer text, status, end flag and con_upsign. It leaves
            ' con_request, con_gubun and con_requpsign as they were and does not stamp
            ' con_requpdate.
            If Trim(crR.Endymd) < "99980101" Then
                crR.CEnd = "1"
            Else
                crR.CEnd = 0
            End If
            If Trim(crR.Consult) <> "" Then
                crR.Status = "1"
            Else
                crR.Status = 0
            End If

            Sql = " UPDATE consult SET "
            Sql += $" con_saup = '{crR.toSaup}', "
            Sql += $" con_kwamok = '{crR.toKwamok}', "
            Sql += $" con_toyuhyung = '{crR.toYuhyung}', "
            Sql += $" con_tojinchal = '{crR.toJinchal}', "
            Sql += $" con_endymd = '{crR.Endymd}', "
            Sql += $" con_consult = '{crR.Consult}', "
            Sql += $" con_status = '{crR.Status}', "
            Sql += $" con_end = '{crR.CEnd}', "
            Sql += " con_update = DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
            If WSREC.Setup240 = "Y" Then
                Sql += $" con_upsign = '{crR.upSign}', "
            Else
                Sql += $" con_upsign = '{crR.UpSignByte}', "
            End If
            Sql = Sql & " con_upuser = '" & CurrentUser.ID & "', "
            Sql += $" con_etc1 = '{crR.Etc1}', "
            Sql += $" con_etc2 = '{crR.Etc2}', "
            Sql += $" con_etc3 = '{crR.Etc3}'"
            Sql = Sql & " WHERE con_auto = " & crR.Auto & " "
            My_EXECUTE(myCon, Sql, WSREC.DBDir)
        Else
            ' The request side writes request, gubun and con_requpsign and stamps con_requpdate.
            ' Status is not recomputed and con_consult, con_status and con_etc3 are not written,
            ' so an answer already on the row is kept.
            If Trim(crR.Endymd) < "99980101" Then
                crR.CEnd = "1"
            Else
                crR.CEnd = 0
            End If
            Sql = " UPDATE consult SET "
            Sql += $" con_saup = '{crR.toSaup}', "
            Sql += $" con_kwamok = '{crR.toKwamok}', "
            Sql += $" con_toyuhyung = '{crR.toYuhyung}', "
            Sql += $" con_tojinchal = '{crR.toJinchal}', "
            Sql += $" con_endymd = '{crR.Endymd}', "
            Sql += $" con_gubun = '{crR.Gubun}', "
            Sql += $" con_endymd = '{crR.Endymd}', "
            Sql += $" con_request = '{crR.Request}', "
            Sql += $" con_end = '{crR.CEnd}', "
            Sql += " con_update = DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
            If WSREC.Setup240 = "Y" Then
                Sql += $" con_requpsign = '{crR.ReqUpSign}', "
            Else
                Sql += $" con_requpsign = '{crR.ReqUpSignByte}', "
            End If
            Sql += " con_requpdate = DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
            Sql = Sql & " con_upuser = '" & CurrentUser.ID & "', "
            Sql += $" con_etc1 = '{crR.Etc1}', "
            Sql += $" con_etc2 = '{crR.Etc2}' "
            Sql = Sql & " WHERE con_auto = " & crR.Auto & " "
            My_EXECUTE(myCon, Sql, WSREC.DBDir)
        End If

        ' Runs after whichever branch ran. It copies the row as it now stands into consultlog in
        ' the DBDir & "log" database, tagged UPDATE with the user's ID, so the log holds the state
        ' after the change.
        Call CsLog.Save(WSREC.DBDir, "consult", SaveLogKind.UPDATE, CurrentUser.ID, $"AND con_auto = {crR.Auto}")
    End Sub

    ''' <summary>
    ''' Adds one notice row to addorder for the destination clinic (crR.toJinchal). Index goes to
    ''' ad_index and addMessage to ad_message. ad_auto is NULL, so the database assigns the key.
    ''' ad_chk starts at 'Y', ad_dc at '0', and ad_etc1 holds the computers to notify.
    ''' </summary>
    Private Sub addOrderTableInsert(ByVal crR As ConsultRecord, ByVal addMessage As String, ByVal Index As String)
        Dim Sql As String
        ' Returns the distinct non-empty user_computer values of members whose user_jinchal is
        ' toJinchal, joined by commas: two members on PC1 and PC2 give "PC1,PC2". No member gives
        ' "". The "06" kind is not used in the lookup.
        Dim computerList As String = Addorder_ComputerList("06", crR.toJinchal)

        Sql = " REPLACE INTO addorder "
        Sql += " ( ad_auto, ad_index, ad_chart, ad_ymd, ad_bscode, ad_jinchal, "
        Sql += " ad_chk, ad_time, ad_suname, ad_username, ad_message, ad_dc, "
        Sql += " ad_indate, ad_dcdate, ad_dcuser, ad_etc1, ad_etc2, ad_etc3, ad_etc4, ad_etc5 ) "
        Sql += " VALUES ( "
        Sql = Sql & " NULL, '" & Index & "', "
        Sql = Sql & " '" & crR.Chart & "', "
        Sql = Sql & " '" & crR.Ymd & "', "
        Sql = Sql & " '" & crR.bsCode & "', "
        Sql = Sql & " '" & crR.toJinchal & "', "
        Sql = Sql & " 'Y', "
        ' Hour and minute only, without a separator: 14:05 is stored as "1405".
        Sql = Sql & " '" & Format(Now, "HHmm") & "', "
        Sql = Sql & " '" & crR.Suname & "', "
        Sql = Sql & " '" & CurrentUser.ID & "', "
        Sql = Sql & " '" & addMessage & "', "
        Sql = Sql & " '0', "
        Sql = Sql & " DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
        Sql = Sql & " '', "
        Sql = Sql & " '', "
        Sql = Sql & " '" & computerList & "', "
        Sql = Sql & " '', "
        Sql = Sql & " '', "
        Sql = Sql & " '', "
        Sql = Sql & " '' "

        Sql = Sql & " ) "
        My_EXECUTE(myCon, Sql, WSREC.DBDir)

    End Sub

    ''' <summary>
    ''' Makes sure an ich period exists for the consult. It looks for a row with the same chart,
    ''' ibymd, saup, destination yuhyung and jabo (= crR.Gubun) whose period overlaps conR's
    ''' Ymd..Endymd. If one is found, nothing is written. If not, a new row is built from crR with
    ''' the given Endymd as its end, inserted, and copied into ichlog.
    ''' </summary>
    Private Sub ichTableCheck(ByVal crR As ConsultRecord, ByVal Endymd As String)
        Dim Sql As String
        Dim Rs As New DataTable

        Dim itR As ichRecord

        itR = New ichRecord
        Sql = ""
        Sql += vbLf & "SELECT * FROM ich "
        Sql = Sql & vbLf & "WHERE ch_chart = '" & crR.Chart & "' "
        Sql = Sql & vbLf & "  AND ch_ibymd = '" & crR.Ibymd & "' "
        Sql = Sql & vbLf & "  AND ch_saup = '" & crR.Saup & "' "
        Sql = Sql & vbLf & "  AND ch_yuhyung = '" & crR.toYuhyung & "' "
        Sql = Sql & vbLf & "  AND ch_jabo = '" & crR.Gubun & "' "
        Sql = Sql & vbLf & "  AND ch_startymd <= '" & conR.Endymd & "' "
        ' An empty ch_endymd marks an open period, so it matches any consult date on or after its
        ' start.
        Sql = Sql & vbLf & "  AND ( ch_endymd = '' OR ch_endymd >= '" & conR.Ymd & "' ) "
        Sql += vbLf & "ORDER BY ch_startymd DESC "
        Rs = My_SELECT(myCon, Sql, WSREC.DBDir)
        ' Only whether a row came back is used; the rows themselves and their order are not read.
        If Rs.Rows.Count < 1 Then

            itR.Initialize()

            itR.Auto = 0
            itR.itAuto = itAutoSeek(crR.Chart, crR.Ibymd)
            itR.Chart = crR.Chart
            itR.Ibymd = crR.Ibymd
            itR.Saup = crR.Saup
            itR.Yuhyung = crR.toYuhyung
            ' The new period starts on the consult date and ends on the Endymd argument, which may
            ' be empty.
            itR.Startymd = crR.Ymd
            itR.Endymd = Endymd
            itR.Jabo = crR.Gubun
            itR.Kwamok = crR.Kwamok
            itR.Gubun = crR.itGubun
            '자보의 끝날자가 지정되어 있으면 종료로 설정
            If Trim(itR.Endymd) <> "" And Trim(crR.itGubun) <> "2" Then
                itR.Gubun = "1"
            End If
            itR.ToyakIlsu = 0
            itR.TeTime = crR.teTime
            itR.simChk = "0"
            itR.Etc1 = "0"
            itR.Etc2 = crR.Jongbl
            itR.Sang = "0"
            itR.bonKumak = 0
            itR.Etc3 = ""
            itR.Etc4 = "0"
            itR.Etc5 = "0"
            itR.Etc6 = ""
            itR.Etc7 = ""
            itR.Etc8 = ""
            itR.Etc9 = ""
            itR.Etc10 = ""
            itR.Dc = "0"

            ' ch_auto is NULL, so the database assigns the key. The row is written as not deleted
            ' (ch_dc '0') with ch_indate stamped now and the current user in ch_inuser. The update
            ' and deletion dates are empty and the three sign columns are NULL.
            Sql = " REPLACE INTO ich "
            Sql += " ( ch_auto, ch_itauto, ch_chart, ch_ibymd, ch_saup, ch_yuhyung, ch_startymd, ch_endymd, ch_jabo, ch_kwamok, "
            Sql += " ch_gubun, ch_toyakilsu, ch_tetime, ch_simchk, ch_etc1, ch_etc2, ch_sang, ch_bonkumak, "
            Sql += " ch_etc3, ch_etc4, ch_etc5,ch_etc6, ch_etc7, ch_etc8, ch_etc9, ch_etc10, ch_dc, ch_indate, "
            Sql += " ch_update, ch_dcdate, "
            Sql += " ch_inuser, ch_upuser, ch_dcuser, ch_insign, ch_upsign, ch_dcsign, ch_incert, ch_upcert, ch_dccert, "
            Sql += " ch_etc11, ch_etc12, ch_etc13, ch_etc14, ch_etc15 ) "
            Sql += " VALUES ( "
            Sql = Sql & " NULL, " & itR.itAuto & ", '" & itR.Chart & "', "
            Sql = Sql & " '" & itR.Ibymd & "', '" & itR.Saup & "', '" & itR.Yuhyung & "', '" & itR.Startymd & "', "
            Sql = Sql & " '" & itR.Endymd & "', '" & itR.Jabo & "', '" & itR.Kwamok & "', '" & itR.Gubun & "', "
            Sql = Sql & " " & itR.ToyakIlsu & ", '" & itR.TeTime & "', '" & itR.simChk & "', '" & itR.Etc1 & "', '" & itR.Etc2 & "', "
            Sql = Sql & " '" & itR.Sang & "', " & itR.bonKumak & ", '" & itR.Etc3 & "', '" & itR.Etc4 & "', '" & itR.Etc5 & "', '" & itR.Etc6 & "', "
            Sql = Sql & " '" & itR.Etc7 & "', '" & itR.Etc8 & "', '" & itR.Etc9 & "', '" & itR.Etc10 & "', '0', DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
            Sql = Sql & " '', '', '" & CurrentUser.ID & "', '', '', "
            Sql = Sql & " NULL, NULL, NULL, '', '', '', "
            Sql = Sql & " '" & itR.Etc11 & "', '" & itR.Etc12 & "', "
            Sql = Sql & " '" & itR.Etc13 & "', '" & itR.Etc14 & "', '" & itR.Etc15 & "') "
            My_EXECUTE(myCon, Sql, WSREC.DBDir)

            ' The insert left ch_auto to the database, so itR.Auto is filled through ichAutoSeek
            ' only after it; the log row stores that value in ch_auto.
            itR.Auto = ichAutoSeek(itR.itAuto, itR.Chart, itR.Ibymd)
            Sql = " REPLACE INTO ichlog "
            Sql += " ( ch_logauto, ch_date "
            Sql += ", ch_auto, ch_itauto, ch_chart, ch_ibymd, ch_saup, ch_yuhyung, ch_startymd, ch_endymd, ch_jabo, ch_kwamok, "
            Sql += " ch_gubun, ch_toyakilsu, ch_tetime, ch_simchk, ch_etc1, ch_etc2, ch_sang, ch_bonkumak, "
            Sql += " ch_etc3, ch_etc4, ch_etc5,ch_etc6, ch_etc7, ch_etc8, ch_etc9, ch_etc10, "
            Sql += " ch_dc, ch_indate, ch_update, ch_dcdate, "
            Sql += " ch_inuser, ch_upuser, ch_dcuser, ch_insign, ch_upsign, ch_dcsign, ch_incert, ch_upcert, ch_dccert, "
            Sql += " ch_etc11, ch_etc12, "
            Sql += " ch_etc13, ch_etc14, ch_etc15 ) "
            Sql += " VALUES ( "
            Sql += " NULL, DATE_FORMAT(now(),'%Y%m%d%H%i%s') "
            Sql = Sql & ", " & itR.Auto & ", " & itR.itAuto & ", '" & itR.Chart & "', "
            Sql = Sql & " '" & itR.Ibymd & "', '" & itR.Saup & "', '" & itR.Yuhyung & "', '" & itR.Startymd & "', "
            Sql = Sql & " '" & itR.Endymd & "', '" & itR.Jabo & "', '" & itR.Kwamok & "', '" & itR.Gubun & "', "
            Sql = Sql & " " & itR.ToyakIlsu & ", '" & itR.TeTime & "', '" & itR.simChk & "', "
            Sql = Sql & " '" & itR.Etc1 & "', '" & itR.Etc2 & "', '" & itR.Sang & "', " & itR.bonKumak & ", '" & itR.Etc3 & "', '" & itR.Etc4 & "', '" & itR.Etc5 & "', '" & itR.Etc6 & "', "
            Sql = Sql & " '" & itR.Etc7 & "', '" & itR.Etc8 & "', '" & itR.Etc9 & "', "
            ' In the log copy, the ch_etc10 position holds the text '컨설트등록' in place of itR.Etc10.
            ' ch_etc15 holds COMNAME, the machine name set in StartConsult, so the log shows where
            ' the period came from.
            Sql = Sql & " '컨설트등록', '0', DATE_FORMAT(now(),'%Y%m%d%H%i%s'), '', '', '" & CurrentUser.ID & "', '', '', "
            Sql = Sql & " NULL, NULL, NULL, '', '', '', "
            Sql = Sql & " '" & itR.Etc11 & "', '" & itR.Etc12 & "', "
            Sql = Sql & " '" & itR.Etc13 & "', '" & itR.Etc14 & "', '" & COMNAME & "') "
            My_EXECUTE(myCon, Sql, WSREC.DBDir)
        End If
    End Sub

    ''' <summary>
    ''' 환자의 자보여부를 확인
    ''' </summary>
    ''' <param name="itGubun">0:일반환자, 1:자보환자</param>
    Private Function itInfoSeek(ByVal tConR As ConsultRecord, ByRef itGubun As String, ByRef TeTime As String) As Boolean
        Dim Sql As String
        Dim Rs As DataTable

        ' itGubun defaults to "0" before the query, so the caller sees a general patient even when
        ' the function returns False.
        itGubun = "0"

        itInfoSeek = False
        Sql = ""
        Sql += vbLf & "SELECT it_gubun, it_tetime"
        Sql += vbLf & "FROM it "
        Sql = Sql & vbLf & "WHERE it_chart = '" & tConR.Chart & "' "
        Sql = Sql & vbLf & "  AND it_ibymd = '" & tConR.Ibymd & "' "
        Rs = My_SELECT(myCon, Sql, WSREC.DBDir)
        With Rs
            ' With no it row for the chart and admission date, the result is False and TeTime is
            ' left as the caller passed it.
            If .Rows.Count = 0 Then
                Rs = Nothing
                Exit Function
            End If
            ' Only the first matching it row is read.
            itGubun = Trim(.Rows(0)("it_gubun") & "")
            TeTime = Trim(.Rows(0)("it_tetime") & "")
            Rs = Nothing
            ' Only "1" and "2" are kept; any other value, such as "3" or "", becomes "0".
            If Trim(itGubun) = "1" Or Trim(itGubun) = "2" Then
            Else
                itGubun = "0"
            End If
            ' TeTime is returned only for itGubun "2"; for "0" and "1" it is cleared even when the
            ' row held one.
            If Not Trim(itGubun) = "2" Then
                TeTime = ""
            End If


            itInfoSeek = True
        End With
    End Function

    ''' <summary>
    ''' Returns doctor_sign of the doctor code in force today, meaning doctor_ymd is on or before
    ''' today and doctor_jungji is empty or on or after today. Both sides are yyyyMMdd text. With
    ''' several matches the first row returned is used; with none the result is Nothing.
    ''' </summary>
    Private Function DoctorSignByteSeek(ByVal DocCode As String) As Byte()
        Dim Sql As String
        Dim sYmd As String = DateTime.Now.ToString("yyyyMMdd")

        Sql = $" SELECT doctor_sign FROM doctor WHERE doctor_code = '{DocCode}'
             AND ((doctor_jungji = '' AND doctor_ymd <= '{sYmd}' )
            OR ( doctor_jungji <> '' AND doctor_ymd <= '{sYmd}' AND doctor_jungji >= '{sYmd}' ))"
        Dim Rs As DataTable = My_SELECT(myCon, Sql, WSREC.DBDir)
        If Rs.Rows.Count <> 0 Then
            DoctorSignByteSeek = Rs.Rows(0)("doctor_sign")
        Else
            DoctorSignByteSeek = Nothing
        End If
    End Function

    ''' <summary>
    ''' After confirmation and a sign, each checked row of the list is closed on the picker's end
    ''' date, logged, and then registered again as a new consult. The new consult starts the next
    ''' day with no end (99991231). One ConsultRecord is reused for every row; consultReadFromAuto
    ''' reloads it per row.
    ''' </summary>
    Private Sub consultBatchSeparation()
        Dim cR As ConsultRecord
        cR = New ConsultRecord
        Dim Sql As String = ""
        Dim Ret As DialogResult

        Dim ReqInSignYmd As String

        Dim Index As Integer = 0
        Dim btAuto As Double = 0
        Dim endYmd As String = ""


        Ret = Msg("선택된 환자의 컨설트기록지를 일괄 완료후 일괄 재등록하시겠습니까?", MessageBoxButtons.YesNo, 1, "")
        If Ret = Windows.Forms.DialogResult.No Then Exit Sub

        ReqInSignYmd = DateTime.Now.ToString("yyyyMMdd")

        ' A sign is asked for only when Setup240 is "Y" and Setup136 is "0". Declining stops the
        ' batch before any row is touched. In every other Setup240 "Y" case, the current
        ' EMRSignAuto value is used as it is.
        If WSREC.Setup240 = "Y" Then
            If WSREC.Setup136 = "0" Then
                If EMRSignRequest(CurrentUser, PGNAME, ReqInSignYmd, PJINCHAL, EMRSignAuto, "") = False Then
                    Msg("사인을 하셔야 저장 할 수 있습니다.!!", MessageBoxButtons.OK, 1, "")
                    Exit Sub
                End If
            End If
            cR.ReqInSign = EMRSignAuto
            cR.ReqUpSign = EMRSignAuto
        Else
            cR.ReqInSign = Nothing
            cR.ReqUpSign = Nothing
        End If

        cR.ReqUpDate = DateTime.Now.ToString("yyyyMMddHHmmss")

        ' endYmd closes the old consults. sTime, as HHmmss, goes into Etc2 of each new consult.
        endYmd = Format(dtpEndymd.Value, "yyyyMMdd")
        Dim sTime As String = dtpSTime.Value.ToString("HHmmss")

        With sprList.Sheets(0)
            ' Rows 0 through the last row holding data are scanned, with column 0 as the check
            ' box. An empty cell compares equal to False and is skipped. DoEvents keeps the form
            ' responsive while the loop runs.
            For Index = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                Application.DoEvents()
                If Not .Cells(Index, 0).Value = False Then
                    btAuto = 0
                    ' The key comes from the column whose tag or header is "Auto". A non-numeric
                    ' value or 0 skips the row.
                    If IsNumeric(.Cells(Index, .Columns("Auto").Index).Value) Then
                        btAuto = .Cells(Index, .Columns("Auto").Index).Value
                    End If
                    If btAuto <> 0 Then
                        If consultReadFromAuto(btAuto, cR, endYmd) = True Then

                            ' The batch sign is applied again after consultReadFromAuto has
                            ' reloaded cR, so it is the batch sign that gets written.
                            If EMRSignAuto <> "" Then
                                cR.ReqInSign = EMRSignAuto
                                cR.ReqUpSign = EMRSignAuto
                            End If

                            ' The request and answer text are escaped for single-quoted literals
                            ' before consultTableInsert uses them: O'Neil becomes O''Neil and a
                            ' backslash is doubled.
                            cR.Request = SqlStr(cR.Request, 0)
                            cR.Consult = SqlStr(cR.Consult, 0)

                            ' Closing touches only the end date and flag, the update stamps, the
                            ' user and con_requpsign; the consult's content stays as it was.
                            Sql = $" UPDATE consult SET
                   con_endymd = '{endYmd}',
                   con_end = '1',
                   con_update = DATE_FORMAT(now(),'%Y%m%d%H%i%s'),
                   con_upuser = '{CurrentUser.ID}',
                   con_requpsign = '{cR.ReqUpSign}',
                   con_requpdate = DATE_FORMAT(now(),'%Y%m%d%H%i%s')
                   WHERE con_auto = {cR.Auto} "
                            My_EXECUTE(myCon, Sql, WSREC.DBDir)

                            Call CsLog.Save(WSREC.DBDir, "consult", SaveLogKind.UPDATE, CurrentUser.ID, $"AND con_auto = {cR.Auto}")

                            '새로 신규등록
                            cR.Auto = 0
                            cR.CEnd = "0"
                            ' The next consult starts the day after endYmd: "20240331" becomes
                            ' 20240331, then "2024-03-31", plus one day gives "20240401".
                            ' "20241231" likewise gives "20250101".
                            cR.Ymd = Format(DateAdd("d", 1, Format(myVal(endYmd), "0000-00-00")), "yyyyMMdd")
                            ' "99991231" is above "99980101", so consultTableUpdate would treat
                            ' this consult as open (CEnd 0).
                            cR.Endymd = "99991231"
                            ' The bed/room code is looked up again for the new start date, because
                            ' it can differ from the one on the closed consult.
                            cR.bsCode = ibwonByungsilSeek(cR.Chart, cR.Ibymd, cR.Ymd, "")
                            cR.Etc2 = sTime

                            ' With this setting on, the answer time in Etc3 is not carried over to
                            ' the new consult.
                            If SettingsBool.진료실_Consult답변시간반복안함 Then cR.Etc3 = ""

                            Call consultTableInsert(cR)
                        End If
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Has the same confirmation, sign and loop as consultBatchSeparation, but only closes the
    ''' checked consults. The sign goes into con_upsign rather than con_requpsign, con_requpdate is
    ''' not stamped, and nothing is registered again.
    ''' </summary>
    Private Sub consultBatchEnding()
        Dim cR As ConsultRecord
        cR = New ConsultRecord
        Dim Sql As String = ""
        Dim Ret As DialogResult

        Dim ReqUpSignYmd As String

        Dim Index As Integer = 0
        Dim btAuto As Double = 0


        Ret = Msg("선택된 환자의 컨설트기록지를 일괄완료하시겠습니까?", MessageBoxButtons.YesNo, 1, "")
        If Ret = Windows.Forms.DialogResult.No Then Exit Sub


        ReqUpSignYmd = DateTime.Now.ToString("yyyyMMdd")

        If WSREC.Setup240 = "Y" Then
            If WSREC.Setup136 = "0" Then

                If EMRSignRequest(CurrentUser, PGNAME, ReqUpSignYmd, PJINCHAL, EMRSignAuto, "") = False Then
                    Msg("사인을 하셔야 저장 할 수 있습니다.!!", MessageBoxButtons.OK, 1, "")
                    Exit Sub
                End If
            End If
            cR.upSign = EMRSignAuto
        Else
            cR.upSign = Nothing
        End If


        Dim endYmd As String = Format(dtpEndymd.Value, "yyyyMMdd")

        With sprList.Sheets(0)
            For Index = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                Application.DoEvents()
                If Not .Cells(Index, 0).Value = False Then
                    btAuto = 0
                    If IsNumeric(.Cells(Index, .Columns("Auto").Index).Value) Then
                        btAuto = .Cells(Index, .Columns("Auto").Index).Value
                    End If
                    If btAuto <> 0 Then
                        If consultReadFromAuto(btAuto, cR, endYmd) = True Then

                            If EMRSignAuto <> "" Then
                                cR.upSign = EMRSignAuto
                            End If

                            Sql = " UPDATE consult SET "
                            Sql += " con_endymd = '" & endYmd & "', "
                            Sql += " con_end = '1', "
                            Sql += " con_update = DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
                            Sql += $" con_upsign = '{cR.upSign}', "
                            Sql = Sql & " con_upuser = '" & CurrentUser.ID & "' "
                            Sql = Sql & " WHERE con_auto = " & cR.Auto & " "
                            My_EXECUTE(myCon, Sql, WSREC.DBDir)

                            Call CsLog.Save(WSREC.DBDir, "consult", SaveLogKind.UPDATE, CurrentUser.ID, $"AND con_auto = {cR.Auto}")

                        End If
                    End If
                End If
            Next
        End With
    End Sub

End Class
