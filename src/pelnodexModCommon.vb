' 공통 모듈 (pelnodexModCommon, cspModCommon 은 같은 라이브러리의 두 이름)
' Database access, lookups on the schema's tables, and the text and date helpers the forms call.
Imports System.Configuration
Imports System.IO
Imports MySql.Data.MySqlClient
Imports pelnodexVarSetup

Namespace Global.pelnodexModCommon

    Public Module modCommon
        Public myCon As MySqlConnection
        Public WSREC As clsVarSetup.wsRecord
        Public WKSREC(1) As clsVarSetup.wksRecord
        Public COMNAME As String = ""

        ''' <summary>
        ''' The folder of the program's own assembly: the suite modules and schema.sql sit there.
        ''' </summary>
        Private ReadOnly Property PrgPath As String
            Get
                Return Path.GetDirectoryName(GetType(modCommon).Assembly.Location)
            End Get
        End Property

        Private Sub UseDb(con As MySqlConnection, db As String)
            If con.State <> ConnectionState.Open Then con.Open()
            If Trim(db & "") <> "" AndAlso con.Database <> db Then con.ChangeDatabase(db)
        End Sub

        Public Function My_SELECT(con As MySqlConnection, sSql As String, db As String) As DataTable
            Dim dt As New DataTable
            UseDb(con, db)
            Using da As New MySqlDataAdapter(sSql, con)
                da.Fill(dt)
            End Using
            Return dt
        End Function

        ''' <summary>
        ''' id gets the auto-increment value the statement created (0 when it made none).
        ''' </summary>
        Public Function My_EXECUTE(con As MySqlConnection, sSql As String, db As String, Optional ByRef id As Long = 0) As Integer
            UseDb(con, db)
            Using cmd As New MySqlCommand(sSql, con)
                My_EXECUTE = cmd.ExecuteNonQuery()
                id = cmd.LastInsertedId
            End Using
        End Function

        ''' <summary>
        ''' Creates table in database db when it is missing, from its CREATE TABLE in schema.sql, or
        ''' from template's when a template is named (emrsign gives emrsign2026).
        ''' </summary>
        Public Sub TableCreate(con As MySqlConnection, template As String, db As String, table As String)
            Dim sName As String = If(Trim(template) = "", table, template)
            Dim sSchema As String = File.ReadAllText(Path.Combine(PrgPath, "schema.sql"))
            Dim m = Text.RegularExpressions.Regex.Match(sSchema, "CREATE TABLE IF NOT EXISTS `?" & sName & "`? *\(.*?\) *ENGINE[^;]*;", Text.RegularExpressions.RegexOptions.Singleline)
            If Not m.Success Then Throw New ApplicationException("schema.sql: " & sName)
            Dim sSql As String = m.Value.Substring(m.Value.IndexOf("("))
            My_EXECUTE(con, "CREATE TABLE IF NOT EXISTS `" & db & "`.`" & table & "` " & sSql, db)
        End Sub

        ''' <summary>
        ''' A SQL literal for binary data: 0x followed by hex digits, or NULL.
        ''' </summary>
        Public Function Blob_To_Str(bytes As Byte()) As String
            If bytes Is Nothing OrElse bytes.Length = 0 Then Return "NULL"
            Return "0x" & BitConverter.ToString(bytes).Replace("-", "")
        End Function

        Public Function ImgLoad(bytes As Byte()) As Image
            If bytes Is Nothing OrElse bytes.Length = 0 Then Return Nothing
            Using ms As New MemoryStream(bytes)
                Using img As Image = Image.FromStream(ms)
                    Return New Bitmap(img)
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Loads a module of the suite from the program's folder and makes the named class.
        ''' </summary>
        Public Function DllReflection(dll As String, className As String) As Object
            Dim asm = Reflection.Assembly.LoadFrom(Path.Combine(PrgPath, dll))
            Dim t As Type = asm.GetTypes().First(Function(x) x.Name = className)
            Return Activator.CreateInstance(t)
        End Function

        ''' <summary>
        ''' "N" and a message when the doctor is not working on Ymd; otherwise "Y", the 2-character
        ''' saup and the 2-character kwamok.
        ''' </summary>
        Public Function JinchalCheck(Jinchal As String, Ymd As String) As String
            Dim sSql As String = "SELECT doctor_saup, doctor_kwamok, doctor_ymd, doctor_jungji FROM doctor WHERE doctor_code = @code ORDER BY doctor_ymd DESC"
            Dim dt As DataTable = Param_SELECT(sSql, "@code", Jinchal)
            If dt.Rows.Count = 0 Then Return "N[" & Jinchal & "] 등록되지 않은 진료실입니다.!!"
            For Each dr As DataRow In dt.Rows
                Dim sJungji As String = Trim(dr("doctor_jungji") & "")
                If Trim(dr("doctor_ymd") & "") <= Ymd AndAlso (sJungji = "" OrElse sJungji >= Ymd) Then
                    Return "Y" & Strings.Left(Trim(dr("doctor_saup") & "") & "  ", 2) & Strings.Left(Trim(dr("doctor_kwamok") & "") & "  ", 2)
                End If
            Next
            Return "N[" & Jinchal & "] " & Dtrim(Ymd) & " 진료하지 않는 진료실입니다.!!"
        End Function

        ''' <summary>
        ''' A command on myCon in the program's database with the values as parameters (name, value, ...).
        ''' </summary>
        Public Function ParamCommand(sSql As String, ParamArray nv() As String) As MySqlCommand
            UseDb(myCon, WSREC.DBDir)
            Dim cmd As New MySqlCommand(sSql, myCon)
            For i As Integer = 0 To nv.Length - 2 Step 2
                cmd.Parameters.AddWithValue(nv(i), nv(i + 1))
            Next
            Return cmd
        End Function

        Public Function Param_SELECT(sSql As String, ParamArray nv() As String) As DataTable
            Dim dt As New DataTable
            Using da As New MySqlDataAdapter(ParamCommand(sSql, nv))
                da.Fill(dt)
            End Using
            Return dt
        End Function

        ''' <summary>
        ''' The doctor row in force on Ymd (started on or before it, not stopped before it).
        ''' </summary>
        Private Function DoctorRow(Code As String, Ymd As String, Optional Saup As String = "") As DataRow
            Dim sSql As String = "SELECT * FROM doctor WHERE doctor_code = @code AND doctor_ymd <= @ymd AND (doctor_jungji = '' OR doctor_jungji >= @ymd)"
            If Trim(Saup) <> "" Then sSql &= " AND doctor_saup = @saup"
            Dim dt As DataTable = Param_SELECT(sSql & " ORDER BY doctor_ymd DESC", "@code", Code, "@ymd", Ymd, "@saup", Saup)
            Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
        End Function

        Public Function jinchalMyungSeek(Jinchal As String, Ymd As String, Saup As String) As String
            Dim dr As DataRow = DoctorRow(Jinchal, Ymd, Saup)
            Return If(dr Is Nothing, "", Trim(dr("doctor_myung") & ""))
        End Function

        ''' <summary>
        ''' "code name" of the doctor on Ymd; Kwamok gets the doctor's kwamok code.
        ''' </summary>
        Public Function doctorNameSeek(Code As String, Ymd As String, ByRef Kwamok As String) As String
            Dim dr As DataRow = DoctorRow(Code, Ymd)
            If dr Is Nothing Then
                Kwamok = ""
                Return Code
            End If
            Kwamok = Trim(dr("doctor_kwamok") & "")
            Return Code & " " & Trim(dr("doctor_myung") & "")
        End Function

        ''' <summary>
        ''' 알림 받을 컴퓨터: the computers of the members of the clinic, comma separated, for the
        ''' kind of order note.
        ''' </summary>
        Public Function Addorder_ComputerList(Kind As String, Jinchal As String) As String
            Dim dt As DataTable = Param_SELECT("SELECT DISTINCT user_computer FROM member WHERE user_jinchal = @jinchal AND user_computer <> ''", "@jinchal", Jinchal)
            Return String.Join(",", dt.Rows.Cast(Of DataRow).Select(Function(r) Trim(r("user_computer") & "")))
        End Function

        ''' <summary>
        ''' Shows a message box of the program and gives back the button the user chose.
        ''' </summary>
        Public Function Msg(Text As String, Buttons As MessageBoxButtons, Icon As Integer, Caption As String) As DialogResult
            Return MessageBox.Show(Text, If(Caption = "", "확인", Caption), Buttons, If(Icon = 1, MessageBoxIcon.Information, MessageBoxIcon.Question))
        End Function

        ''' <summary>
        ''' Appends the error to errlog.txt in the program's folder; bShow also shows it.
        ''' </summary>
        Public Sub ErrLog2(Message As String, bShow As Boolean)
            Try
                File.AppendAllText(Path.Combine(PrgPath, "errlog.txt"), Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & Message & vbCrLf)
            Catch
            End Try
            If bShow Then Msg(Message, MessageBoxButtons.OK, 1, "오류")
        End Sub

        ''' <summary>
        ''' Makes text safe inside a single-quoted MySQL literal: O'Neil\x becomes O''Neil\\x.
        ''' </summary>
        Public Function SqlStr(Text As String, Gu As Integer) As String
            Return Replace(Replace(Text & "", "\", "\\"), "'", "''")
        End Function

        ''' <summary>
        ''' Line ends in the box become CR LF, the form the print split expects.
        ''' </summary>
        Public Sub TextReturn(Obj As TextBox)
            Obj.Text = Replace(Replace(Replace(Obj.Text, vbCrLf, vbLf), vbCr, vbLf), vbLf, vbCrLf)
        End Sub

        ''' <summary>
        ''' yyyyMMdd becomes yyyy-MM-dd; anything not 8 characters long comes back as it is.
        ''' </summary>
        Public Function Dtrim(Ymd As Object) As String
            Dim s As String = Trim(Ymd & "")
            If Len(s) <> 8 Then Return s
            Return Strings.Left(s, 4) & "-" & Mid(s, 5, 2) & "-" & Mid(s, 7, 2)
        End Function

        ''' <summary>
        ''' yyyy-MM-dd becomes yyyyMMdd.
        ''' </summary>
        Public Function Mtrim(Ymd As String) As String
            Return Replace(Trim(Ymd & ""), "-", "")
        End Function

        Public Function myVal(Value As Object) As Double
            Return Val(Trim(Value & ""))
        End Function

        ''' <summary>
        ''' A Date from yyyyMMdd or yyyy-MM-dd text (or a Date); Def when the text is no date.
        ''' </summary>
        Public Function getDate(Value As Object, Def As Date) As Date
            Dim d As Date
            If TypeOf Value Is Date Then Return Value
            If Date.TryParseExact(Mtrim(Value & ""), "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, d) Then Return d
            Return Def
        End Function

        ''' <summary>
        ''' 만나이 on Ymd from the yyyyMMdd birthday, age first: "45세".
        ''' </summary>
        Public Function AgeCalculate(Ymd As String, Birthday As String) As String
            Dim dYmd As Date = getDate(Ymd, Date.Today)
            Dim dBirth As Date = getDate(Birthday, Date.MinValue)
            If dBirth = Date.MinValue Then Return ""
            Dim nAge As Integer = dYmd.Year - dBirth.Year
            If dYmd.Month * 100 + dYmd.Day < dBirth.Month * 100 + dBirth.Day Then nAge -= 1
            Return nAge & "세"
        End Function

        ''' <summary>
        ''' 해당월의 날수 (days in the month).
        ''' </summary>
        Public Function NalsuGaesan2(Year As Integer, Month As Integer) As Integer
            Return Date.DaysInMonth(Year, Month)
        End Function

        ''' <summary>
        ''' Elapsed time between two yyyyMMddHHmmss stamps: "HM" gives hours:minutes, "2:05".
        ''' Stamps that are no time give "".
        ''' </summary>
        Public Function GetTimeBySpecificDateTime(Time1 As String, Time2 As String, Gu As String) As String
            Dim d1, d2 As Date
            Dim sFmt As String = "yyyyMMddHHmmss"
            If Not Date.TryParseExact(Time1, sFmt, Nothing, Globalization.DateTimeStyles.None, d1) Then Return ""
            If Not Date.TryParseExact(Time2, sFmt, Nothing, Globalization.DateTimeStyles.None, d2) Then Return ""
            Dim ts As TimeSpan = d2 - d1
            Return Fix(ts.TotalHours) & ":" & Format(Math.Abs(ts.Minutes), "00")
        End Function

        ''' <summary>
        ''' Every spread on the form shows the plain arrow cursor.
        ''' </summary>
        Public Sub SpreadSetCursor(Frm As Control)
            For Each c As Control In Frm.Controls
                If TypeOf c Is FarPoint.Win.Spread.FpSpread Then c.Cursor = Cursors.Default
                SpreadSetCursor(c)
            Next
        End Sub

        ''' <summary>
        ''' Header, width and alignment of one SuperGrid column.
        ''' </summary>
        Public Sub SetGrid(Panel As DevComponents.DotNetBar.SuperGrid.GridPanel, Index As Integer, Width As Integer, Header As String,
                           Alignment As DevComponents.DotNetBar.SuperGrid.Style.Alignment, Fmt As String, Kind As String, Edit As Boolean)
            With Panel.Columns(Index)
                .HeaderText = Header
                .Width = Width
                .CellStyles.Default.Alignment = Alignment
            End With
        End Sub
    End Module

    Public Enum SaveLogKind
        INSERT
        UPDATE
        eDelete
    End Enum

    ''' <summary>
    ''' 변경기록: copies the rows of table that match sWhere ("AND ...") into table &amp; "log" of
    ''' database db &amp; "log", after the log's own columns (auto, kind, user, time).
    ''' </summary>
    Public Class CsLog
        Public Shared Sub Save(db As String, table As String, Kind As SaveLogKind, User As String, sWhere As String)
            Dim sSql As String = "INSERT INTO `" & db & "log`.`" & table & "log` SELECT NULL, @kind, @user, DATE_FORMAT(now(),'%Y%m%d%H%i%s'), t.* FROM `" &
                                 db & "`.`" & table & "` t WHERE 1=1 " & sWhere
            Using cmd As MySqlCommand = ParamCommand(sSql, "@kind", Kind.ToString(), "@user", User)
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' 진료실(의사) 목록: SetList loads the doctor table once, GetModel finds the doctor in force on a
    ''' date, Clear lets it go.
    ''' </summary>
    Public Class DoctorData
        Public Shared Find As New DoctorData
        Private mList As DataTable

        Public Class Model
            Public myung As String = ""
        End Class

        Public Sub SetList(Saup As String)
            ' An empty Saup lists the doctors of every saup.
            mList = Param_SELECT("SELECT * FROM doctor WHERE (@saup = '' OR doctor_saup = @saup) ORDER BY doctor_ymd DESC", "@saup", Saup)
        End Sub

        Public Function GetModel(Code As String, Ymd As String) As Model
            Dim m As New Model
            For Each dr As DataRow In mList.Rows
                Dim sJungji As String = Trim(dr("doctor_jungji") & "")
                If Trim(dr("doctor_code") & "") = Code AndAlso Trim(dr("doctor_ymd") & "") <= Ymd AndAlso (sJungji = "" OrElse sJungji >= Ymd) Then
                    m.myung = Trim(dr("doctor_myung") & "")
                    Exit For
                End If
            Next
            Return m
        End Function

        Public Sub Clear()
            mList = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' 환경설정 (on/off) read from the program's config file (appSettings, "Y" or "True").
    ''' </summary>
    Public Class SettingsBool
        Public Shared 진료실_Consult환자별조회 As Boolean = AppBool("진료실_Consult환자별조회")
        Public Shared 진료실_Consult답변시간반복안함 As Boolean = AppBool("진료실_Consult답변시간반복안함")

        Private Shared Function AppBool(Key As String) As Boolean
            Dim s As String = UCase(Trim(ConfigurationManager.AppSettings(Key) & ""))
            Return s = "Y" OrElse s = "TRUE" OrElse s = "1"
        End Function
    End Class

    ''' <summary>
    ''' Imported by the forms; the shared members live in modCommon.
    ''' </summary>
    Public Class clsCommon
    End Class

End Namespace
