Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal


Public Module ModH5015SK_Main
    Public gdtbZaiko As DataTable
    Public gdtbWeekly As DataTable
    ''' <summary>
    ''' Needs a primary key on the date before clsWeekly.Add runs, because Add searches it with
    ''' Rows.Find.
    ''' </summary>
    Public gdtbKyaku As DataTable    '本日の客数テーブル
    Public gstrdateYMD As String
    Public gstrTenmtk As String
    Public gstrBmnmtk As String
    Public gstrKbnmtk As String
    Public Const C_DTBKYAKU = "DTBKYAKU"        '本日の客数テーブル
    Public gdtbSyohinCode As DataTable
    ''' <summary>
    ''' Searched by ZDATE in clsWeekly.Add, so it needs a primary key on the date as well.
    ''' </summary>
    Public gdtbZ_Kyaku As DataTable
    Public gdtbMain As DataTable                    '日別売上テーブル（月の全日）
    Public gintStart日付 As Integer                 '月初 yyyyMMdd
    Public gintEnd日付 As Integer                   '月末 yyyyMMdd
    Public gobjCommDB As clsCommDB.mclsCommDB
    Public gobjYosan As clsYOSAN.mclsYOSAN
    Public gFrmプリント範囲 As mFrmH5015SK_プリント範囲
    Public gHeaderTitle As String
    Public gudt項目Data() As udt項目Data
    Public Const gstrPGMID As String = "H5015SK"
    Public gstrVER As String
    Public gintRbnFlag1 As Integer                  '1:昨年同日付 2:昨年同曜日
    Public gintPrintType As Integer                 '1:印刷 2:即印刷 3:ＰＤＦ
    '設定ファイル（H5015SK.ini）の値
    Public gintIni店舗 As Integer
    Public gintIni端末 As Integer
    Public glngIni担当者 As Long
    Public gintIni会社 As Integer
    Public gintIni週開始曜日 As Integer             '1:日曜 … 7:土曜
    Public gstrIniCSV_WRITE_PATH As String
    Public gstrIniCSV_WRITE_PATHLast As String
    Public gintIniCSV_WRITE_Last As Integer
    Public gstrIniPDF_PATH As String
    'ファンクションキーの色
    Public gcolB表示 As Color = Color.LightSkyBlue
    Public gcolF表示 As Color = Color.Black
    Public gcolB即印字 As Color = Color.LightGreen
    Public gcolF即印字 As Color = Color.Black
    Public gcolBＰＤＦ As Color = Color.Khaki
    Public gcolFＰＤＦ As Color = Color.Black
    Public gcolBＣＳＶ As Color = Color.Plum
    Public gcolFＣＳＶ As Color = Color.Black
    Structure udt項目Data
        Public mstrMemo1 As String
    End Structure
    Structure CondType
        Public TenCode As String
        Public BmnCode As String
        Public StrDate As String
        Public EndDate As String
        Public RIDate As String
        Public RIZDate As String
    End Structure

    ''' <summary>
    ''' Initialisation runs before the form is created, so the settings, the open connection and the
    ''' title memo already exist when Application.Run starts the message loop.
    ''' </summary>
    Public Sub Main()
        sub初期処理()
        gFrmプリント範囲 = New mFrmH5015SK_プリント範囲
        Application.Run(gFrmプリント範囲)
    End Sub
    ''' <summary>
    ''' Reads the settings file beside the program, opens the database and reads the screen title.
    ''' </summary>
    Public Sub sub初期処理()
        Dim dicIni As New Dictionary(Of String, String)
        ' Only lines containing "=" are kept. The key is the text before the first "=" and the
        ' value is everything after it, so a value such as the connection string may itself
        ' contain "=". A repeated key overwrites the earlier one.
        For Each strLine As String In IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "H5015SK.ini"))
            If strLine.Contains("=") Then dicIni(strLine.Split("="c)(0).Trim) = strLine.Substring(strLine.IndexOf("=") + 1).Trim
        Next
        ' A missing key throws KeyNotFoundException, and a non-numeric value makes CInt or CLng
        ' throw. Either way startup stops before any window is shown.
        gintIni店舗 = CInt(dicIni("店舗"))
        gintIni端末 = CInt(dicIni("端末"))
        glngIni担当者 = CLng(dicIni("担当者"))
        gintIni会社 = CInt(dicIni("会社"))
        gintIni週開始曜日 = CInt(dicIni("週開始曜日"))
        gstrIniCSV_WRITE_PATH = dicIni("CSV_WRITE_PATH")
        ' The "last used" CSV path starts out equal to the configured CSV path.
        gstrIniCSV_WRITE_PATHLast = dicIni("CSV_WRITE_PATH")
        gintIniCSV_WRITE_Last = CInt(dicIni("CSV_WRITE_Last"))
        gstrIniPDF_PATH = dicIni("PDF_PATH")

        gobjCommDB = New clsCommDB.mclsCommDB
        ' The "DB" entry is used as the Npgsql connection string. The connection is opened once
        ' here and stays open, and every query in this module runs on it.
        gobjCommDB.mcnnMate = New NpgsqlConnection(dicIni("DB"))
        gobjCommDB.mcnnMate.Open()
        ' gudt項目Data holds exactly one element, filled with memo1 from the pgm row whose pgmid is
        ' gstrPGMID. If no row matches, ExecuteScalar returns Nothing and the memo stays Nothing.
        ' A NULL memo1 comes back as DBNull, which CStr cannot convert.
        ReDim gudt項目Data(0)
        Using cmd As New NpgsqlCommand("SELECT memo1 FROM pgm WHERE pgmid = @pgmid", gobjCommDB.mcnnMate)
            cmd.Parameters.AddWithValue("pgmid", gstrPGMID)
            gudt項目Data(0).mstrMemo1 = CStr(cmd.ExecuteScalar())
        End Using
        gobjYosan = New clsYOSAN.mclsYOSAN
        gstrVER = "Ver." & My.Application.Info.Version.ToString(3)
    End Sub
    ''' <summary>
    ''' Loads the store's month into gdtbMain (one row a day, first to last), gdtbKyaku (customers a
    ''' day, the month's total under 99999999) and gdtbZ_Kyaku (last year's customers by ZDATE).
    ''' </summary>
    Public Sub sub月間データ取得(ByVal intTenpo As Integer, ByVal dat月初 As Date)
        ' The inner series yields one row per day from @start to one month later minus a day, so
        ' every day appears even without sales or budget. Z is the comparison day: with @rbn = 1
        ' it is the same date a year earlier, otherwise 364 days earlier, which is 52 weeks and
        ' keeps the weekday. The SUM … OVER (ORDER BY d) columns are running totals: daily URI
        ' 100, 200, 0 gives M_TOTAL_URI 100, 300, 300. The budget's siire, arari and zaiko columns
        ' appear under the KYAKU_CARD_YOS, KYAKU_CARD_CNT and ARIGATOU_CNT names.
        Const C_SQL_MAIN As String =
            "SELECT to_char(d, 'YYYYMMDD')::int AS ""DATE"", (ARRAY['日','月','火','水','木','金','土'])[extract(dow FROM d)::int + 1] AS ""YOUBI""," &
            " to_char(z, 'YYYYMMDD')::int AS ""ZDATE"", COALESCE(y.uriage, 0) AS ""URI_YOS"", COALESCE(u.uri, 0) AS ""URI""," &
            " SUM(COALESCE(y.uriage, 0)) OVER (ORDER BY d) AS ""M_TOTAL_URI_YOS"", SUM(COALESCE(u.uri, 0)) OVER (ORDER BY d) AS ""M_TOTAL_URI""," &
            " COALESCE(zu.uri, 0) AS ""Z_URI"", SUM(COALESCE(zu.uri, 0)) OVER (ORDER BY d) AS ""Z_TOTAL_URI""," &
            " COALESCE(u.uri_kosu, 0) AS ""URI_KOSU"", COALESCE(zu.uri_kosu, 0) AS ""Z_URI_KOSU"", COALESCE(y.siire, 0) AS ""KYAKU_CARD_YOS""," &
            " COALESCE(y.arari, 0) AS ""KYAKU_CARD_CNT"", COALESCE(y.zaiko, 0) AS ""ARIGATOU_CNT""" &
            " FROM (SELECT g::date AS d, CASE WHEN @rbn = 1 THEN (g - interval '1 year')::date ELSE g::date - 364 END AS z" &
            " FROM generate_series(@start::date, @start::date + interval '1 month' - interval '1 day', interval '1 day') AS g) AS days" &
            " LEFT JOIN tenpo_uriage u ON u.tenpo = @tenpo AND u.ymd = to_char(d, 'YYYYMMDD')::int" &
            " LEFT JOIN tenpo_uriage zu ON zu.tenpo = @tenpo AND zu.ymd = to_char(z, 'YYYYMMDD')::int" &
            " LEFT JOIN yosan y ON y.kaisya = @kaisya AND y.tenpo = @tenpo AND y.kubn = 4 AND y.cd = 0 AND y.kisetu = 0" &
            " AND y.ymd = to_char(d, 'YYYYMMDD')::int ORDER BY d"
        Const C_SQL_KYAKU As String =
            "SELECT ymd AS ""DATE"", kyaku AS ""KYAKU"" FROM tenpo_uriage WHERE tenpo = @tenpo AND ymd BETWEEN @from AND @to"

        gdtbMain = New DataTable
        Using cmd As New NpgsqlCommand(C_SQL_MAIN, gobjCommDB.mcnnMate)
            cmd.Parameters.AddWithValue("rbn", gintRbnFlag1)
            cmd.Parameters.AddWithValue("start", dat月初)
            cmd.Parameters.AddWithValue("tenpo", intTenpo)
            cmd.Parameters.AddWithValue("kaisya", gintIni会社)
            Using da As New NpgsqlDataAdapter(cmd)
                da.Fill(gdtbMain)
            End Using
        End Using
        ' The series always produces at least one day, so row 0 exists. DATE is a yyyyMMdd
        ' integer, so BETWEEN on these bounds selects whole days.
        gintStart日付 = gdtbMain.Rows(0)("DATE")
        gintEnd日付 = gdtbMain.Rows(gdtbMain.Rows.Count - 1)("DATE")

        ' The UNION ALL adds a row with DATE 99999999 holding the month's customer total (0 if
        ' there are no rows). No yyyyMMdd value can reach that key, so it never collides with a
        ' real day. Both halves share the @tenpo, @from and @to parameters.
        gdtbKyaku = fnc客数取得(C_SQL_KYAKU & " UNION ALL SELECT 99999999, COALESCE(SUM(kyaku), 0) FROM tenpo_uriage" &
                           " WHERE tenpo = @tenpo AND ymd BETWEEN @from AND @to", intTenpo, gintStart日付, gintEnd日付)
        ' Last year's range runs from the first day's ZDATE to the last day's ZDATE, so it shifts
        ' with gintRbnFlag1. No total row is added here.
        gdtbZ_Kyaku = fnc客数取得(C_SQL_KYAKU, intTenpo, gdtbMain.Rows(0)("ZDATE"), gdtbMain.Rows(gdtbMain.Rows.Count - 1)("ZDATE"))
    End Sub
    Private Function fnc客数取得(ByVal strSQL As String, ByVal intTenpo As Integer, ByVal intFrom As Integer, ByVal intTo As Integer) As DataTable
        Dim dtb As New DataTable
        Using cmd As New NpgsqlCommand(strSQL, gobjCommDB.mcnnMate)
            cmd.Parameters.AddWithValue("tenpo", intTenpo)
            cmd.Parameters.AddWithValue("from", intFrom)
            cmd.Parameters.AddWithValue("to", intTo)
            Using da As New NpgsqlDataAdapter(cmd)
                da.Fill(dtb)
            End Using
        End Using
        ' Setting the key throws if the query returned two rows with the same DATE, for example
        ' duplicate tenpo_uriage rows for one store and day.
        dtb.PrimaryKey = New DataColumn() {dtb.Columns("DATE")}
        Return dtb
    End Function

End Module
