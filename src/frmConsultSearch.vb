' Shows consultation records from the consult table in a grid, filtered by whether they are
' complete. On load, ColumnHead builds a 23-column grid with 11 blank rows. The not-complete
' option is then checked and ConsultSearch runs the query and refills the grid. Clicking either
' option keeps it checked and reruns ConsultSearch. The order in which ConsultSearch adds cells
' must match the column indexes that ColumnHead sets up, because cells are placed by position and
' not by name.
Imports pelnodexModCommon

Public Class frmConsultSearch

    Public Auto As Double
    Public Chart As Double
    Private _frmConsult As frmConsult

    ''' <summary>
    ''' Stores the given frmConsult in _frmConsult before the designer controls are created.
    ''' </summary>
    Public Sub New(ByVal frmConsult As frmConsult)

        ' 디자이너에서 이 호출이 필요합니다.
        _frmConsult = frmConsult
        InitializeComponent()

        ' InitializeComponent()를 호출한 다음 초기화 코드를 추가하세요.

    End Sub
    ''' <summary>
    ''' ColumnHead must run before ConsultSearch, which adds 23 cells per row by position. The
    ''' option is checked first so the query filters on con_end = '0'.
    ''' </summary>
    Private Sub frmConsultSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ColumnHead()            '--- Grid Title setting

        opt_notComplete.Checked = True
        ConsultSearch()         '-- 데이터 조회
    End Sub

    Private Sub ColumnHead()
        Dim spdList As DevComponents.DotNetBar.SuperGrid.GridPanel = Me.sgc_ConsultationList.PrimaryGrid

        ' Clearing rows and columns first means a second call rebuilds the grid instead of
        ' appending another 23 columns.
        spdList.Rows.Clear()
        spdList.Columns.Clear()
        spdList.ColumnHeader.RowHeight = 20

        spdList.RowHeaderWidth = 20
        spdList.SelectionGranularity = DevComponents.DotNetBar.SuperGrid.SelectionGranularity.Row
        spdList.MouseEditMode = DevComponents.DotNetBar.SuperGrid.MouseEditMode.SingleClick

        '--- 해더 설정
        For i As Integer = 0 To 22
            Dim column As DevComponents.DotNetBar.SuperGrid.GridColumn
            ' Column names run from "A" to "W": i = 0 gives 'A' and i = 22 gives 'W'. The width of
            ' 60 is only a default until the SetGrid calls below.
            column = New DevComponents.DotNetBar.SuperGrid.GridColumn(ChrW((AscW("A") + i)).ToString)
            column.Width = 60
            spdList.Columns.Add(column)
        Next

        ' Each SetGrid call is given a column index, a width, a caption and an alignment. Indexes
        ' 0 to 14 are the visible columns, in the same order as the cells ConsultSearch adds.
        Call SetGrid(spdList, 0, 80, "일자", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 1, 50, "병실", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 2, 80, "차트번호", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 3, 50, "유형", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 4, 50, "수진자", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 5, 30, "성", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 6, 30, "나이", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 7, 80, "입원일자", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 8, 50, "진료실", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 9, 50, "의뢰진료실", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 10, 80, "시작일자", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 11, 80, "종료일자", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 12, 80, "의뢰구분", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 13, 200, "Reason For Request", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleLeft, "", "D", False)
        Call SetGrid(spdList, 14, 200, "Consultaion", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleLeft, "", "D", False)

        ' Columns 15 to 22 receive raw codes (saup, weibgu, type codes, room codes, gubun, auto)
        ' rather than display text.
        Call SetGrid(spdList, 15, 30, "SAUP", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 16, 30, "WEIBGU", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 17, 30, "TOYUHYUNG", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 18, 30, "FROMYUHYUNG", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 19, 30, "TOJINCHAL", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 20, 30, "FROMJINCHAL", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)

        Call SetGrid(spdList, 21, 30, "GUBUN", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)
        Call SetGrid(spdList, 22, 30, "AUTO", DevComponents.DotNetBar.SuperGrid.Style.Alignment.MiddleCenter, "", "D", False)

        ' The code columns are hidden rather than removed, so each row still keeps its raw values
        ' at fixed indexes 15 to 22.
        spdList.Columns(15).Visible = False
        spdList.Columns(16).Visible = False
        spdList.Columns(17).Visible = False
        spdList.Columns(18).Visible = False
        spdList.Columns(19).Visible = False
        spdList.Columns(20).Visible = False
        spdList.Columns(21).Visible = False
        spdList.Columns(22).Visible = False
        '--- 실행시 빈줄 출력 (10줄 정도)
        For r As Integer = 0 To 10
            ' The loop adds 11 placeholder rows (r runs 0 to 10 inclusive), each with one empty
            ' cell per column. ConsultSearch clears them when it loads data.
            Dim row As DevComponents.DotNetBar.SuperGrid.GridRow = New DevComponents.DotNetBar.SuperGrid.GridRow
            For idx As Integer = 0 To spdList.Columns.Count - 1
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(""))
            Next
            spdList.Rows.Add(row)
        Next

    End Sub

    ''' <summary>
    ''' Builds one SQL string, runs it through My_SELECT and turns each result row into a grid row.
    ''' It returns False when no rows come back and True otherwise.
    ''' </summary>
    Public Function ConsultSearch() As Boolean
        Dim spdList As DevComponents.DotNetBar.SuperGrid.GridPanel = Me.sgc_ConsultationList.PrimaryGrid
        Dim ds As New DataTable
        Dim vQuery As String
        ' Today is formatted as yyyyMMdd because the doctor joins compare it as text against
        ' doctor_ymd and doctor_jungji. That ordering is only correct when both sides are 8-digit
        ' strings in the same format.
        Dim nToday As String = Format(Date.Now, "yyyyMMdd")

        ' Removes every row, including the placeholders, so an empty result leaves an empty grid.
        spdList.Rows.Clear()
        vQuery = ""

        vQuery = vQuery & vbLf & "SELECT con_bscode, con_gubun, con_chart, con_suname, con_sex, con_nai, con_ibymd, con_ymd, con_endymd"
        vQuery = vQuery & vbLf & "     , con_fromyuhyung, con_fromjinchal, con_toyuhyung, con_tojinchal, con_request, con_consult, con_saup, con_weibgu, con_auto, con_status"
        ' Turns the open-ended end date '99991231' into an empty string.
        vQuery = vQuery & vbLf & "     , (CASE WHEN a.con_endymd = '99991231' THEN '' ELSE a.con_endymd END) as endymd"
        ' Maps type codes 04 to 09 to display labels. Any other value matches no branch and yields
        ' NULL.
        vQuery = vQuery & vbLf & "     , (CASE WHEN a.con_fromyuhyung = 04 THEN '보험'"
        vQuery = vQuery & vbLf & "             WHEN a.con_fromyuhyung = 05 THEN '의급'"
        vQuery = vQuery & vbLf & "             WHEN a.con_fromyuhyung = 06 THEN '일반'"
        vQuery = vQuery & vbLf & "             WHEN a.con_fromyuhyung = 07 THEN '자보'"
        vQuery = vQuery & vbLf & "             WHEN a.con_fromyuhyung = 08 THEN '산재'"
        vQuery = vQuery & vbLf & "             WHEN a.con_fromyuhyung = 09 THEN '100%' END) as fromyuhyung"
        vQuery = vQuery & vbLf & "     , (CASE WHEN a.con_toyuhyung = 04 THEN '보험'"
        vQuery = vQuery & vbLf & "             WHEN a.con_toyuhyung = 05 THEN '의급'"
        vQuery = vQuery & vbLf & "             WHEN a.con_toyuhyung = 06 THEN '일반'"
        vQuery = vQuery & vbLf & "             WHEN a.con_toyuhyung = 07 THEN '자보'"
        vQuery = vQuery & vbLf & "             WHEN a.con_toyuhyung = 08 THEN '산재'"
        vQuery = vQuery & vbLf & "             WHEN a.con_toyuhyung = 09 THEN '100%' END) as toyuhyung"
        '--- 구분
        vQuery = vQuery & vbLf & "      ,(CASE WHEN a.con_gubun = '1' THEN '타유형협진'"
        vQuery = vQuery & vbLf & "             WHEN a.con_gubun = '2' THEN '정신과협'"
        vQuery = vQuery & vbLf & "             WHEN a.con_gubun = '4' THEN '양한방협진'"
        vQuery = vQuery & vbLf & "             ELSE '일반협진' END) as GubunMyung"
        ' IFNULL turns a doctor lookup that found no match into an empty name instead of NULL.
        vQuery = vQuery & vbLf & "      , IFNULL(b.doctor_myung, '') as fromjinchal, IFNULL(c.doctor_myung,'') as tojinchal"
        vQuery = vQuery & vbLf & "FROM consult a"
        ' A doctor row joins only if its doctor_ymd is on or before today, and either
        ' doctor_jungji is empty or doctor_jungji is on or after today. A doctor whose
        ' doctor_jungji is earlier than today matches nothing, so the name becomes ''.
        vQuery = vQuery & vbLf & "     LEFT OUTER JOIN doctor b on a.con_saup = b.doctor_saup  AND a.con_fromjinchal = b.doctor_code AND (( b.doctor_jungji = '' AND b.doctor_ymd <= '" & nToday & "' ) OR ( b.doctor_jungji <> '' AND b.doctor_ymd <= '" & nToday & "' AND b.doctor_jungji >= '" & nToday & "' ))"
        vQuery = vQuery & vbLf & "     LEFT OUTER JOIN doctor c on a.con_saup = c.doctor_saup  AND a.con_tojinchal = c.doctor_code  AND (( c.doctor_jungji = '' AND c.doctor_ymd <= '" & nToday & "' ) OR ( c.doctor_jungji <> '' AND c.doctor_ymd <= '" & nToday & "' AND c.doctor_jungji >= '" & nToday & "' ))"
        ' Rows with con_dc = '1' never appear, whichever option is selected.
        vQuery = vQuery & vbLf & "WHERE con_dc <> '1' "


        '--- 완료/미완료
        If opt_notComplete.Checked = True Then
            ' Not complete filters on con_end = '0' and complete on '1'. If neither option is
            ' checked, no con_end filter is added.
            vQuery = vQuery & vbLf & "AND con_end = '0' "
        ElseIf opt_Complete.Checked = True Then
            vQuery = vQuery & vbLf & "AND con_end = '1' "
        End If
        ' This clause is joined with a space rather than vbLf. It sorts the newest con_ymd first
        ' and breaks ties by chart number in ascending order.
        vQuery = vQuery & " ORDER BY con_ymd DESC, con_chart ASC "

        ds = My_SELECT(myCon, vQuery, WSREC.DBDir)

        ' The only path that returns False is a result with no rows.
        If ds.Rows.Count > 0 Then
            For intRow As Integer = 0 To ds.Rows.Count - 1
                Dim row As DevComponents.DotNetBar.SuperGrid.GridRow = New DevComponents.DotNetBar.SuperGrid.GridRow
                ' Column 0 and column 10 both take con_ymd, so the list date and the start date
                ' always show the same value.
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(Dtrim(ds.Rows(intRow).Item("con_ymd"))))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(Bstrim(ds.Rows(intRow).Item("con_bscode"), 1)))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("con_chart")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("fromyuhyung")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("con_suname")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("con_sex")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("con_nai")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(Dtrim(ds.Rows(intRow).Item("con_ibymd"))))
                '--- 의뢰진료실, 받는 진료실
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("fromjinchal")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("tojinchal")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(Dtrim(ds.Rows(intRow).Item("con_ymd"))))

                ' endymd is already '' for an open-ended consultation, so the end date column
                ' shows blank for those rows.
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(Dtrim(ds.Rows(intRow).Item("endymd"))))
                '--- 구분
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("GubunMyung")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("con_request")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("con_consult")))

                ''--- 주치의 변경체크를 위하여 추가
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("con_saup")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("con_weibgu")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("con_fromyuhyung")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("con_toyuhyung")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("con_fromjinchal")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("con_tojinchal")))

                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("con_gubun")))
                row.Cells.Add(New DevComponents.DotNetBar.SuperGrid.GridCell(ds.Rows(intRow).Item("con_auto")))

                spdList.Rows.Add(row)
            Next
        Else
            ds = Nothing
            Return False
        End If

        ds = Nothing
        Return True
    End Function

    Private Sub opt_notComplete_Click(sender As Object, e As EventArgs) Handles opt_notComplete.Click
        ' A click that would leave this option unchecked re-checks it, so one filter stays
        ' selected. The search reruns on every click, even when the selection has not changed.
        If opt_notComplete.CheckState = CheckState.Unchecked Then
            opt_notComplete.Checked = True
        End If
        ConsultSearch()         '-- 데이터 조회
    End Sub

    Private Sub opt_Complete_Click(sender As Object, e As EventArgs) Handles opt_Complete.Click
        If opt_Complete.CheckState = CheckState.Unchecked Then
            opt_Complete.Checked = True
        End If
        ConsultSearch()         '-- 데이터 조회
    End Sub

    ''' <summary>
    ''' Closing only dismisses the form; nothing shown here writes data back.
    ''' </summary>
    Private Sub btn_Exit_Click(sender As Object, e As EventArgs) Handles btn_Exit.Click
        Me.Close()
    End Sub
End Class
