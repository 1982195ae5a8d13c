' 代替: 共通ヘッダーパネル cntHaedPanel.cntHeadPanel の stand-in
' （画面上部にタイトル、プログラムＩＤ・バージョン、店舗番号・端末番号・担当者を表示する）
Namespace cntHaedPanel
    Public Class cntHeadPanel
        Inherits UserControl

        Public mcntHP_NAME(8) As String             ' 0:タイトル 1:プログラムＩＤ 2:バージョン 3..8:見出しと値の組
        Private lblTitle As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                                            .Font = New Font("ＭＳ ゴシック", 24.0!, FontStyle.Bold)}
        Private lblPGM As New Label With {.Dock = DockStyle.Top, .Height = 22, .TextAlign = ContentAlignment.MiddleRight}
        Private lblInfo As New Label With {.Dock = DockStyle.Bottom, .Height = 26, .TextAlign = ContentAlignment.MiddleLeft}

        Public Sub New()
            Font = New Font("ＭＳ ゴシック", 12.0!)
            BorderStyle = BorderStyle.Fixed3D
            Padding = New Padding(6, 2, 10, 2)
            Controls.AddRange({lblTitle, lblPGM, lblInfo})
        End Sub

        Public Sub mcntHP_Init()
            Array.Clear(mcntHP_NAME, 0, mcntHP_NAME.Length)
            mcntHP_Disp()
        End Sub

        Public Sub mcntHP_Disp()
            lblTitle.Text = mcntHP_NAME(0)
            lblPGM.Text = mcntHP_NAME(1) & "  " & mcntHP_NAME(2)
            lblInfo.Text = String.Format("{0}{1}   {2}{3}   {4}{5}", mcntHP_NAME(3), mcntHP_NAME(4),
                                         mcntHP_NAME(5), mcntHP_NAME(6), mcntHP_NAME(7), mcntHP_NAME(8))
        End Sub
    End Class
End Namespace
