Imports MT2630
Imports MT2630.ModMT2630_Main

Public Class RunTests
    Public Sub New()
        ResetProgram()
        ' Slot 10 has one row in June 2026 and one in June 2025 at store 1, and slot 12 has a June
        ' 2026 row at store 2. The slot-11 rows fall one day outside each month and must be left
        ' out.
        Sales({20260610, 1, 10, 5, 12000, 3000}, {20250615, 1, 10, 4, 10000, 2500}, {20260620, 2, 12, 2, 4000, 1000},
              {20260701, 1, 11, 9, 9000, 900}, {20250531, 1, 11, 9, 9000, 900})
    End Sub

    ' F12 with 月次 on 2026/06/10 over the given stores and slot option; returns the four tables
    Private Function fncRun(ByVal strFrom As String, ByVal strTo As String, ByVal blnAll As Boolean) As String()()
        Dim strTables()() As String = Nothing
        Run({Sub()
                 gFrmプリント範囲.rbn2_3.Checked = True
                 ' Both slot options are set, so the result does not depend on the dialog's
                 ' default.
                 gFrmプリント範囲.rbn1_1.Checked = blnAll
                 gFrmプリント範囲.rbn1_2.Checked = Not blnAll
                 gFrmプリント範囲.txt日付From.Text = "2026/06/10"
                 gFrmプリント範囲.txt店舗From.Text = strFrom
                 gFrmプリント範囲.txt店舗To.Text = strTo
                 gFrmプリント範囲.CntFP.cntFkey_Down_Chk(12)
             End Sub,
             OnGraph(Sub()
                         ' The tables are read while the graph is open, still inside the F12 step.
                         strTables = {Rows(gdtb数量), Rows(gdtb金額), Rows(gdtb粗利額), Rows(gdtb粗利率)}
                         gFrmグラフ.CntFP.cntFkey_Down_Chk(1)
                     End Sub),
             Sub() gFrmプリント範囲.CntFP.cntFkey_Down_Chk(1)})
        Return strTables
    End Function

    <Fact>
    Public Sub F12_SalesSlots_FillsTheFourTablesWithPriorYear()
        Dim t = fncRun("0", "99999", False)
        ' Each entry is TZONE:DATA/Z_DATA/RITU. For slot 10, quantity is 5 against 4, which is
        ' (5-4)/4 = 25%. Slot 12 has no prior-year row, so its prior value and ratio are 0.
        Assert.Equal({"10:5/4/25", "12:2/0/0"}, t(0))
        ' Amounts are in thousands (12000 becomes 12), and (12-10)/10 gives 20.
        Assert.Equal({"10:12/10/20", "12:4/0/0"}, t(1))
        Assert.Equal({"10:3/2.5/20", "12:1/0/0"}, t(2))
        ' The gross margin rate is 25 in both years (3000/12000 and 2500/10000), so the ratio is
        ' 0.
        Assert.Equal({"10:25/25/0", "12:25/0/0"}, t(3))
        Assert.Equal({20260601, 20260630, 20250601, 20250630}, {gintDate_S, gintDate_E, gintZDate_S, gintZDate_E})
    End Sub

    <Fact>
    Public Sub F12_RangeDialogStillActiveWhenAggregationEnds_GraphOpens()
        'a window manager activates the aggregation form late: the range dialog, modal itself, is active until its end call has run
        AddHandler gFrm集計明細.Load, Sub()
                                         ' The range dialog stays the active window from the
                                         ' aggregation form's Load until the queued call clears
                                         ' it.
                                         subX_ActiveWindow(gFrmプリント範囲.Handle)
                                         gFrmプリント範囲.BeginInvoke(New MethodInvoker(Sub() subX_ActiveWindow(IntPtr.Zero)))
                                     End Sub
        Assert.Equal({"10:12/10/20", "12:4/0/0"}, fncRun("0", "99999", False)(1))
    End Sub

    <Fact>
    Public Sub F12_StoreRange_LeavesOutOtherStores()
        ' Store 2 alone keeps only slot 12, because the slot-10 rows belong to store 1.
        Assert.Equal({"12:4/0/0"}, fncRun("2", "2", False)(1))
    End Sub

    <Fact>
    Public Sub F12_AllSlots_ListsEverySlotOfTheMaster()
        Dim t = fncRun("0", "99999", True)
        ' There is one row per master slot, and the index equals the slot. Slot 0 is all zeros,
        ' and slot 10 sits at index 10.
        Assert.Equal(24, t(1).Length)
        Assert.Equal("0:0/0/0", t(1)(0))
        Assert.Equal("10:12/10/20", t(1)(10))
    End Sub

    <Fact>
    Public Sub F12_NoSales_GivesMessage15AndNoGraph()
        Sales()
        Dim blnGraph As Boolean = False
        Run({Sub()
                 gFrmプリント範囲.rbn1_2.Checked = True
                 gFrmプリント範囲.CntFP.cntFkey_Down_Chk(12)
                 ' This is read right after F12 returns. With no data the graph is not shown, so
                 ' F12 does not block.
                 blnGraph = gFrmグラフ.Visible
             End Sub,
             Sub() gFrmプリント範囲.CntFP.cntFkey_Down_Chk(1)})
        Assert.Equal({"対象データがありません。"}, Messages)
        Assert.False(blnGraph)
    End Sub
End Class

Public Class DateManagerTests
    Private Function fncRange(ByVal intDate As Integer, ByVal int期首 As Integer, ByVal int締日 As Integer, Optional ByVal int週開始 As Integer = 1) As Integer()
        ' Start and end are the same date, so each range returned is the one containing that date.
        Dim obj As New cls日付管理 With {.mint週開始 = int週開始, .mint期首 = int期首, .mint締日 = int締日, .mintStartDate = intDate, .mintEndDate = intDate}
        obj.Fnc日付範囲取得()
        obj.Fnc年月範囲取得()
        Return {obj.mintStart週日付, obj.mintEnd週日付, obj.mintStart月日付, obj.mintEnd月日付, obj.mintStart４半日付, obj.mintEnd４半日付, obj.mintStart年日付, obj.mintEnd年日付, obj.mintStartDate}
    End Function

    <Fact>
    Public Sub WeekStartsOnTheSetDay()
        ' 2026/12/15 is a Tuesday. A week starting on Wednesday therefore ends on the date itself.
        Assert.Equal({20261213, 20261219}, fncRange(20261215, 4, 0, 1).Take(2))     'Sunday
        Assert.Equal({20261214, 20261220}, fncRange(20261215, 4, 0, 2).Take(2))     'Monday
        Assert.Equal({20261209, 20261215}, fncRange(20261215, 4, 0, 4).Take(2))     'Wednesday
    End Sub

    <Fact>
    Public Sub ClosingDay20_AndMonthEnd()
        ' With closing day 20, 12/15 falls in 11/21–12/20, and 12/21 opens the next month up to
        ' 2027/01/20. Closing days 0 and 31 both give month end.
        Assert.Equal({20261121, 20261220}, fncRange(20261215, 4, 20).Skip(2).Take(2))
        Assert.Equal({20261221, 20270120}, fncRange(20261221, 4, 20).Skip(2).Take(2))
        Assert.Equal({20260201, 20260228}, fncRange(20260215, 4, 0).Skip(2).Take(2))
        Assert.Equal({20260201, 20260228}, fncRange(20260215, 4, 31).Skip(2).Take(2))
    End Sub

    <Fact>
    Public Sub QuarterAndYearAcrossTheFiscalStart()
        Assert.Equal({20260101, 20260331, 20250401, 20260331}, fncRange(20260215, 4, 0).Skip(4).Take(4))
        Assert.Equal({20260401, 20260630, 20260401, 20270331}, fncRange(20260401, 4, 0).Skip(4).Take(4))
        ' With April as the first month and closing day 20, the fiscal year and first quarter
        ' start on 2026/03/21.
        Assert.Equal({20260321, 20260620, 20260321, 20270320}, fncRange(20260321, 4, 20).Skip(4).Take(4))
    End Sub

    <Fact>
    Public Sub LeapDay()
        Dim r = fncRange(20240229, 4, 0)
        Assert.Equal({20240225, 20240302, 20240201, 20240229, 20240101, 20240331}, r.Take(6))
        ' The given start date comes back unchanged.
        Assert.Equal(20240229, r(8))
    End Sub
End Class
