' Stand-in for the suite's search module cspSeek.dll: modal look-up dialogs for an inpatient (IbSearch) and a text template (Sosearch).
' (Namespace Global: the SDK fills an empty RootNamespace with the project name.)
Namespace Global
Public Class clsSeek
    ' Lists inpatients not discharged (it_gubun "2" is a discharge) with their current ich row; a pick
    ' returns chart(8) & yuhyung(2) & admission date(8). Cancel leaves seekStr as it was.
    Public Sub IbSearch(WSREC As Object, WKSREC As Object, myCon As Object, ioGubun As String, seekGubun As String, ByRef seekStr As String)
        Dim sql = "SELECT it_chart, it_suname, ch_yuhyung, it_ibymd, it_sex, it_birthday, it_jinchal, it_bscode FROM " & Tb(WSREC, "it") &
            " JOIN " & Tb(WSREC, "ich") & " ON ch_itauto = it_auto WHERE IFNULL(it_gubun,'') <> '2'" &
            " AND (IFNULL(ch_endymd,'') = '' OR ch_endymd >= @d) AND (it_suname LIKE @k OR it_chart LIKE @k)" &
            " ORDER BY it_suname, it_chart, ch_startymd DESC"
        Using f As New frmSeek("입원환자 조회 (" & seekGubun & ")", {"차트번호", "수진자명", "유형", "입원일자", "성별", "생년월일", "진료실", "병실"},
                               Function(k) Qry(myCon, sql, "@d", Format(Now, "yyyyMMdd"), "@k", "%" & k & "%"))
            If f.ShowDialog() = DialogResult.OK Then
                seekStr = Pad(f.Picked("it_chart"), 8) & Pad(f.Picked("ch_yuhyung"), 2) & Pad(f.Picked("it_ibymd"), 8)
            End If
        End Using
    End Sub

    ' Lists the templates of so with so_gubun = keyword; a pick returns the gubun padded to 2 & so_code.
    Public Sub Sosearch(WSREC As Object, myCon As Object, keyword As String, ByRef seekStr As String)
        Dim g = Trim(keyword)
        Dim sql = "SELECT so_code, so_myung FROM " & Tb(WSREC, "so") & " WHERE so_gubun = @g AND (so_code LIKE @k OR so_myung LIKE @k) ORDER BY so_code"
        Using f As New frmSeek("상용구 조회", {"코드", "내용"}, Function(k) Qry(myCon, sql, "@g", g, "@k", "%" & k & "%"))
            If f.ShowDialog() = DialogResult.OK Then seekStr = Strings.Right("00" & g, 2) & Trim(f.Picked("so_code") & "")
        End Using
    End Sub

    Private Shared Function Pad(v As Object, n As Integer) As String
        Return Strings.Left(Trim(v & "").PadRight(n), n)
    End Function

    Private Shared Function Tb(WSREC As Object, name As String) As String
        Dim d As String = Trim(WSREC.DBDir & "")
        Return If(d = "", name, "`" & d.Replace("`", "``") & "`." & name)
    End Function

    ' Runs a SELECT on the caller's open MySqlConnection (late bound) with name/value parameter pairs.
    Private Shared Function Qry(con As Object, sql As String, ParamArray kv() As Object) As DataTable
        Dim cmd As Object = con.CreateCommand()
        cmd.CommandText = sql
        For i = 0 To kv.Length - 1 Step 2 : cmd.Parameters.AddWithValue(kv(i), kv(i + 1)) : Next
        Dim dt As New DataTable
        Using r As IDataReader = cmd.ExecuteReader()
            For i = 0 To r.FieldCount - 1 : dt.Columns.Add(r.GetName(i)) : Next
            While r.Read()
                Dim v(r.FieldCount - 1) As Object
                r.GetValues(v) : dt.Rows.Add(v)
            End While
        End Using
        Return dt
    End Function
End Class

' The look-up dialog: txtSeek (Enter or btnFind searches), grdList (double-click or Enter picks), btnOk, btnCancel.
Friend Class frmSeek
    Inherits Form
    Friend txtSeek As New TextBox With {.Name = "txtSeek"}
    Friend btnFind As New Button With {.Name = "btnFind", .Text = "조회"}
    Friend grdList As New DataGridView With {.Name = "grdList", .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
        .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .RowHeadersVisible = False}
    Friend btnOk As New Button With {.Name = "btnOk", .Text = "확인"}
    Friend btnCancel As New Button With {.Name = "btnCancel", .Text = "취소", .DialogResult = DialogResult.Cancel}
    Friend Picked As DataRow
    Private ReadOnly heads() As String, loader As Func(Of String, DataTable)

    Sub New(title As String, heads() As String, loader As Func(Of String, DataTable))
        Me.heads = heads : Me.loader = loader
        Text = title : ClientSize = New Size(640, 400) : StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False : MaximizeBox = False : ShowInTaskbar = False : CancelButton = btnCancel
        txtSeek.SetBounds(8, 10, 220, 23) : btnFind.SetBounds(236, 8, 75, 27)
        grdList.SetBounds(8, 42, 624, 312) : grdList.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnOk.SetBounds(476, 364, 75, 28) : btnCancel.SetBounds(557, 364, 75, 28)
        btnOk.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right : btnCancel.Anchor = btnOk.Anchor
        Controls.AddRange({txtSeek, btnFind, grdList, btnOk, btnCancel})
        AddHandler btnFind.Click, Sub() Find()
        AddHandler btnOk.Click, Sub() Pick()
        AddHandler grdList.CellDoubleClick, Sub(s, e) If e.RowIndex >= 0 Then Pick()
        AddHandler txtSeek.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True : Find()
        AddHandler grdList.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then e.Handled = True : Pick()
        AddHandler Load, Sub() Find()
    End Sub

    Friend Sub Find()
        grdList.DataSource = loader(Trim(txtSeek.Text))
        For i = 0 To Math.Min(heads.Length, grdList.Columns.Count) - 1 : grdList.Columns(i).HeaderText = heads(i) : Next
        grdList.AutoResizeColumns()
        If grdList.Columns.Count > 0 Then grdList.Columns(grdList.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    Friend Sub Pick()
        If grdList.CurrentRow Is Nothing Then Exit Sub
        Picked = CType(grdList.CurrentRow.DataBoundItem, DataRowView).Row
        DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
