' 공통 변수 정의 (pelnodexVarSetup, cspVarSetup 은 같은 라이브러리의 두 이름)
' The records the start fills from the member table and the program's config file.
Namespace Global.pelnodexVarSetup
    Public Class clsVarSetup

        ''' <summary>
        ''' 사용자 정보: one row of member. Part "9" is an administrator, aPrint "1" may print, and
        ''' authIndex starting with "1" may change every field of a consult.
        ''' </summary>
        Public Structure userRecord
            Public ID As String
            Public Name As String
            Public Part As String
            Public authIndex As String
            Public aPrint As String
            Public Jinchal As String
            Public ReadingAuth As String
        End Structure

        ''' <summary>
        ''' 워크스테이션 환경설정: DBDir is the database name; Setup240 "Y" turns the electronic
        ''' signature on and Setup136 "0" makes it required.
        ''' </summary>
        Public Structure wsRecord
            Public DBDir As String
            Public PassYn As Boolean
            Public Setup240 As String
            Public Setup136 As String
            Public UseReading As Boolean
        End Structure

        ''' <summary>
        ''' 병원 정보: Myung1 and Myung2 are printed at the foot of the consult report.
        ''' </summary>
        Public Structure wksRecord
            Public Myung1 As String
            Public Myung2 As String
        End Structure
    End Class
End Namespace
