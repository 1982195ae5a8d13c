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
