' 시작: zalriNo.exe 사용자ID [1]  (1 = 컨설트(답변) 측, 없으면 의뢰 측)
Imports System.Configuration
Imports MySql.Data.MySqlClient
Imports pelnodexModCommon

Module modMain
    ''' <summary>
    ''' Reads appSettings into WSREC and WKSREC(1). It opens the single shared MySqlConnection that
    ''' every query helper uses, then runs the form. The connection is closed when the form ends or
    ''' when StartConsult refuses the user.
    ''' </summary>
    Public Sub Main(args As String())
        Dim cfg = ConfigurationManager.AppSettings
        With WSREC
            .DBDir = cfg("DBDir")
            .PassYn = (cfg("PassYn") = "Y")
            .Setup240 = cfg("Setup240")
            .Setup136 = cfg("Setup136")
            .UseReading = (cfg("UseReading") = "Y")
        End With
        WKSREC(1).Myung1 = cfg("Myung1")
        WKSREC(1).Myung2 = cfg("Myung2")
        ' utf8mb4 lets Korean text and any other Unicode character pass through unchanged.
        myCon = New MySqlConnection($"server={cfg("Server")};port={cfg("Port")};user id={cfg("User")};password={cfg("Password")};database={WSREC.DBDir};charset=utf8mb4")
        myCon.Open()

        ' The first argument is the user ID. A second argument of exactly "1" selects the answer
        ' side.
        Dim frm As frmConsult = StartConsult(If(args.Length > 0, args(0), ""), args.Length > 1 AndAlso args(1) = "1")
        If frm IsNot Nothing Then Application.Run(frm)
        myCon.Close()
    End Sub

    ''' <summary>
    ''' Loads the user from member, sets the side, and makes the consult form ready; Nothing, after
    ''' a message, for an unknown user.
    ''' </summary>
    Public Function StartConsult(UserID As String, ConsultSide As Boolean) As frmConsult
        ' The user ID is passed as a parameter, not placed in the SQL text.
        Dim dt As DataTable = Param_SELECT("SELECT * FROM member WHERE user_id = @id", "@id", UserID)
        If dt.Rows.Count = 0 Then
            Msg("등록되지 않은 사용자입니다. [" & UserID & "]", MessageBoxButtons.OK, 1, "")
            Return Nothing
        End If

        Dim tUser As New cspVarSetup.clsVarSetup.userRecord
        With dt.Rows(0)
            tUser.ID = Trim(!user_id & "")
            tUser.Name = Trim(!user_name & "")
            tUser.Part = Trim(!user_part & "")
            tUser.authIndex = Trim(!user_authindex & "")
            tUser.aPrint = Trim(!user_aprint & "")
            tUser.Jinchal = Trim(!user_jinchal & "")
            tUser.ReadingAuth = Trim(!user_readingauth & "")
        End With
        ' consultTableUpdate branches on CONSULTINDEX, and ichTableCheck writes COMNAME into
        ' ichlog; all three globals are set before the form is built.
        CONSULTINDEX = ConsultSide
        PJINCHAL = tUser.Jinchal
        COMNAME = Environment.MachineName
        conR.Initialize()

        Dim frm As New frmConsult
        frm.CurrentUser = tUser
        frm.PGNAME = "Consult"
        ' firstSetting runs here, so Main receives a form that is ready to run.
        frm.firstSetting()
        Return frm
    End Function
End Module
