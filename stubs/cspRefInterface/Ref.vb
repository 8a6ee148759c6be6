' Stand-in for the suite's records-access module cspRefInterface: shows what was asked in a message box and returns.
Namespace Global.cspRefInterface
    Public Class Ref
        Public Class PelnodexEMRManagement
            ' 열람관리: the user's permission handling.
            Public Shared Sub Permit(user As Object)
                MessageBox.Show("열람관리" & vbCrLf & "사용자: " & Who(user), "열람관리")
            End Sub

            ' 열람요청: a request to read the chart; the callback is not called back.
            Public Shared Sub Request(user As Object, chart As String, callback As Action(Of String, String, String))
                MessageBox.Show("열람요청" & vbCrLf & "사용자: " & Who(user) & vbCrLf & "차트번호: " & chart, "열람요청")
            End Sub

            Private Shared Function Who(user As Object) As String
                Try
                    Return Trim(user.ID & "") & " " & Trim(user.Name & "")
                Catch
                    Return ""
                End Try
            End Function
        End Class
    End Class
End Namespace
