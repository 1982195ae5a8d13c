''' <summary>The start, the range screen's checks and the month load.</summary>
Public Class RangeTests
    <Fact>
    Public Sub MonthLoad_SameDate_GivesEveryDayWithSumsAndLastYear()
        ' Option 1 compares each day with the same date last year. The seed gives store 901 every
        ' day of 2024/02 except 2/10, with sales of 100000 + day × 1000 and 100 in its last
        ' column.
        subStart(1)
        Assert.Equal(29, gdtbMain.Rows.Count)
        Assert.Equal(20240201, gintStart日付)
        Assert.Equal(20240229, gintEnd日付)
        Assert.Equal("木", gdtbMain.Rows(0)("YOUBI"))
        ' 2/10 has no sales row: zeros, not DBNull; the month-to-date sum carries on.
        Assert.Equal(0D, CDec(gdtbMain.Rows(9)("URI")))
        Assert.Equal(0D, CDec(gdtbMain.Rows(9)("URI_KOSU")))
        Assert.Equal(CDec(gdtbMain.Rows(8)("M_TOTAL_URI")), CDec(gdtbMain.Rows(9)("M_TOTAL_URI")))
        ' 28 days have sales: 28 × 100000, plus (1 + … + 29 = 435, less the missing 10) × 1000,
        ' gives 3,225,000. The harness deleted all budgets, so the budget sum stays 0.
        Assert.Equal(28 * 100000D + (435 - 10) * 1000D, CDec(gdtbMain.Rows(28)("M_TOTAL_URI")))
        Assert.Equal(0D, CDec(gdtbMain.Rows(28)("M_TOTAL_URI_YOS")))
        ' Last year's same date; 2/29 compares with 2023/2/28.
        Assert.Equal(20230205, gdtbMain.Rows(4)("ZDATE"))
        ' Last year's rows were seeded as month × 10000 + day, so 2023/02/05 is 20005.
        Assert.Equal(20005D, CDec(gdtbMain.Rows(4)("Z_URI")))
        Assert.Equal(20230228, gdtbMain.Rows(28)("ZDATE"))
        Assert.Equal(20001D + 20002 + 20003 + 20004 + 20005, CDec(gdtbMain.Rows(4)("Z_TOTAL_URI")))
        ' Key 99999999 holds the month's total row: 28 days × 100 = 2800.
        Assert.Equal(2800D, CDec(gdtbKyaku.Rows.Find(99999999)("KYAKU")))
        Assert.Null(gdtbKyaku.Rows.Find(20240210))
        ' Last year's rows were seeded with 80 in the last column.
        Assert.Equal(80D, CDec(gdtbZ_Kyaku.Rows.Find(20230228)("KYAKU")))
    End Sub

    <Fact>
    Public Sub MonthLoad_SameWeekday_Compares364DaysBack()
        ' Option 2 goes back 364 days and keeps the weekday. 2024/02/01 gives 2023/02/02, and
        ' 2024/02/29 gives 2023/03/02, whose sales are 3 × 10000 + 2 = 30002.
        subStart(2)
        Assert.Equal(20230202, gdtbMain.Rows(0)("ZDATE"))
        Assert.Equal(20230302, gdtbMain.Rows(28)("ZDATE"))
        Assert.Equal(30002D, CDec(gdtbMain.Rows(28)("Z_URI")))
        Assert.NotNull(gdtbZ_Kyaku.Rows.Find(20230302))
    End Sub

    <Fact>
    Public Sub RangeScreen_F12_ChecksStoreAndMonthThenOpensTheSalesScreen()
        subStart()
        Dim frm As mFrmH5015SK_プリント範囲 = gFrmプリント範囲
        frm.Show()
        Dim intOpened As Integer = 0
        ' The sales screen that F12 opens is handled from a timer. It records the grid's row count
        ' and closes the screen with F1. The check right after the valid F12 relies on the press
        ' returning only after this has run.
        subWhenOpen("mFrmH5015SK_店日別売上表", Sub(f)
                                                 subPress(f, Keys.F3)             ' 中止 is off: nothing happens
                                                 If f.Visible Then intOpened = CType(f, mFrmH5015SK_店日別売上表).mrs店日別売上表.RowCount
                                                 subPress(f, Keys.F1)
                                             End Sub)
        frm.txt店舗From.Text = ""
        subPress(frm, Keys.F12)
        ' An empty store number stops F12 with message 201.
        Assert.Equal(fncMsg(201), frm.CntFP.mcntFPstrMsg)
        frm.txt店舗From.Text = "901"
        frm.txt年月From.Text = "2024/13"
        subPress(frm, Keys.F12)
        Assert.Equal(fncMsg(202), frm.CntFP.mcntFPstrMsg)
        ' Month 13 is refused with message 202, and intOpened still at 0 shows the sales screen
        ' never opened.
        Assert.Equal(0, intOpened)
        frm.txt年月From.Text = "2024/02"
        subPress(frm, Keys.F12)
        ' 29 is one grid row for each day of February 2024.
        Assert.Equal(29, intOpened)
        subPress(frm, Keys.F1)
        ' F1 on the range screen closes and disposes it.
        Assert.True(frm.IsDisposed)
    End Sub
End Class
