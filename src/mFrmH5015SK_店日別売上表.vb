' Shows daily sales for the chosen store and year-month in a MultiRow grid. Each week's last day
' also carries a weekly subtotal, and the final row carries a grand total. The user can edit the
' daily budget and customer-card figures and write them back as budget records. The Shown handler
' builds the header and function-key panels, then fills the grid from the shared tables gdtbMain,
' gdtbKyaku and gdtbZ_Kyaku, passing each row through the mRow_Main field and adding it to the
' module totals. Leaving an editable cell recalculates that row, the totals and the weekly
' subtotals from the grid. F5 prints, F6 prints at once, F7 exports PDF, F8 exports CSV and F12
' updates the budget; each of them ends by asking whether to write the budgets.
Imports GrapeCity.ActiveReports
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.ActiveReports.Export.Pdf
Public Class mFrmH5015SK_店日別売上表
    'ファンクションキー定義
    Const C_F終了 As Integer = 1
    Const C_F中止 As Integer = 3
    Const C_F印刷 As Integer = 5
    Const C_F即印刷 As Integer = 6
    Const C_FＰＤＦ As Integer = 7
    Const C_FＣＳＶ As Integer = 8
    Const C_F実行 As Integer = 12
    ''' <summary>
    ''' Holds the gdtbMain row being placed. The fill must set it before calling subﾃﾞｰﾀ設定＿Normal,
    ''' which reads this field instead of taking a row argument.
    ''' </summary>
    Dim mRow_Main As DataRow                                '主ＳＱＬの中の一つのレコード
    ''' <summary>
    ''' These totals start at zero and are added to only during the fill, which runs from Shown. The
    ''' three 累計 totals are not sums: they are copied from the last day's cumulative cells.
    ''' mdecTotal_Z_Kyaku grows inside subﾃﾞｰﾀ設定＿Normal, and only when a previous-year customer row
    ''' is found.
    ''' </summary>
    Dim mdecTotal_Uri_Yos As Decimal                        '予算売上合計
    Dim mdecTotal_Uri As Decimal                            '売上合計
    Dim mdecTotal_M_Total_Uri_Yos As Decimal                '累計予算売上合計
    Dim mdecTotal_M_Total_Uri As Decimal                    '累計売上合計
    Dim mdecTotal_Z_Uri As Decimal                          '昨年売上合計
    Dim mdecTotal_Z_Total_Uri As Decimal                    '昨年累計売上合計
    Dim mdecTotal_Uri_Kosu As Decimal                       '売上点数合計
    Dim mdecTotal_Kyaku_Yos As Decimal                      '顧客カード獲得予算件数合計
    Dim mdecTotal_Kyaku_Cnt As Decimal                      '顧客カード獲得件数合計
    Dim mdecTotal_Arigatou_Cnt As Decimal                   '「ありがとう」発行件数合計
    Dim mdecTotal_Z_Kyaku As Decimal                        '昨年客数合計
    Dim mdecTotal_Z_Uri_Kosu As Decimal                     '昨年点数合計


    ''' <summary>
    ''' The window has no control box, no title text, no size grip and a fixed border, so closing is
    ''' done through F1 on the function panel.
    ''' </summary>
    Public Sub New()
     
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.ControlBox = False
        Me.Text = " "                          ' タイトルバーの文字を消す
        Me.SizeGripStyle = SizeGripStyle.Hide
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D
    End Sub
    Private Sub mFrmH5015SK_店日別売上表_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Keys.F1 is 112 and F1 to F24 are consecutive values, so subtracting 111 turns F1 into 1
        ' and F12 into 12, matching the C_F constants.
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24 Then
            CntFP.cntFkey_Down_Chk(e.KeyCode - 111)
        End If
    End Sub
    ''' <summary>
    ''' Runs when the form first appears, in this order: header panel, function panel, previous-year
    ''' label, search conditions, grid fill. Grid navigation is set only after the rows exist.
    ''' </summary>
    Private Sub FrmH5015SK_店日別売上表_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        '-----------------------
        'ヘッダ情報設定＆表示
        '-----------------------
        '　*** ヘッダー情報設定 ***
        gHeaderTitle = gudt項目Data(0).mstrMemo1.TrimEnd    ' ヘッダータイトル

        ' The header panel is cleared before its name slots 0 to 8 are filled and then drawn by
        ' mcntHP_Disp.
        CntHP.mcntHP_Init()                                     ' コントロールクリア

        CntHP.mcntHP_NAME(0) = gHeaderTitle           ' ヘッダータイトル
        CntHP.mcntHP_NAME(1) = gstrPGMID              ' プログラムＩＤ
        CntHP.mcntHP_NAME(2) = gstrVER                  ' バージョン
        CntHP.mcntHP_NAME(3) = "店舗番号:"
        ' The format ####0 prints the number without padding and with at least one digit, so zero
        ' shows as 0.
        CntHP.mcntHP_NAME(4) = Format(gintIni店舗, "####0")
        CntHP.mcntHP_NAME(5) = "端末番号:"
        CntHP.mcntHP_NAME(6) = Format(gintIni端末, "####0")
        CntHP.mcntHP_NAME(7) = "担当者:"
        CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")

        CntHP.mcntHP_Disp()

        '--------------------------------------------------------------------------
        'フォーンファンクション情報初期化及び表示
        '--------------------------------------------------------------------------
        CntFP.mcntFP_Init()                                                     ' コントロール初期化

        ' Slot 0 of the use flags is switched on as well as the real keys. Each key below is given
        ' a label, a button caption and a back and fore colour.
        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(C_F終了) = True                                         ' ファンクション１を使用
        CntFP.mcntFPstrL_NAME(C_F終了) = "F" & C_F終了                          ' 　
        CntFP.mcntFPstrB_NAME(C_F終了) = "終了"                                 ' 　
        CntFP.mcntFPcolBColor(C_F終了) = System.Drawing.Color.LightCoral        '
        CntFP.mcntFPcolFColor(C_F終了) = System.Drawing.Color.Black             '

        CntFP.mcntFPintF_FUNC(C_F中止) = False                                         ' ファンクション３を未使用
        CntFP.mcntFPstrL_NAME(C_F中止) = "F" & C_F中止                            ' 　
        CntFP.mcntFPstrB_NAME(C_F中止) = "中止"                                 ' 　
        CntFP.mcntFPcolBColor(C_F中止) = System.Drawing.Color.LightPink         ' 
        CntFP.mcntFPcolFColor(C_F中止) = System.Drawing.Color.Red               '
        CntFP.mcntFPintF_FUNC(C_F印刷) = True                                   '
        CntFP.mcntFPstrL_NAME(C_F印刷) = "F" & C_F印刷                          ' 　
        CntFP.mcntFPstrB_NAME(C_F印刷) = "印刷"                                 ' 　
        CntFP.mcntFPcolBColor(C_F印刷) = gcolB表示
        CntFP.mcntFPcolFColor(C_F印刷) = gcolF表示

        CntFP.mcntFPintF_FUNC(C_F即印刷) = True                                   '
        CntFP.mcntFPstrL_NAME(C_F即印刷) = "F" & C_F即印刷                          ' 　
        CntFP.mcntFPstrB_NAME(C_F即印刷) = "即印刷"                                 ' 　
        CntFP.mcntFPcolBColor(C_F即印刷) = gcolB即印字
        CntFP.mcntFPcolFColor(C_F即印刷) = gcolF即印字

        CntFP.mcntFPintF_FUNC(C_FＰＤＦ) = True                                   '
        CntFP.mcntFPstrL_NAME(C_FＰＤＦ) = "F" & C_FＰＤＦ                          ' 　
        CntFP.mcntFPstrB_NAME(C_FＰＤＦ) = "ＰＤＦ"                                 ' 　
        CntFP.mcntFPcolBColor(C_FＰＤＦ) = gcolBＰＤＦ
        CntFP.mcntFPcolFColor(C_FＰＤＦ) = gcolFＰＤＦ

        CntFP.mcntFPintF_FUNC(C_FＣＳＶ) = True                                   '
        CntFP.mcntFPstrL_NAME(C_FＣＳＶ) = "F" & C_FＣＳＶ                          ' 　
        CntFP.mcntFPstrB_NAME(C_FＣＳＶ) = "ＣＳＶ"                                 ' 　
        CntFP.mcntFPcolBColor(C_FＣＳＶ) = gcolBＣＳＶ
        CntFP.mcntFPcolFColor(C_FＣＳＶ) = gcolFＣＳＶ

        CntFP.mcntFPintF_FUNC(C_F実行) = True
        CntFP.mcntFPstrL_NAME(C_F実行) = "F" & C_F実行                          ' 　
        ' F12 uses the C_F実行 slot, is captioned as the budget update, and its handler calls only
        ' sub更新処理.
        CntFP.mcntFPstrB_NAME(C_F実行) = "予算更新"                                 ' 　
        CntFP.mcntFPcolBColor(C_F実行) = Color.WhiteSmoke        '
        CntFP.mcntFPcolFColor(C_F実行) = Color.DarkGreen             '

        ' All the key settings above must be in place before this call draws the panel.
        CntFP.cntsubFP_Disp(1)

        ' Here the flag only selects the label text; this form does not use it in any calculation.
        If gintRbnFlag1 = 1 Then
            Me.lblZdate.Text = "( 昨年同日付 )"
        Else
            Me.lblZdate.Text = "( 昨年同曜日 )"
        End If

        Call 検索条件表示処理()

        Call 店日別売上表表示処理()

        ' Starts on row 0, cell index 2. Return is registered to move down a row, and typing
        ' starts editing at once, so daily values can be entered one below another.
        Me.mrs店日別売上表.CurrentCellPosition = New CellPosition(0, 2)
        Me.mrs店日別売上表.ShortcutKeyManager.Register(SelectionActions.MoveDown, Keys.Return)
        Me.mrs店日別売上表.EditMode = EditMode.EditOnKeystrokeOrShortcutKey

        ' Cells to the left of index 5 stay in place while the grid scrolls sideways.
        Me.mrs店日別売上表.FreezeLeftCellIndex = 5
    End Sub
    ''' <summary>
    ''' Copies the store and year-month typed on the range form gFrmプリント範囲 into labels. The same two
    ''' text boxes are read again for the CSV heading and the budget update.
    ''' </summary>
    Private Sub 検索条件表示処理()
        '-----------------------
        '検索条件表示処理
        '-----------------------
        Me.lbl店舗NmFrom.Text = gFrmプリント範囲.txt店舗From.Text
        Me.lbl年月NmFrom.Text = gFrmプリント範囲.txt年月From.Text

    End Sub
    ''' <summary>
    ''' Builds one grid row per gdtbMain row. Every row's weekly and grand-total cells are hidden
    ''' first; the weekly cells are shown again on each week's last day, and both sets on the final
    ''' row. Daily values go in through subﾃﾞｰﾀ設定＿Normal, sums go into the module totals, and a
    ''' clsWeekly collects rows until a subtotal is written.
    ''' </summary>
    Private Sub 店日別売上表表示処理()
        '*******************************
        '全ループ
        '結果を全てMultiRowに転送する。
        '*******************************
        Dim intIndex As Integer = 0

        ' The grid stays hidden during the many cell writes and is shown again at the end, so it
        ' is redrawn once.
        Me.mrs店日別売上表.Visible = False

        ' The row count equals the table's. Subtotals and totals live in extra prefixed cells of
        ' these same rows, not in rows of their own.
        Me.mrs店日別売上表.RowCount = gdtbMain.Rows.Count            ' 再度行数を設定する


        '　****** データテーブルのデータをMultirowにセット
        Dim cls週単位売上 As New clsWeekly
        Dim 日付 As Date
        For intIndex = 0 To gdtbMain.Rows.Count - 1

            mRow_Main = gdtbMain.Rows(intIndex)
            ' Each row starts with its 週＿ and 合計＿ sets hidden and shrunk. RowShow later undoes
            ' this only on the rows that need them.
            RowHide(intIndex, "週＿")
            RowHide(intIndex, "合計＿")

            ' Must follow the mRow_Main assignment. The CDec calls here and below stop the fill
            ' with a conversion error if any of these columns holds DBNull.
            subﾃﾞｰﾀ設定＿Normal(intIndex)
            mdecTotal_Uri_Yos += CDec(mRow_Main("URI_YOS"))
            mdecTotal_Uri += CDec(mRow_Main("URI"))
            mdecTotal_Z_Uri += CDec(mRow_Main("Z_URI"))
            mdecTotal_Uri_Kosu += CDec(mRow_Main("URI_KOSU"))
            mdecTotal_Z_Uri_Kosu += CDec(mRow_Main("Z_URI_KOSU"))
            mdecTotal_Kyaku_Yos += CDec(mRow_Main("KYAKU_CARD_YOS"))
            mdecTotal_Kyaku_Cnt += CDec(mRow_Main("KYAKU_CARD_CNT"))
            mdecTotal_Arigatou_Cnt += CDec(mRow_Main("ARIGATOU_CNT"))

            ' The row joins the current week before any subtotal is written, so a week-ending day
            ' is counted in its own subtotal.
            cls週単位売上.Add(mRow_Main)
            ' The final row always closes a week and also gets the grand total, whatever its
            ' weekday.
            If intIndex = gdtbMain.Rows.Count - 1 Then
                ' The month-to-date totals are read from the final row's cumulative cells, which
                ' subﾃﾞｰﾀ設定＿Normal has just written, so this must run after that call.
                mdecTotal_M_Total_Uri_Yos = mrs店日別売上表.Item(intIndex, "月間＿累計予算").Value
                mdecTotal_M_Total_Uri = mrs店日別売上表.Item(intIndex, "月間＿累計実績").Value
                mdecTotal_Z_Total_Uri = mrs店日別売上表.Item(intIndex, "昨年＿累計").Value
                subﾃﾞｰﾀ設定(intIndex, cls週単位売上, "週＿")
                RowShow(intIndex, "週＿")
                RowShow(intIndex, "合計＿")

                Call subﾃﾞｰﾀ設定＿Total(intIndex)
            Else
                日付 = Format(CInt(mRow_Main("DATE")), "0000/00/00")
                ' Weekday returns 1 for Sunday through 7 for Saturday, so Weekday Mod 7 + 1 is the
                ' next day's weekday number. A subtotal goes on a day whose next day starts a new
                ' week. With gintIni週開始曜日 = 2, a Sunday gives 1 Mod 7 + 1 = 2 and ends the week,
                ' while a Saturday gives 7 Mod 7 + 1 = 1 and does not.
                If Weekday(日付) Mod 7 + 1 = gintIni週開始曜日 Then
                    RowShow(intIndex, "週＿")

                    Call subﾃﾞｰﾀ設定(intIndex, cls週単位売上, "週＿")
                    ' Clearing after the subtotal is written starts the next week empty.
                    cls週単位売上.Clear()
                End If

            End If
        Next

        Me.mrs店日別売上表.Visible = True

    End Sub

    ''' <summary>
    ''' Handles the panel's key event in two passes. The first closes the form for F1, or shows
    ''' message 37 for the four output keys. The second does each key's work.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        Select Case e                                               ' ファンクションキー別処理

            Case C_F終了                                            ' ファンクション１時

                CntFP.cntsubFP_Focus(e)                             ' フォーカス時イベント　処理

                ' After Close, the second Select finds no matching case, so nothing more runs for
                ' F1.
                Me.Close()
            Case C_F印刷, C_F即印刷, C_FＰＤＦ, C_FＣＳＶ
                ' The panel text is replaced only when the message lookup returns True.
                If gobjCommDB.FncGET_MSG(37, 37) Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If

                CntFP.cntsubFP_Disp(5)             ' メッセージ表示

        End Select

        Select Case e                                               ' ファンクションキー別処理
            Case C_F印刷
                CntFP.cntsubFP_Focus(e)                             ' フォーカス時イベント　処理

                '印刷処理
                Call subScreenImage_Get()
                ' gintPrintType is set just before mFrmRptPrint opens: 1 for F5, 2 for F6 and 3
                ' for F7. The screen capture above runs before the print form opens, while this
                ' form is still the active window.
                gintPrintType = 1
                Dim frm店日別売上表 As New mFrmRptPrint
                frm店日別売上表.ShowDialog()
                frm店日別売上表 = Nothing
                ' Every output key ends by offering the budget update, so each print or export is
                ' followed by the write confirmation.
                sub更新処理()

            Case C_F即印刷
                CntFP.cntsubFP_Focus(e)                             ' フォーカス時イベント　処理

                '印刷処理
                Call subScreenImage_Get()
                gintPrintType = 2
                Dim frm店日別売上表 As New mFrmRptPrint
                frm店日別売上表.ShowDialog()
                frm店日別売上表 = Nothing
                sub更新処理()

            Case C_FＰＤＦ
                CntFP.cntsubFP_Focus(e)                             ' フォーカス時イベント　処理

                '印刷処理
                Call subScreenImage_Get()
                ' Message 28 is shown before fncPDFFile_Out runs, and that function then shows its
                ' own message for the status it gets.
                If gobjCommDB.FncGET_MSG(28, 28) Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If

                CntFP.cntsubFP_Disp(5)                             ' メッセージ表示

                Dim intStatus As Integer
                intStatus = fncPDFFile_Out()
                ' Only status 0 opens the print form for the PDF. Other statuses have already
                ' shown their message, and the budget update is offered in either case.
                If intStatus = 0 Then
                    gintPrintType = 3
                    Dim frm店日別売上表 As New mFrmRptPrint
                    frm店日別売上表.ShowDialog()
                    frm店日別売上表 = Nothing

                End If

                sub更新処理()

            Case C_FＣＳＶ
                CntFP.cntsubFP_Focus(e)                             ' フォーカス時イベント　処理
                ' CSV writing shows its own messages before the budget update is offered.
                Call subＣＳＶ書出処理()
                sub更新処理()

            Case C_F実行
                CntFP.cntsubFP_Focus(e)                             ' フォーカス時イベント　処理
                ' F12 goes straight to the confirmation and write of the grid's budget columns.
                sub更新処理()

        End Select

    End Sub

    ''' <summary>
    ''' Each capture overwrites the same file name, and the bitmap taken from the clipboard is
    ''' disposed once it has been saved.
    ''' </summary>
    Private Sub subScreenImage_Get()
        ' Alt+PrintScreen puts an image of the active window on the clipboard. It is saved using a
        ' relative path, so the file goes to the current working directory.
        SendKeys.SendWait("%{PRTSC}")
        Dim ODB As IDataObject = Clipboard.GetDataObject
        If ODB Is Nothing OrElse Not ODB.GetDataPresent(DataFormats.Bitmap) Then
            ' No bitmap on the clipboard (under mono Alt+PrintScreen captures nothing): take the
            ' window from the screen instead.
            Dim bmpScreen As New Bitmap(Me.Width, Me.Height)
            Using grpScreen As Graphics = Graphics.FromImage(bmpScreen)
                ' Copies a Me.Size area whose top-left corner is the form's Location; for a
                ' top-level form these are screen coordinates.
                grpScreen.CopyFromScreen(Me.Location, Point.Empty, Me.Size)
            End Using
            ODB = New DataObject(DataFormats.Bitmap, bmpScreen)
        End If
        If ODB.GetDataPresent(DataFormats.Bitmap) Then
            Dim myBitmap As Bitmap = CType(ODB.GetData(DataFormats.Bitmap), Bitmap)
            myBitmap.Save("ScreenImage.bmp", System.Drawing.Imaging.ImageFormat.Bmp)
            myBitmap.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Runs the confirmation and write in fnc予算更新処理. True shows message 115/81 and False shows
    ''' 115/21. Answering No to the confirmation also returns False, so it shows the second message.
    ''' </summary>
    Private Sub sub更新処理()

        If fnc予算更新処理() Then
            If gobjCommDB.FncGET_MSG(115, 81) Then
                CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1 & gobjCommDB.mstrMsg_2
            End If

            CntFP.cntsubFP_Disp(5)                          ' メッセージ表示
        Else
            If gobjCommDB.FncGET_MSG(115, 21) Then
                CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1 & gobjCommDB.mstrMsg_2
            End If

            CntFP.cntsubFP_Disp(5)                          ' メッセージ表示
        End If
    End Sub

    ''' <summary>
    ''' Only the four editable columns trigger a recalculation. CommitEdit first moves the typed
    ''' text into the cell's Value, which sub再計算 reads.
    ''' </summary>
    Private Sub mrs店日別売上表_CellLeave(sender As Object, e As CellEventArgs) Handles mrs店日別売上表.CellLeave
        If e.CellName = "日割＿予算" Or e.CellName = "顧客ｶｰﾄﾞ獲得件数＿目標" Or
            e.CellName = "顧客ｶｰﾄﾞ獲得件数＿実績" Or e.CellName = "ありがとう獲得件数＿実績" Then
            mrs店日別売上表.CommitEdit()
            sub再計算()

        End If
    End Sub
    ''' <summary>
    ''' CellHide and CellShow toggle one named cell in one row. RowHide and RowShow call them for a
    ''' whole prefixed set.
    ''' </summary>
    Private Sub CellHide(ByVal rowIndex As Int32, ByVal cellName As String)
        Me.mrs店日別売上表(rowIndex, cellName).Visible = False
    End Sub
    Private Sub CellShow(ByVal rowIndex As Int32, ByVal cellName As String)
        Me.mrs店日別売上表(rowIndex, cellName).Visible = True
    End Sub
    ''' <summary>
    ''' Hides the twenty cells whose names start with key (週＿ or 合計＿) and shrinks the row by 20
    ''' through its key &amp; 合計 cell. For example, a mid-week day keeps both sets hidden for a net
    ''' -40. A week-end day shows 週＿ again for -20, and the final row shows both for 0.
    ''' </summary>
    Private Sub RowHide(ByVal rowIndex As Int32, ByVal key As String)
        Me.mrs店日別売上表(rowIndex, key & "合計").VerticalResize(-20)
        CellHide(rowIndex, key & "合計")
        CellHide(rowIndex, key & "日割＿予算")
        CellHide(rowIndex, key & "日割＿実績")
        CellHide(rowIndex, key & "日割＿達成率")
        CellHide(rowIndex, key & "日割＿差異")
        CellHide(rowIndex, key & "月間＿累計予算")
        CellHide(rowIndex, key & "月間＿累計実績")
        CellHide(rowIndex, key & "月間＿達成率")
        CellHide(rowIndex, key & "月間＿差異")
        CellHide(rowIndex, key & "昨年＿実績")
        CellHide(rowIndex, key & "昨年＿累計")
        CellHide(rowIndex, key & "昨年＿昨対")
        CellHide(rowIndex, key & "客数")
        CellHide(rowIndex, key & "点数")
        CellHide(rowIndex, key & "客単価")
        CellHide(rowIndex, key & "ｾｯﾄ率")

        CellHide(rowIndex, key & "前年比客数")
        CellHide(rowIndex, key & "前年比点数")
        CellHide(rowIndex, key & "前年比客単価")
        CellHide(rowIndex, key & "前年比ｾｯﾄ率")
    End Sub
    ''' <summary>
    ''' Reverses RowHide for one key: the row grows by 20 and the same twenty cells become visible.
    ''' sub再計算 later finds week-end rows by the visibility of 週＿合計 set here.
    ''' </summary>
    Private Sub RowShow(ByVal rowIndex As Int32, ByVal key As String)
        Me.mrs店日別売上表(rowIndex, key & "合計").VerticalResize(20)
        CellShow(rowIndex, key & "合計")
        CellShow(rowIndex, key & "日割＿予算")
        CellShow(rowIndex, key & "日割＿実績")
        CellShow(rowIndex, key & "日割＿達成率")
        CellShow(rowIndex, key & "日割＿差異")
        CellShow(rowIndex, key & "月間＿累計予算")
        CellShow(rowIndex, key & "月間＿累計実績")
        CellShow(rowIndex, key & "月間＿達成率")
        CellShow(rowIndex, key & "月間＿差異")
        CellShow(rowIndex, key & "昨年＿実績")
        CellShow(rowIndex, key & "昨年＿累計")
        CellShow(rowIndex, key & "昨年＿昨対")
        CellShow(rowIndex, key & "客数")
        CellShow(rowIndex, key & "点数")
        CellShow(rowIndex, key & "客単価")
        CellShow(rowIndex, key & "ｾｯﾄ率")

        CellShow(rowIndex, key & "前年比客数")
        CellShow(rowIndex, key & "前年比点数")
        CellShow(rowIndex, key & "前年比客単価")
        CellShow(rowIndex, key & "前年比ｾｯﾄ率")
    End Sub
    ''' <summary>
    ''' Fills gobjCommDB's CSV settings and calls pfcCSV_Write_Main. The heading, column titles and
    ''' data rows are written only when its status is 0.
    ''' </summary>
    Private Sub subＣＳＶ書出処理()
        Dim intStatus As Integer                                            ' 書き込み終了時の情報保管

        If gobjCommDB.FncGET_MSG(26, 26) Then
            CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
        End If

        CntFP.cntsubFP_Disp(5)                             ' メッセージ表示

        ' The title and file name use the header title with half-width and full-width spaces
        ' removed.
        gobjCommDB.mstrCSV_Write_Title = (
            Replace(Replace(gHeaderTitle, " ", ""), "　", "")) & "ＣＳＶ書出し"
        ' When gintIniCSV_WRITE_Last is 1, the path last written to is offered. After a complete
        ' write, that path is saved back from mstrCSV_Write_Path.
        If gintIniCSV_WRITE_Last = 1 Then
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATHLast
        Else
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATH
        End If

        gobjCommDB.mstrCSV_Write_Name = (
            Replace(Replace(gHeaderTitle, " ", ""), "　", "") & "_" & gstrPGMID & ".csv")
        gobjCommDB.mstrCSV_Write_Filter = "CSVファイル(*.csv)|*.CSV"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".CSV"
        gobjCommDB.pfcCSV_Write_Main()

        intStatus = gobjCommDB.mintCSV_Write_Status                 ' 書き込み終了時の情報保管

        '---------------------------------------------------
        ' 終了時のステータスで処理区分
        '---------------------------------------------------
        Select Case intStatus
            ' Status 0 writes the file. Statuses 1 and 2 and any other value each show a different
            ' message, and this form writes nothing for them.
            Case 0
                ' Heading and titles must succeed before data rows are written. A failure at any
                ' step shows message 20 in a message box and skips both the success message and
                ' the saved path.
                If fncCSV_Write_Head() Then
                    If fncCSV_Write_Item() Then
                        If gobjCommDB.FncGET_MSG(27, 27) Then
                            CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                        End If

                        CntFP.cntsubFP_Disp(5)                ' メッセージ表示
                        gstrIniCSV_WRITE_PATHLast = gobjCommDB.mstrCSV_Write_Path
                    End If
                End If
            Case 1
                If gobjCommDB.FncGET_MSG(21, 21) Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If

                CntFP.cntsubFP_Disp(5)                  ' メッセージ表示
            Case 2
                If gobjCommDB.FncGET_MSG(22, 22) Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If

                CntFP.cntsubFP_Disp(5)                      ' メッセージ表示
            Case Else
                If gobjCommDB.FncGET_MSG(20, 20) Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If

                CntFP.cntsubFP_Disp(5)                        ' メッセージ表示
        End Select

    End Sub
    ''' <summary>
    ''' Writes the title line with the program ID in brackets, then the store and year-month line,
    ''' then the column titles. It returns True only when all three writes succeed. The first write
    ''' passes False as the second argument and the later ones pass True.
    ''' </summary>
    Private Function fncCSV_Write_Head() As Boolean
        Dim strItem_Write As String
        strItem_Write = (Replace(Replace(gHeaderTitle, " ", ""), "　", "")) & "(" & gstrPGMID & ")" & vbCrLf

        If gobjCommDB.pfcCSV_Write_Item(
            gstrPGMID, False, strItem_Write) = False Then
            If gobjCommDB.FncGET_MSG(20, 20) Then
                MsgBox(gobjCommDB.mstrMsg_1)
            End If

            Return False
        Else
            If fncCSV_Write_Title_Tenpo() Then
                If fncCSV_Write_Title() Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End If
    End Function
    Private Function fncCSV_Write_Title_Tenpo() As Boolean
        Dim strItem_Write As String

        ' The store and month are taken as typed on the range form, with a comma between them so
        ' they land in two CSV fields.
        strItem_Write = "店舗:" & gFrmプリント範囲.txt店舗From.Text & "," & "年月:" & gFrmプリント範囲.txt年月From.Text

        If gobjCommDB.pfcCSV_Write_Item(
            gstrPGMID, True, strItem_Write) = False Then
            If gobjCommDB.FncGET_MSG(20, 20) Then
                MsgBox(gobjCommDB.mstrMsg_1)
            End If

            Return False
        Else
            Return True
        End If
    End Function
    Private Function fncCSV_Write_Title() As Boolean
        Dim strItem_Write As String

        ' The 21 titles must stay in the same order as the fields fncCSV_Write_Item appends for
        ' each row.
        strItem_Write = "日付,曜日,日割＿予算,日割＿実績,日割＿達成率（％）,日割＿差異,"
        strItem_Write = strItem_Write & "月間＿累計予算,月間＿累計実績,月間＿達成率（％）,月間＿差異,"
        strItem_Write = strItem_Write & "昨年＿実績,昨年＿累計,昨年＿昨対,"
        strItem_Write = strItem_Write & "客数,前年比＿客数,点数,前年比＿点数,客単価,前年比＿客単価,ｾｯﾄ率,前年比＿ｾｯﾄ率"

        If gobjCommDB.pfcCSV_Write_Item(
            gstrPGMID, True, strItem_Write) = False Then
            If gobjCommDB.FncGET_MSG(20, 20) Then
                MsgBox(gobjCommDB.mstrMsg_1)
            End If

            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Writes one CSV line per gdtbMain row from the table's loaded values, not from the grid. Grid
    ''' edits and the weekly and total cells therefore do not appear. The range form's progress bar
    ''' advances per row. It returns False at the first failed write and otherwise returns the True
    ''' set before the loop.
    ''' </summary>
    Private Function fncCSV_Write_Item() As Boolean
        Dim strItem_Write As String
        Dim row As DataRow
        Dim rowCount As Integer = 0

        gFrmプリント範囲.CntFP.mcntFPintPbar(0) = gdtbMain.Rows.Count    ' プログレスバーの最大値設定
        gFrmプリント範囲.CntFP.mcntFPintPbar(1) = rowCount               ' プログレスバーの値設定
        fncCSV_Write_Item = True

        For Each row In gdtbMain.Rows
            rowCount += 1
            gFrmプリント範囲.CntFP.mcntFPintPbar(1) = rowCount        ' プログレスバーの値設定
            gFrmプリント範囲.CntFP.cntsubFP_Disp(6)          ' プログレスバー表示

            strItem_Write = ""

            strItem_Write = strItem_Write & row("DATE").ToString & ","

            strItem_Write = strItem_Write & row("YOUBI").ToString & ","

            strItem_Write = strItem_Write & row("URI_YOS").ToString & ","

            strItem_Write = strItem_Write & row("URI").ToString & ","

            ' Rates follow the grid's rule: zero when either side is zero, otherwise the ratio
            ' times 100 truncated by Fix. Sales of 450 against a budget of 600 give 75.
            If CDec(row("URI")) = 0 Or CDec(row("URI_YOS")) = 0 Then
                strItem_Write = strItem_Write & "0,"
            Else
                strItem_Write = strItem_Write & Fix(CDec(row("URI")) / CDec(row("URI_YOS")) * 100).ToString & ","
            End If
           

            ' The difference is sales minus budget, negative when sales are under budget.
            strItem_Write = strItem_Write & CDec(row("URI")) - CDec(row("URI_YOS")) & ","

            strItem_Write = strItem_Write & row("M_TOTAL_URI_YOS").ToString & ","

            strItem_Write = strItem_Write & row("M_TOTAL_URI").ToString & ","

            If CDec(row("M_TOTAL_URI")) = 0 Or CDec(row("M_TOTAL_URI_YOS")) = 0 Then
                strItem_Write = strItem_Write & "0,"
            Else
                strItem_Write = strItem_Write & Fix(CDec(row("M_TOTAL_URI")) / CDec(row("M_TOTAL_URI_YOS")) * 100).ToString & ","
            End If

            strItem_Write = strItem_Write & CDec(row("M_TOTAL_URI")) - CDec(row("M_TOTAL_URI_YOS")) & ","

            strItem_Write = strItem_Write & row("Z_URI").ToString & ","

            strItem_Write = strItem_Write & row("Z_TOTAL_URI").ToString & ","

            If CDec(row("URI")) = 0 Or CDec(row("Z_URI")) = 0 Then
                strItem_Write = strItem_Write & "0,"
            Else
                strItem_Write = strItem_Write & Fix(CDec(row("URI")) / CDec(row("Z_URI")) * 100).ToString & ","
            End If

            Dim decKyaku As Decimal
            Dim arKeys(0) As Object
            Dim dRow As DataRow
            decKyaku = 0


            ' The customer count is found by the same DATE value in gdtbKyaku's primary key. A day
            ' with no row counts as zero customers.
            arKeys(0) = row("DATE")
            dRow = gdtbKyaku.Rows.Find(arKeys)
            If dRow Is Nothing Then
                decKyaku = 0
            Else
                decKyaku = CDec(dRow("KYAKU"))
            End If

            strItem_Write = strItem_Write & decKyaku.ToString & ","

            ' A new clsWeekly holding only this row supplies the single-day year-on-year figures
            ' for customers, items, spend per customer and set rate.
            Dim cls週単位売上 As New clsWeekly
            cls週単位売上.Add(row)


            '客数前年比
            strItem_Write = strItem_Write & cls週単位売上.YearOnYearKyaku.ToString & ","

            '点数
            strItem_Write = strItem_Write & row("URI_KOSU").ToString & ","

            ' 点数前年比
            strItem_Write = strItem_Write & cls週単位売上.YearOnYearKosu.ToString & ","

            '客単価
            If CDec(row("URI")) = 0 Or decKyaku = 0 Then
                ' With no sales or no customers the field is written as 0 with two decimals.
                ' Otherwise it is sales divided by customers truncated to a whole number, so 10000
                ' over 3 gives 3333.
                strItem_Write = strItem_Write & Format(0, "####0.00") & ","
            Else
                strItem_Write = strItem_Write & Fix(CDec(row("URI")) / decKyaku).ToString & ","
            End If

            ' 客単価前年比
            strItem_Write = strItem_Write & cls週単位売上.YearOnYearKyakuKin.ToString & ","

            'ｾｯﾄ率
            If CDec(row("URI_KOSU")) = 0 Or decKyaku = 0 Then
                strItem_Write = strItem_Write & Format(0, "###0.00") & ","
            Else
                Dim decDailySet As Decimal = 0
                Dim decDailySet_Fix As Decimal = 0
                ' Set rate is items per customer truncated to two decimals: 7 items for 3
                ' customers gives 233.33, Fix gives 233, and dividing by 100 gives 2.33.
                decDailySet = CDec(row("URI_KOSU")) / decKyaku * 100
                decDailySet_Fix = Fix(decDailySet)
                decDailySet = decDailySet_Fix / 100
                strItem_Write = strItem_Write & Format(decDailySet, "###0.00") & ","
            End If

            'ｾｯﾄ率前年比
            strItem_Write = strItem_Write & cls週単位売上.YearOnYearSetRate.ToString

            ' A failed write ends the loop and returns False, and the remaining rows are not
            ' written.
            If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, strItem_Write) = False Then
                If gobjCommDB.FncGET_MSG(20, 20) Then
                    MsgBox(gobjCommDB.mstrMsg_1)
                End If

                Return False
            End If

        Next

    End Function
    ''' <summary>
    ''' After a Yes to the confirmation, writes one budget record per day from gintStart日付 to
    ''' gintEnd日付, reading grid row intLoop for each day. The grid must therefore hold one row per
    ''' day, in date order, from the start day. Returns False on No or at the first failed write,
    ''' and True when every day is written.
    ''' </summary>
    Private Function fnc予算更新処理() As Boolean
        Dim sql_Renew As String = ""                            ' 
        Dim objYosan As New clsYOSAN.mclsYOSAN
        Dim blnResult As Boolean
        Dim strMSGTX1 As String
        Dim intLoop As Integer = 0
        Dim daNowDate As Date
        Dim intYMD As Integer

        blnResult = True
        strMSGTX1 = ""

        ' Only the text of message 11 is used, as the Yes/No question; the lookup's result is not
        ' checked.
        gobjCommDB.FncGET_MSG(11, 0)
        strMSGTX1 = gobjCommDB.mstrMsg_1
        Dim answer As DialogResult = MessageBox.Show(strMSGTX1, "確認", MessageBoxButtons.YesNo)

        If answer = System.Windows.Forms.DialogResult.No Then
            Return False
        End If

        If gobjCommDB.FncGET_MSG(115, 38) Then
            CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
        End If

        CntFP.cntsubFP_Disp(5)                          ' メッセージ表示

        ' The connection and the shared DB object are given to the budget object before any record
        ' is built.
        objYosan.mcnnMate = gobjCommDB.mcnnMate
        objYosan.mobjcommDB = gobjCommDB
        objYosan.mudtYOSAN = gobjYosan.mudtYOSAN
        ' intYMD is the yyyymmdd integer that ends the loop, and daNowDate is the same day as a
        ' Date, used to step forward one day at a time.
        intYMD = gintStart日付
        daNowDate = Format(gintStart日付, "0000/00/00")

        Do Until intYMD > gintEnd日付
            ' ReDim without Preserve gives each day a new one-element array, so no values carry
            ' over from the previous day.
            ReDim objYosan.mudtYOSAN(0)
            ' Mate2他　共通キー項目を設定する。
            objYosan.mintKAISYA = gintIni会社
            objYosan.mintTENPO = CInt(gFrmプリント範囲.txt店舗From.Text)
            ' CInt raises an error unless the store text is numeric. KUBN is 4 for every record.
            objYosan.mintKUBN = 4
            ' Mate2他、レコード単位のデータを設定する。
            objYosan.mudtYOSAN(0).mlngCD = 0
            objYosan.mintYMD = intYMD
            objYosan.mintKISETU = 0
            ' The four editable grid columns go into mdecURIAGE, mdecSIIRE, mdecARARI and
            ' mdecZAIKO in that order, and every other amount is set to zero.
            objYosan.mudtYOSAN(0).mdecURIAGE = mrs店日別売上表(intLoop, "日割＿予算").Value
            objYosan.mudtYOSAN(0).mdecSIIRE = mrs店日別売上表(intLoop, "顧客ｶｰﾄﾞ獲得件数＿目標").Value
            objYosan.mudtYOSAN(0).mdecARARI = mrs店日別売上表(intLoop, "顧客ｶｰﾄﾞ獲得件数＿実績").Value
            objYosan.mudtYOSAN(0).mdecZAIKO = mrs店日別売上表(intLoop, "ありがとう獲得件数＿実績").Value
            objYosan.mudtYOSAN(0).mdecARITU = 0
            objYosan.mudtYOSAN(0).mdecURIAGE1 = 0
            objYosan.mudtYOSAN(0).mdecSIIRE1 = 0
            objYosan.mudtYOSAN(0).mdecARARI1 = 0
            objYosan.mudtYOSAN(0).mdecZAIKO1 = 0
            objYosan.mudtYOSAN(0).mdecARITU1 = 0
            ' 検索用、レコード単位のデータを設定する。
            objYosan.mudtYOSAN(0).mintTNMTNO = gintIni端末
            objYosan.mudtYOSAN(0).mstrPGMID = gstrPGMID
            objYosan.mlngTANTO = glngIni担当者
            ' The year-month text loses its slashes and is converted to a number on assignment.
            objYosan.mintYYYYMM = Replace(gFrmプリント範囲.txt年月From.Text, "/", "")

            ' The check runs before each transaction call, but its result is not used. Only
            ' fnc予算Mate2CreateTransa's return decides whether the loop continues.
            objYosan.fnc予算Mate2_Check_Sub()
            blnResult = objYosan.fnc予算Mate2CreateTransa(2, sql_Renew)

            daNowDate = DateAdd("d", 1, daNowDate)
            ' Removing the slashes from CStr of the date gives yyyymmdd only when the short date
            ' format is year/month/day with two-digit month and day. The loop's end test compares
            ' this integer with gintEnd日付.
            intYMD = Replace(CStr(daNowDate), "/", "")

            ' Grid row and day advance together, one row per day.
            intLoop += 1    ' 行データ加算

            If blnResult = False Then
                objYosan = Nothing
                Return False
            End If
        Loop

        objYosan = Nothing
        Return True

    End Function
    ''' <summary>
    ''' Recalculates after an edit, in this order: the current row's daily rate and difference; the
    ''' four editable totals and the total rate and difference on the final row; every row's
    ''' month-to-date budget, rate and difference; then each weekly subtotal.
    ''' </summary>
    Private Sub sub再計算()
        Dim intRow As Integer = 0
        intRow = Me.mrs店日別売上表.CurrentRow.Index
        Dim I As Integer = 0
        Dim J As Integer = 0

        If (CDec(mrs店日別売上表(intRow, "日割＿実績").Value) = 0 Or CDec(mrs店日別売上表(intRow, "日割＿予算").Value) = 0) Then
            mrs店日別売上表(intRow, "日割＿達成率").Value = 0
        Else
            mrs店日別売上表(intRow, "日割＿達成率").Value = Fix(CDec(mrs店日別売上表(intRow, "日割＿実績").Value) / CDec(mrs店日別売上表(intRow, "日割＿予算").Value) * 100)
        End If
        mrs店日別売上表(intRow, "日割＿差異").Value = CDec(mrs店日別売上表(intRow, "日割＿実績").Value) - CDec(mrs店日別売上表(intRow, "日割＿予算").Value)

        ' 再計算:日割予算　累計
        Dim dr As DataRow

        I = 0
        ' Each total is reset to zero and then summed over every row's plain cell. The 週＿ and 合計＿
        ' cells have their own names, so subtotals are not added in twice.
        mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿日割＿予算").Value = 0
        For I = 0 To gdtbMain.Rows.Count - 1
            mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿日割＿予算").Value = CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿日割＿予算").Value) + CDec(mrs店日別売上表(I, "日割＿予算").Value)
        Next

        I = 0
        mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿顧客ｶｰﾄﾞ獲得件数＿目標").Value = 0
        For I = 0 To gdtbMain.Rows.Count - 1
            mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿顧客ｶｰﾄﾞ獲得件数＿目標").Value = CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿顧客ｶｰﾄﾞ獲得件数＿目標").Value) + CDec(mrs店日別売上表(I, "顧客ｶｰﾄﾞ獲得件数＿目標").Value)
        Next

        I = 0
        mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿顧客ｶｰﾄﾞ獲得件数＿実績").Value = 0
        For I = 0 To gdtbMain.Rows.Count - 1
            mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿顧客ｶｰﾄﾞ獲得件数＿実績").Value = CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿顧客ｶｰﾄﾞ獲得件数＿実績").Value) + CDec(mrs店日別売上表(I, "顧客ｶｰﾄﾞ獲得件数＿実績").Value)
        Next

        I = 0
        mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿ありがとう獲得件数＿実績").Value = 0
        For I = 0 To gdtbMain.Rows.Count - 1
            mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿ありがとう獲得件数＿実績").Value = CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿ありがとう獲得件数＿実績").Value) + CDec(mrs店日別売上表(I, "ありがとう獲得件数＿実績").Value)
        Next


        ' The total rate uses 合計＿日割＿実績 as it was filled at load time; this routine does not change
        ' it.
        If CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿日割＿実績").Value) = 0 Or CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿日割＿予算").Value) = 0 Then
            mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿日割＿達成率").Value = 0
        Else
            mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿日割＿達成率").Value = Fix(CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿日割＿実績").Value) / CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿日割＿予算").Value) * 100)
        End If
        mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿日割＿差異").Value = CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿日割＿実績").Value) - CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿日割＿予算").Value)

        ' 再計算:月間累計予算累計 再計算:月間累計実績累計
        I = 0
        J = 0
        Dim dec累計予算 As Decimal = 0

        ' Each row's month-to-date budget is the sum of daily budgets up to and including that
        ' row, so budgets 100, 200 and 300 give 100, 300 and 600. The inner loop restarts from row
        ' 0 for every row.
        For I = 0 To gdtbMain.Rows.Count - 1
            dec累計予算 = 0
            For J = 0 To I
                dec累計予算 = dec累計予算 + CDec(mrs店日別売上表(J, "日割＿予算").Value)
            Next
            mrs店日別売上表(I, "月間＿累計予算").Value = dec累計予算
            ' Month-to-date sales stay as loaded; only the budget side and the values that depend
            ' on it change.
            If CDec(mrs店日別売上表(I, "月間＿累計実績").Value) = 0 Or CDec(mrs店日別売上表(I, "月間＿累計予算").Value) = 0 Then
                mrs店日別売上表(I, "月間＿達成率").Value = 0
            Else
                mrs店日別売上表(I, "月間＿達成率").Value = Fix(CDec(mrs店日別売上表(I, "月間＿累計実績").Value) / CDec(mrs店日別売上表(I, "月間＿累計予算").Value) * 100)
            End If
            mrs店日別売上表(I, "月間＿差異").Value = CDec(mrs店日別売上表(I, "月間＿累計実績").Value) - CDec(mrs店日別売上表(I, "月間＿累計予算").Value)
            ' On the final row, the grand total's month-to-date budget equals that row's running
            ' sum, just as the fill copied it from the final row.
            If I = gdtbMain.Rows.Count - 1 Then
                mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿月間＿累計予算").Value = dec累計予算
                If CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿月間＿累計実績").Value) = 0 Or CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿月間＿累計予算").Value) = 0 Then
                    mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿月間＿達成率").Value = 0
                Else
                    mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿月間＿達成率").Value = Fix(CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿月間＿累計実績").Value) / CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿月間＿累計予算").Value) * 100)
                End If
                mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿月間＿差異").Value = CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿月間＿累計実績").Value) - CDec(mrs店日別売上表(gdtbMain.Rows.Count - 1, "合計＿月間＿累計予算").Value)
            End If
        Next

        ' 再計算:週計　Each week's subtotal is summed again as the fill sums it, with the budgets and
        ' counts as they now stand in the grid in place of the loaded ones.
        Dim cls週単位売上 As New clsWeekly
        For I = 0 To gdtbMain.Rows.Count - 1
            ' Add counts the loaded values, and the lines below shift them to the grid's figures.
            ' A loaded budget of 100 edited to 120 adds 20 to uriYos, so the week sees 120.
            dr = gdtbMain.Rows(I)
            cls週単位売上.Add(dr)
            cls週単位売上.uriYos += CDec(mrs店日別売上表(I, "日割＿予算").Value) - CDec(dr("URI_YOS"))
            ' totalUriYos is replaced rather than added to, so at the week's last row it holds
            ' that row's recalculated month-to-date budget.
            cls週単位売上.totalUriYos = CDec(mrs店日別売上表(I, "月間＿累計予算").Value)
            cls週単位売上.kyakuYos += CDec(mrs店日別売上表(I, "顧客ｶｰﾄﾞ獲得件数＿目標").Value) - CDec(dr("KYAKU_CARD_YOS"))
            cls週単位売上.kyakuCnt += CDec(mrs店日別売上表(I, "顧客ｶｰﾄﾞ獲得件数＿実績").Value) - CDec(dr("KYAKU_CARD_CNT"))
            cls週単位売上.arigatouCnt += CDec(mrs店日別売上表(I, "ありがとう獲得件数＿実績").Value) - CDec(dr("ARIGATOU_CNT"))
            ' Week-end rows are found by the 週＿合計 cell that the fill made visible, and the final
            ' row is always one of them.
            If mrs店日別売上表(I, "週＿合計").Visible Then
                subﾃﾞｰﾀ設定(I, cls週単位売上, "週＿")
                cls週単位売上.Clear()
            End If
        Next


    End Sub
    ''' <summary>
    ''' Fills gobjCommDB's CSV-named fields for a PDF in gstrIniPDF_PATH and calls
    ''' pfcCSV_Write_Main. It shows a message for the resulting status and returns that status to
    ''' the F7 handler, which prints only on 0.
    ''' </summary>
    Private Function fncPDFFile_Out() As Integer
        gobjCommDB.mstrCSV_Write_Title = (
            Replace(Replace(gHeaderTitle, " ", ""), "　", "")) & "ＰＤＦ書出し"

        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH

        gobjCommDB.mstrCSV_Write_Name = (
            Replace(Replace(gHeaderTitle, " ", ""), "　", "") & "_" & gstrPGMID & ".PDF")
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"
        gobjCommDB.pfcCSV_Write_Main()

        Dim intStatus As Integer
        intStatus = gobjCommDB.mintCSV_Write_Status          ' 書き込み終了時の情報保管

        '---------------------------------------------------
        ' 終了時のステータスで処理区分
        '---------------------------------------------------
        Select Case intStatus
            Case 0
                If gobjCommDB.FncGET_MSG(29, 29) Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If

                CntFP.cntsubFP_Disp(5)                 ' メッセージ表示

            Case 1

                If gobjCommDB.FncGET_MSG(21, 21) Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If

                CntFP.cntsubFP_Disp(5)                  ' メッセージ表示
            Case 2
                If gobjCommDB.FncGET_MSG(23, 23) Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If

                CntFP.cntsubFP_Disp(5)                      ' メッセージ表示
            Case Else
                If gobjCommDB.FncGET_MSG(20, 20) Then
                    CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If

                CntFP.cntsubFP_Disp(5)                  ' メッセージ表示
        End Select
        Return intStatus
    End Function
    ''' <summary>
    ''' Fills the plain cells of row intI from mRow_Main and the two customer tables. These cover
    ''' the daily and month-to-date budget, sales, rate and difference; previous-year sales and
    ''' ratio; customers, items, spend per customer and set rate; the three editable counts; and
    ''' four year-on-year ratios. Each ratio is zero when either side is zero.
    ''' </summary>
    Private Sub subﾃﾞｰﾀ設定＿Normal(ByVal intI As Integer)
        ' For a yyyymmdd value, characters five to eight of DATE give the month/day that is shown.
        mrs店日別売上表(intI, "日付").Value = Mid(mRow_Main("DATE"), 5, 2) & "/" & Mid(mRow_Main("DATE"), 7, 2)
        mrs店日別売上表(intI, "曜日").Value = mRow_Main("YOUBI")
        mrs店日別売上表(intI, "日割＿予算").Value = mRow_Main("URI_YOS")
        mrs店日別売上表(intI, "日割＿実績").Value = mRow_Main("URI")
        If CDec(mRow_Main("URI")) = 0 Or CDec(mRow_Main("URI_YOS")) = 0 Then
            mrs店日別売上表(intI, "日割＿達成率").Value = 0
        Else
            mrs店日別売上表(intI, "日割＿達成率").Value = Fix(CDec(mRow_Main("URI")) / CDec(mRow_Main("URI_YOS")) * 100)
        End If
        mrs店日別売上表(intI, "日割＿差異").Value = CDec(mRow_Main("URI")) - CDec(mRow_Main("URI_YOS"))

        mrs店日別売上表(intI, "月間＿累計予算").Value = mRow_Main("M_TOTAL_URI_YOS")
        mrs店日別売上表(intI, "月間＿累計実績").Value = mRow_Main("M_TOTAL_URI")
        If CDec(mRow_Main("M_TOTAL_URI")) = 0 Or CDec(mRow_Main("M_TOTAL_URI_YOS")) = 0 Then
            mrs店日別売上表(intI, "月間＿達成率").Value = 0
        Else
            mrs店日別売上表(intI, "月間＿達成率").Value = Fix(CDec(mRow_Main("M_TOTAL_URI")) / CDec(mRow_Main("M_TOTAL_URI_YOS")) * 100)
        End If
        mrs店日別売上表(intI, "月間＿差異").Value = CDec(mRow_Main("M_TOTAL_URI")) - CDec(mRow_Main("M_TOTAL_URI_YOS"))

        mrs店日別売上表(intI, "昨年＿実績").Value = mRow_Main("Z_URI")
        mrs店日別売上表(intI, "昨年＿累計").Value = mRow_Main("Z_TOTAL_URI")
        If CDec(mRow_Main("URI")) = 0 Or CDec(mRow_Main("Z_URI")) = 0 Then
            mrs店日別売上表(intI, "昨年＿昨対").Value = 0
        Else
            mrs店日別売上表(intI, "昨年＿昨対").Value = Fix(CDec(mRow_Main("URI")) / CDec(mRow_Main("Z_URI")) * 100)
        End If

        Dim decKyaku As Decimal
        Dim arKeys(0) As Object
        Dim dRow As DataRow
        decKyaku = 0

        ' Today's customer count comes from gdtbKyaku by DATE, and last year's from gdtbZ_Kyaku by
        ' ZDATE. A missing row counts as zero.
        arKeys(0) = mRow_Main("DATE")

        dRow = gdtbKyaku.Rows.Find(arKeys)
        If dRow Is Nothing Then
            decKyaku = 0
        Else
            decKyaku = CDec(dRow("KYAKU"))
        End If
        mrs店日別売上表(intI, "客数").Value = decKyaku
        mrs店日別売上表(intI, "点数").Value = mRow_Main("URI_KOSU")

        ' 客単価、ｾｯﾄ率

        Dim decDailyKyakuKin_10 As Decimal
        Dim decDailySet_10 As Decimal
        Dim decDailySet_100 As Decimal = 0
        Dim decDailySet_100_Fix As Decimal = 0

        decDailyKyakuKin_10 = 0
        decDailySet_10 = 0

        If CDec(mRow_Main("URI")) = 0 Or decKyaku = 0 Then
            mrs店日別売上表(intI, "客単価").Value = 0
        Else
            ' Spend per customer is kept in whole units by Fix and stored in decDailyKyakuKin_10
            ' for the year-on-year ratio below. It stays 0 when it is not computed.
            decDailyKyakuKin_10 = Fix(CDec(mRow_Main("URI")) / decKyaku)
            mrs店日別売上表(intI, "客単価").Value = decDailyKyakuKin_10
        End If

        ' ｾｯﾄ率
        If CDec(mRow_Main("URI_KOSU")) = 0 Or decKyaku = 0 Then
            mrs店日別売上表(intI, "ｾｯﾄ率").Value = 0
        Else
            ' Set rate is truncated to two decimals through a whole-number step: 7 items for 3
            ' customers gives 233.33, CInt(Fix) gives 233, and the result is 2.33. The truncated
            ' value is then kept in decDailySet_100 for the year-on-year ratio.
            decDailySet_10 = CDec(mRow_Main("URI_KOSU")) / decKyaku * 100
            decDailySet_100 = decDailySet_10
            decDailySet_100_Fix = CInt(Fix(decDailySet_100))
            decDailySet_10 = decDailySet_100_Fix / 100
            mrs店日別売上表(intI, "ｾｯﾄ率").Value = decDailySet_10

            decDailySet_100 = decDailySet_10
        End If

        mrs店日別売上表(intI, "顧客ｶｰﾄﾞ獲得件数＿目標").Value = mRow_Main("KYAKU_CARD_YOS")
        mrs店日別売上表(intI, "顧客ｶｰﾄﾞ獲得件数＿実績").Value = mRow_Main("KYAKU_CARD_CNT")
        mrs店日別売上表(intI, "ありがとう獲得件数＿実績").Value = mRow_Main("ARIGATOU_CNT")


        Dim dPreYearKyaku As Decimal = 0

        arKeys(0) = mRow_Main("ZDATE")
        dRow = gdtbZ_Kyaku.Rows.Find(arKeys)
        If dRow Is Nothing Then
            dPreYearKyaku = 0
        Else
            dPreYearKyaku = CDec(dRow("KYAKU"))
            ' Only previous-year rows that are found add to the customer total used by the grand
            ' total.
            mdecTotal_Z_Kyaku = mdecTotal_Z_Kyaku + dPreYearKyaku       ' 計算用（客数）

        End If

        '客数
        If decKyaku = 0 Or dPreYearKyaku = 0 Then
            mrs店日別売上表(intI, "前年比客数").Value = 0
        Else
            mrs店日別売上表(intI, "前年比客数").Value = Fix(decKyaku / dPreYearKyaku * 100)
        End If

        ' 点数
        If CDec(mRow_Main("URI_KOSU")) = 0 Or CDec(mRow_Main("Z_URI_KOSU")) = 0 Then
            mrs店日別売上表(intI, "前年比点数").Value = 0
        Else
            mrs店日別売上表(intI, "前年比点数").Value = Fix(CDec(mRow_Main("URI_KOSU")) / CDec(mRow_Main("Z_URI_KOSU")) * 100)
        End If
        ' 客単価前年比

        ' 昨年客単価

        Dim decPreYearKyakuKin As Decimal = 0
        ' Last year's spend per customer stays 0 when either input is zero, which makes the ratio
        ' 0. Example: 3333 against 9000 over 3 customers, which is 3000, gives Fix(111.1) = 111.
        If CDec(mRow_Main("Z_URI")) = 0 Or dPreYearKyaku = 0 Then
        Else
            decPreYearKyakuKin = Fix(CDec(mRow_Main("Z_URI")) / dPreYearKyaku)
        End If

        If decDailyKyakuKin_10 = 0 Or decPreYearKyakuKin = 0 Then
            mrs店日別売上表(intI, "前年比客単価").Value = 0
        Else
            mrs店日別売上表(intI, "前年比客単価").Value = Fix(decDailyKyakuKin_10 / decPreYearKyakuKin * 100)
        End If
        ' ｾｯﾄ率前年比

        ' 昨年ｾｯﾄ率
        Dim decPreYearSet As Decimal = 0

        If CDec(mRow_Main("Z_URI_KOSU")) = 0 Or dPreYearKyaku = 0 Then
        Else
            Dim decDailySet_Zen As Decimal = 0
            Dim decDailySet_Fix_Zen As Decimal = 0

            ' Last year's set rate is truncated the same way as this year's, so the two are
            ' compared at two decimals.
            decDailySet_Zen = CDec(mRow_Main("Z_URI_KOSU")) / dPreYearKyaku * 100
            decDailySet_Fix_Zen = CInt(Fix(decDailySet_Zen))
            decPreYearSet = decDailySet_Fix_Zen / 100
        End If

        If decDailySet_10 = 0 Or decPreYearSet = 0 Then
            mrs店日別売上表(intI, "前年比ｾｯﾄ率").Value = 0
        Else
            ' Multiplying both rates by 100 before dividing leaves the ratio unchanged: 2.33
            ' against 2.00 gives 233 over 200, times 100 is 116.5, and Fix gives 116.
            mrs店日別売上表(intI, "前年比ｾｯﾄ率").Value = Fix((decDailySet_100 * 100) / (decPreYearSet * 100) * 100)
        End If


    End Sub
    ''' <summary>
    ''' Copies every figure of a clsWeekly into the cells whose names carry the given prefix; the
    ''' fill and recalculation pass 週＿. The weekly object computes the values, and this routine only
    ''' places them.
    ''' </summary>
    Private Sub subﾃﾞｰﾀ設定(ByVal intI As Integer, ByVal weekly As clsWeekly, Optional ByVal key As String = "")
        mrs店日別売上表(intI, key & "日割＿予算").Value = weekly.DailyUriYos
        mrs店日別売上表(intI, key & "日割＿実績").Value = weekly.DailyUri
        mrs店日別売上表(intI, key & "日割＿達成率").Value = weekly.DailyComplete
        mrs店日別売上表(intI, key & "日割＿差異").Value = weekly.DailyDifference


        mrs店日別売上表(intI, key & "月間＿累計予算").Value = weekly.MonthlyUriYos
        mrs店日別売上表(intI, key & "月間＿累計実績").Value = weekly.MonthlyUri
        mrs店日別売上表(intI, key & "月間＿達成率").Value = weekly.MonthlyComplete
        mrs店日別売上表(intI, key & "月間＿差異").Value = weekly.MonthlyDifference


        mrs店日別売上表(intI, key & "昨年＿実績").Value = weekly.PreYearUri
        mrs店日別売上表(intI, key & "昨年＿累計").Value = weekly.PreYearTotalUri
        mrs店日別売上表(intI, key & "昨年＿昨対").Value = weekly.YearOnYearUri


        mrs店日別売上表(intI, key & "客数").Value = weekly.DailyKyaku
        mrs店日別売上表(intI, key & "点数").Value = weekly.DailyKosu
        mrs店日別売上表(intI, key & "客単価").Value = weekly.DailyKyakuKin
        mrs店日別売上表(intI, key & "ｾｯﾄ率").Value = weekly.DailySetRate


        mrs店日別売上表(intI, key & "顧客ｶｰﾄﾞ獲得件数＿目標").Value = weekly.DailyKyakuYos
        mrs店日別売上表(intI, key & "顧客ｶｰﾄﾞ獲得件数＿実績").Value = weekly.DailyKyakuCnt
        mrs店日別売上表(intI, key & "ありがとう獲得件数＿実績").Value = weekly.DailyArigatouCnt


        mrs店日別売上表(intI, key & "前年比客数").Value = weekly.YearOnYearKyaku
        mrs店日別売上表(intI, key & "前年比点数").Value = weekly.YearOnYearKosu


        mrs店日別売上表(intI, key & "前年比客単価").Value = weekly.YearOnYearKyakuKin
        mrs店日別売上表(intI, key & "前年比ｾｯﾄ率").Value = weekly.YearOnYearSetRate
    End Sub
    ''' <summary>
    ''' Writes the grand-total cells on row intI from the module totals. Rates and differences
    ''' follow the same zero rule and truncation as the daily rows.
    ''' </summary>
    Private Sub subﾃﾞｰﾀ設定＿Total(ByVal intI As Integer)
        mrs店日別売上表(intI, "合計＿日割＿予算").Value = mdecTotal_Uri_Yos
        mrs店日別売上表(intI, "合計＿日割＿実績").Value = mdecTotal_Uri
        If mdecTotal_Uri = 0 Or mdecTotal_Uri_Yos = 0 Then
            mrs店日別売上表(intI, "合計＿日割＿達成率").Value = 0
        Else
            mrs店日別売上表(intI, "合計＿日割＿達成率").Value = Fix(mdecTotal_Uri / mdecTotal_Uri_Yos * 100)
        End If
        mrs店日別売上表(intI, "合計＿日割＿差異").Value = mdecTotal_Uri - mdecTotal_Uri_Yos

        mrs店日別売上表(intI, "合計＿月間＿累計予算").Value = mdecTotal_M_Total_Uri_Yos
        mrs店日別売上表(intI, "合計＿月間＿累計実績").Value = mdecTotal_M_Total_Uri
        If mdecTotal_M_Total_Uri = 0 Or mdecTotal_M_Total_Uri_Yos = 0 Then
            mrs店日別売上表(intI, "合計＿月間＿達成率").Value = 0
        Else
            mrs店日別売上表(intI, "合計＿月間＿達成率").Value = Fix(mdecTotal_M_Total_Uri / mdecTotal_M_Total_Uri_Yos * 100)
        End If
        mrs店日別売上表(intI, "合計＿月間＿差異").Value = mdecTotal_M_Total_Uri - mdecTotal_M_Total_Uri_Yos

        mrs店日別売上表(intI, "合計＿昨年＿実績").Value = mdecTotal_Z_Uri
        mrs店日別売上表(intI, "合計＿昨年＿累計").Value = mdecTotal_Z_Total_Uri
        If mdecTotal_Uri = 0 Or mdecTotal_Z_Uri = 0 Then
            mrs店日別売上表(intI, "合計＿昨年＿昨対").Value = 0
        Else
            mrs店日別売上表(intI, "合計＿昨年＿昨対").Value = Fix(mdecTotal_Uri / mdecTotal_Z_Uri * 100)
        End If

        Dim decKyaku As Decimal
        Dim arKeys(0) As Object
        Dim dRow As DataRow
        decKyaku = 0

        ' The total customer count is read from the gdtbKyaku row keyed 99999999, not summed over
        ' the days. Without that row it is 0, and the total spend, set rate and customer ratio
        ' become 0 as well.
        arKeys(0) = 99999999

        dRow = gdtbKyaku.Rows.Find(arKeys)
        If dRow Is Nothing Then
            decKyaku = 0
        Else
            decKyaku = CDec(dRow("KYAKU"))
        End If
        mrs店日別売上表(intI, "合計＿客数").Value = decKyaku
        mrs店日別売上表(intI, "合計＿点数").Value = mdecTotal_Uri_Kosu

        '客単価

        Dim decDailyKyakuKin_10 As Decimal
        Dim decDailySet_10 As Decimal
        Dim decDailySet_100 As Decimal = 0
        Dim decDailySet_100_Fix As Decimal = 0

        decDailyKyakuKin_10 = 0
        decDailySet_10 = 0

        If mdecTotal_Uri = 0 Or decKyaku = 0 Then
            mrs店日別売上表(intI, "合計＿客単価").Value = 0
        Else
            decDailyKyakuKin_10 = Fix(mdecTotal_Uri / decKyaku)
            mrs店日別売上表(intI, "合計＿客単価").Value = decDailyKyakuKin_10
        End If
        ' ｾｯﾄ率
        If mdecTotal_Uri_Kosu = 0 Or decKyaku = 0 Then
            mrs店日別売上表(intI, "合計＿ｾｯﾄ率").Value = 0
        Else
            ' For example, 700 items over 300 customers gives 233.33, which is truncated to 2.33
            ' before the ratio below uses it.
            decDailySet_100 = mdecTotal_Uri_Kosu / decKyaku * 100
            decDailySet_100_Fix = CInt(Fix(decDailySet_100))
            decDailySet_10 = decDailySet_100_Fix / 100
            mrs店日別売上表(intI, "合計＿ｾｯﾄ率").Value = decDailySet_10

            decDailySet_100 = decDailySet_10
        End If

        ' 顧客ｶｰﾄﾞ獲得件数＿目標
        mrs店日別売上表(intI, "合計＿顧客ｶｰﾄﾞ獲得件数＿目標").Value = mdecTotal_Kyaku_Yos
        mrs店日別売上表(intI, "合計＿顧客ｶｰﾄﾞ獲得件数＿実績").Value = mdecTotal_Kyaku_Cnt
        mrs店日別売上表(intI, "合計＿ありがとう獲得件数＿実績").Value = mdecTotal_Arigatou_Cnt

        '客数前年比
        If decKyaku = 0 Or mdecTotal_Z_Kyaku = 0 Then
            mrs店日別売上表(intI, "合計＿前年比客数").Value = 0
        Else
            mrs店日別売上表(intI, "合計＿前年比客数").Value = Fix(decKyaku / mdecTotal_Z_Kyaku * 100)
        End If
        ' 点数 
        If mdecTotal_Uri_Kosu = 0 Or mdecTotal_Z_Uri_Kosu = 0 Then
            mrs店日別売上表(intI, "合計＿前年比点数").Value = 0
        Else
            mrs店日別売上表(intI, "合計＿前年比点数").Value = Fix(mdecTotal_Uri_Kosu / mdecTotal_Z_Uri_Kosu * 100)
        End If
        ' 客単価前年比
        Dim decPreYearKyakuKin As Decimal = 0
        If mdecTotal_Z_Uri = 0 Or mdecTotal_Z_Kyaku = 0 Then
        Else
            ' Last year's spend per customer uses the summed previous-year sales and customers,
            ' truncated to whole units.
            decPreYearKyakuKin = Fix(mdecTotal_Z_Uri / mdecTotal_Z_Kyaku)
        End If
        If decDailyKyakuKin_10 = 0 Or decPreYearKyakuKin = 0 Then
            mrs店日別売上表(intI, "合計＿前年比客単価").Value = 0
        Else
            mrs店日別売上表(intI, "合計＿前年比客単価").Value = Fix(decDailyKyakuKin_10 / decPreYearKyakuKin * 100)
        End If

        ' セット率前年比                 
        Dim decPreYearSet As Decimal = 0
        If mdecTotal_Z_Uri_Kosu = 0 Or mdecTotal_Z_Kyaku = 0 Then
        Else
            Dim decDailySet_Zen As Decimal = 0
            Dim decDailySet_Fix_Zen As Decimal = 0

            decDailySet_Zen = mdecTotal_Z_Uri_Kosu / mdecTotal_Z_Kyaku * 100
            decDailySet_Fix_Zen = CInt(Fix(decDailySet_Zen))
            decPreYearSet = decDailySet_Fix_Zen / 100
        End If
        If decDailySet_10 = 0 Or decPreYearSet = 0 Then
            mrs店日別売上表(intI, "合計＿前年比ｾｯﾄ率").Value = 0
        Else
            ' The same two-decimal comparison as the daily rows, with decDailySet_100 holding this
            ' year's truncated set rate.
            mrs店日別売上表(intI, "合計＿前年比ｾｯﾄ率").Value = Fix((decDailySet_100 * 100) / (decPreYearSet * 100) * 100)
        End If
    End Sub
End Class
