Imports System.Linq
''' <summary>The sales screen: the month fill, editing, and its function keys.</summary>
Public Class SalesScreenTests
    <Fact>
    Public Sub Fill_ShowsDaysWeeklySubtotalsAndTheMonthTotal()
        subStart()
        Using frm As mFrmH5015SK_店日別売上表 = fnc売上表()
            Dim g = frm.mrs店日別売上表
            Assert.Equal("02/01", g(0, "日付").Value)
            ' 2/1 sold 100000 + 1 × 1000.
            Assert.Equal(101000D, CDec(g(0, "日割＿実績").Value))
            ' 101000 / 20001 × 100 is 504.97, shown as 504: the whole percent is cut, not rounded.
            Assert.Equal(504D, CDec(g(0, "昨年＿昨対").Value))
            ' Per-customer sales are 101000 / 100 = 1010. The set rate is 250 / 100 = 2.5, and
            ' against last year's 160 / 80 = 2.0 that is 125 percent.
            Assert.Equal(1010D, CDec(g(0, "客単価").Value))
            Assert.Equal(2.5D, CDec(g(0, "ｾｯﾄ率").Value))
            Assert.Equal(125D, CDec(g(0, "前年比ｾｯﾄ率").Value))
            ' The week starts on Monday, so Sunday 2/4 closes the first week.
            Assert.True(g(3, "週＿日割＿実績").Visible)
            ' 2/1 to 2/4 gives 101000 + 102000 + 103000 + 104000 = 410000. Only the week's closing
            ' day shows the subtotal, and the month total shows only on the month's last day.
            Assert.Equal(410000D, CDec(g(3, "週＿日割＿実績").Value))
            Assert.False(g(4, "週＿日割＿実績").Visible)
            Assert.False(g(3, "合計＿日割＿実績").Visible)
            ' The last day closes its partial week and carries the month total.
            Assert.Equal(510000D, CDec(g(28, "週＿日割＿実績").Value))
            Assert.Equal(3225000D, CDec(g(28, "合計＿日割＿実績").Value))
            Assert.Equal(2800D, CDec(g(28, "合計＿客数").Value))
            Assert.Equal(125D, CDec(g(28, "合計＿前年比ｾｯﾄ率").Value))
        End Using
    End Sub

    <Fact>
    Public Sub TypingABudget_RecalculatesTheDayTheMonthToDateAndTheTotal()
        subStart()
        Using frm As mFrmH5015SK_店日別売上表 = fnc売上表()
            Dim g = frm.mrs店日別売上表
            ' Each wait lets the grid's queued handling run before the row is checked.
            subPress(g, Keys.Down)                      ' from 2/1's budget, where the screen starts
            subWait(Function() g.CurrentRow.Index = 1)
            subType(g, "120000")
            ' Enter commits 120000 and moves down one day in the same column, cell index 2.
            subPress(g, Keys.Return)
            subWait(Function() g.CurrentRow.Index = 2)
            Assert.Equal(2, g.CurrentCellPosition.CellIndex)
            Assert.Equal(120000D, CDec(g(1, "日割＿予算").Value))
            ' 2/2 sold 102000: 102000 / 120000 is 85 percent, and 102000 − 120000 is −18000.
            Assert.Equal(85D, Fix(CDec(g(1, "日割＿達成率").Value)))
            Assert.Equal(-18000D, CDec(g(1, "日割＿差異").Value))
            ' The month-to-date budget is 0 before 2/2 and 120000 from 2/2 on, so the last day
            ' carries it too.
            Assert.Equal(0D, CDec(g(0, "月間＿累計予算").Value))
            Assert.Equal(120000D, CDec(g(1, "月間＿累計予算").Value))
            Assert.Equal(120000D, CDec(g(28, "月間＿累計予算").Value))
            Assert.Equal(CDec(g(28, "月間＿累計実績").Value) - 120000D, CDec(g(28, "月間＿差異").Value))
            Assert.Equal(120000D, CDec(g(28, "合計＿日割＿予算").Value))
            Assert.Equal(120000D, CDec(g(28, "合計＿月間＿累計予算").Value))
            ' The subtotal of the week typed into, and every later week's month-to-date budget.
            Assert.Equal(120000D, CDec(g(3, "週＿日割＿予算").Value))
            ' Week 1 sold 410000 against a budget of 120000, a difference of 290000. 2/11 closes
            ' week 2, which has no budget of its own but carries the month-to-date 120000.
            Assert.Equal(290000D, CDec(g(3, "週＿日割＿差異").Value))
            Assert.Equal(120000D, CDec(g(10, "週＿月間＿累計予算").Value))
            Assert.Equal(0D, CDec(g(10, "週＿日割＿予算").Value))
        End Using
    End Sub

    <Fact>
    Public Sub F12_SavesEveryDaysBudgetWhenAnsweredYes_NothingWhenNo()
        subStart()
        Using frm As mFrmH5015SK_店日別売上表 = fnc売上表()
            ' The values are set straight into cells without keys, and F12 must still save them.
            frm.mrs店日別売上表(0, "日割＿予算").Value = 90000D
            frm.mrs店日別売上表(28, "ありがとう獲得件数＿実績").Value = 7D
            ' The save question is a modal message box, so its answer is queued on a timer before
            ' the press.
            subAnswer(DialogResult.No)
            subPress(frm, Keys.F12)
            ' No gives message 115 followed by 21, and no budget rows are written.
            Assert.Equal(fncMsg(115) & fncMsg(21), frm.CntFP.mcntFPstrMsg)
            Assert.Equal(0L, fncSQL("SELECT count(*) FROM yosan WHERE tenpo = 901"))
            subAnswer(DialogResult.Yes)
            subPress(frm, Keys.F12)
            Assert.Equal(fncMsg(115) & fncMsg(81), frm.CntFP.mcntFPstrMsg)
            ' Yes gives message 115 followed by 81, and one budget row per day, 29.
            Assert.Equal(29L, fncSQL("SELECT count(*) FROM yosan WHERE tenpo = 901"))
        End Using
        ' Reloading the month from the database shows that the saved budget and count came back.
        sub月間データ取得(C_TENPO, #2/1/2024#)
        Assert.Equal(90000D, CDec(gdtbMain.Rows(0)("URI_YOS")))
        Assert.Equal(90000D, CDec(gdtbMain.Rows(28)("M_TOTAL_URI_YOS")))
        Assert.Equal(7D, CDec(gdtbMain.Rows(28)("ARIGATOU_CNT")))
    End Sub

    <Fact>
    Public Sub F8_WritesTheCsv_ACancelledDialogOrAnotherExtensionWritesNothing()
        subStart()
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString & ".csv")
        Using frm As mFrmH5015SK_店日別売上表 = fnc売上表()
            ' The message on the panel when the budget question comes after the CSV job.
            Dim fncMsgBeforeQuestion = Function(strSaveAs As String) As String
                                           Dim strMsg As String = Nothing
                                           subSaveAs(strSaveAs)
                                           subWhenOpen("MessageBoxForm", Sub(f)
                                                                             strMsg = frm.CntFP.mcntFPstrMsg
                                                                             f.DialogResult = DialogResult.No
                                                                         End Sub)
                                           subPress(frm, Keys.F8)
                                           Return strMsg
                                       End Function
            ' A cancelled dialog gives message 21. A .txt name gives 22 and writes no file. The
            ' .csv name gives 27.
            Assert.Equal(fncMsg(21), fncMsgBeforeQuestion(Nothing))
            Assert.Equal(fncMsg(22), fncMsgBeforeQuestion(IO.Path.ChangeExtension(strFile, ".txt")))
            Assert.False(IO.File.Exists(IO.Path.ChangeExtension(strFile, ".txt")))
            Assert.Equal(fncMsg(27), fncMsgBeforeQuestion(strFile))
        End Using
        ' The CSV is read as Shift_JIS: a title line, a store and month line, a 21-column header,
        ' then one line per day.
        Dim strLines() As String = IO.File.ReadAllLines(strFile, Text.Encoding.GetEncoding("Shift_JIS"))
        Assert.Equal(3 + 29, strLines.Length)
        Assert.Equal("店日別売上表(H5015SK)", strLines(0))
        Assert.Equal("店舗:901,年月:2024/02", strLines(1))
        Assert.Equal(21, strLines(2).Split(","c).Length)
        ' 2/1's line holds the figures the grid shows: 101000 actual, last year's 20001, ratio
        ' 504, 1010 per customer, set rate 2.50 and 125 percent.
        Assert.Equal("20240201,木,0,101000,0,101000,0,101000,0,101000,20001,20001,504,100,125,250,156,1010,404,2.50,125", strLines(3))
        Assert.StartsWith("20240210,土,0,0,0,0,0,", strLines(12))
    End Sub

    <Fact>
    Public Sub F7_WritesThePdfOfTheScreen_F6_PrintsIt()
        subStart()
        Dim strPdf As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString & ".pdf")
        ' A print counts as done when a file in HOME/PDF was written after the test began.
        Dim strPrinted As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Dim datStart As Date = Now
        Dim fncPrinted As Func(Of Boolean) = Function() IO.Directory.Exists(strPrinted) AndAlso
            IO.Directory.GetFiles(strPrinted).Any(Function(f) IO.File.GetLastWriteTime(f) >= datStart)
        Using frm As mFrmH5015SK_店日別売上表 = fnc売上表()
            ' F7 asks for a PDF name and then the budget question, so both answers are queued
            ' before the press.
            subSaveAs(strPdf)
            subAnswer(DialogResult.No)
            subPress(frm, Keys.F7)
            ' F7 also leaves ScreenImage.bmp in the working directory, the same size as the form.
            Using img As Image = Image.FromFile("ScreenImage.bmp")
                Assert.Equal(frm.Size, img.Size)
            End Using
            Dim strText As String = Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(strPdf))
            Assert.StartsWith("%PDF", strText)
            ' The PDF must contain an image object.
            Assert.Contains("/Subtype/Image", strText)

            subAnswer(DialogResult.No)
            subPress(frm, Keys.F6)
        End Using
        ' The print may finish after the form has closed, so the check waits up to 30 seconds.
        subWait(fncPrinted, 30)
        Assert.True(fncPrinted())
    End Sub
End Class
