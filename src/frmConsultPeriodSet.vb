''' <summary>
''' Small dialog that edits the consultation period in days, stored in My.MySettings.ConsultPeriod
''' and handed to the caller through ConsultDays once the form closes.
''' </summary>
Public Class frmConsultPeriodSet
    Public ConsultDays As Integer
   
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Dim MySetting As New My.MySettings
        ' Closing without saving hands back the stored period unchanged.
        ConsultDays = MySetting.ConsultPeriod
        Me.Close()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Text that fails to parse leaves ConsultDays at 0, and 0 is then saved.
        Integer.TryParse(txtDay.Text, ConsultDays)
        Dim MySetting As New My.MySettings
        MySetting.ConsultPeriod = ConsultDays
        MySetting.Save()
        Me.Close()
    End Sub

    Private Sub frmConsultPeriodSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim MySetting As New My.MySettings
        Dim iperiod As Integer = MySetting.ConsultPeriod
        If iperiod > 0 Then
            txtDay.Text = iperiod
        Else
            txtDay.Text = ""
        End If
    End Sub

    Private Sub txtDay_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDay.KeyPress
        ' Only the minus sign, digits, Backspace and Ctrl+A, Ctrl+C and Ctrl+V get through; every
        ' other key is swallowed.
        If Not (e.KeyChar = Chr(45) Or (e.KeyChar > Chr(47) And e.KeyChar < Chr(58)) Or e.KeyChar = ControlChars.Back Or (e.KeyChar = Chr(1) Or e.KeyChar = Chr(3) Or e.KeyChar = Chr(22))) Then
            e.Handled = True
        End If
    End Sub
End Class
