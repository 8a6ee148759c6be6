' Loads one consultation record into the editing controls and fills the consultation list grid
' from the consult table. firstSetting is the entry point. It binds the fixed combo lists, makes
' sure the consult and consultlog tables exist, and sets up the controls for one of two modes
' chosen by CONSULTINDEX: the requesting side or the answering side. It then shows the shared conR
' through ConsultDisplay, sets the date range, and loads the list. The list query reads its date
' range from dteSymd/dteEymd through Symd/Eymd, so those pickers must hold dates before listLoad
' runs.
Imports FarPoint.Win.Spread
Imports pelnodexModCommon
Imports pelnodexModCommon.modCommon
Imports pelnodexModComSpread.modComSpread
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.ComponentModel
Imports MySql.Data.MySqlClient

Partial Public Class frmConsult
    Inherits DevComponents.DotNetBar.OfficeForm

    Public Ib_Str As String = ""
    Public cProssGubun As String = ""
    Public bChart As String = ""

    Private FormLoad As Boolean = False

    ''' <summary>
    ''' Exposes the list's start date as a yyyyMMdd string. The setter hands the string to getDate
    ''' with Date.MinValue as its second argument.
    ''' </summary>
    Private Property Symd As String
        Set(value As String)
            dteSymd.Value = getDate(value, Date.MinValue)
        End Set
        Get
            Return dteSymd.Value.ToString("yyyyMMdd")
        End Get
    End Property

    ''' <summary>
    ''' End date of the list range in yyyyMMdd form. consultList uses it as the upper bound for
    ''' start dates and doctor validity.
    ''' </summary>
    Private Property Eymd As String
        Set(value As String)
            dteEymd.Value = getDate(value, Date.MinValue)
        End Set
        Get
            Return dteEymd.Value.ToString("yyyyMMdd")
        End Get
    End Property

    ''' <summary>
    ''' Number of days after the start date used as the default answer date when no answer date is
    ''' stored. It is read with Val, so non-numeric text counts as 0.
    ''' </summary>
    Public ReportRepeatDay As String = "" ' 보고회시기간

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Function firstSetting() As Boolean
        SpreadSetCursor(Me)
        ComboBox_Set()
        tabList.SelectedTabIndex = 0

        ' The log table goes into a second database whose name is DBDir with "log" appended.
        TableCreate(myCon, "", WSREC.DBDir, "consult")
        TableCreate(myCon, "", WSREC.DBDir & "log", "consultlog")

        ' False is the requesting side: the seek button is shown, and only users of part "9" may
        ' type in the answer box. True is the answering side, where the request text is locked.
        If CONSULTINDEX = False Then
            cmdSeek.Visible = True
            cmdBatchSave.Text = "일괄분리"

            If Trim(CurrentUser.Part) = "9" Then
                txtConsult.ReadOnly = False
            Else
                txtConsult.ReadOnly = True
            End If

            chkAll.Visible = False
            cmbFromYuhyung.Enabled = False
            cmbFromJinchal.Enabled = False

            ConsultDisplay(conR)
        Else
            cmdSeek.Visible = False
            cmdBatchSave.Text = "일괄완료"
            txtRequest.ReadOnly = True

            ' "Show all" only matters when a doctor filter PJINCHAL is set, because consultList
            ' drops the to-doctor filter when it is checked.
            If Trim(PJINCHAL) <> "" Then
                chkAll.Visible = True
            End If

            ConsultDisplay(conR)
        End If

        ' Both range pickers start at today before listLoad, because consultList builds its WHERE
        ' clause from Symd and Eymd.
        dteSymd.Value = Now()
        dteEymd.Value = Now()
        dtpEndymd.Value = Format(Now(), "yyyy-MM-dd")
        SetDesktopLocation(0, 0)

        listLoad()

        ' History is loaded only for a record that names a chart.
        If Trim(conR.Chart) <> "" Then
            historyList(conR)
        End If

        Dim oSetting = New My.MySettings()
        ConsultPeriod = oSetting.ConsultPeriod

        ' A positive ConsultPeriod replaces the end date that ConsultDisplay filled in. For
        ' example, a period of 30 puts the end date 30 days after the start date. Zero or less
        ' keeps the stored end date, or 99991231 when it was blank.
        If ConsultPeriod > 0 Then
            EndDateInput.Value = StartDateInput.Value.AddDays(ConsultPeriod)
        End If

        ' An Etc3 beginning with "00010101" counts as having no answer date. In that case the
        ' default is start date plus ReportRepeatDay, or empty when ReportRepeatDay is blank.
        If conR.Etc3 <> "" AndAlso Microsoft.VisualBasic.Left(conR.Etc3, 8) <> "00010101" Then
            ' The answer date that ConsultDisplay loaded from Etc3 stays.
        ElseIf ReportRepeatDay <> "" Then
            dtpConETime.Value = StartDateInput.Value.AddDays(Val(ReportRepeatDay))
        Else
            dtpConETime.Value = Nothing
        End If

        If oSetting.EndYmdLock Then
            ChkEndYmdLock.Checked = True
        Else
            ChkEndYmdLock.Checked = False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Labels and combos are filled from the shared conR, while the emergency flag and times come
    ''' from crR. The only caller shown passes conR, so both refer to one record.
    ''' </summary>
    Private Sub ConsultDisplay(crR As ConsultRecord)
        ' The type combos are rebound to this patient's types before their SelectedValue is set
        ' below, so a code the patient never had finds no item.
        MComboBox_Yuhyung(crR.Chart)

        ' Both doctor lists are built as of the consultation's start date.
        MCombox_Doctor(cmbFromJinchal, conR.Ymd, True, False, False)
        MCombox_Doctor(cmbToJinchal, conR.Ymd, True, False, False)

        With conR
            lblChart.Text = .Chart
            lblSuname.Text = .Suname
            lblSexAge.Text = .Sex & " / " & Val(.Nai)
            lblBsCode.Text = Bstrim(.bsCode, 1)

            cmbFromYuhyung.SelectedValue = .fromYuhyung
            ToTypeCombo.SelectedValue = .toYuhyung

            cmbFromJinchal.SelectedValue = .fromJinchal

            ' Only part "9" users may change the requesting doctor. Everyone else sees it greyed
            ' out.
            If CurrentUser.Part <> "9" Then
                cmbFromJinchal.Enabled = False
                cmbFromJinchal.BackColor = Color.WhiteSmoke
            End If

            cmbToJinchal.SelectedValue = .toJinchal

            StartDateInput.Text = Dtrim(.Ymd)
            ' A blank end date is written back into the record as 99991231, the open-ended marker
            ' that consultList also tests for.
            If Trim(.Endymd) = "" Then .Endymd = "99991231"
            EndDateInput.Text = Dtrim(.Endymd)

            cmbGubun.SelectedValue = .Gubun
            txtRequest.Text = .Request
            txtConsult.Text = .Consult
        End With

        ' Etc1 = "1" marks an emergency request.
        If crR.Etc1 = "1" Then
            chkEmergency.Checked = True
        Else
            chkEmergency.Checked = False
        End If

        ' Etc2 holds the request time as HHmmss and is combined with the start date Ymd.
        If crR.Etc2 <> "" Then
            dtpSTime.Value = StrToTime(crR.Ymd, crR.Etc2)
        Else
            dtpSTime.Value = Nothing
        End If

        ' Etc3 holds the answer date in its first eight characters (yyyyMMdd), optionally followed
        ' by the answer time as HHmmss. The date-only answer picker takes its calendar date from
        ' those first eight characters.
        If crR.Etc3 <> "" Then
            If Microsoft.VisualBasic.Left(crR.Etc3, 8) = "00010101" Then
                If ReportRepeatDay <> "" Then
                    dtpConETime.Value = StartDateInput.Value.AddDays(Val(ReportRepeatDay))
                Else
                    dtpConETime.Value = Nothing
                End If
                dtpETime.Value = Nothing
            Else
                ConsultDateLabel.Text = Microsoft.VisualBasic.Left(crR.Etc3, 8)
                dtpConETime.Value = StrToTime(crR.Etc3, Microsoft.VisualBasic.Left(crR.Etc3, 8))
                If Len(crR.Etc3) > 8 Then
                    ' The answer time of day is attached to the request date crR.Ymd, not to the
                    ' date in Etc3.
                    dtpETime.Value = StrToTime(crR.Ymd, Microsoft.VisualBasic.Mid(crR.Etc3, 9))
                Else
                    dtpETime.Value = Nothing
                End If
            End If
        Else
            dtpConETime.Value = Nothing
            dtpETime.Value = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Ymd must start with yyyyMMdd and TimeStr with HHmmss. For example, TimeStr "093015" gives
    ''' 09:30:15. A shorter string, non-digits or an out-of-range part throws instead of returning.
    ''' </summary>
    Private Function StrToTime(Ymd As String, TimeStr As String) As DateTime
        Dim sh As Integer = Integer.Parse(TimeStr.Substring(0, 2))
        Dim sn As Integer = Integer.Parse(TimeStr.Substring(2, 2))
        Dim ss As Integer = Integer.Parse(TimeStr.Substring(4, 2))

        ' 날짜와 시간을 결합하여 Timestamp 기반 DateTime 생성
        Return New DateTime(Integer.Parse(Ymd.Substring(0, 4)), Integer.Parse(Ymd.Substring(4, 2)), Integer.Parse(Ymd.Substring(6, 2)), sh, sn, ss)
    End Function

    ''' <summary>
    ''' Each combo is bound to a code-to-label Dictionary, with Key as the value, so SelectedValue
    ''' matches the codes stored in consult rows. Only cmbGubun starts on its blank "0" entry; the
    ''' others start with nothing selected.
    ''' </summary>
    Private Sub ComboBox_Set()
        With cmbGubun
            .Items.Clear()

            Dim dict_ As New Dictionary(Of String, String)
            dict_.Add("0", "")
            dict_.Add("1", "타유형협진")
            dict_.Add("2", "정신과협진")
            dict_.Add("4", "양한방협진")
            dict_.Add("9", "일반협진")

            Dim bindingSource_ As New BindingSource(dict_, Nothing)

            .DataSource = bindingSource_
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .SelectedIndex = 0
        End With

        With cmbFromYuhyung
            .Items.Clear()

            Dim dict_ As New Dictionary(Of String, String)
            dict_.Add("00", "")
            dict_.Add("04", "보    험")
            dict_.Add("05", "의료급여")
            dict_.Add("06", "일    반")
            dict_.Add("07", "자    보")
            dict_.Add("08", "산    재")
            dict_.Add("09", "보험100%")

            Dim bindingSource_ As New BindingSource(dict_, Nothing)

            .DataSource = bindingSource_
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .SelectedIndex = -1
        End With

        With ToTypeCombo
            .Items.Clear()

            Dim dict_ As New Dictionary(Of String, String)
            dict_.Add("00", "")
            dict_.Add("04", "보    험")
            dict_.Add("05", "의료급여")
            dict_.Add("06", "일    반")
            dict_.Add("07", "자    보")
            dict_.Add("08", "산    재")
            dict_.Add("09", "보험100%")

            Dim bindingSource_ As New BindingSource(dict_, Nothing)

            .DataSource = bindingSource_
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .SelectedIndex = -1
        End With

        ' End-action codes 1 to 4 offer ending at today, ending at this month, ending at the start
        ' month, or cancelling the end. "0" is blank.
        With cmbEnd
            .Items.Clear()
            Dim dict_ As New Dictionary(Of String, String)
            dict_.Add("0", "")
            dict_.Add("1", "현재일종료")
            dict_.Add("2", "현재월종료")
            dict_.Add("3", "시작월종료")
            dict_.Add("4", "종료취소")

            Dim bindingSource_ As New BindingSource(dict_, Nothing)

            .DataSource = bindingSource_
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .SelectedIndex = -1
        End With

    End Sub

    ''' <summary>
    ''' Narrows both type combos to the types this chart has in bh. Only codes 04 to 09 are kept,
    ''' and other codes are skipped. When the chart has no bh rows, the full lists from ComboBox_Set
    ''' stay.
    ''' </summary>
    Private Sub MComboBox_Yuhyung(Chart As String)
        Dim dt As New DataTable
        Dim strSql As String = ""

        strSql &= vbLf & "SELECT DISTINCT bh_yuhyung"
        strSql &= vbLf & "FROM bh "
        ' The chart is escaped before being placed in the quoted SQL literal, and a Nothing chart
        ' becomes "".
        strSql &= vbLf & "WHERE bh_chart = '" & MySqlHelper.EscapeString(If(Chart, "")) & "'"
        strSql &= vbLf & "ORDER BY bh_yuhyung ASC "

        dt = My_SELECT(myCon, strSql, WSREC.DBDir)

        If dt.Rows.Count > 0 Then
            Dim Dict_ As New Dictionary(Of String, String)
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim rowYh As String = Trim(dt.Rows(i)("bh_yuhyung") & "")
                Select Case rowYh
                    Case "04"
                        Dict_.Add("04", "보험")
                    Case "05"
                        Dict_.Add("05", "의료급여")
                    Case "06"
                        Dict_.Add("06", "일반")
                    Case "07"
                        Dict_.Add("07", "자보")
                    Case "08"
                        Dict_.Add("08", "산재")
                    Case "09"
                        Dict_.Add("09", "보험100%")
                End Select
            Next

            Dim bindingSource_ As New BindingSource(Dict_, Nothing)

            With cmbFromYuhyung
                .DataSource = bindingSource_
                .DisplayMember = "Value"
                .ValueMember = "Key"
                .SelectedIndex = -1
            End With

            With ToTypeCombo
                ' Each combo gets its own BindingSource so that selecting in one does not move the
                ' current item of the other.
                .DataSource = New BindingSource(Dict_, Nothing)
                .DisplayMember = "Value"
                .ValueMember = "Key"
                .SelectedIndex = -1
            End With
        End If

        dt = Nothing
    End Sub

    ''' <summary>
    ''' The selected tab picks the filter, and the "all" checkbox becomes nAll (1 or 0).
    ''' </summary>
    Private Sub listLoad()
        consultList(tabList.SelectedTabIndex, If(chkAll.Checked = True, 1, 0), conR.Chart)
    End Sub

    Private Sub consultList(nTab As Integer, nAll As Integer, Optional sChart As String = "")
        Dim dt As New DataTable
        ' This local record hides the form's conR. Each row's record is kept in that row's "선택"
        ' cell Tag instead.
        Dim conR As consultRecord

        Dim nRow As Integer = -1
        With sprList.Sheets(0)

            ' Remembers the grid's sort and position so they can be restored after the rows are
            ' rebuilt.
            Dim oRemember As New clsSpread.Remember(sprList.Sheets(0), 1)
            oRemember.SortRows_Start(True)
            .RowCount = 0

            Dim stRsql As String = ""

            stRsql &= vbLf & "SELECT *"
            ' Type codes become short names. A code outside 04 to 09 gives NULL, which reads as ""
            ' below.
            stRsql &= vbLf & "     , (CASE WHEN con_fromyuhyung = 04 THEN '보험'"
            stRsql &= vbLf & "             WHEN con_fromyuhyung = 05 THEN '의급'"
            stRsql &= vbLf & "             WHEN con_fromyuhyung = 06 THEN '일반'"
            stRsql &= vbLf & "             WHEN con_fromyuhyung = 07 THEN '자보'"
            stRsql &= vbLf & "             WHEN con_fromyuhyung = 08 THEN '산재'"
            stRsql &= vbLf & "             WHEN con_fromyuhyung = 09 THEN '100%' END) as fromyuhyung"
            stRsql &= vbLf & "     , (CASE WHEN con_toyuhyung = 04 THEN '보험'"
            stRsql &= vbLf & "             WHEN con_toyuhyung = 05 THEN '의급'"
            stRsql &= vbLf & "             WHEN con_toyuhyung = 06 THEN '일반'"
            stRsql &= vbLf & "             WHEN con_toyuhyung = 07 THEN '자보'"
            stRsql &= vbLf & "             WHEN con_toyuhyung = 08 THEN '산재'"
            stRsql &= vbLf & "             WHEN con_toyuhyung = 09 THEN '100%' END) as toyuhyung"
            stRsql &= vbLf & "      ,(CASE WHEN con_gubun = '1' THEN '타유형협진'"
            stRsql &= vbLf & "             WHEN con_gubun = '2' THEN '정신과협'"
            stRsql &= vbLf & "             WHEN con_gubun = '4' THEN '양한방협진'"
            stRsql &= vbLf & "             ELSE '일반협진' END) as GubunMyung"
            ' A doctor's name is taken only from a doctor row valid inside Symd..Eymd: either not
            ' stopped and started by Eymd, or stopped on or after Symd. The latest doctor_ymd
            ' wins.
            stRsql &= vbLf & "      ,(SELECT doctor_myung FROM doctor WHERE doctor_code = con_fromjinchal AND (( doctor_jungji = '' AND doctor_ymd <= '" & Eymd & "' ) OR ( doctor_jungji <> '' AND doctor_ymd <= '" & Eymd & "' AND doctor_jungji >= '" & Symd & "' )) ORDER BY doctor_ymd DESC LIMIT 1) fromjinchal "
            stRsql &= vbLf & "      ,(SELECT doctor_myung FROM doctor WHERE doctor_code = con_tojinchal AND (( doctor_jungji = '' AND doctor_ymd <= '" & Eymd & "' ) OR ( doctor_jungji <> '' AND doctor_ymd <= '" & Eymd & "' AND doctor_jungji >= '" & Symd & "' )) ORDER BY doctor_ymd DESC LIMIT 1) tojinchal "
            stRsql &= $" , (SELECT bsh_bscode FROM bsh WHERE bsh_chart = con_chart AND (bsh_ymd <= '{Eymd}') ORDER BY bsh_auto desc Limit 1) NewBsCode "
            stRsql &= vbLf & "FROM consult "
            ' Only consultations that started on or before the range end are listed.
            stRsql &= vbLf & "WHERE con_ymd <= '" & Eymd & "'"

            ' The answering side filters on the receiving doctor unless "all" is checked. The
            ' requesting side always filters on the requesting doctor when PJINCHAL is set.
            If CONSULTINDEX = True Then
                If Trim(PJINCHAL) <> "" And nAll = 0 Then
                    stRsql &= vbLf & "  AND con_tojinchal = '" & MySqlHelper.EscapeString(If(PJINCHAL, "")) & "' "
                End If
            Else
                If Trim(PJINCHAL) <> "" Then
                    stRsql &= vbLf & "  AND con_fromjinchal = '" & MySqlHelper.EscapeString(If(PJINCHAL, "")) & "' "
                End If
            End If

            ' On tab 0 the list is limited to the current chart only when the per-patient setting
            ' is on.
            If nTab = 0 Then  ''한환자별조회환경설정
                If SettingsBool.진료실_Consult환자별조회 Then
                    stRsql &= " AND con_chart = '" & MySqlHelper.EscapeString(If(sChart, "")) & "' "
                End If
            End If


            ' Tab 1 lists ended consultations (con_end '1') whose end date is on or after Symd.
            ' Tab 2 lists those still open (99991231) or ending on or after Symd, whatever their
            ' end flag. Any other tab lists not-ended ones under the same date test.
            Select Case nTab
                Case 1
                    stRsql &= vbLf & "  AND con_end = '1' "
                    stRsql &= vbLf & "  AND con_endymd >= '" & Symd & "'"
                Case 2
                    stRsql &= vbLf & " AND ( con_endymd = '99991231' OR con_endymd >= '" & Symd & "' )"
                Case Else
                    stRsql &= vbLf & "  AND con_end <> '1'"
                    stRsql &= vbLf & " AND ( con_endymd = '99991231' OR con_endymd >= '" & Symd & "' )"
            End Select
            ' Rows flagged con_dc = '1' are always excluded.
            stRsql &= vbLf & " AND con_dc <> '1'"

            stRsql &= vbLf & " ORDER BY con_chart ASC, con_ibymd ASC, con_ymd ASC "

            dt = My_SELECT(myCon, stRsql, WSREC.DBDir)

            ' With no rows the grid stays at zero rows.
            If dt.Rows.Count < 1 Then
                dt = Nothing
                Exit Sub
            Else
                ' All rows are allocated up front. nRow starts at -1, so the first record lands in
                ' row 0.
                .RowCount = dt.Rows.Count
                For Each nRowCon As DataRow In dt.Rows
                    conR = consultReadFromRs(nRowCon, True)

                    conR.fromYuhyungName = Trim(nRowCon!fromyuhyung & "")
                    conR.toYuhyungName = Trim(nRowCon!toyuhyung & "")
                    conR.fromJinchalName = Trim(nRowCon!fromjinchal & "")
                    conR.toJinchalName = Trim(nRowCon!tojinchal & "")

                    nRow += 1
                    With sprList.Sheets(0)
                        CellX(sprList.Sheets(0), nRow, "선택").Tag = conR
                        CellX(sprList.Sheets(0), nRow, "차트번호").Value = conR.Chart
                        ' The tag joins chart, admission date and start date with "|" into one row
                        ' key.
                        CellX(sprList.Sheets(0), nRow, "차트번호").Tag = conR.Chart & "|" & conR.Ibymd & "|" & conR.Ymd
                        CellX(sprList.Sheets(0), nRow, "유형").Value = conR.toYuhyung
                        CellX(sprList.Sheets(0), nRow, "수진자명").Value = conR.Suname
                        CellX(sprList.Sheets(0), nRow, "성").Value = conR.Sex
                        CellX(sprList.Sheets(0), nRow, "나이").Value = conR.Nai
                        ' Eight-digit dates are shown with dashes. For example, 12345678 becomes
                        ' "1234-56-78".
                        CellX(sprList.Sheets(0), nRow, "입원일자").Value = Format(myVal(conR.Ibymd), "0000-00-00")
                        CellX(sprList.Sheets(0), nRow, "진료실").Value = conR.toJinchal & " " & conR.toJinchalName
                        CellX(sprList.Sheets(0), nRow, "시작일자").Value = Format(myVal(conR.Ymd), "0000-00-00")
                        CellX(sprList.Sheets(0), nRow, "종료일자").Value = Format(myVal(conR.Endymd), "0000-00-00")
                        ' The room code is split into its first 3, next 4 and next 2 characters.
                        ' For example, "ABCDEFGHI" becomes "ABC/DEFG/HI".
                        CellX(sprList.Sheets(0), nRow, "병실").Value = Microsoft.VisualBasic.Left(conR.bsCode, 3) & "/" & Microsoft.VisualBasic.Mid(conR.bsCode, 4, 4) & "/" & Microsoft.VisualBasic.Mid(conR.bsCode, 8, 2)
                        CellX(sprList.Sheets(0), nRow, "의뢰진료실").Value = conR.fromJinchal & " " & conR.fromJinchalName
                        CellX(sprList.Sheets(0), nRow, "Reason").Value = conR.Request
                        CellX(sprList.Sheets(0), nRow, "Consultation").Value = conR.Consult

                        ' An HHmmss string becomes clock text. For example, "093015" gives 93015
                        ' and is shown as "09:30:15". The answer time is the part of Etc3 after
                        ' its eight-character date.
                        CellX(sprList.Sheets(0), nRow, "의뢰시간").Value = Format(Val(conR.Etc2), "00:00:00")
                        CellX(sprList.Sheets(0), nRow, "답변시간").Value = Format(Val(Mid(conR.Etc3, 9)), "00:00:00")

                        ' Elapsed time needs both ends: start date plus request time, and the full
                        ' Etc3 answer stamp. Otherwise the cell is left blank.
                        If conR.Etc2 <> "" AndAlso conR.Etc3 <> "" Then
                            Dim time1 As String = conR.Ymd & conR.Etc2
                            Dim time2 As String = conR.Etc3

                            CellX(sprList.Sheets(0), nRow, "소요시간").Value = GetTimeBySpecificDateTime(time1, time2, "HM")
                        Else
                            CellX(sprList.Sheets(0), nRow, "소요시간").Value = ""
                        End If

                        CellX(sprList.Sheets(0), nRow, "사업").Value = conR.Saup
                        CellX(sprList.Sheets(0), nRow, "외입").Value = conR.Weibgu
                        CellX(sprList.Sheets(0), nRow, "유형2").Value = conR.fromYuhyung
                        CellX(sprList.Sheets(0), nRow, "Auto").Value = conR.Auto

                        ' A row turns blue when its status is "1" or an answer has been written.
                        If Trim(conR.Status) = "1" Or Trim(conR.Consult) <> "" Then
                            .Cells(nRow, 0, nRow, .ColumnCount - 1).ForeColor = Color.Blue
                        End If
                    End With

                Next
            End If
            dt = Nothing

            ' Restores the remembered sort, active cell and top visible row.
            oRemember.SortRows_End(True)
            oRemember.SortRows_SetActiveCell(True)
            oRemember.SortRows_SetViewPortTopRow()
        End With
    End Sub
End Class
