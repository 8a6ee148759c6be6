' Loads lookup rows into combo boxes, reads consult records and admission and ward lookups, and
' stores signature images in a yearly emrsign table. Each query is built as text, with string
' values escaped by SqlText, and run through My_SELECT or My_EXECUTE on the shared myCon
' connection and WSREC.DBDir. In signing, EMRSignRequest first gets image bytes from
' GetSignBuffer, then inserts them, then reads the new key through esAutoSeek. That key lookup
' uses LAST_INSERT_ID, so it has to follow the insert on the same connection. conR and PJINCHAL
' are module-wide state open to every caller.
Imports pelnodexModCommon
Imports pelnodexVarSetup

Module modConsult
    ''' <summary>
    ''' ANSI entry point: the caller passes a string already sized as a buffer, with its length in
    ''' nSize. The API writes the name into that buffer and sets nSize to the number of characters
    ''' written.
    ''' </summary>
    Public Declare Ansi Function GetComputerName Lib "kernel32" Alias "GetComputerNameA" (ByVal lpBuffer As String,
    ByRef nSize As Integer) As Integer

    Public CONSULTINDEX As Boolean


    ''' <summary>
    ''' Shared record for the whole module. Assigning a Structure copies its fields, but the
    ''' byte-array fields of the copy still point to the same arrays.
    ''' </summary>
    Public conR As ConsultRecord
    Public PJINCHAL As String = ""
    ''' <summary>
    ''' consultReadFromRs fills the fields that come from con_* columns. The display names, from/to
    ''' business and subject fields, it* fields, Req* fields and byte arrays are not set by any code
    ''' in this module.
    ''' </summary>
    Public Structure ConsultRecord
        Public Auto As Double
        Public Saup As String
        Public Weibgu As String
        Public Chart As String
        Public Ibymd As String
        Public Ymd As String
        Public fromYuhyung As String
        Public toYuhyung As String
        Public toJinchal As String
        Public fromJinchal As String
        Public Endymd As String
        Public Gubun As String
        Public Suname As String
        Public Sex As String
        Public Nai As String
        Public bsCode As String
        Public Kwamok As String
        Public Request As String
        Public Consult As String
        Public USERNAME As String
        Public Etc1 As String
        Public Etc2 As String
        Public Etc3 As String
        Public Status As String
        Public CEnd As String
        Public Dc As String
        Public inDate As String
        Public upDate As String
        Public dcDate As String
        Public upUser As String
        Public dcUser As String
        Public inSign As String
        Public upSign As String
        Public dcSign As String
        Public inCert As String
        Public upCert As String
        Public dcCert As String
        Public Etc4 As String
        Public Etc5 As String
        Public Etc6 As String
        Public Etc7 As String
        Public Etc8 As String
        Public Etc9 As String
        Public Etc10 As String

        Public fromYuhyungName As String
        Public toYuhyungName As String
        Public fromJinchalName As String
        Public toJinchalName As String
        Public fromSaup As String
        Public fromKwamok As String
        Public toSaup As String
        Public toKwamok As String
        Public itGubun As String
        Public Teymd As String
        Public teTime As String
        Public Jongbl As String

        Public ReqInSign As String
        Public ReqUpSign As String
        Public ReqDcSign As String
        Public ReqInDate As String
        Public ReqUpDate As String
        Public ReqDcDate As String
        Public ReqInSignByte() As Byte
        Public ReqUpSignByte() As Byte
        Public ReqDcSignByte() As Byte
        Public InSignByte() As Byte
        Public UpSignByte() As Byte
        Public DcSignByte() As Byte


        ''' <summary>
        ''' Sets every string to "" and every byte array to Nothing, so string calls on the fields
        ''' don't meet a null. consultReadFromAuto calls it first, so a failed lookup still leaves a
        ''' blank record.
        ''' </summary>
        Public Sub Initialize()
            Auto = 0
            Saup = ""
            Weibgu = ""
            Chart = ""
            Ibymd = ""
            Ymd = ""
            fromYuhyung = ""
            toYuhyung = ""
            toJinchal = ""
            fromJinchal = ""
            Endymd = ""
            Gubun = ""
            Suname = ""
            Sex = ""
            Nai = ""
            bsCode = ""
            Kwamok = ""
            Request = ""
            Consult = ""
            USERNAME = ""
            Etc1 = ""
            Etc2 = ""
            Etc3 = ""
            Status = ""
            CEnd = ""
            Dc = ""
            inDate = ""
            upDate = ""
            dcDate = ""
            upUser = ""
            dcUser = ""
            inSign = ""
            upSign = ""
            dcSign = ""
            inCert = ""
            upCert = ""
            dcCert = ""
            Etc4 = ""
            Etc5 = ""
            Etc6 = ""
            Etc7 = ""
            Etc8 = ""
            Etc9 = ""
            Etc10 = ""

            fromYuhyungName = ""
            toYuhyungName = ""
            fromJinchalName = ""
            toJinchalName = ""
            fromSaup = ""
            toSaup = ""
            fromKwamok = ""
            toKwamok = ""
            itGubun = ""
            Teymd = ""
            teTime = ""
            Jongbl = ""

            ReqInSign = ""
            ReqUpSign = ""
            ReqDcSign = ""
            ReqInDate = ""
            ReqUpDate = ""
            ReqDcDate = ""
            ReqInSignByte = Nothing
            ReqUpSignByte = Nothing
            ReqDcSignByte = Nothing
            InSignByte = Nothing
            UpSignByte = Nothing
            DcSignByte = Nothing
        End Sub
    End Structure

    ''' <summary>
    ''' No code in this module fills this record. Its Initialize gives the same blank state as
    ''' ConsultRecord's, with the numeric fields set to zero.
    ''' </summary>
    Public Structure ichRecord
        Public Auto As Double
        Public itAuto As Double
        Public Chart As String
        Public Ibymd As String
        Public Saup As String
        Public Yuhyung As String
        Public Startymd As String
        Public Endymd As String
        Public Jabo As String
        Public Kwamok As String
        Public Gubun As String
        Public ToyakIlsu As Long
        Public TeTime As String
        Public simChk As String
        Public Etc1 As String
        Public Etc2 As String
        Public Sang As String
        Public bonKumak As Double
        Public Etc3 As String
        Public Etc4 As String
        Public Etc5 As String
        Public Etc6 As String
        Public Etc7 As String
        Public Etc8 As String
        Public Etc9 As String
        Public Etc10 As String
        Public Dc As String
        Public inDate As String
        Public upDate As String
        Public dcDate As String
        Public inUser As String
        Public upUser As String
        Public dcUser As String
        Public inSign As String
        Public upSign As String
        Public dcSign As String
        Public inCert As String
        Public upCert As String
        Public dcCert As String
        Public Etc11 As String
        Public Etc12 As String
        Public Etc13 As String
        Public Etc14 As String
        Public Etc15 As String

        Public Sub Initialize()
            Auto = 0
            itAuto = 0
            Chart = ""
            Ibymd = ""
            Saup = ""
            Yuhyung = ""
            Startymd = ""
            Endymd = ""
            Jabo = ""
            Kwamok = ""
            Gubun = ""
            ToyakIlsu = 0
            TeTime = ""
            simChk = ""
            Etc1 = ""
            Etc2 = ""
            Sang = ""
            bonKumak = 0
            Etc3 = ""
            Etc4 = ""
            Etc5 = ""
            Etc6 = ""
            Etc7 = ""
            Etc8 = ""
            Etc9 = ""
            Etc10 = ""
            Dc = ""
            inDate = ""
            upDate = ""
            dcDate = ""
            inUser = ""
            upUser = ""
            dcUser = ""
            inSign = ""
            upSign = ""
            dcSign = ""
            inCert = ""
            upCert = ""
            dcCert = ""
            Etc11 = ""
            Etc12 = ""
            Etc13 = ""
            Etc14 = ""
            Etc15 = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal by doubling backslashes and single quotes,
    ''' for example a'b\c becomes a''b\\c. Nothing gives "". Table names and numeric values in this
    ''' module are concatenated without it.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String
        If Value Is Nothing Then Return ""
        Return Replace(Replace(Value, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Binds station code to station name for bsb_index '1' rows. Dictionary.Add needs each station
    ''' code to appear only once.
    ''' </summary>
    Public Sub MCombox_Bsbase(ComObj As Object)
        Dim sSql As String
        Dim mDataTable As DataTable = New DataTable

        sSql = ""
        sSql += vbLf + "SELECT bsb_station, bsb_stationname"
        sSql += vbLf + "FROM bsbase"
        sSql += vbLf + "WHERE bsb_index =  '1'"
        mDataTable = My_SELECT(myCon, sSql, WSREC.DBDir)
        ' When the query returns no rows, the combo keeps whatever DataSource it already had.
        If mDataTable.Rows.Count > 0 Then
            Dim tmpDictC As Dictionary(Of String, String) = New Dictionary(Of String, String)
            For Each Temp As DataRow In mDataTable.Rows
                tmpDictC.Add(Temp("bsb_station"), Temp("bsb_stationname"))
            Next
            ' ComObj is late-bound, so it only needs DataSource, DisplayMember and ValueMember
            ' members. A BindingSource over a Dictionary exposes KeyValuePair items, which is why
            ' the member names are "Key" and "Value".
            ComObj.DataSource = New BindingSource(tmpDictC, Nothing)
            ComObj.DisplayMember = "Value"
            ComObj.ValueMember = "Key"
        End If
        mDataTable = Nothing
    End Sub
    Public Sub MCombox_Group(ComObj As Object)
        Dim sSql As String
        Dim mDataTable As DataTable = New DataTable

        sSql = ""
        ' kt_code carries a two-character group prefix followed by the item code. For example,
        ' '4803' is in group 48 and gets key '03'. The item '00' of the group is excluded.
        sSql += vbLf + "Select substring(kt_code, 3,2) as kt_code, kt_myung"
        sSql += vbLf + "from kt"
        sSql += vbLf + "WHERE substring(kt_code,1,2) = '48'"
        sSql += vbLf + "AND substring(kt_code, 3,2) <> '00'"
        mDataTable = My_SELECT(myCon, sSql, WSREC.DBDir)
        If mDataTable.Rows.Count > 0 Then
            Dim tmpDictC As Dictionary(Of String, String) = New Dictionary(Of String, String)
            For Each Temp As DataRow In mDataTable.Rows
                tmpDictC.Add(Temp("kt_code"), Temp("kt_myung"))
            Next
            ComObj.DataSource = New BindingSource(tmpDictC, Nothing)
            ComObj.DisplayMember = "Value"
            ComObj.ValueMember = "Key"
        End If
        mDataTable = Nothing
    End Sub

    ''' <summary>
    ''' Lists doctors active on Ymd: the doctor_ymd start is on or before Ymd, and doctor_jungji is
    ''' either blank or on or after Ymd. These are text comparisons, so Ymd must use the same date
    ''' text format as the columns.
    ''' </summary>
    Public Sub MCombox_Doctor(ComObj As Object, Ymd As String, Optional All As Boolean = False,
                              Optional Hanbang As Boolean = False, Optional Listall As Boolean = False)
        Dim sSql As String
        Dim mDataTable As DataTable = New DataTable

        sSql = ""
        sSql += vbLf + "SELECT DISTINCT  doctor_code as Code, doctor_myung as Myung"
        sSql += vbLf + "FROM doctor"
        sSql += vbLf + "  WHERE ((doctor_jungji = '' AND doctor_ymd <= '" & SqlText(Ymd) & "' ) "
        sSql += vbLf + "    OR ( doctor_jungji <> '' AND doctor_ymd <= '" & SqlText(Ymd) & "' AND doctor_jungji >= '" & SqlText(Ymd) & "' ))"
        ' All=True drops the subject filter. Otherwise Hanbang picks doctor_Kwamok >= '80' or <
        ' '80'. This is a text comparison, so for example '9' counts as >= '80'.
        If All = False Then
            If Hanbang = False Then
                sSql += vbLf + " AND doctor_Kwamok < '80'"
            Else
                sSql += vbLf + " AND doctor_Kwamok >= '80'"
            End If
        End If
        sSql += vbLf + "ORDER BY doctor_code"
        mDataTable = My_SELECT(myCon, sSql, WSREC.DBDir)
        If mDataTable.Rows.Count > 0 Then
            Dim tmpDictC As Dictionary(Of String, String) = New Dictionary(Of String, String)
            ' Added before the doctor rows, so SelectedIndex 0 selects the "00" entry whenever
            ' Listall is set.
            If Listall Then
                tmpDictC.Add("00", "00 전체")
            End If
            For Each Temp As DataRow In mDataTable.Rows
                ' DISTINCT works on code and name together, so a code stored with two names comes
                ' back twice. Ordered by code, the first row seen is kept and the second Add is
                ' skipped.
                If tmpDictC.Keys.Contains(Temp("Code")) = False Then
                    tmpDictC.Add(Temp("Code"), Temp("Code") & " " & Temp("Myung"))
                End If
            Next
            ComObj.DataSource = New BindingSource(tmpDictC, Nothing)
            ComObj.DisplayMember = "Value"
            ComObj.ValueMember = "Key"
            ComObj.SelectedIndex = 0
        End If
        mDataTable = Nothing
    End Sub
    ''' <summary>
    ''' Binds each distinct doctor_saup for the chosen subject range. With no rows only ComObj is
    ''' hidden and LabObj is left as it was. With one row both are hidden, but index 0 still holds
    ''' that business as the selected value. With more rows both are shown.
    ''' </summary>
    Public Sub MCombox_Saup(ComObj As Object, LabObj As Object, Optional tHanbang As Boolean = False)
        Dim tmpTable As DataTable = New DataTable
        Dim tmpSql As String

        tmpSql = ""
        tmpSql += vbLf + "SELECT DISTINCT doctor_saup"
        tmpSql += vbLf + "FROM doctor "
        If tHanbang Then
            tmpSql += vbLf + " WHERE doctor_kwamok >= '80' "
        Else
            tmpSql += vbLf + " WHERE doctor_kwamok < '80' "
        End If
        tmpSql += vbLf + " ORDER BY doctor_saup ASC "
        tmpTable = My_SELECT(myCon, tmpSql, WSREC.DBDir)
        If tmpTable.Rows.Count = 0 Then
            ComObj.Visible = False
            Exit Sub
        End If

        Dim tmpDictC As Dictionary(Of String, String) = New Dictionary(Of String, String)
        For Each Temp As DataRow In tmpTable.Rows
            tmpDictC.Add(Temp("doctor_saup"), Temp("doctor_saup") & " 사업자")
        Next
        ComObj.DataSource = New BindingSource(tmpDictC, Nothing)
        ComObj.DisplayMember = "Value"
        ComObj.ValueMember = "Key"
        ComObj.SelectedIndex = 0
        If tmpTable.Rows.Count = 1 Then
            LabObj.Visible = False
            ComObj.Visible = False
        Else
            LabObj.Visible = True
            ComObj.Visible = True
        End If
        tmpTable = Nothing
    End Sub

    Public Sub MCombox_Kwamok(ComObj As Object)
        Dim sSql As String
        Dim mDataTable As DataTable = New DataTable

        sSql = ""
        ' Same prefix split as the group combo, using mid (a MySQL synonym of substring) with
        ' prefix '16'. For example, '1603' gets key '03'.
        sSql += vbLf + "SELECT mid(kt_code, 3,2) as Code, kt_myung as Myung"
        sSql += vbLf + "FROM kt"
        sSql += vbLf + "WHERE mid(kt_code,1,2) = '16'"
        sSql += vbLf + " AND mid(kt_code, 3,2) <> '00'"
        sSql += vbLf + "ORDER BY kt_code"
        mDataTable = My_SELECT(myCon, sSql, WSREC.DBDir)
        If mDataTable.Rows.Count > 0 Then
            Dim tmpDictC As Dictionary(Of String, String) = New Dictionary(Of String, String)
            For Each Temp As DataRow In mDataTable.Rows
                tmpDictC.Add(Temp("Code"), Temp("Myung"))
            Next
            ComObj.DataSource = New BindingSource(tmpDictC, Nothing)
            ComObj.DisplayMember = "Value"
            ComObj.ValueMember = "Key"
            ' -1 leaves no subject selected after binding, unlike the doctor and business combos,
            ' which select the first entry.
            ComObj.SelectedIndex = -1
        End If
        mDataTable = Nothing
    End Sub
    ''' <summary>
    ''' Str must be numeric text or CInt throws. Gu=0 pads the whole number to ten digits in 3/4/3
    ''' groups, so "1020304" becomes "000/1020/304". Gu=1 takes characters 5 to 7, so "1020304"
    ''' becomes "304호". Empty text, or any other Gu, is returned unchanged.
    ''' </summary>
    Public Function Bstrim(Str As String, Gu As Integer) As String
        If Str <> "" Then
            If Gu = 0 Then
                Str = Format(CInt(Str), "000/0000/000")
            ElseIf Gu = 1 Then
                Str = Format(CInt(Mid(Str, 5, 3)), "000호")
            End If
        End If
        Bstrim = Str
    End Function
    Public Function GetSignBuffer() As Byte()
        Dim prgPnm As String = Application.StartupPath
        Dim tmpPnm As String = prgPnm + "\tmp\emrsign.jpg"
        ' Deleting first means a file left over from an earlier capture can't be returned when
        ' this capture produces none.
        If IO.File.Exists(tmpPnm) Then IO.File.Delete(tmpPnm)

        Dim t As Object = DllReflection("pelnodexEMRAuth.dll", "clsEMRAuth")
        ' The loaded object gets the output image path and the program folder. The method then
        ' relies only on whether that file exists afterwards.
        t.EMRSignRequest(tmpPnm, prgPnm)
        If System.IO.File.Exists(tmpPnm) Then
            Return System.IO.File.ReadAllBytes(tmpPnm)
        End If
        Return Nothing
    End Function

    Public Function EMRSignRequest(tUsrR As clsVarSetup.userRecord, Program As String, Ymd As String,
                                   tPJinchal As String,
                                   ByRef tEMRSignAuto As String,
                                   Optional ByRef tEMRDocSignAuto As String = "") As Boolean

        '스캔요청에 대한 서명을 요청해야함 =================================================
        Dim tBytes As Byte() = GetSignBuffer()
        ' With no image, nothing is written and both ByRef keys keep the values the caller passed
        ' in.
        If tBytes Is Nothing Then
            Return False
        End If
        ' The table is chosen by the first four characters of Ymd. It is ensured from the emrsign
        ' base name before each insert, so a new year's table exists before the first write to it.
        Dim tEMRSignTable As String = "emrsign" + Left(Ymd, 4)
        TableCreate(myCon, "emrsign", WSREC.DBDir, tEMRSignTable)

        ' es_auto is given as NULL so the auto-increment column assigns a new key. es_date takes
        ' the server clock as 14-digit text. The image goes in through Blob_To_Str, unquoted.
        Dim sSql As String = " REPLACE INTO " + tEMRSignTable + " "
        sSql += " ( es_auto, es_date, es_program, es_user, es_computer, es_usernmae, es_sign, es_cert, es_etc1, es_etc2, es_etc3, es_etc4, es_etc5 ) "
        sSql += " VALUES ( "
        sSql += " NULL, DATE_FORMAT(now(),'%Y%m%d%H%i%s'), '" & SqlText(Program) & "', '" & SqlText(tUsrR.ID) & "', '" & SqlText(COMNAME) & "', '" & SqlText(tUsrR.Name) & "', " & Blob_To_Str(tBytes) & ", '', '', '', '', '', '' ) "
        My_EXECUTE(myCon, sSql, WSREC.DBDir)

        ' LAST_INSERT_ID holds the connection's most recent generated key, so this has to run
        ' right after the insert on myCon, with no other insert in between.
        Dim esAuto As Double = esAutoSeek(tEMRSignTable)

        ' The key is the first six characters of Ymd plus the id padded to ten digits. For
        ' example, id 57 gives the Ymd prefix followed by "0000000057". EMRSignRead1 reads it back
        ' from character 7, so the Ymd passed there must be in the same year.
        tEMRSignAuto = Left(Ymd, 6) & Format(esAuto, "0000000000")
        ' A blank tPJinchal leaves tEMRDocSignAuto at whatever the caller passed.
        If Trim(tPJinchal) <> "" Then
            '외래파일이면 동일한 EMR 서명자동을 사용한다
            tEMRDocSignAuto = tEMRSignAuto
        End If
        Return True
    End Function
    Public Function esAutoSeek(esTbl As String) As Double
        Dim sSql As String = ""
        Dim tmpTable As DataTable
        ' LAST_INSERT_ID ignores the table it is selected from. The FROM clause only yields one
        ' row per table row, so an empty table returns no rows, and that gives 0.
        sSql += vbLf + "SELECT LAST_INSERT_ID() AS esauto FROM " & esTbl & " "
        tmpTable = My_SELECT(myCon, sSql, WSREC.DBDir)
        If tmpTable.Rows.Count = 0 Then
            Return 0
        End If
        Return tmpTable.Rows(0)("esAuto")
    End Function

    Friend Function EMRSignRead1(EMRSignAuto As String, Ymd As String) As Image

        EMRSignRead1 = Nothing
        ' Val of characters 7 onward gives the numeric id. A short or non-numeric key gives 0, and
        ' the method then returns Nothing without querying.
        Dim tmpAuto As Integer = Val(Mid(EMRSignAuto, 7))
        If tmpAuto <= 0 Then
            Exit Function
        End If

        Dim sSql As String
        ' The yearly table comes from Ymd, not from the key. The key's first four characters match
        ' the year only if the caller passes the same Ymd used when signing.
        sSql = " SELECT es_sign FROM emrsign" + Left(Ymd, 4)
        sSql += " WHERE es_auto = " & tmpAuto
        Dim tmpTable As DataTable = My_SELECT(myCon, sSql, WSREC.DBDir)
        If tmpTable.Rows.Count > 0 Then
            ' A row with a null blob returns Nothing, and so does a missing row, because the
            ' function's value was already set to Nothing.
            If IsDBNull(tmpTable.Rows(0)("es_sign")) Then
                Return Nothing
            End If
            Return ImgLoad(tmpTable.Rows(0)("es_sign"))
        End If
    End Function
    Friend Function EMRSignReadID(tUsrR As clsVarSetup.userRecord) As Image
        Dim sSql As String
        Dim tmpTable As DataTable
        EMRSignReadID = Nothing

        ' Today's date is taken from the local clock as yyyyMMdd. A user counts as active when
        ' user_jungji is blank or later than today as text.
        Dim tYmd As String = Format(Date.Now(), "yyyyMMdd")
        sSql = " SELECT user_sign from member WHERE user_id = '" & SqlText(tUsrR.ID) & "' AND (user_jungji = '' or user_jungji > '" & tYmd & "') "
        tmpTable = My_SELECT(myCon, sSql, WSREC.DBDir)
        If tmpTable.Rows.Count > 0 Then
            If IsDBNull(tmpTable.Rows(0)("user_sign")) = False Then
                Return ImgLoad(tmpTable.Rows(0)("user_sign"))
            End If
        End If

        '회원정보에서 못찾음 ======
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the ward code from the latest bsh row, by bsh_ymd, for this chart and admission date
    ''' that falls on or before Ymd. Jinchal gets that row's bsh_jinchal. When no row matches, both
    ''' are "".
    ''' </summary>
    Public Function ibwonByungsilSeek(Chart As String, Ibymd As String, Ymd As String, Optional ByRef Jinchal As String = "") As String
        Dim mDataTable As DataTable = New DataTable
        Dim sSql As String

        sSql = ""
        sSql += vbLf + "SELECT bsh_jinchal, bsh_sayu, bsh_bscode"
        sSql += vbLf + "FROM bsh "
        sSql += vbLf + "WHERE bsh_chart = '" & SqlText(Chart) & "' "
        sSql += vbLf + "  AND bsh_ibymd = '" & SqlText(Ibymd) & "' "
        sSql += vbLf + "  AND bsh_ymd <= '" & SqlText(Ymd) & "' "
        sSql += vbLf + "ORDER BY bsh_ymd DESC "

        mDataTable = My_SELECT(myCon, sSql, WSREC.DBDir)

        If mDataTable.Rows.Count = 0 Then
            Jinchal = ""
            Return ""
        Else
            Jinchal = Trim(mDataTable.Rows(0)("bsh_jinchal") & "")
            Return Trim(mDataTable.Rows(0)("bsh_bscode") & "")
        End If
    End Function
    Public Function consultReadFromAuto(
        conAuto As Double,
        ByRef crR As ConsultRecord,
        Eymd As String) As Boolean

        Dim mDataTable As DataTable = New DataTable
        Dim sSql As String

        ' Resetting first means a False result leaves crR blank rather than holding an earlier
        ' record.
        crR.Initialize()
        sSql = ""
        ' The subquery takes the newest bsh row by bsh_auto for the chart with bsh_ymd on or
        ' before Eymd. Unlike ibwonByungsilSeek, it ignores the admission date. Rows with con_dc
        ' '1' are not returned.
        sSql += vbLf + $"SELECT *, (SELECT bsh_bscode FROM bsh WHERE bsh_chart = con_chart  AND (bsh_ymd <= '{SqlText(Eymd)}') ORDER BY bsh_auto desc Limit 1) NewBsCode FROM consult "
        sSql += vbLf + "WHERE con_auto = " & conAuto & " "
        sSql += vbLf + "  AND con_dc <> '1' "


        mDataTable = My_SELECT(myCon, sSql, WSREC.DBDir)

        If mDataTable.Rows.Count = 0 Then
            Return False
        Else
            Dim dr As DataRow = mDataTable.Rows(0)
            ' BsCodeInclude must be True only for rows from this query, because NewBsCode exists
            ' only here. Reading that column from a row without it throws.
            crR = consultReadFromRs(dr, True)
            Return True
        End If
    End Function
    Public Function consultReadFromRs(
        dR As DataRow,
        Optional BsCodeInclude As Boolean = False) As ConsultRecord

        Dim tmpCR As ConsultRecord
        ' New, without Initialize, leaves the fields not assigned below as Nothing. The caller's
        ' earlier Initialize is overwritten when this value is returned.
        tmpCR = New ConsultRecord
        tmpCR.Auto = dR("con_auto")
        ' Concatenating with "" turns a DBNull column into "" before Trim. con_auto above has no
        ' such guard, so a null there would fail the conversion.
        tmpCR.Saup = Trim(dR("con_saup") & "")
        tmpCR.Weibgu = Trim(dR("con_weibgu") & "")
        tmpCR.Chart = Trim(dR("con_chart") & "")
        tmpCR.toYuhyung = Trim(dR("con_toyuhyung") & "")
        tmpCR.Ibymd = Trim(dR("con_ibymd") & "")
        tmpCR.Ymd = Trim(dR("con_ymd") & "")
        tmpCR.toJinchal = Trim(dR("con_tojinchal") & "")
        tmpCR.fromJinchal = Trim(dR("con_fromjinchal") & "")
        tmpCR.fromYuhyung = Trim(dR("con_fromyuhyung") & "")
        tmpCR.Endymd = Trim(dR("con_endymd") & "")
        tmpCR.Gubun = Trim(dR("con_gubun") & "")
        tmpCR.Suname = Trim(dR("con_suname") & "")
        tmpCR.Sex = Trim(dR("con_sex") & "")
        tmpCR.Nai = Trim(dR("con_nai") & "")
        If BsCodeInclude Then
            ' NewBsCode is null when no bsh row matched, and the stored con_bscode is then used.
            If Not IsDBNull(dR("NewBsCode")) Then
                tmpCR.bsCode = Trim(dR("NewBsCode") & "")
            Else
                tmpCR.bsCode = Trim(dR("con_bscode") & "")
            End If
        Else
            tmpCR.bsCode = Trim(dR("con_bscode") & "")
        End If

        tmpCR.Kwamok = Trim(dR("con_kwamok") & "")
        tmpCR.Request = Trim(dR("con_request") & "")
        tmpCR.Consult = Trim(dR("con_consult") & "")
        tmpCR.USERNAME = Trim(dR("con_username") & "")
        tmpCR.Etc1 = Trim(dR("con_etc1") & "")
        tmpCR.Etc2 = Trim(dR("con_etc2") & "")
        tmpCR.Etc3 = Trim(dR("con_etc3") & "")
        tmpCR.Status = Trim(dR("con_status") & "")
        tmpCR.CEnd = Trim(dR("con_end") & "")
        tmpCR.Dc = Trim(dR("con_dc") & "")
        tmpCR.inDate = Trim(dR("con_indate") & "")
        tmpCR.upDate = Trim(dR("con_update") & "")
        tmpCR.dcDate = Trim(dR("con_dcdate") & "")
        tmpCR.upUser = Trim(dR("con_upuser") & "")
        tmpCR.dcUser = Trim(dR("con_dcuser") & "")
        ' The sign fields are always left blank; the row's sign columns are never copied.
        tmpCR.inSign = ""
        tmpCR.upSign = ""
        tmpCR.dcSign = ""
        tmpCR.inCert = Trim(dR("con_incert") & "")
        tmpCR.upCert = Trim(dR("con_upcert") & "")
        tmpCR.dcCert = Trim(dR("con_dccert") & "")
        tmpCR.Etc4 = Trim(dR("con_etc4") & "")
        tmpCR.Etc5 = Trim(dR("con_etc5") & "")
        tmpCR.Etc6 = Trim(dR("con_etc6") & "")
        tmpCR.Etc7 = Trim(dR("con_etc7") & "")
        tmpCR.Etc8 = Trim(dR("con_etc8") & "")
        tmpCR.Etc9 = Trim(dR("con_etc9") & "")
        tmpCR.Etc10 = Trim(dR("con_etc10") & "")

        Return tmpCR

    End Function

    Public Function tewonSeek(Chart As String, Ibymd As String) As Boolean
        '입원퇴원 기록에 퇴원기록이 없으면 입원처리
        Dim mDataTable As DataTable = New DataTable
        Dim sSql As String

        sSql = ""
        sSql += vbLf + "SELECT it_gubun, it_teymd"
        sSql += vbLf + "FROM it "
        sSql += vbLf + "WHERE it_chart = '" & SqlText(Chart) & "' "
        sSql += vbLf + "  AND it_ibymd = '" & SqlText(Ibymd) & "' "

        mDataTable = My_SELECT(myCon, sSql, WSREC.DBDir)

        ' True when there is no it row for the admission, or when the first row's it_gubun is "2".
        ' Any other value gives False. With no ORDER BY, the "first" row is whichever one the
        ' server returns first.
        If mDataTable.Rows.Count = 0 Then
            Return True
        Else
            Dim tItGj As String = Trim(mDataTable.Rows(0)("it_gubun") & "")
            Select Case Trim(tItGj)
                Case "2"
                    Return True
            End Select
            Return False
        End If
    End Function
    Public Function itAutoSeek(Chart As String, Ibymd As String) As Double
        '입원퇴원 기록 찾기
        Dim mDataTable As DataTable = New DataTable
        Dim sSql As String

        sSql = ""
        sSql += vbLf + "SELECT it_auto"
        sSql += vbLf + "FROM it "
        sSql += vbLf + "WHERE it_chart = '" & SqlText(Chart) & "' "
        sSql += vbLf + "  AND it_ibymd = '" & SqlText(Ibymd) & "' "

        mDataTable = My_SELECT(myCon, sSql, WSREC.DBDir)

        If mDataTable.Rows.Count = 0 Then
            Return 0
        Else
            ' The result is assigned to the function name and execution runs on to the end. When
            ' no row matches, 0 is returned instead.
            itAutoSeek = mDataTable.Rows(0)("it_auto")
        End If

        mDataTable = Nothing
    End Function
    Public Function ichAutoSeek(itAuto As Double, Chart As String, Ibymd As String) As Double
        '입원퇴원 기록 찾기
        Dim mDataTable As DataTable = New DataTable
        Dim sSql As String

        sSql = ""
        ' As in esAutoSeek, the value is the connection's last generated key, whatever the WHERE
        ' clause says. The filter only decides whether any row exists, and no row gives 0. It is
        ' meaningful only right after an ich insert on myCon.
        sSql += vbLf + "SELECT LAST_INSERT_ID() AS chauto"
        sSql += vbLf + "FROM ich "
        sSql += vbLf + "WHERE ch_itauto = " & itAuto & " "
        sSql += vbLf + "  AND ch_chart = '" & SqlText(Chart) & "' "
        sSql += vbLf + "  AND ch_ibymd = '" & SqlText(Ibymd) & "' "

        mDataTable = My_SELECT(myCon, sSql, WSREC.DBDir)

        If mDataTable.Rows.Count = 0 Then
            Return 0
        Else
            ichAutoSeek = mDataTable.Rows(0)("chAuto")
        End If

        mDataTable = Nothing
    End Function
    Public Function ktNameSeek(ktGubun As String, ktCode As String) As String
        Dim mDataTable As DataTable = New DataTable
        Dim sSql As String

        sSql = ""
        sSql += vbLf + "SELECT kt_myung FROM kt "
        ' The code is the group prefix followed by the item code. For example, "16" and "03" look
        ' up "1603", the same split the subject combo uses. No match gives "".
        sSql += vbLf + "WHERE kt_code = '" & SqlText(ktGubun & ktCode) & "' "

        mDataTable = My_SELECT(myCon, sSql, WSREC.DBDir)

        If mDataTable.Rows.Count = 0 Then
            Return ""
        Else
            Return Trim(mDataTable.Rows(0)("kt_myung") & "")
        End If
    End Function
    ''' <summary>
    ''' Marks each wrap point of the box's displayed lines as CR CR LF, collapses each mark to CR LF, and
    ''' splits on CR LF, so rArr gets one entry per line as shown on screen. For example, "abc def"
    ''' wrapped after "abc " becomes "abc " &amp; vbCr &amp; vbCr &amp; vbLf &amp; "def", then {"abc
    ''' ", "def"}. Blank text gives rArr two empty elements.
    ''' </summary>
    Public Sub TextLengthCheck(Obj As DevComponents.DotNetBar.Controls.TextBoxX, ByRef rArr() As String)
        Dim tmpStr As String = ""
        If Trim(Obj.Text) = "" Then
            ' Both elements are Nothing, not "".
            ReDim rArr(1)
            Exit Sub
        End If

        tmpStr = Obj.Text
        For i As Integer = Obj.GetLineFromCharIndex(tmpStr.Length) To 1 Step -1
            Dim XPos As Integer = Obj.GetFirstCharIndexFromLine(i)
            ' A line that starts right after a vbLf already begins after a hard line break, so
            ' only wrap points get the marker. Index 0 is never marked.
            If XPos > 0 AndAlso tmpStr(XPos - 1) <> vbLf Then tmpStr = tmpStr.Insert(XPos, vbCr & vbCr & vbLf)
        Next
        tmpStr = Replace(tmpStr, vbCr + vbCr, vbCr)
        rArr = Split(tmpStr, vbCrLf)
        ' Debug.Print output appears only in debug builds.
        Debug.Print(rArr.Length & "")
        Exit Sub
    End Sub
End Module
