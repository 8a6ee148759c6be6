' Stand-in for the suite's signature-pad module pelnodexEMRAuth.dll: the user signs with the mouse in a modal dialog (EMRSignRequest).
' (Namespace Global: the SDK fills an empty RootNamespace with the project name.)
Namespace Global
Public Class clsEMRAuth
    ' OK writes the drawn signature as a JPEG to imagePath; Cancel writes nothing ("no signature").
    Public Sub EMRSignRequest(imagePath As String, programPath As String)
        Using f As New frmSign
            If f.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim p = imagePath.Replace("\"c, IO.Path.DirectorySeparatorChar)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(p))
            f.Sign.Save(p, Imaging.ImageFormat.Jpeg)
            ' Without MONO_IOMAP the caller looks for the path as written: put a copy there too.
            Try
                If Not IO.File.Exists(imagePath) Then IO.File.Copy(p, imagePath)
            Catch ex As Exception
            End Try
        End Using
    End Sub
End Class

' The pad: draw in picSign with the left mouse button; btnClear wipes it, btnOk / btnCancel answer.
Friend Class frmSign
    Inherits Form
    Friend Sign As New Bitmap(300, 120)
    Friend picSign As New PictureBox With {.Name = "picSign", .BorderStyle = BorderStyle.FixedSingle, .Image = Sign}
    Friend btnClear As New Button With {.Name = "btnClear", .Text = "지우기"}
    Friend btnOk As New Button With {.Name = "btnOk", .Text = "확인", .DialogResult = DialogResult.OK}
    Friend btnCancel As New Button With {.Name = "btnCancel", .Text = "취소", .DialogResult = DialogResult.Cancel}
    Private last As Point?

    Sub New()
        Text = "전자서명" : ClientSize = New Size(318, 176) : StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog : MinimizeBox = False : MaximizeBox = False : ShowInTaskbar = False
        picSign.SetBounds(8, 8, 302, 122)
        btnClear.SetBounds(8, 140, 75, 28) : btnOk.SetBounds(154, 140, 75, 28) : btnCancel.SetBounds(235, 140, 75, 28)
        Controls.AddRange({picSign, btnClear, btnOk, btnCancel})
        AcceptButton = btnOk : CancelButton = btnCancel
        Wipe()
        AddHandler btnClear.Click, Sub() Wipe()
        AddHandler picSign.MouseDown, Sub(s, e) last = e.Location
        AddHandler picSign.MouseUp, Sub(s, e) last = Nothing
        AddHandler picSign.MouseMove, Sub(s, e) If last.HasValue AndAlso e.Button = MouseButtons.Left Then Stroke(last.Value, e.Location) : last = e.Location
    End Sub

    Friend Sub Stroke(a As Point, b As Point)
        Using g = Graphics.FromImage(Sign), pen As New Pen(Color.Black, 2)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.DrawLine(pen, a, b)
        End Using
        picSign.Invalidate()
    End Sub

    Private Sub Wipe()
        Using g = Graphics.FromImage(Sign) : g.Clear(Color.White) : End Using
        picSign.Invalidate()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then Sign.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
