''' <summary>
''' The range screen: takes a store and a year-month, loads the month and opens the sales table.
''' </summary>
Public Class mFrmH5015SK_プリント範囲
    'ファンクションキー定義
    Const C_F終了 As Integer = 1
    ''' <summary>
    ''' Function-key numbers index the CntFP arrays below and match the values KeyDown passes: F1
    ''' gives 1 (end) and F12 gives 12 (run).
    ''' </summary>
    Const C_F実行 As Integer = 12

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.ControlBox = False
        Me.Text = " "                          ' タイトルバーの文字を消す
        Me.SizeGripStyle = SizeGripStyle.Hide
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D
    End Sub
    Private Sub mFrmH5015SK_プリント範囲_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24 Then
            ' Keys.F1 is 112, so subtracting 111 turns F1 to F24 into 1 to 24; for example, F12
            ' (123) becomes 12, the run key.
            CntFP.cntFkey_Down_Chk(e.KeyCode - 111)
        End If
    End Sub
    Private Sub mFrmH5015SK_プリント範囲_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '　*** ヘッダー情報設定 ***
        gHeaderTitle = gudt項目Data(0).mstrMemo1.TrimEnd    ' ヘッダータイトル
        CntHP.mcntHP_Init()
        CntHP.mcntHP_NAME(0) = gHeaderTitle
        CntHP.mcntHP_NAME(1) = gstrPGMID
        CntHP.mcntHP_NAME(2) = gstrVER
        CntHP.mcntHP_NAME(3) = "店舗番号:"
        CntHP.mcntHP_NAME(4) = Format(gintIni店舗, "####0")
        CntHP.mcntHP_NAME(5) = "端末番号:"
        CntHP.mcntHP_NAME(6) = Format(gintIni端末, "####0")
        CntHP.mcntHP_NAME(7) = "担当者:"
        CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")
        CntHP.mcntHP_Disp()

        CntFP.mcntFP_Init()
        CntFP.mcntFPintF_FUNC(C_F終了) = True
        CntFP.mcntFPstrL_NAME(C_F終了) = "F" & C_F終了
        CntFP.mcntFPstrB_NAME(C_F終了) = "終了"
        CntFP.mcntFPcolBColor(C_F終了) = Color.LightCoral
        CntFP.mcntFPcolFColor(C_F終了) = Color.Black
        CntFP.mcntFPintF_FUNC(C_F実行) = True
        CntFP.mcntFPstrL_NAME(C_F実行) = "F" & C_F実行
        CntFP.mcntFPstrB_NAME(C_F実行) = "実行"
        CntFP.mcntFPcolBColor(C_F実行) = Color.WhiteSmoke
        CntFP.mcntFPcolFColor(C_F実行) = Color.DarkGreen
        CntFP.cntsubFP_Disp(1)

        txt店舗From.Text = Format(gintIni店舗, "####0")
        ' The default year-month uses the same yyyy/MM pattern that the run key parses.
        txt年月From.Text = Format(Today, "yyyy/MM")
    End Sub
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        CntFP.cntsubFP_Focus(e)
        Select Case e
            Case C_F終了
                Me.Close()
            Case C_F実行
                Dim intTenpo As Integer
                Dim dat月初 As Date
                Dim intMsg As Integer = 0
                ' The store is checked before the year-month, so only the first input that fails
                ' sets a message number.
                If Not Integer.TryParse(txt店舗From.Text, intTenpo) Then
                    intMsg = 201
                ElseIf Not Date.TryParseExact(txt年月From.Text, "yyyy/MM", Nothing, Globalization.DateTimeStyles.None, dat月初) Then
                    intMsg = 202
                End If
                CntFP.mcntFPstrMsg = ""
                ' The same number is passed for both messages; the text is shown only when the
                ' lookup returns True, otherwise the cleared message is shown.
                If intMsg <> 0 AndAlso gobjCommDB.FncGET_MSG(intMsg, intMsg) Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                CntFP.cntsubFP_Disp(5)                          ' メッセージ表示
                ' Because the message is cleared and redisplayed first, a valid run wipes an
                ' earlier error before loading.
                If intMsg <> 0 Then Return

                ' The flag is 1 when the same-day option is checked and 2 otherwise, and it is set
                ' before the month load and the sales screen.
                gintRbnFlag1 = If(rbn同日付.Checked, 1, 2)
                sub月間データ取得(intTenpo, dat月初)
                ' A new sales screen each time: its month totals start at zero only in a new instance.
                Using frm店日別売上表 As New mFrmH5015SK_店日別売上表
                    frm店日別売上表.ShowDialog()
                End Using
        End Select
    End Sub
End Class
