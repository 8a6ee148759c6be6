' Menu, printing and date-entry handlers of the consultation form, all working on the sprList grid
' and the request date pickers. Printing and Excel export first check the current user's print
' permission, then hand the grid to the Spread print or save routines. Popup-menu handlers tick or
' clear the "선택" column in one of three ways: for the whole sheet, for the selected rows, or by
' matching each row's ConsultRecord.Gubun against the menu item's Tag. The end-date handlers share
' ConsultPeriod and the saved settings: a receiving-doctor key of "80" or above gives an
' open-ended 9998/9999 end date, and any other key gives the start date plus the stored period.
Imports FarPoint.Win.Spread
Imports FarPoint.Excel
Imports pelnodexModCommon
Imports pelnodexModComSpread.modComSpread

Partial Public Class frmConsult
    Inherits DevComponents.DotNetBar.OfficeForm

#Region "출력관련"
    Private Structure PrintRecord
        Dim fromJinchalMessage As String      '의뢰의사메시지
        Dim toJinchalMessage As String      '자문의사메시지
        Dim Maesu As Integer
        Dim nPage As Integer
        Dim ReqDocSignImage As Image
        Dim ConDocSignImage As Image
    End Structure

    Private Sub consultToPrint()
        Dim strTitle As String
        Dim strSubTitle As String

        Dim PrintInfo As New PrintInfo
        Dim printMargin As New PrintMargin

        ' Only an aPrint value of "1", after trimming, allows printing; any other value shows the
        ' notice and nothing is printed.
        If Trim(CurrentUser.aPrint) <> "1" Then
            Msg(CurrentUser.Name & "님은 `인쇄`권한이 없습니다.!!" & vbCrLf & vbCrLf & "권한관리자에게 문의하세요.!!", MessageBoxButtons.OK, 1, "")
            Exit Sub
        End If

        strTitle = "Consultation List"

        Dim strPrintDate As String
        Dim sType As String

        '인쇄자료구분
        If Me.tabList.SelectedTabIndex = 1 Then
            ' Tab 1 holds completed referrals; every other tab is labelled in progress.
            sType = "협진완료"
        Else
            sType = "협진중"
        End If

        strPrintDate = "출력일자 : " & Format(Now, "yyyy년 MM월 dd일")

        Dim strHeader As String = "/fn""돋움""/fz""22""/fb1/fi0/fu1/fk0/fs1"
        strSubTitle = "/fn""돋움""/fz""10""/fb0/fi0/fu0/fk0/fs2"

        ' The title line uses the first font string and the date line the second; /l, /c and /r
        ' place the print date, completion type and page number left, centre and right, and /n
        ' ends each header line.
        strTitle = strHeader & "/f1/c" & strTitle & "/n " & "/n"
        strTitle = strTitle & strSubTitle & "/f2/l" & strPrintDate & _
                                          "/f2/c완료구분 : " & sType & "/f2/r#Page : /p/n"

        printMargin.Left = 30
        printMargin.Right = 30
        printMargin.Top = 50
        printMargin.Bottom = 50

        PrintInfo.PrintType = PrintType.All
        PrintInfo.Orientation = PrintOrientation.Landscape
        PrintInfo.ShowRowHeader = PrintHeader.Hide
        PrintInfo.UseSmartPrint = True
        PrintInfo.ShowGrid = True
        PrintInfo.ShowShadows = False

        PrintInfo.Margin = printMargin
        PrintInfo.Header = strTitle

        ' The sheet's PrintInfo is replaced only after the user confirms the print dialog;
        ' cancelling leaves the grid's print settings as they were.
        If pdlgConsult.ShowDialog() = DialogResult.OK Then
            sprList.Sheets(0).PrintInfo = PrintInfo
            sprList.SafePrint(sprList, 0)
        End If

    End Sub

    Private Sub consultToExcel()
        Dim strFile As String = ""

        ' This is the same permission gate as printing, so a user who may not print may not export
        ' either.
        If Trim(CurrentUser.aPrint) <> "1" Then
            Msg(CurrentUser.Name & "님은 `인쇄`권한이 없습니다.!!" & vbCrLf & vbCrLf & "권한관리자에게 문의하세요.!!", MessageBoxButtons.OK, 1, "")
            Exit Sub
        End If

        With sdlgConsult
            .Filter = "xls files (*.xls)|*.xls|All files (*.*)|*.*"
            .FileName = "consultlist.xls"

            If .ShowDialog = DialogResult.OK Then
                strFile = .FileName

                ' Custom column header captions are written, and the filter flag saves the rows as
                ' currently filtered in the grid.
                sprList.SaveExcel(strFile, ExcelSaveFlags.SaveCustomColumnHeaders Or ExcelSaveFlags.SaveAsFiltered)
            End If
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Clicking the drop-down button sets the 9998-12-31 marker; PopupClose then turns that marker
    ''' into 9999-12-31, so opening and closing the picker gives an open-ended end date.
    ''' </summary>
    Private Sub EndDateInput_ButtonDropDownClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles EndDateInput.ButtonDropDownClick
        '우측버튼 무한대 부여
        EndDateInput.Value = "9998-12-31"
    End Sub

    Private Sub EndDateInput_PopupClose(sender As Object, e As EventArgs) Handles EndDateInput.PopupClose
        ' Only the exact text "9998-12-31" is converted; any other date the user picked stays as
        ' chosen.
        If EndDateInput.Value.ToShortDateString = "9998-12-31" Then
            EndDateInput.Value = "9999-12-31"
        End If
    End Sub


#Region "Popup menu event control"
    Private Sub tsmiSelect전체선택_Click(sender As Object, e As EventArgs) Handles tsmiSelect전체선택.Click, tsmiSelect전체선택취소.Click
        ' The select-all and cancel items share this handler; comparing the sender's Name gives
        ' True for select-all and False for cancel.
        SpreadCheckChecked(sender.Name = tsmiSelect전체선택.Name)

    End Sub

    Private Sub tsmiSelect선택_Click(sender As Object, e As EventArgs) Handles tsmiSelect선택.Click, tsmiSelect선택취소.Click
        Dim SP As SheetView = sprList.ActiveSheet
        Dim iList As List(Of Integer) = clsSpread.GetSelection_RowList(SP)

        ' When no rows are selected, nothing changes.
        If iList.Count = 0 Then Exit Sub

        Dim bChecked As Boolean = (sender.Name = tsmiSelect선택.Name)

        For Each Row As Integer In iList
            CellX(SP, Row, "선택").Value = bChecked
        Next

    End Sub

    Private Sub tsmiSelect타유형협진선택_Click(sender As Object, e As EventArgs) Handles tsmiSelect타유형협진선택.Click, tsmiSelect양한방협진선택.Click, tsmiSelect일반협진선택.Click, tsmiSelect정신과협진선택.Click
        Dim SP As SheetView = sprList.ActiveSheet
        ' Each of the four menu items carries its consult type in Tag. Rows whose
        ' ConsultRecord.Gubun equals that type are checked and all others are unchecked, so
        ' choosing a type replaces any earlier selection.
        Dim strGubun As String = sender.Tag.ToString

        For i As Integer = 0 To SP.RowCount - 1
            ' A row whose Tag is Nothing is compared against a fresh ConsultRecord instead of
            ' failing.
            Dim iConsultInfo As ConsultRecord = If(SP.Cells(i, 0).Tag, New ConsultRecord)

            If iConsultInfo.GetType Is GetType(ConsultRecord) Then
                '선택필드 Cells(i, 0) => CellX(SP, i, "선택")
                CellX(SP, i, "선택").Value = (iConsultInfo.Gubun = strGubun)
            End If
        Next
    End Sub

    Private Sub dteEymd_EditValueChanged(sender As Object, e As EventArgs) Handles dteSymd.EditValueChanged, dteEymd.EditValueChanged
        ' Changing either the start or the end filter date reloads the list at once.
        listLoad()
    End Sub

    Private Sub btnSNowTime_Click(sender As Object, e As EventArgs) Handles btnSNowTime.Click
        dtpSTime.Value = Date.Now
    End Sub

    Private Sub btnENowTime_Click(sender As Object, e As EventArgs) Handles btnENowTime.Click
        dtpETime.Value = Date.Now
        ' The end-time button also sets dtpConETime, which keeps both end times in step.
        dtpConETime.Value = Date.Now
    End Sub

    Private Sub cmdConsultPeriod_Click(sender As Object, e As EventArgs) Handles cmdConsultPeriod.Click
        Dim Frm As New frmConsultPeriodSet
        Frm.ShowDialog()
        ' The dialog's value is taken first. For keys below "80" it is then read back from the
        ' saved settings, which the dialog's save button has just written.
        ConsultPeriod = Frm.ConsultDays
        Dim KV As KeyValuePair(Of String, String) = cmbToJinchal.SelectedItem
        ' This compares strings, so "85" and "9" count as 80 or above while "100" does not.
        If KV.Key >= "80" Then
            EndDateInput.Value = "9998-12-31"
        Else
            Dim Mysetting As New My.MySettings
            ConsultPeriod = Mysetting.ConsultPeriod
            ' With a period of 14, the end date becomes the start date plus 14 days; a period of 0
            ' or less leaves the end date as it was.
            If ConsultPeriod > 0 Then
                EndDateInput.Value = StartDateInput.Value.AddDays(ConsultPeriod)
            End If
        End If
        Frm.Dispose()
        Frm = Nothing
    End Sub
    Private Sub cmbToJinchal_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbToJinchal.SelectedValueChanged
        Dim KV As KeyValuePair(Of String, String) = cmbToJinchal.SelectedItem
        ' This uses the same key rule as the period button, but here the open-ended date is set to
        ' 9999-12-31 directly.
        If KV.Key >= "80" Then
            EndDateInput.Value = "9999-12-31"
        Else
            Dim Mysetting As New My.MySettings
            ConsultPeriod = Mysetting.ConsultPeriod
            If ConsultPeriod > 0 Then
                EndDateInput.Value = StartDateInput.Value.AddDays(ConsultPeriod)
            End If
        End If
    End Sub

    Private Sub tsmi열람요청_Click(sender As Object, e As EventArgs) Handles tsmi열람요청.Click
        Dim Action As String = tsmi열람요청.Text


        ' The menu item's caption decides the mode: "열람관리" opens permission management, and any
        ' other caption sends an access request for the active row.
        If Action = "열람관리" Then
            Ref.PelnodexEMRManagement.Permit(CurrentUser)
            Exit Sub
        End If


        ' The lambda passes itself to Request as the callback.
        Dim Callback As System.Action(Of String, String, String) = Sub(Chart As String, Symd As String, Eymd As String)
                                                                        Ref.PelnodexEMRManagement.Request(CurrentUser, Chart, Callback)
                                                                    End Sub

        '활성데이터의 차트번호를 가져온다.
        Dim SP As SheetView = sprList.Sheets(0)
        ' Values come from the active row of the first sheet, and the dashes are stripped so the
        ' dates read yyyyMMdd.
        Dim strChart As String = CellX(SP, SP.ActiveRowIndex, "차트번호").Value
        Dim strSymd As String = Replace(CellX(SP, SP.ActiveRowIndex, "시작일자").Value, "-", "")
        Dim strEymd As String = Replace(CellX(SP, SP.ActiveRowIndex, "종료일자").Value, "-", "")
        ' An end date starting with "9" is the open-ended marker, so today's date is used in its
        ' place.
        If Strings.Left(strEymd, 1) = "9" Then strEymd = DateTime.Now.ToString("yyyyMMdd")

        Callback?.Invoke(strChart, strSymd, strEymd)

    End Sub

    Private Sub ChkEndYmdLock_CheckedChanged(ByVal sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles ChkEndYmdLock.CheckedChanged
        ' The lock state is saved to settings so it persists. While locked, the end date stays
        ' disabled until chkEndYmdEnable is ticked, and that box is reset to unchecked each time
        ' the lock is set.
        If ChkEndYmdLock.Checked = True Then
            chkEndYmdEnable.Visible = True
            chkEndYmdEnable.Checked = False
            EndDateInput.Enabled = False
            cmbEnd.Enabled = False
            Dim MySetting As New My.MySettings
            MySetting.EndYmdLock = True
            MySetting.Save()
        Else
            chkEndYmdEnable.Visible = False
            EndDateInput.Enabled = True
            cmbEnd.Enabled = True
            Dim MySetting As New My.MySettings
            MySetting.EndYmdLock = False
            MySetting.Save()
        End If
    End Sub

    Private Sub chkEndYmdEnable_CheckedChanged(sender As Object, e As EventArgs) Handles chkEndYmdEnable.CheckedChanged
        If chkEndYmdEnable.Checked = False Then
            EndDateInput.Enabled = False
            cmbEnd.Enabled = False
        Else
            EndDateInput.Enabled = True
            cmbEnd.Enabled = True
        End If

    End Sub
#End Region

End Class
