' Stand-in for the suite's code-registration module cspKicho.dll: registers a text as a template in table so (Soapp).
' (Namespace Global: the SDK fills an empty RootNamespace with the project name.)
Namespace Global
Public Class clsKicho
    ' Modal dialog showing the text and asking for a code; OK saves it under so_gubun "8" (keyword 7,
    ' request) or "9" (keyword 8, answer), replacing the same code. Empty code or Cancel: nothing saved.
    Public Sub Soapp(WSREC As Object, myCon As Object, text As String, keyword As Integer)
        Dim g As String = If(keyword = 7, "8", If(keyword = 8, "9", CStr(keyword)))
        Dim f As New Form With {.Text = "상용구 등록", .ClientSize = New Size(420, 260), .StartPosition = FormStartPosition.CenterParent,
            .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False, .FormBorderStyle = FormBorderStyle.FixedDialog}
        Dim txtText As New TextBox With {.Name = "txtText", .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Text = text}
        Dim txtCode As New TextBox With {.Name = "txtCode", .MaxLength = 10}
        Dim btnOk As New Button With {.Name = "btnOk", .Text = "확인", .DialogResult = DialogResult.OK}
        Dim btnCancel As New Button With {.Name = "btnCancel", .Text = "취소", .DialogResult = DialogResult.Cancel}
        Dim lbl As New Label With {.Text = "코드", .AutoSize = True}
        txtText.SetBounds(8, 8, 404, 180) : lbl.Location = New Point(8, 200) : txtCode.SetBounds(50, 196, 120, 23)
        btnOk.SetBounds(256, 224, 75, 28) : btnCancel.SetBounds(337, 224, 75, 28)
        f.Controls.AddRange({txtText, lbl, txtCode, btnOk, btnCancel})
        f.AcceptButton = btnOk : f.CancelButton = btnCancel : f.ActiveControl = txtCode
        Using f
            If f.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using
        Dim code = Trim(txtCode.Text)
        If code = "" OrElse Trim(text) = "" Then Exit Sub
        Dim d As String = Trim(WSREC.DBDir & "")
        Dim so As String = If(d = "", "so", "`" & d.Replace("`", "``") & "`.so")
        If Exec(myCon, "UPDATE " & so & " SET so_myung = @m WHERE so_gubun = @g AND so_code = @c", g, code, text) = 0 Then
            Exec(myCon, "INSERT INTO " & so & " (so_gubun, so_code, so_myung) VALUES (@g, @c, @m)", g, code, text)
        End If
    End Sub

    Private Shared Function Exec(con As Object, sql As String, g As String, c As String, m As String) As Integer
        Dim cmd As Object = con.CreateCommand()
        cmd.CommandText = sql
        cmd.Parameters.AddWithValue("@g", g) : cmd.Parameters.AddWithValue("@c", c) : cmd.Parameters.AddWithValue("@m", m)
        Return cmd.ExecuteNonQuery()
    End Function
End Class
End Namespace
