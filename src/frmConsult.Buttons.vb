' Marks consult records as cancelled, one at a time or in a batch, and fills or resets the consult
' form's inputs. It also prints the consult sheet. Every path shares the loaded record conR, the
' signature key EMRSignAuto, the FormLoad flag and the Request and rConsult line arrays. Save,
' delete and batch actions finish by clearing the form with consultClear and reloading the list
' with listLoad. Printing runs in a set order: SpoolPrint fills PrintData, DataSet pads the line
' arrays, and the PrintPage handler draws from both.
Imports System.Drawing.Printing
Imports cspModCommon
Imports cspModComSpread
Imports cspVarSetup
Imports MySql.Data.MySqlClient

Partial Public Class frmConsult
    Inherits DevComponents.DotNetBar.OfficeForm

    ''' <summary>
    ''' Returns True once a delete path finishes and False when the user declines a prompt or a
    ''' required signature is refused. In the batch path a row that consultReadFromAuto cannot read
    ''' is skipped without notice, and True is still returned.
    ''' </summary>
    Private Function consultDelete() As Boolean
        Dim delR = New ConsultRecord
        Dim strText As String = ""
        Dim conYmd As String = Date.Now.ToString("yyyyMMdd")

        ' With WSREC.PassYn set, a user who has no clinic code in PJINCHAL and whose part is not
        ' "9" is refused before any row is examined.
        If WSREC.PassYn And Trim(PJINCHAL) = "" And Trim(CurrentUser.Part) <> "9" Then
            modCommon.Msg("사용자가 진료실인 경우와 관리자인경우만 저장할 수 있습니다.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        '- 환자 선택
        Dim vl As FarPoint.Win.Spread.SheetView = sprList.Sheets(0)

        '- 일괄 삭제용 변수
        Dim sprSelectAutoLst As New List(Of Integer)
        ' The two lists are filled in step, so entry i in each comes from the same checked row.
        Dim sprSelectEndYmdLst As New List(Of String)

        '- 자동번호
        Dim Auto As Integer
        '- 종료일자
        Dim Endymd As String = ""

        '-일괄 삭제 (스프레드에서 선택된 리스트 자동번호 및 종료일자)
        For intRow As Integer = 0 To vl.RowCount - 1
            If CellX(vl, intRow, "선택").Value = True Then
                Auto = CellX(vl, intRow, "Auto").Value
                sprSelectAutoLst.Add(Auto)

                Endymd = CellX(vl, intRow, "종료일자").Value
                sprSelectEndYmdLst.Add(Endymd)
            End If
        Next

        '- 자동번호(0)
        If sprSelectAutoLst.Count = 0 And (Trim(lblChart.Text) = "" Or conR.Auto = 0) Then
            ' With no rows checked, the single-record path needs both a shown chart number and a
            ' nonzero conR.Auto; otherwise nothing is deleted.
            modCommon.Msg("컨설트환자를 선택하세요.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        If sprSelectAutoLst.Count = 0 And (Trim(lblChart.Text) <> "" Or conR.Auto > 0) Then
            If modCommon.Msg("컨설트기록을 삭제하시겠습니까?", MessageBoxButtons.YesNo, 1, "") = DialogResult.No Then
                Return False
            End If

            ' The single path acts on the record currently loaded in the form, not on any grid
            ' row.
            delR = conR

            '' EMR 시스템과 연동구조 인증 체크후 대리사인 받기
            If WSREC.Setup240 = "Y" AndAlso WSREC.Setup136 = "0" Then
                ' A signature is requested only when Setup240 is "Y" and Setup136 is "0". In every
                ' other setup the delete goes ahead and dcSign keeps whatever value it already
                ' had.
                If EMRSignRequest(CurrentUser, PGNAME, conYmd, PJINCHAL, EMRSignAuto, "") = False Then
                    modCommon.Msg("사인을 하셔야 삭제 할 수 있습니다.!!", MessageBoxButtons.OK, 1, "")
                    Return False
                End If

                delR.dcSign = EMRSignAuto
            End If

            consultTableDelete(delR)

            ' The notice names the requesting clinic as of the request date. The 8-digit yyyyMMdd
            ' value is turned into a number and split by the format into 4-, 2- and 2-digit
            ' groups, each followed by its year, month or day suffix.
            strText = " 의뢰진료실 : " & modCommon.jinchalMyungSeek(delR.fromJinchal, delR.Ymd, "") & vbCrLf & vbCrLf & " 의뢰일자 : " & Format(modCommon.myVal(delR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & " 진료의뢰를 취소하였습니다.!!"

            addOrderTableInsert(delR, strText, "21")

        ElseIf sprSelectAutoLst.Count > 0 Then

            ' The batch acts only on the checked rows, never on the patient loaded on the right,
            ' and is confirmed once for all of them.
            If modCommon.Msg("일괄삭제시 우측의 선택된 환자가 아닌 체크박스에 체크된 컨설트기록들만 일괄 삭제됩니다." & vbCrLf & vbCrLf & "또한, 삭제하시면 복구할 수 없습니다. 일괄 삭제하시겠습니까?", MessageBoxButtons.YesNo, 1, "") = DialogResult.No Then
                Return False
            End If

            ' One signature covers the whole batch, and the same EMRSignAuto key is stamped on
            ' every record.
            If WSREC.Setup240 = "Y" AndAlso WSREC.Setup136 = "0" Then
                If EMRSignRequest(CurrentUser, PGNAME, conYmd, PJINCHAL, EMRSignAuto, "") = False Then
                    modCommon.Msg("사인을 하셔야 삭제 할 수 있습니다.!!", MessageBoxButtons.OK, 1, "")
                    Return False
                End If

                delR.dcSign = EMRSignAuto
            End If

            For intSelectRow As Integer = 0 To sprSelectAutoLst.Count - 1
                delR.Auto = sprSelectAutoLst(intSelectRow)
                delR.Endymd = sprSelectEndYmdLst(intSelectRow)

                ' consultReadFromAuto refills delR from the stored row, keyed by Auto and end
                ' date, so the notice text uses that record's own clinic and date.
                If consultReadFromAuto(delR.Auto, delR, delR.Endymd) = True Then

                    ' dcSign is set again after the refill so that the record being written
                    ' carries the batch signature.
                    delR.dcSign = EMRSignAuto
                    consultTableDelete(delR)

                    strText = " 의뢰진료실 : " & modCommon.jinchalMyungSeek(delR.fromJinchal, delR.Ymd, "") & vbCrLf & vbCrLf & " 의뢰일자 : " & Format(modCommon.myVal(delR.Ymd), "0000년 00월 00일") & vbCrLf & vbCrLf & " 진료의뢰를 취소하였습니다.!!"

                    addOrderTableInsert(delR, strText, "21")

                    delR = Nothing
                End If
            Next
        End If

        vl = Nothing

        Return True

    End Function
    ''' <summary>
    ''' Marks a row as cancelled rather than removing it: con_dc becomes '1' and con_dcdate gets the
    ''' database server's time as a 14-digit yyyyMMddHHmmss string. A Nothing sign or user ID is
    ''' written as an empty string. Only the row whose con_auto matches is changed.
    ''' </summary>
    Private Sub consultTableDelete(crR As ConsultRecord)
        Dim strQuery = " UPDATE consult SET "
        strQuery += " con_dc = '1', "
        strQuery += " con_dcdate = DATE_FORMAT(now(),'%Y%m%d%H%i%s'), "
        strQuery += String.Format(" con_dcsign = '{0}', ", MySqlHelper.EscapeString(If(crR.dcSign, "")))
        strQuery &= " con_dcuser = '" & MySqlHelper.EscapeString(If(CurrentUser.ID, "")) & "' "
        strQuery &= " WHERE con_auto = " & crR.Auto & " "

        modCommon.My_EXECUTE(modCommon.myCon, strQuery, WSREC.DBDir)

        ' The log entry uses the same con_auto condition as the update, so the two refer to the
        ' same row.
        CsLog.Save(WSREC.DBDir, "consult", SaveLogKind.eDelete, CurrentUser.ID, String.Format("AND con_auto = {0}", crR.Auto))
    End Sub

    ''' <summary>
    ''' Splits the two text boxes into the Request and rConsult arrays. It then grows them, keeping
    ''' their entries, until their upper bounds are at least 11 and 28, the block sizes SpoolPrint
    ''' divides by to count pages.
    ''' </summary>
    Private Sub DataSet()

        TextLengthCheck(txtRequest, Request)

        If UBound(Request) < 11 Then
            ReDim Preserve Request(11)
        End If

        TextLengthCheck(txtConsult, rConsult)

        If UBound(rConsult) < 28 Then
            ReDim Preserve rConsult(28)
        End If
    End Sub

    ''' <summary>
    ''' Looks up the so_myung text for a code within a group. Group "8" appends it to the request
    ''' box and group "9" to the reply box, starting on a new line when the box already holds text.
    ''' Other groups, or a code with no match, change nothing, and only the first matching row is
    ''' used.
    ''' </summary>
    Private Sub soSeek(ByVal soIndex As String, ByVal Code As String)
        Dim mySo = New DataTable

        Dim strQuery As String = ""

        strQuery &= vbLf & "SELECT so_myung"
        strQuery &= vbLf & "FROM so "
        strQuery &= vbLf & "WHERE so_gubun = '" & MySqlHelper.EscapeString(If(soIndex, "")) & "' "
        strQuery &= vbLf & "  AND so_code = '" & MySqlHelper.EscapeString(Trim(Code)) & "' "

        mySo = modCommon.My_SELECT(modCommon.myCon, strQuery, WSREC.DBDir)

        If mySo.Rows.Count > 0 Then
            Select Case Trim(soIndex)
                Case "8"
                    If Trim(txtRequest.Text) = "" Then
                        txtRequest.Text = RTrim(mySo.Rows(0).Item("so_myung") & "")
                    Else
                        txtRequest.Text = txtRequest.Text & vbCrLf & RTrim(mySo.Rows(0).Item("so_myung") & "")
                    End If
                Case "9"
                    If Trim(txtConsult.Text) = "" Then
                        txtConsult.Text = RTrim(mySo.Rows(0).Item("so_myung") & "")
                    Else
                        txtConsult.Text = txtConsult.Text & vbCrLf & RTrim(mySo.Rows(0).Item("so_myung") & "")
                    End If
            End Select
        End If

        mySo = Nothing


    End Sub


    ''' <summary>
    ''' Turns an end-option caption into a yyyyMMdd end date. "종료취소" gives 99991231, the same
    ''' open-ended date that consultClear sets. An unrecognised caption leaves the end date box
    ''' untouched.
    ''' </summary>
    Private Sub endDateSetting(ByVal endIndex As String)

        Dim endYmd As String = ""
        Dim toDay As String = ""

        endYmd = ""

        Select Case Trim(endIndex)
            Case "현재일종료"
                endYmd = Format(Date.Now, "yyyyMMdd")

            Case "현재월종료"

                '달의 마지막일 구하는 방법
                toDay = Format(Date.Now, "yyyyMM")
                ' The first four characters of the yyyyMM string give the year and the next two
                ' give the month, and the day count for that month is appended as the day.
                endYmd = toDay & NalsuGaesan2(CInt(Mid(toDay, 1, 4)), CInt(Mid(toDay, 5, 2)))

            Case "시작월종료"

                ' Same month-end rule as above, but based on the month of the start date instead
                ' of today.
                toDay = Format(StartDateInput.Value, "yyyyMM")
                endYmd = toDay & NalsuGaesan2(CInt(Mid(toDay, 1, 4)), CInt(Mid(toDay, 5, 2)))

            Case "종료취소"
                endYmd = "99991231"
        End Select

        ' The combo is reset after each pick. That reset raises SelectedIndexChanged again with
        ' empty text, which matches no case and so leaves the date just set.
        cmbEnd.SelectedIndex = -1
        If Trim(endYmd) <> "" Then
            EndDateInput.Text = modCommon.Dtrim(endYmd)
        End If


    End Sub

    ''' <summary>
    ''' FormLoad is set here, and the cmbEnd handler ignores changes until it is True. The reading
    ''' menu shows only when reading is in use, and users with ReadingAuth "9" see it labelled as
    ''' management.
    ''' </summary>
    Private Sub frmConsult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormLoad = True
        If WSREC.UseReading Then
            tsmi열람요청.Visible = True
            If CurrentUser.ReadingAuth = "9" Then
                tsmi열람요청.Text = "열람관리"
            End If
        Else
            tsmi열람요청.Visible = False
        End If
    End Sub

    Private Sub chkAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkAll.CheckedChanged
        listLoad()
    End Sub

    Private Sub com_End_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbEnd.SelectedIndexChanged
        Dim EndDate As String

        If FormLoad = True Then
            EndDate = ""

            ' End-date options apply only while a patient is loaded, shown by a nonblank name.
            If lblSuname.Text <> "" Then

                EndDate = Trim(cmbEnd.Text)
                endDateSetting(EndDate)
            End If
        End If
    End Sub
    Private Sub btn_mSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        ' Each click opens a new search window, with Auto 0 and the search already run.
        Dim frmSearch = New frmConsultSearch(Me)
        frmSearch.Auto = 0
        frmSearch.ConsultSearch()
        frmSearch.Show()

    End Sub

    Private Sub btn_mSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        ' The form is cleared and the list reloaded only when the save succeeds, so a failed save
        ' keeps what the user typed.
        If consultSave() Then
            consultClear()

            listLoad()
        End If


    End Sub

    ''' <summary>
    ''' CONSULTINDEX chooses between the individual or period batch end and the exclusion batch. The
    ''' list is reloaded after either one.
    ''' </summary>
    Private Sub btn_BcSave_Click(sender As Object, e As EventArgs) Handles cmdBatchSave.Click

        '인덱스 값 true(개별, 기간) false(배제)
        '- 개별, 기간 일괄
        If CONSULTINDEX = True Then
            consultBatchEnding()
        Else

            '- 배제 일괄
            consultBatchSeparation()
        End If

        listLoad()

    End Sub


    Private Sub btn_mDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click

        ' The list is reloaded even when the delete is refused, but the form is cleared only on
        ' success.
        If consultDelete() Then consultClear()

        listLoad()

    End Sub

    Private Sub btn_mCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        consultClear()
    End Sub
    ''' <summary>
    ''' Puts every input back to its new-record default, with the start date set to today and the
    ''' end date to 9999-12-31. It also resets conR and removes all rows from the history grid.
    ''' </summary>
    Private Sub consultClear()
        lblChart.Text = ""
        lblSuname.Text = ""
        lblSexAge.Text = ""
        lblBsCode.Text = ""
        cmbFromYuhyung.Text = ""
        cmbFromJinchal.Text = ""
        ToTypeCombo.Text = ""
        cmbToJinchal.Text = ""
        StartDateInput.Value = Format(Now, "yyyy-MM-dd")
        EndDateInput.Value = "9999-12-31"
        cmbEnd.Text = ""
        cmbGubun.Text = ""
        txtRequest.Text = ""
        txtConsult.Text = ""

        dtpSTime.Value = Nothing
        dtpETime.Value = Nothing
        dtpConETime.Value = Nothing

        chkEmergency.Checked = False
        ConsultDateLabel.Text = ""

        conR.Initialize()

        Dim vA As FarPoint.Win.Spread.SheetView = sprHistory.Sheets(0)

        If vA.RowCount > 0 Then vA.RemoveRows(0, vA.RowCount)
        vA.RowCount = 0
        vA = Nothing

    End Sub

    Private Sub btn_mPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click

        ' With no patient loaded, the user may print a blank form. Otherwise answering Yes saves
        ' first and stops the print if the save fails, while No prints without saving.
        If Trim(lblChart.Text) = "" Then
            If modCommon.Msg("폼지를 출력하시겠습니까?", MessageBoxButtons.YesNo, 1, "") = DialogResult.No Then
                Exit Sub
            End If
        Else
            If modCommon.Msg("저장후 출력하시겠습니까?", MessageBoxButtons.YesNo, 1, "") = DialogResult.Yes Then
                If Not consultSave() Then
                    Exit Sub
                End If
            End If
        End If

        SpoolPrint()
    End Sub

    ''' <summary>
    ''' Gubun "0" returns the requesting clinic code and any other value returns the receiving one.
    ''' Nothing is returned when no consult row has that con_auto.
    ''' </summary>
    Private Function JinchalCodeSeek(Gubun As String, conAuto As Integer) As String
        Dim strQuery As String = String.Format(" SELECT con_fromjinchal, con_tojinchal FROM consult WHERE con_auto = {0} ", conAuto)
        Dim rows() As DataRow = modCommon.My_SELECT(modCommon.myCon, strQuery, WSREC.DBDir).Select

        If rows.Count > 0 Then
            If Gubun = "0" Then
                JinchalCodeSeek = CStr(rows(0)("con_fromjinchal"))
            Else
                JinchalCodeSeek = CStr(rows(0)("con_tojinchal"))
            End If
        Else
            JinchalCodeSeek = Nothing
        End If

    End Function
    ''' <summary>
    ''' Finds the doctor's stored signature image valid on Ymd. A doctor with no stop date qualifies
    ''' from the start date on; one with a stop date qualifies between start and stop. The
    ''' comparison works as strings because both are yyyyMMdd values of the same length. A missing
    ''' row or a null image gives Nothing.
    ''' </summary>
    Public Function DocSignImg(doctorCode As String, Ymd As String) As Image
        Dim sqlCode As String = MySqlHelper.EscapeString(If(doctorCode, ""))
        Dim sqlYmd As String = MySqlHelper.EscapeString(If(Ymd, ""))
        Dim strQuery As String = String.Format(" SELECT doctor_sign FROM doctor WHERE doctor_code = '{0}'
            AND(( doctor_jungji = '' AND doctor_ymd <= '{1}') OR (doctor_jungji <> '' AND doctor_ymd <= '{2}' AND doctor_jungji >= '{3}')) ",
              sqlCode, sqlYmd, sqlYmd, sqlYmd)
        Dim rows() As DataRow = modCommon.My_SELECT(modCommon.myCon, strQuery, WSREC.DBDir).Select

        If rows.Count > 0 Then
            If Not TypeOf (rows(0)("doctor_sign")) Is DBNull Then
                DocSignImg = modCommon.ImgLoad(CType(rows(0)("doctor_sign"), Byte()))
            Else
                DocSignImg = Nothing
            End If
        Else
            DocSignImg = Nothing
        End If

    End Function

    ''' <summary>
    ''' Gubun "0" returns the requester's signature. Any other value returns the replier's, and only
    ''' once reply text exists. When neither stored signature is present, the side's clinic doctor
    ''' image as of today is used. Any exception gives Nothing. When no saved row exists yet, the
    ''' current EMR key or the current user's doctor image is used instead.
    ''' </summary>
    Public Function DoctorSignImage(Gubun As String) As Image

        Dim strQuery As String = String.Format(" SELECT con_insign, con_upsign, con_requpsign, con_reqinsign, con_consult, con_ymd FROM consult WHERE con_auto = {0} ", conR.Auto)
        Dim myTable As DataTable = modCommon.My_SELECT(modCommon.myCon, strQuery, WSREC.DBDir)


        If myTable.Rows.Count > 0 Then
            Try
                If Gubun = "0" Then

                    Dim upSign As Byte() = TryCast(myTable.Rows(0)("con_requpsign"), Byte())
                    Dim inSign As Byte() = TryCast(myTable.Rows(0)("con_reqinsign"), Byte())

                    ' An up-signature wins over an in-signature. The first 6 characters of the
                    ' stored signature key (yyyyMM) pick the yearly signature table.
                    If upSign IsNot Nothing AndAlso upSign.Length > 0 Then
                        Dim EMRSignUp = System.Text.Encoding.UTF8.GetString(upSign)
                        Dim EMRSignYm = Strings.Left(EMRSignUp, 6)
                        Return EMRSignRead1(EMRSignUp, EMRSignYm)
                    ElseIf inSign IsNot Nothing AndAlso inSign.Length > 0 Then
                        Dim EMRSignIn = System.Text.Encoding.UTF8.GetString(inSign)
                        Dim EMRSignYm = Strings.Left(EMRSignIn, 6)
                        Return EMRSignRead1(EMRSignIn, EMRSignYm)
                    Else
                        ' JinchalCodeSeek is called with the same "0" or "1" as the side being
                        ' signed, so the fallback image belongs to that side's doctor.
                        Dim doctorCode As String = JinchalCodeSeek("0", CInt(conR.Auto))
                        Return DocSignImg(doctorCode, Format(Date.Now, "yyyyMMdd"))
                    End If

                ElseIf Trim(myTable.Rows(0)("con_consult") & "") <> "" Then


                    Dim upSign As Byte() = TryCast(myTable.Rows(0)("con_upsign"), Byte())
                    Dim inSign As Byte() = TryCast(myTable.Rows(0)("con_insign"), Byte())

                    If upSign IsNot Nothing AndAlso upSign.Length > 0 Then
                        Dim EMRSignUp = System.Text.Encoding.UTF8.GetString(upSign)
                        Dim EMRSignYm = Strings.Left(EMRSignUp, 6)
                        Return EMRSignRead1(EMRSignUp, EMRSignYm)
                    ElseIf inSign IsNot Nothing AndAlso inSign.Length > 0 Then
                        Dim EMRSignIn = System.Text.Encoding.UTF8.GetString(inSign)
                        Dim EMRSignYm = Strings.Left(EMRSignIn, 6)
                        Return EMRSignRead1(EMRSignIn, EMRSignYm)
                    Else
                        Dim doctorCode As String = JinchalCodeSeek("1", CInt(conR.Auto))
                        Return DocSignImg(doctorCode, Format(Date.Now, "yyyyMMdd"))
                    End If
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        Else
            If WSREC.Setup240 = "Y" Then
                Return EMRSignRead1(EMRSignAuto, Format(Date.Now, "yyyyMMdd"))
            Else
                Return DocSignImg(CurrentUser.Jinchal, Format(Date.Now, "yyyyMMdd"))
            End If

        End If

    End Function


    Private Sub SpoolPrint()

        Dim PD = New Printing.PrintDocument

        Dim FromKwamok As String = ""
        Dim ToKwamok As String = ""
        ' Doctor names and the department codes passed with them are resolved as of the start
        ' date. ktNameSeek then turns those codes into department names for the header lines.
        Dim TmpYmd As String = modCommon.Mtrim(StartDateInput.Text)


        Dim fromDoctorSabun = CStr(cmbFromJinchal.SelectedValue)
        Dim toDoctorSabun = CStr(cmbToJinchal.SelectedValue)

        Dim fromDoctorText As String = modCommon.doctorNameSeek(fromDoctorSabun, TmpYmd, FromKwamok)
        Dim toDoctorText As String = modCommon.doctorNameSeek(toDoctorSabun, TmpYmd, ToKwamok)

        Dim FromKwamokName As String = modConsult.ktNameSeek("16", FromKwamok)
        Dim ToKwamokName As String = modConsult.ktNameSeek("16", ToKwamok)

        PrintData = New PrintRecord

        PrintData.fromJinchalMessage = fromDoctorText & "(" & FromKwamokName & ")"
        PrintData.toJinchalMessage = toDoctorText & "(" & ToKwamokName & ")"
        PrintData.ReqDocSignImage = DoctorSignImage("0")
        PrintData.ConDocSignImage = DoctorSignImage("1")

        Dim intIndex As Integer
        Dim vntMaesu As Integer

        DataSet()

        ' Page count is the ceiling of each upper bound divided by its block size. For example, a
        ' Request upper bound of 23 gives 23 \ 11 = 2 with remainder 1, so 3 pages. An rConsult
        ' upper bound of 28 gives exactly 1 page. Maesu takes the larger count, 3.
        intIndex = UBound(Request)
        vntMaesu = intIndex \ 11

        If intIndex Mod 11 > 0 Then vntMaesu = vntMaesu + 1
        If vntMaesu > PrintData.Maesu Then PrintData.Maesu = vntMaesu

        intIndex = UBound(rConsult)
        vntMaesu = intIndex \ 28

        If intIndex Mod 28 > 0 Then vntMaesu = vntMaesu + 1
        If vntMaesu > PrintData.Maesu Then PrintData.Maesu = vntMaesu

        If PrintData.Maesu > 1 Then
            ' Both arrays are grown to a full count of blocks, 33 and 84 in that example, so every
            ' page has all its slots.
            ReDim Preserve Request(PrintData.Maesu * 11)
            ReDim Preserve rConsult(PrintData.Maesu * 28)
        Else
            PrintData.Maesu = 1
        End If

        Try
            ' The page handler is attached only for this print job and detached after it; print
            ' errors are logged.
            AddHandler PD.PrintPage, AddressOf PrintDocument_PrintPage
            PD.Print()
            RemoveHandler PD.PrintPage, AddressOf PrintDocument_PrintPage
        Catch ex As Exception
            modCommon.ErrLog2(ex.Message, True)
        End Try
    End Sub

End Class
