<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class Template1
    Inherits GrapeCity.Win.MultiRow.Template

    'コンポーネント デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Public Sub New()

        ' この呼び出しは、Visual Basic コンポーネント デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region " Layout "

    ' 列の幅 (日付, 曜日, 日割 4, 月間 4, 昨年 3, 客数 2, 点数 2, 客単価 2, ｾｯﾄ率 2, 顧客ｶｰﾄﾞ 2, ありがとう 1)
    Private ReadOnly 列幅() As Integer = {45, 30, 80, 80, 50, 80, 80, 80, 50, 80, 80, 80, 50, 60, 50, 60, 50, 60, 50, 50, 50, 60, 60, 115}
    Private m段 As Integer                      ' 次に置くセルの段 (20 ピクセルずつ) と列
    Private m列 As Integer

    ' 行は 3 段: 日の段、週＿の段 (週計)、合計＿の段 (合計)。見出しは 2 段。
    Private Sub InitializeComponent()
        Me.日付 = 文字("日付")
        Me.曜日 = 文字("曜日")
        Me.日割＿予算 = 数値("日割＿予算")
        Me.日割＿実績 = 数値("日割＿実績")
        Me.日割＿達成率 = 数値("日割＿達成率")
        Me.日割＿差異 = 数値("日割＿差異")
        Me.月間＿累計予算 = 数値("月間＿累計予算")
        Me.月間＿累計実績 = 数値("月間＿累計実績")
        Me.月間＿達成率 = 数値("月間＿達成率")
        Me.月間＿差異 = 数値("月間＿差異")
        Me.昨年＿実績 = 数値("昨年＿実績")
        Me.昨年＿累計 = 数値("昨年＿累計")
        Me.昨年＿昨対 = 数値("昨年＿昨対")
        Me.客数 = 数値("客数")
        Me.前年比客数 = 数値("前年比客数")
        Me.点数 = 数値("点数")
        Me.前年比点数 = 数値("前年比点数")
        Me.客単価 = 数値("客単価")
        Me.前年比客単価 = 数値("前年比客単価")
        Me.ｾｯﾄ率 = 数値("ｾｯﾄ率")
        Me.前年比ｾｯﾄ率 = 数値("前年比ｾｯﾄ率")
        Me.顧客ｶｰﾄﾞ獲得件数＿目標 = 数値("顧客ｶｰﾄﾞ獲得件数＿目標")
        Me.顧客ｶｰﾄﾞ獲得件数＿実績 = 数値("顧客ｶｰﾄﾞ獲得件数＿実績")
        Me.ありがとう獲得件数＿実績 = 数値("ありがとう獲得件数＿実績")
        Me.週＿合計 = 段ラベル("週＿合計", "週計")
        Me.週＿日割＿予算 = 数値("週＿日割＿予算")
        Me.週＿日割＿実績 = 数値("週＿日割＿実績")
        Me.週＿日割＿達成率 = 数値("週＿日割＿達成率")
        Me.週＿日割＿差異 = 数値("週＿日割＿差異")
        Me.週＿月間＿累計予算 = 数値("週＿月間＿累計予算")
        Me.週＿月間＿累計実績 = 数値("週＿月間＿累計実績")
        Me.週＿月間＿達成率 = 数値("週＿月間＿達成率")
        Me.週＿月間＿差異 = 数値("週＿月間＿差異")
        Me.週＿昨年＿実績 = 数値("週＿昨年＿実績")
        Me.週＿昨年＿累計 = 数値("週＿昨年＿累計")
        Me.週＿昨年＿昨対 = 数値("週＿昨年＿昨対")
        Me.週＿客数 = 数値("週＿客数")
        Me.週＿前年比客数 = 数値("週＿前年比客数")
        Me.週＿点数 = 数値("週＿点数")
        Me.週＿前年比点数 = 数値("週＿前年比点数")
        Me.週＿客単価 = 数値("週＿客単価")
        Me.週＿前年比客単価 = 数値("週＿前年比客単価")
        Me.週＿ｾｯﾄ率 = 数値("週＿ｾｯﾄ率")
        Me.週＿前年比ｾｯﾄ率 = 数値("週＿前年比ｾｯﾄ率")
        Me.週＿顧客ｶｰﾄﾞ獲得件数＿目標 = 数値("週＿顧客ｶｰﾄﾞ獲得件数＿目標")
        Me.週＿顧客ｶｰﾄﾞ獲得件数＿実績 = 数値("週＿顧客ｶｰﾄﾞ獲得件数＿実績")
        Me.週＿ありがとう獲得件数＿実績 = 数値("週＿ありがとう獲得件数＿実績")
        Me.合計＿合計 = 段ラベル("合計＿合計", "合計")
        Me.合計＿日割＿予算 = 数値("合計＿日割＿予算")
        Me.合計＿日割＿実績 = 数値("合計＿日割＿実績")
        Me.合計＿日割＿達成率 = 数値("合計＿日割＿達成率")
        Me.合計＿日割＿差異 = 数値("合計＿日割＿差異")
        Me.合計＿月間＿累計予算 = 数値("合計＿月間＿累計予算")
        Me.合計＿月間＿累計実績 = 数値("合計＿月間＿累計実績")
        Me.合計＿月間＿達成率 = 数値("合計＿月間＿達成率")
        Me.合計＿月間＿差異 = 数値("合計＿月間＿差異")
        Me.合計＿昨年＿実績 = 数値("合計＿昨年＿実績")
        Me.合計＿昨年＿累計 = 数値("合計＿昨年＿累計")
        Me.合計＿昨年＿昨対 = 数値("合計＿昨年＿昨対")
        Me.合計＿客数 = 数値("合計＿客数")
        Me.合計＿前年比客数 = 数値("合計＿前年比客数")
        Me.合計＿点数 = 数値("合計＿点数")
        Me.合計＿前年比点数 = 数値("合計＿前年比点数")
        Me.合計＿客単価 = 数値("合計＿客単価")
        Me.合計＿前年比客単価 = 数値("合計＿前年比客単価")
        Me.合計＿ｾｯﾄ率 = 数値("合計＿ｾｯﾄ率")
        Me.合計＿前年比ｾｯﾄ率 = 数値("合計＿前年比ｾｯﾄ率")
        Me.合計＿顧客ｶｰﾄﾞ獲得件数＿目標 = 数値("合計＿顧客ｶｰﾄﾞ獲得件数＿目標")
        Me.合計＿顧客ｶｰﾄﾞ獲得件数＿実績 = 数値("合計＿顧客ｶｰﾄﾞ獲得件数＿実績")
        Me.合計＿ありがとう獲得件数＿実績 = 数値("合計＿ありがとう獲得件数＿実績")
        For Each c In {Me.日割＿予算, Me.顧客ｶｰﾄﾞ獲得件数＿目標, Me.顧客ｶｰﾄﾞ獲得件数＿実績, Me.ありがとう獲得件数＿実績}
            c.ReadOnly = False
        Next
        Me.ｾｯﾄ率.DecimalPlaces = 2
        Me.週＿ｾｯﾄ率.DecimalPlaces = 2
        Me.合計＿ｾｯﾄ率.DecimalPlaces = 2
        Me.Row.Height = 60
        Me.ColumnHeaderSection1 = New GrapeCity.Win.MultiRow.ColumnHeaderSection With {.Height = 40}
        Me.ColumnHeaderCell1 = 見出し("日付", 0, 1, 0, 2)
        Me.ColumnHeaderCell2 = 見出し("曜日", 1, 1, 0, 2)
        Me.ColumnHeaderCell3 = 見出し("日割", 2, 4, 0)
        Me.ColumnHeaderCell4 = 見出し("予算", 2, 1, 1)
        Me.ColumnHeaderCell5 = 見出し("実績", 3, 1, 1)
        Me.ColumnHeaderCell6 = 見出し("達成率", 4, 1, 1)
        Me.ColumnHeaderCell7 = 見出し("差異", 5, 1, 1)
        Me.ColumnHeaderCell8 = 見出し("月間", 6, 4, 0)
        Me.ColumnHeaderCell9 = 見出し("累計予算", 6, 1, 1)
        Me.ColumnHeaderCell10 = 見出し("累計実績", 7, 1, 1)
        Me.ColumnHeaderCell11 = 見出し("達成率", 8, 1, 1)
        Me.ColumnHeaderCell12 = 見出し("差異", 9, 1, 1)
        Me.ColumnHeaderCell13 = 見出し("昨年", 10, 3, 0)
        Me.ColumnHeaderCell14 = 見出し("実績", 10, 1, 1)
        Me.ColumnHeaderCell15 = 見出し("累計", 11, 1, 1)
        Me.ColumnHeaderCell16 = 見出し("昨対", 12, 1, 1)
        Me.ColumnHeaderCell17 = 見出し("客数", 13, 2, 0)
        Me.ColumnHeaderCell18 = 見出し("客数", 13, 1, 1)
        Me.ColumnHeaderCell19 = 見出し("前年比", 14, 1, 1)
        Me.ColumnHeaderCell20 = 見出し("点数", 15, 2, 0)
        Me.ColumnHeaderCell21 = 見出し("点数", 15, 1, 1)
        Me.ColumnHeaderCell22 = 見出し("前年比", 16, 1, 1)
        Me.ColumnHeaderCell23 = 見出し("客単価", 17, 2, 0)
        Me.ColumnHeaderCell24 = 見出し("客単価", 17, 1, 1)
        Me.ColumnHeaderCell25 = 見出し("前年比", 18, 1, 1)
        Me.ColumnHeaderCell26 = 見出し("ｾｯﾄ率", 19, 2, 0)
        Me.ColumnHeaderCell27 = 見出し("ｾｯﾄ率", 19, 1, 1)
        Me.ColumnHeaderCell28 = 見出し("前年比", 20, 1, 1)
        Me.ColumnHeaderCell29 = 見出し("顧客ｶｰﾄﾞ獲得件数", 21, 2, 0)
        Me.ColumnHeaderCell30 = 見出し("目標", 21, 1, 1)
        Me.ColumnHeaderCell31 = 見出し("実績", 22, 1, 1)
        Me.ColumnHeaderCell32 = 見出し("ありがとう獲得件数", 23, 1, 0)
        Me.ColumnHeaderCell33 = 見出し("実績", 23, 1, 1)
        Me.ColumnHeaders.Add(Me.ColumnHeaderSection1)
        Me.Width = 左端(列幅.Length)
    End Sub

    Private Function 左端(col As Integer) As Integer
        Dim x As Integer = 0
        For i As Integer = 0 To col - 1
            x += 列幅(i)
        Next
        Return x
    End Function

    Private Function 配置(c As GrapeCity.Win.MultiRow.Cell, name As String, span As Integer) As GrapeCity.Win.MultiRow.Cell
        c.Name = name
        c.ReadOnly = True
        c.Location = New Point(左端(m列), 20 * m段)
        c.Size = New Size(左端(m列 + span) - 左端(m列), 20)
        m列 += span
        Me.Row.Cells.Add(c)
        Return c
    End Function

    Private Function 文字(name As String) As GrapeCity.Win.MultiRow.TextBoxCell
        Return 配置(New GrapeCity.Win.MultiRow.TextBoxCell, name, 1)
    End Function

    Private Function 数値(name As String) As GrapeCity.Win.MultiRow.NumericUpDownCell
        Return 配置(New GrapeCity.Win.MultiRow.NumericUpDownCell With {.ThousandsSeparator = True}, name, 1)
    End Function

    ' 次の段の始まり: 日付と曜日の幅のラベル
    Private Function 段ラベル(name As String, text As String) As GrapeCity.Win.MultiRow.TextBoxCell
        m段 += 1
        m列 = 0
        Return 配置(New GrapeCity.Win.MultiRow.TextBoxCell With {.Value = text}, name, 2)
    End Function

    ' 見出しセル: 列 col から span 列、段 line から lines 段
    Private Function 見出し(text As String, col As Integer, span As Integer, line As Integer, Optional lines As Integer = 1) As GrapeCity.Win.MultiRow.ColumnHeaderCell
        Dim c As New GrapeCity.Win.MultiRow.ColumnHeaderCell With {.Value = text}
        c.Name = "ColumnHeaderCell" & (Me.ColumnHeaderSection1.Cells.Count + 1)
        c.Location = New Point(左端(col), 20 * line)
        c.Size = New Size(左端(col + span) - 左端(col), 20 * lines)
        Me.ColumnHeaderSection1.Cells.Add(c)
        Return c
    End Function

#End Region

    Friend WithEvents 日付 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents 曜日 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents 日割＿予算 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 日割＿実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 日割＿達成率 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 日割＿差異 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 月間＿累計予算 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 月間＿累計実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 月間＿達成率 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 月間＿差異 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 昨年＿実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 昨年＿累計 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 昨年＿昨対 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 客数 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 前年比客数 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 点数 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 前年比点数 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 客単価 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 前年比客単価 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ｾｯﾄ率 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 前年比ｾｯﾄ率 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 顧客ｶｰﾄﾞ獲得件数＿目標 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 顧客ｶｰﾄﾞ獲得件数＿実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ありがとう獲得件数＿実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿合計 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents 週＿日割＿予算 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿日割＿実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿日割＿達成率 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿日割＿差異 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿月間＿累計予算 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿月間＿累計実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿月間＿達成率 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿月間＿差異 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿昨年＿実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿昨年＿累計 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿昨年＿昨対 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿客数 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿前年比客数 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿点数 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿前年比点数 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿客単価 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿前年比客単価 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿ｾｯﾄ率 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿前年比ｾｯﾄ率 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿顧客ｶｰﾄﾞ獲得件数＿目標 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿顧客ｶｰﾄﾞ獲得件数＿実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 週＿ありがとう獲得件数＿実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿合計 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents 合計＿日割＿予算 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿日割＿実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿日割＿達成率 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿日割＿差異 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿月間＿累計予算 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿月間＿累計実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿月間＿達成率 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿月間＿差異 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿昨年＿実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿昨年＿累計 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿昨年＿昨対 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿客数 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿前年比客数 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿点数 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿前年比点数 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿客単価 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿前年比客単価 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿ｾｯﾄ率 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿前年比ｾｯﾄ率 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿顧客ｶｰﾄﾞ獲得件数＿目標 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿顧客ｶｰﾄﾞ獲得件数＿実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents 合計＿ありがとう獲得件数＿実績 As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    Friend WithEvents ColumnHeaderCell1 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell2 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell3 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell4 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell5 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell6 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell7 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell8 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell9 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell10 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell11 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell12 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell13 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell14 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell15 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell16 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell17 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell18 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell19 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell20 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell21 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell22 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell23 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell24 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell25 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell26 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell27 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell28 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell29 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell30 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell31 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell32 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell33 As GrapeCity.Win.MultiRow.ColumnHeaderCell
End Class
