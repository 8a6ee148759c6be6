' Reads, checks and stores consult records for the chart shown on the form. historyList queries
' the consult table for that chart and fills the history sheet. consultSave copies the form's
' combos, dates and texts into a record started from conR, validates them and derives the saup,
' kwamok, Gubun and Jongbl values. It then inserts the row, adding an order entry, or updates it.
' The CONSULTINDEX flag selects whether signature fields and the clinic check apply to the
' requesting side or the consulting side.
Option Strict Off
Option Explicit On

Imports cspModCommon
Imports cspModCommon.modCommon
Imports cspModCommon.DoctorData
Imports MySql.Data.MySqlClient
Imports FarPoint.Win.Spread
Imports FarPoint.Win

Partial Public Class frmConsult
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Rebuilds sprHistory from the consult rows of ocrR.Chart, ordered by newest admission and
    ''' then newest start date. Only the Chart field of the argument is read. Rows with con_dc = '1'
    ''' are always excluded, and rows with con_end = '1' are excluded unless chkHistoryAll is
    ''' checked.
    ''' </summary>
    Private Sub historyList(ByVal ocrR As modConsult.ConsultRecord)

        Dim mrs As DataTable = New DataTable

        Dim sQuery As String
        Dim ocrHx As modConsult.ConsultRecord

        Dim nRow As Integer = -1
        Dim AllYn As Boolean = False

        If chkHistoryAll.Checked = True Then AllYn = True

        With sprHistory.Sheets(0)

            ' The sheet is emptied first, so an empty result leaves a blank grid rather than the
            ' previous chart's rows.
            If .RowCount > 0 Then
                .RemoveRows(0, .RowCount)   'Sheet Clear
            End If

            .RowCount = 0
        End With

        sQuery = ""
        sQuery = sQuery + vbLf + "SELECT *"
        ' The CASE expressions turn type codes 04 to 09 into display labels, and any other code
        ' yields NULL, which the & "" in the loop turns into an empty name. Gubun values 1, 2 and
        ' 4 get their own labels and every other value falls to the ELSE label.
        sQuery = sQuery + vbLf + "     , (CASE WHEN con_fromyuhyung = 04 THEN '보험'"
        sQuery = sQuery + vbLf + "             WHEN con_fromyuhyung = 05 THEN '의급'"
        sQuery = sQuery + vbLf + "             WHEN con_fromyuhyung = 06 THEN '일반'"
        sQuery = sQuery + vbLf + "             WHEN con_fromyuhyung = 07 THEN '자보'"
        sQuery = sQuery + vbLf + "             WHEN con_fromyuhyung = 08 THEN '산재'"
        sQuery = sQuery + vbLf + "             WHEN con_fromyuhyung = 09 THEN '100%' END) as fromyuhyung"
        sQuery = sQuery + vbLf + "     , (CASE WHEN con_toyuhyung = 04 THEN '보험'"
        sQuery = sQuery + vbLf + "             WHEN con_toyuhyung = 05 THEN '의급'"
        sQuery = sQuery + vbLf + "             WHEN con_toyuhyung = 06 THEN '일반'"
        sQuery = sQuery + vbLf + "             WHEN con_toyuhyung = 07 THEN '자보'"
        sQuery = sQuery + vbLf + "             WHEN con_toyuhyung = 08 THEN '산재'"
        sQuery = sQuery + vbLf + "             WHEN con_toyuhyung = 09 THEN '100%' END) as toyuhyung"
        sQuery = sQuery + vbLf + "      ,(CASE WHEN con_gubun = '1' THEN '타유형협진'"
        sQuery = sQuery + vbLf + "             WHEN con_gubun = '2' THEN '정신과협'"
        sQuery = sQuery + vbLf + "             WHEN con_gubun = '4' THEN '양한방협진'"
        sQuery = sQuery + vbLf + "             ELSE '일반협진' END) as GubunMyung"

        sQuery = sQuery + vbLf + "FROM consult "
        sQuery = sQuery & vbLf + "WHERE con_chart = '" & EscapeSqlValue(ocrR.Chart) & "' "

        If AllYn = False Then
            sQuery = sQuery + vbLf + " AND con_end <> '1' "
        End If

        sQuery = sQuery + vbLf + " AND con_dc <> '1'"

        sQuery = sQuery + vbLf + " ORDER BY con_ibymd DESC, con_ymd DESC "
        mrs = My_SELECT(myCon, sQuery, WSREC.DBDir)

        ' When nothing matches, the sheet stays at zero rows and neither Find.SetList nor
        ' Find.Clear is called.
        If mrs.Rows.Count < 1 Then
            mrs = Nothing
            Exit Sub
        End If
        ' The sheet is sized once to the result count, and nRow starts at -1 and is incremented
        ' before use, so rows 0 to Count-1 are filled in query order.
        sprHistory.Sheets(0).RowCount = mrs.Rows.Count

        ' Find.SetList is called before the loop and Find.Clear after it, so every GetModel lookup
        ' for the two clinic columns runs between them.
        Find.SetList("")
        For Each dr As DataRow In mrs.Rows

            ocrHx = modConsult.consultReadFromRs(dr, False)

            ocrHx.fromYuhyungName = Trim(dr("fromyuhyung") & "")
            ocrHx.toYuhyungName = Trim(dr("toyuhyung") & "")
            nRow = nRow + 1

            With sprHistory.Sheets(0)

                ' myVal turns the eight-digit date string into a number and the format inserts
                ' dashes, so 12345678 is shown as 1234-56-78.
                .Cells(nRow, .Columns("입원일자").Index).Value = Format(myVal(ocrHx.Ibymd), "0000-00-00")

                .Cells(nRow, .Columns("진료실").Index).Value = ocrHx.toJinchal & " " & Find.GetModel(ocrHx.toJinchal, ocrHx.Ymd).myung

                .Cells(nRow, .Columns("시작일자").Index).Value = Format(myVal(ocrHx.Ymd), "0000-00-00")

                .Cells(nRow, .Columns("종료일자").Index).Value = Format(myVal(ocrHx.Endymd), "0000-00-00")

                ' bsCode is split into characters 1-3, 4-7 and 8-9 joined by slashes, so
                ' "ABC1234XY" becomes "ABC/1234/XY". A shorter code gives empty segments because
                ' Mid past the end returns "".
                .Cells(nRow, .Columns("병실").Index).Value = Microsoft.VisualBasic.Left(ocrHx.bsCode, 3) & "/" & Mid(ocrHx.bsCode, 4, 4) & "/" & Mid(ocrHx.bsCode, 8, 2)

                .Cells(nRow, .Columns("의뢰진료실").Index).Value = ocrHx.fromJinchal & " " & Find.GetModel(ocrHx.fromJinchal, ocrHx.Ymd).myung

                .Cells(nRow, .Columns("Reason").Index).Value = ocrHx.Request
                .Cells(nRow, .Columns("Consultation").Index).Value = ocrHx.Consult
                .Cells(nRow, .Columns("사업").Index).Value = ocrHx.Saup
                .Cells(nRow, .Columns("외입").Index).Value = ocrHx.Weibgu
                .Cells(nRow, .Columns("유형2").Index).Value = ocrHx.fromYuhyung
                .Cells(nRow, .Columns("Auto").Index).Value = ocrHx.Auto

                ' A row is coloured blue across all columns when Status is "1" or a consult reply
                ' has been entered.
                If Trim(ocrHx.Status) = "1" Or Trim(ocrHx.Consult) <> "" Then
                    .Cells(nRow, 0, nRow, .ColumnCount - 1).ForeColor = Color.Blue
                End If

            End With
        Next
        mrs = Nothing

        Find.Clear()

    End Sub

    ''' <summary>
    ''' Returns bh_jongbl from the bh row with the latest bh_chymd on or before Ymd for the given
    ''' chart and type, or "0" when no row exists. Because the comparison is on strings, Ymd and
    ''' bh_chymd must both be same-width yyyyMMdd strings. consultSave calls this only when
    ''' toYuhyung is "05".
    ''' </summary>
    Private Function jongblSeek(ByVal Chart As String,
                                ByVal Yuhyung As String,
                                ByVal Ymd As String) As String
        Dim RtnStr As String
        Dim sQuery As String
        Dim mrs As DataTable

        sQuery = " SELECT bh_jongbl FROM bh "
        sQuery = sQuery + " WHERE bh_chart = '" & EscapeSqlValue(Chart) & "' "
        sQuery = sQuery + " AND bh_yuhyung = '" & EscapeSqlValue(Yuhyung) & "' "
        sQuery = sQuery + " AND bh_chymd <= '" & EscapeSqlValue(Ymd) & "' "
        sQuery = sQuery + " ORDER BY bh_chymd DESC "
        mrs = My_SELECT(myCon, sQuery, WSREC.DBDir)

        If mrs.Rows.Count < 1 Then
            RtnStr = "0"
        Else
            RtnStr = Trim(mrs.Rows(0)("bh_jongbl") & "")
        End If
        mrs = Nothing

        jongblSeek = RtnStr

    End Function

    ''' <summary>
    ''' Looks for a consult row that is not DC'd and matches ocrR on eight columns, from saup
    ''' through start date. If one exists, that stored row is read and returned in place of the
    ''' form's record. Otherwise ocrR comes back unchanged, and the Auto value of whichever record
    ''' is returned later decides between insert and update.
    ''' </summary>
    Private Function consultExist(ByVal ocrR As modConsult.ConsultRecord) As modConsult.ConsultRecord
        Dim mrs As DataTable
        Dim sQuery As String

        sQuery = ""
        sQuery = " SELECT * FROM consult "
        sQuery = sQuery + " WHERE con_saup = '" & EscapeSqlValue(ocrR.Saup) & "' "
        sQuery = sQuery + " AND con_weibgu = '" & EscapeSqlValue(ocrR.Weibgu) & "' "
        sQuery = sQuery + " AND con_chart = '" & EscapeSqlValue(ocrR.Chart) & "' "
        sQuery = sQuery + " AND con_toyuhyung = '" & EscapeSqlValue(ocrR.toYuhyung) & "' "
        sQuery = sQuery + " AND con_ibymd = '" & EscapeSqlValue(ocrR.Ibymd) & "' "
        sQuery = sQuery + " AND con_tojinchal = '" & EscapeSqlValue(ocrR.toJinchal) & "' "
        sQuery = sQuery + " AND con_fromjinchal = '" & EscapeSqlValue(ocrR.fromJinchal) & "' "
        sQuery = sQuery + " AND con_ymd = '" & EscapeSqlValue(ocrR.Ymd) & "' "
        sQuery = sQuery + " AND con_dc <> '1' "
        mrs = My_SELECT(myCon, sQuery, WSREC.DBDir)
        If mrs.Rows.Count < 1 Then
            consultExist = ocrR
        Else
            consultExist = modConsult.consultReadFromRs(mrs.Rows(0), False)
        End If
        mrs = Nothing
    End Function

    ''' <summary>
    ''' Shows a message and returns False at the first failing check, and returns True after the
    ''' insert or update. The checks come in this order: permission, patient loaded, the four combo
    ''' values numeric, signature, then checks on the derived values. Any failure before the insert
    ''' or update writes no consult row.
    ''' </summary>
    Private Function consultSave() As Boolean
        Dim ocrR As modConsult.ConsultRecord = Nothing
        Dim Temp As String = ""
        Dim Request As String = ""
        Dim endDate As String = ""
        Dim today As String = ""

        ' When PassYn is on, a user with a blank PJINCHAL can save only if CurrentUser.Part is
        ' "9".
        If WSREC.PassYn = True And (Trim(PJINCHAL) = "" And Trim(CurrentUser.Part) <> "9") Then
            Msg("사용자가 진료실인 경우와 관리자인경우만 저장할 수 있습니다.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        If Trim(lblChart.Text) = "" Then
            Msg("컨설트환자를 조회하세요.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        If IsNumeric(cmbFromYuhyung.SelectedValue) = False Then
            Msg("이전유형선택이 잘 못되었습니다.!!", MessageBoxButtons.OK, 1, "")
            consultSave = False
            cmbFromYuhyung.Focus()
            Exit Function
        End If

        If IsNumeric(ToTypeCombo.SelectedValue) = False Then
            Msg("의뢰유형선택이 잘 못되었습니다.!!", MessageBoxButtons.OK, 1, "")
            consultSave = False
            ToTypeCombo.Focus()
            Exit Function
        End If

        If IsNumeric(cmbFromJinchal.SelectedValue) = False Then
            Msg("이전진료실 선택이 잘 못되었습니다.!!", MessageBoxButtons.OK, 1, "")
            consultSave = False
            cmbFromJinchal.Focus()
            Exit Function
        End If

        If IsNumeric(cmbToJinchal.SelectedValue) = False Then
            Msg("의뢰진료실 선택이 잘 못되었습니다.!!", MessageBoxButtons.OK, 1, "")
            consultSave = False
            cmbToJinchal.Focus()
            Exit Function
        End If

        TextReturn(txtRequest)
        TextReturn(txtConsult)

        ocrR = conR

        today = DateTime.Now.ToString("yyyyMMdd")
        ' With Setup240 "Y", a signature is recorded, and when Setup136 is also "0" a failed
        ' EMRSignRequest blocks the save. New records (Auto 0) get the In sign fields and existing
        ' ones the Up fields. CONSULTINDEX False writes the Req* fields with a timestamp, and True
        ' writes the consult-side fields.
        If WSREC.Setup240 = "Y" Then
            If WSREC.Setup136 = "0" Then
                If Not EMRSignRequest(Me.CurrentUser, Me.PGNAME, today, PJINCHAL, Me.EMRSignAuto, "") Then
                    Msg("사인을 하셔야 저장 할 수 있습니다.!!", MessageBoxButtons.OK, 1, "")
                    Return False
                End If
            End If

            If ocrR.Auto = 0 Then
                ' consultExist runs only for new records, so a form entry matching a stored row
                ' continues from that row's values instead of the blank record.
                ocrR = consultExist(conR)
                If CONSULTINDEX = False Then
                    ocrR.ReqInSign = Me.EMRSignAuto
                    ocrR.ReqInDate = DateTime.Now.ToString("yyyyMMddHHmmss")
                Else
                    ocrR.inSign = Me.EMRSignAuto
                End If
            Else
                If CONSULTINDEX = False Then
                    ocrR.ReqUpSign = Me.EMRSignAuto
                    ocrR.ReqUpDate = DateTime.Now.ToString("yyyyMMddHHmmss")
                Else
                    ocrR.upSign = Me.EMRSignAuto
                End If
            End If
        Else
            ' Without signing, the same branches clear the sign values, but the requesting side
            ' still gets its Req date timestamp.
            If ocrR.Auto = 0 Then
                ocrR = consultExist(conR)
                If CONSULTINDEX = False Then
                    ocrR.ReqInSign = Nothing
                    ocrR.ReqInDate = DateTime.Now.ToString("yyyyMMddHHmmss")
                Else
                    ocrR.InSignByte = Nothing
                End If
            Else
                If CONSULTINDEX = False Then
                    ocrR.ReqUpSignByte = Nothing
                    ocrR.ReqUpDate = DateTime.Now.ToString("yyyyMMddHHmmss")
                Else
                    ocrR.UpSignByte = Nothing
                End If
            End If
        End If

        ocrR.fromYuhyung = cmbFromYuhyung.SelectedValue
        ocrR.toYuhyung = ToTypeCombo.SelectedValue

        ocrR.fromJinchal = cmbFromJinchal.SelectedValue
        ocrR.toJinchal = cmbToJinchal.SelectedValue

        ' Dates are held as yyyyMMdd strings, so the later < and > tests are string comparisons
        ' that order correctly only because every value has the same width.
        ocrR.Ymd = Format(StartDateInput.Value, "yyyyMMdd")
        ocrR.Endymd = Format(EndDateInput.Value, "yyyyMMdd")

        ' A save is rejected only when both the type and the clinic are the same on each side. The
        ' same clinic with a different type is allowed.
        If Trim(ocrR.fromYuhyung) = Trim(ocrR.toYuhyung) And Trim(ocrR.fromJinchal) = Trim(ocrR.toJinchal) Then
            Msg("의뢰진료실과 컨설트진료실 같습니다.!!", MessageBoxButtons.OK, 1, "")
            consultSave = False
            cmbToJinchal.Focus()
            Exit Function
        End If

        If Trim(ocrR.Ymd) > Trim(ocrR.Endymd) Then
            Msg("날짜선택이 잘 못되었습니다.!!", MessageBoxButtons.OK, 1, "")
            consultSave = False
            EndDateInput.Focus()
            Exit Function
        End If
        If Trim(ocrR.Ymd) < Trim(ocrR.Ibymd) Then
            Msg("시작일자가 입원일자보다 작습니다.!!", MessageBoxButtons.OK, 1, "")
            consultSave = False
            StartDateInput.Focus()
            Exit Function
        End If

        ' On the requesting side PJINCHAL must equal fromJinchal, and on the consulting side it
        ' must equal toJinchal. A blank PJINCHAL skips this check.
        If CONSULTINDEX = False Then

            If Trim(PJINCHAL) <> "" AndAlso Trim(PJINCHAL) <> Trim(ocrR.fromJinchal) Then
                Msg("`Consult From` 진료실을 확인하세요.!!", MessageBoxButtons.OK, 1, "")
                Return False
            End If
        Else
            If Trim(PJINCHAL) <> "" AndAlso Trim(PJINCHAL) <> Trim(ocrR.toJinchal) Then
                Msg("`Consult To` 진료실을 확인하세요.!!", MessageBoxButtons.OK, 1, "")
                Return False
            End If
        End If

        ' If the first character of JinchalCheck's result is "N", the rest of the result is an
        ' error message. Otherwise characters 2-3 give the saup and 4-5 the kwamok, so a result
        ' whose characters 2 to 5 are 0185 gives saup "01" and kwamok "85".
        Temp = JinchalCheck(ocrR.fromJinchal, ocrR.Ymd)

        If Mid(Temp, 1, 1) = "N" Then
            Msg(Mid(Temp, 2), MessageBoxButtons.OK, 1, "")
            Return False
        End If
        ocrR.fromSaup = Mid(Temp, 2, 2)
        ocrR.fromKwamok = Mid(Temp, 4, 2)       'add 2015-11-05
        Temp = JinchalCheck(ocrR.toJinchal, ocrR.Ymd)

        If Mid(Temp, 1, 1) = "N" Then
            Msg(Mid(Temp, 2), MessageBoxButtons.OK, 1, "")
            Return False
        End If
        ocrR.toSaup = Mid(Temp, 2, 2)
        ocrR.toKwamok = Mid(Temp, 4, 2) 'add 2015-11-05

        ' The record's own Saup and Kwamok take the consulting (to) side's values.
        ocrR.Saup = ocrR.toSaup
        ocrR.Kwamok = ocrR.toKwamok

        ' Gubun is "1" when the types differ. Otherwise it is "4" when exactly one kwamok is "80"
        ' or above, compared as two-digit strings. Otherwise it is "2" for a type-05 consult from
        ' kwamok "03" to another kwamok, and "9" in any other case. For example, both types "04",
        ' from kwamok "01" and to kwamok "85" give "4". And binds tighter than Or, so the
        ' condition reads as (a And b) Or (c And d).
        ocrR.Gubun = "9"
        If Trim(ocrR.fromYuhyung) <> Trim(ocrR.toYuhyung) Then
            ocrR.Gubun = "1"
        Else
            If Trim(ocrR.fromKwamok) < "80" And Trim(ocrR.toKwamok) >= "80" Or
                Trim(ocrR.fromKwamok) >= "80" And Trim(ocrR.toKwamok) < "80" Then
                ocrR.Gubun = "4"
            Else
                If Trim(ocrR.fromYuhyung) = "05" And
                    Trim(ocrR.fromKwamok) = "03" And
                    Trim(ocrR.toYuhyung) = "05" And
                    Trim(ocrR.toKwamok) <> "03" Then
                    ocrR.Gubun = "2"
                End If
            End If
        End If

        ocrR.Request = SqlStr(txtRequest.Text, 0)
        ocrR.Consult = SqlStr(txtConsult.Text, 0)

        ' A False result from itInfoSeek ends the save with a message before anything is written.
        If itInfoSeek(ocrR, ocrR.itGubun, ocrR.teTime) = False Then
            MsgBox("입퇴원 등록을 확인하세요!")
            Return False
        End If

        ' Jongbl stays "0" unless the to type is "05".
        ocrR.Jongbl = "0"
        If Trim(ocrR.toYuhyung) = "05" Then
            ocrR.Jongbl = jongblSeek(ocrR.Chart, ocrR.toYuhyung, ocrR.Ymd)
        End If

        If chkEmergency.Checked = True Then
            ocrR.Etc1 = "1"
        Else
            ocrR.Etc1 = ""
        End If

        ' Etc2 holds the start time as HHmmss, and Etc3 holds the end date and time as 14
        ' characters. A time of exactly 000000 is treated as no time, so Etc2 becomes "" and Etc3
        ' is cut to its 8 date characters, for example "12345678000000" becomes "12345678".
        ocrR.Etc2 = dtpSTime.Value.ToString("HHmmss")
        ocrR.Etc3 = dtpConETime.Value.ToString("yyyyMMdd") & dtpETime.Value.ToString("HHmmss")
        '시간이 없으면 공백생성...
        If ocrR.Etc2 = "000000" Then ocrR.Etc2 = ""
        If Mid(ocrR.Etc3, 9) = "000000" Then ocrR.Etc3 = Microsoft.VisualBasic.Left(ocrR.Etc3, 8)

        If ocrR.Auto = 0 Then     'insert

            ocrR.Status = 0

            ' An end date below "99980101", compared as strings, marks the consult as ended with
            ' CEnd "1"; otherwise CEnd is 0.
            If Trim(ocrR.Endymd) < "99980101" Then
                ocrR.CEnd = "1"
            Else
                ocrR.CEnd = 0
            End If

            '의뢰처리
            consultTableInsert(ocrR)

            ' Only on insert, an order entry with kind "20" is added. Its text is built from the
            ' requesting clinic name, the start date formatted by Val and the request text.
            Request = " 의뢰진료실 : " & jinchalMyungSeek(ocrR.fromJinchal, ocrR.Ymd, "") & vbCrLf & vbCrLf &
                      " 의뢰일자 : " & Format(Val(ocrR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf &
                      " 의뢰내용 : " & ocrR.Request
            addOrderTableInsert(ocrR, Request, "20")

        Else                    'update

            consultTableUpdate(ocrR)

        End If

        ' For Gubun 1, 2 or 4, when tewonSeek returns False for the chart and admission date,
        ' ichTableCheck receives Endymd. It receives "" instead when Endymd is on or after the
        ' date 12 months from now, so an open-ended end date such as "99991231" is passed as "".
        Select Case Trim(ocrR.Gubun)
            Case "1", "2", "4"
                If tewonSeek(conR.Chart, conR.Ibymd) = False Then

                    endDate = Format(DateAdd("m", 12, Date.Now), "yyyyMMdd")
                    today = Trim(ocrR.Endymd)
                    If Trim(today) >= Trim(endDate) Then today = ""

                    ichTableCheck(ocrR, today)
                End If
        End Select

        Return True

    End Function

    ''' <summary>
    ''' REPLACE INTO makes MySQL delete any row that clashes on a primary or unique key before
    ''' inserting this one. con_dc is fixed at '0', con_indate is set to the server's current time,
    ''' and the update, DC and cert columns are written blank. Placeholders follow the column list
    ''' in order, {0} is the unquoted numeric Auto, and adding a column means inserting both a
    ''' column and a placeholder and renumbering the later arguments.
    ''' </summary>
    Private Sub consultTableInsert(ByVal crR As modConsult.ConsultRecord)
        Dim sQuery As String

        sQuery =
            String.Format(" REPLACE INTO consult 
              ( con_auto, con_saup, con_weibgu, con_chart, con_toyuhyung, con_ibymd, con_ymd, con_tojinchal, con_fromjinchal, con_fromyuhyung, con_endymd, con_gubun, con_suname, 
              con_sex, con_nai, con_bscode, con_kwamok, con_request, con_consult, con_username, con_etc1, con_etc2, con_etc3, con_status, con_end, con_dc, con_indate, con_update, 
              con_dcdate, con_upuser, con_dcuser, con_insign, con_upsign, con_dcsign, con_incert, con_upcert, con_dccert, 
              con_reqinsign, con_requpsign, con_reqdcsign, con_reqindate, con_requpdate, con_reqdcdate, 
              con_etc4, con_etc5, con_etc6, con_etc7, con_etc8, con_etc9, con_etc10 ) 
              VALUES ( {0}, '{1}', '{2}', '{3}', '{4}', '{5}', '{6}', '{7}', '{8}',
              '{9}', '{10}', '{11}', '{12}', '{13}',  '{14}', '{15}', '{16}', '{17}', 
              '{18}', '{19}', '{20}', '{21}', '{22}', '{23}', '{24}', '0', DATE_FORMAT(now(),'%Y%m%d%H%i%s'), 
              '', '', '', '', '{25}', '{26}', '{27}', '', '', '', 
              '{28}', '{29}', '{30}', '{31}', '{32}', '{33}',
              '{34}', '{35}', '{36}', '{37}', '{38}', '{39}', '{40}' ) ",
                crR.Auto, EscapeSqlValue(crR.Saup), EscapeSqlValue(crR.Weibgu), EscapeSqlValue(crR.Chart), EscapeSqlValue(crR.toYuhyung), EscapeSqlValue(crR.Ibymd),
                EscapeSqlValue(crR.Ymd), EscapeSqlValue(crR.toJinchal), EscapeSqlValue(crR.fromJinchal), EscapeSqlValue(crR.fromYuhyung), EscapeSqlValue(crR.Endymd),
                EscapeSqlValue(crR.Gubun), EscapeSqlValue(crR.Suname), EscapeSqlValue(crR.Sex), EscapeSqlValue(crR.Nai), EscapeSqlValue(crR.bsCode), EscapeSqlValue(crR.Kwamok), crR.Request,
                crR.Consult, EscapeSqlValue(CurrentUser.ID), EscapeSqlValue(crR.Etc1), EscapeSqlValue(crR.Etc2), EscapeSqlValue(crR.Etc3), EscapeSqlValue(crR.Status), EscapeSqlValue(crR.CEnd),
                EscapeSqlValue(crR.inSign), EscapeSqlValue(crR.upSign), EscapeSqlValue(crR.dcSign), EscapeSqlValue(crR.ReqInSign), EscapeSqlValue(crR.ReqUpSign), EscapeSqlValue(crR.ReqDcSign),
                EscapeSqlValue(crR.ReqInDate), EscapeSqlValue(crR.ReqUpDate), EscapeSqlValue(crR.ReqDcDate), EscapeSqlValue(crR.Etc4),
                EscapeSqlValue(crR.Etc5), EscapeSqlValue(crR.Etc6), EscapeSqlValue(crR.Etc7), EscapeSqlValue(crR.Etc8), EscapeSqlValue(crR.Etc9), EscapeSqlValue(crR.Etc10))

        Dim cmdID As Integer
        My_EXECUTE(myCon, sQuery, WSREC.DBDir, cmdID)
        ' The log entry is keyed by a con_auto condition built from cmdID as it stands after
        ' My_EXECUTE.
        CsLog.Save(WSREC.DBDir, "consult", SaveLogKind.INSERT, CurrentUser.ID, String.Format("AND con_auto = {0}", cmdID))

    End Sub

    ''' <summary>
    ''' Appending "" turns Nothing into an empty string and any other value into its string form
    ''' before MySqlHelper.EscapeString escapes quote and backslash characters for use inside quoted
    ''' SQL literals.
    ''' </summary>
    Private Shared Function EscapeSqlValue(ByVal value As Object) As String
        Return MySqlHelper.EscapeString(value & "")
    End Function
End Class
