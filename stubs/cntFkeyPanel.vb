' 代替: 共通ファンクションキーパネル cntFkeyPanel.cntFkeyPanel の stand-in
' （F1～F12 のボタン、メッセージ行、プログレスバー。使用中のキーの押下でイベント cntFkey_Down を上げる）
Namespace cntFkeyPanel
    Public Class cntFkeyPanel
        Inherits UserControl

        ' ファンクション番号 0～12 で引く配列
        Public mcntFPintF_FUNC(12) As Boolean       ' キー使用可否
        Public mcntFPstrL_NAME(12) As String        ' キー名（"F5"）
        Public mcntFPstrB_NAME(12) As String        ' ボタン名（"印刷"）
        Public mcntFPcolBColor(12) As Color
        Public mcntFPcolFColor(12) As Color
        Public mcntFPstrMsg As String               ' メッセージ
        Public mcntFPintPbar(1) As Integer          ' (0) 最大値 (1) 値
        Public Event cntFkey_Down(ByVal e As Integer)

        Private btnF(12) As Button
        Private lblMsg As New Label With {.Location = New Point(10, 5), .Size = New Size(794, 24), .BorderStyle = BorderStyle.Fixed3D,
                                          .BackColor = Color.White, .TextAlign = ContentAlignment.MiddleLeft}
        Private pbr As New ProgressBar With {.Location = New Point(814, 5), .Size = New Size(190, 24)}

        Public Sub New()
            Font = New Font("ＭＳ ゴシック", 11.25!, FontStyle.Bold)
            Controls.AddRange({lblMsg, pbr})
            For i = 1 To 12
                ' ４個ずつ３組に並べる
                btnF(i) = New Button With {.Tag = i, .TabStop = False, .Size = New Size(78, 58),
                                           .Location = New Point(10 + (i - 1) * 80 + ((i - 1) \ 4) * 18, 35)}
                AddHandler btnF(i).Click, Sub(s, e) cntFkey_Down_Chk(s.Tag)
                Controls.Add(btnF(i))
            Next
        End Sub

        Public Sub mcntFP_Init()
            For Each a As Array In New Array() {mcntFPintF_FUNC, mcntFPstrL_NAME, mcntFPstrB_NAME, mcntFPcolBColor, mcntFPcolFColor, mcntFPintPbar}
                Array.Clear(a, 0, a.Length)
            Next
            mcntFPstrMsg = ""
            cntsubFP_Disp(1) : cntsubFP_Disp(5) : cntsubFP_Disp(6)
        End Sub

        ' 1:キー表示 5:メッセージ表示 6:プログレスバー表示
        Public Sub cntsubFP_Disp(ByVal n As Integer)
            Select Case n
                Case 1
                    For i = 1 To 12
                        Dim blnNone = mcntFPstrL_NAME(i) = ""    ' キー名なしは空の平らなボタン
                        btnF(i).Text = If(blnNone, "", mcntFPstrL_NAME(i) & vbCrLf & mcntFPstrB_NAME(i))
                        btnF(i).FlatStyle = If(blnNone, FlatStyle.Flat, FlatStyle.Standard)
                        btnF(i).BackColor = mcntFPcolBColor(i)
                        btnF(i).ForeColor = If(mcntFPintF_FUNC(i), mcntFPcolFColor(i), SystemColors.GrayText)   ' 未使用は灰色の文字
                        btnF(i).Enabled = mcntFPintF_FUNC(i)
                    Next
                Case 5
                    lblMsg.Text = mcntFPstrMsg
                    lblMsg.Refresh()
                Case 6
                    pbr.Maximum = mcntFPintPbar(0)
                    pbr.Value = mcntFPintPbar(1)
                    pbr.Refresh()
            End Select
        End Sub

        Public Sub cntsubFP_Focus(ByVal n As Integer)
            btnF(n).Focus()
        End Sub

        ' F13 以上は使用しない
        Public Sub cntFkey_Down_Chk(ByVal n As Integer)
            If n <= 12 AndAlso mcntFPintF_FUNC(n) Then RaiseEvent cntFkey_Down(n)
        End Sub
    End Class
End Namespace
