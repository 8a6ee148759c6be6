' Test helpers: the test database made anew from schema.sql and seed.sql, the program's state as the
' start sets it, and answers to the dialogs the program shows (as a user clicks them).
Imports System.IO
Imports MySql.Data.MySqlClient

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestDb
    ' The test database (ZALRINO_TEST_DB, else zalrino_test); its log database adds "log".
    Public ReadOnly Db As String = If(Environment.GetEnvironmentVariable("ZALRINO_TEST_DB"), "zalrino_test")
    Private ReadOnly Handled As New HashSet(Of Form)
    Private ReadOnly Waiting As New List(Of Timer)

    ''' <summary>
    ''' Makes the test database and its log database anew with the seed rows and sets the start's state.
    ''' </summary>
    Public Sub Reset(Optional Setup240 As String = "N")
        Waiting.ForEach(Sub(x) x.Stop())
        If myCon Is Nothing Then
            myCon = New MySqlConnection("server=127.0.0.1;user id=zalrino;password=zalrino;charset=utf8mb4;allow user variables=true")
            myCon.Open()
        End If
        Run($"DROP DATABASE IF EXISTS {Db}; CREATE DATABASE {Db}; DROP DATABASE IF EXISTS {Db}log; CREATE DATABASE {Db}log; USE {Db};")
        Run(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql")))
        Run(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.sql")))
        WSREC = New pelnodexVarSetup.clsVarSetup.wsRecord With {.DBDir = Db, .Setup240 = Setup240, .Setup136 = "0"}
        WKSREC(1).Myung1 = "시험병원"
        SettingsBool.진료실_Consult환자별조회 = False
        SettingsBool.진료실_Consult답변시간반복안함 = False
    End Sub

    Public Sub Run(sSql As String)
        Using cmd As New MySqlCommand(sSql, myCon)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Rows(sSql As String) As DataTable
        Return My_SELECT(myCon, sSql, Db)
    End Function

    ''' <summary>
    ''' Opens the consult window for a user of member the way the start does.
    ''' </summary>
    Public Function Open(UserID As String, Optional ConsultSide As Boolean = False) As frmConsult
        Dim frm As frmConsult = modMain.StartConsult(UserID, ConsultSide)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' Runs Act on the first visible form of that type name once it shows (in a modal loop too).
    ''' </summary>
    Public Sub WhenShown(TypeName As String, Act As Action(Of Form))
        Dim t As New Timer With {.Interval = 50}
        Waiting.Add(t)
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = TypeName AndAlso x.Visible AndAlso Not Handled.Contains(x))
                               If f Is Nothing Then Exit Sub
                               t.Stop()
                               Handled.Add(f)
                               Act(f)
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Answers the next message boxes in turn with the buttons named ("Yes", "No", "OK") and
    ''' gives back the messages they showed.
    ''' </summary>
    Public Function Answer(ParamArray Buttons() As String) As List(Of String)
        Dim seen As New List(Of String)
        Dim nextBox As Action(Of Form) = Nothing
        nextBox = Sub(f)
                      seen.Add(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                      Dim sButton As String = Buttons(seen.Count - 1)
                      If seen.Count < Buttons.Length Then WhenShown("MessageBoxForm", nextBox)
                      f.Controls.OfType(Of Button).First(Function(b) b.Text = sButton).PerformClick()
                  End Sub
        WhenShown("MessageBoxForm", nextBox)
        Return seen
    End Function

    ''' <summary>
    ''' The control of that name on the form, at any depth.
    ''' </summary>
    Public Function Ctl(f As Form, Name As String) As Control
        Return f.Controls.Find(Name, True).First()
    End Function
    ''' <summary>
    ''' A mouse click on a cell of the grid (Row -1: the column header), where the user sees it:
    ''' row header 36 px, column header 22 px, rows 20 px from the top row, visible columns at their
    ''' widths (the sheet is not scrolled sideways).
    ''' </summary>
    Public Sub ClickCell(spr As FarPoint.Win.Spread.FpSpread, Row As Integer, Col As Integer, Optional Button As MouseButtons = MouseButtons.Left)
        Dim sh = spr.Sheets(0)
        Dim x As Integer = 36
        For c As Integer = 0 To Col - 1
            If sh.Columns.Get(c).Visible Then x += CInt(sh.Columns.Get(c).Width)
        Next
        Dim y As Integer = If(Row < 0, 11, 22 + (Row - sh.TopRow) * 20 + 10)
        Dim e As New MouseEventArgs(Button, 1, x + 5, y, 0)
        For Each sName As String In {"OnMouseDown", "OnMouseUp"}
            spr.GetType().GetMethod(sName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(spr, {e})
        Next
    End Sub
End Module
