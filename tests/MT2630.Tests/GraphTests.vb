Imports MT2630
Imports MT2630.ModMT2630_Main

Public Class GraphTests
    Public Sub New()
        ResetProgram()
        ' Each row begins with a yyyyMMdd date. The 2025 rows supply last year's figures for the
        ' same slots; for example, slot 9-10 has 15000 this year against 30000, giving the -50
        ' rate.
        Sales({20260610, 1, 10, 5, 12000, 3000}, {20250615, 1, 10, 4, 10000, 2500}, {20260620, 2, 12, 2, 4000, 1000},
              {20260611, 1, 9, 1, 15000, 100}, {20250611, 1, 9, 1, 30000, 100})
    End Sub

    <Fact>
    Public Sub Opening_SalesTabWithEveryRow_SortButtonsReorder()
        Dim intTab As Integer, strOrders As New List(Of String()), colRed As New List(Of Color)
        Dim btn() As Func(Of Button) = {Function() gFrmグラフ.btnSort1_2, Function() gFrmグラフ.btnSort2_2, Function() gFrmグラフ.btnSort3_2, Function() gFrmグラフ.btnSort4_2, Function() gFrmグラフ.btnSort5_2}
        ' The action runs while the graph form is open, with option 6 chosen.
        subGraph(6, False, Sub()
                               intTab = gFrmグラフ.TabCon.SelectedIndex
                               strOrders.Add(Labels(1))
                               ' Buttons are clicked in the order 2, 3, 4, 5, 1, and the tab-2
                               ' label order is recorded after each click. strOrders(0) holds the
                               ' order on opening.
                               For Each b In {2, 3, 4, 5, 1}
                                   btn(b - 1)().PerformClick()
                                   strOrders.Add(Labels(2))
                                   colRed.Add(btn(b - 1)().ForeColor)
                               Next
                           End Sub)
        ' The second tab is selected when the form opens.
        Assert.Equal(1, intTab)
        Assert.Equal({"9-10", "10-11", "12-13"}, strOrders(0))
        Assert.Equal({"9-10", "10-11", "12-13"}, strOrders(1))              'this year down: 15, 12, 4
        Assert.Equal({"12-13", "10-11", "9-10"}, strOrders(2))              'this year up
        Assert.Equal({"10-11", "12-13", "9-10"}, strOrders(3))              'rate down: 20, 0, -50
        Assert.Equal({"9-10", "12-13", "10-11"}, strOrders(4))              'rate up
        Assert.Equal({"9-10", "10-11", "12-13"}, strOrders(5))              'time slot
        ' Every sort button shows red immediately after it is clicked.
        Assert.All(colRed, Sub(c) Assert.Equal(Color.Red, c))
    End Sub

    <Fact>
    Public Sub ScaleAndPaging_WindowsAndButtons()
        Dim strSeen As New List(Of String)
        ' Records the first and last labels, plus "<" when both back buttons are visible and ">"
        ' when both forward buttons are visible.
        Dim see As Action = Sub() strSeen.Add(Labels(2).First() & ".." & Labels(2).Last() & " " &
                                              If(gFrmグラフ.btnRR_2.Visible And gFrmグラフ.btnR_2.Visible, "<", "") & If(gFrmグラフ.btnF_2.Visible And gFrmグラフ.btnFF_2.Visible, ">", ""))
        subGraph(3, True, Sub()
                              see()
                              ' Scale 10 shows 0..9. Two forward steps reach 10..19, then 14..23,
                              ' because the last window is pulled back to end at slot 23. Back
                              ' gives 4..13, and ">>" jumps to 14..23.
                              gFrmグラフ.txtScale_2.Text = "10"
                              gFrmグラフ.btnScale_2.PerformClick() : see()
                              gFrmグラフ.btnF_2.PerformClick() : see()
                              gFrmグラフ.btnF_2.PerformClick() : see()
                              gFrmグラフ.btnR_2.PerformClick() : see()
                              gFrmグラフ.btnFF_2.PerformClick() : see()
                              gFrmグラフ.TabCon.SelectedIndex = 0                  'tab 1, a page of 24, after tab 2 left rows 14..23
                              gFrmグラフ.btnSort1_1.PerformClick()
                              strSeen.Add(Labels(1).First() & ".." & Labels(1).Last())
                              gFrmグラフ.TabCon.SelectedIndex = 1
                              ' Returns to the first window, 0..9, with only forward buttons
                              ' visible.
                              gFrmグラフ.btnRR_2.PerformClick() : see()
                              gFrmグラフ.txtScale_2.Text = "30"
                              ' 30 exceeds the 24 slots, which raises the over-maximum message.
                              ' The second action sees the scale reset to 24 and the full range
                              ' shown.
                              gFrmグラフ.btnScale_2.PerformClick()
                          End Sub,
                          Sub()
                              see()
                              strSeen.Add(gFrmグラフ.txtScale_2.Text)
                              ' An empty scale raises the 1-99 message and leaves all 24 slots
                              ' shown.
                              gFrmグラフ.txtScale_2.Text = ""
                              gFrmグラフ.btnScale_2.PerformClick() : see()
                          End Sub)
        ' The seventh entry has no trailing space, because it was read from tab 1 without see().
        Assert.Equal({"0-1..23-24 ", "0-1..9-10 >", "10-11..19-20 <>", "14-15..23-24 <", "4-5..13-14 <>", "14-15..23-24 <", "0-1..23-24", "0-1..9-10 >", "0-1..23-24 ", "24", "0-1..23-24 "}, strSeen)
        Assert.Equal({"時間帯の最大数よりオーバーしています。最大数に設定します。", "1-99 です。"}, Messages)
    End Sub

    <Fact>
    Public Sub Header_RangeOptionShowsToDate_OtherOptionOnlyFrom()
        Dim strHeader As New List(Of String)
        ' Option 6 shows both the From and To dates, plus a shop range of 0 to 99999.
        subGraph(6, False, Sub() strHeader.AddRange({gFrmグラフ.lblGBox2.Text, gFrmグラフ.lblKikan.Text, gFrmグラフ.txtDateFrom.Text, gFrmグラフ.txtDateTo.Text, CStr(gFrmグラフ.txtDateTo.Visible), gFrmグラフ.txtTenpofrom.Text, gFrmグラフ.txtTenpoTo.Text}))
        Assert.Equal({"期間指定 :", "期間指定", "2026/06/10", "2026/06/30", "True", "0", "99999"}, strHeader)
        ResetProgram()
        strHeader.Clear()
        ' After ResetProgram, option 2 (週) shows only the From date and hides txtDateTo and
        ' lblDateKara.
        subGraph(2, False, Sub() strHeader.AddRange({gFrmグラフ.lblKikan.Text, gFrmグラフ.txtDateFrom.Text, CStr(gFrmグラフ.txtDateTo.Visible), CStr(gFrmグラフ.lblDateKara.Visible)}))
        Assert.Equal({"週", "2026/06/10", "False", "False"}, strHeader)
    End Sub

    <Fact>
    Public Sub LaterRuns_ShowThatRunsData_SetUpOncePerShowing()
        Dim strFirst() As String = Nothing, strSecond() As String = Nothing, strKikan As String = ""
        ' Today's log is read as Shift_JIS, and each line containing ",FrmMT2630_グラフ," counts as
        ' one graph setup.
        Dim strLog As String = IO.Path.Combine("/tmp", "MT2630_" & Format(Now, "yyyyMMdd") & ".log")
        Dim fncSetUps As Func(Of Integer) = Function() If(IO.File.Exists(strLog), IO.File.ReadAllLines(strLog, Text.Encoding.GetEncoding("Shift_JIS")).Count(Function(l) l.Contains(",FrmMT2630_グラフ,")), 0)
        ' Counts are taken relative to intBefore, because the log may already hold lines from
        ' earlier runs that day.
        Dim intBefore As Integer = fncSetUps(), intSetUps As New List(Of Integer)
        ' Steps alternate between forms. F12 on the range form opens the graph, and F1 on the
        ' graph leads back to the range form; the final F1 is pressed on the range form.
        Run({Sub()
                 gFrmプリント範囲.rbn2_1.Checked = True
                 gFrmプリント範囲.rbn1_2.Checked = True
                 gFrmプリント範囲.txt日付From.Text = "2026/06/10"
                 gFrmプリント範囲.CntFP.cntFkey_Down_Chk(12)
             End Sub,
             OnGraph(Sub()
                         strFirst = Labels(2)
                         ' Pressing F5 on the graph leaves the setup count at 1, so it does not
                         ' set the form up again.
                         gFrmグラフ.CntFP.cntFkey_Down_Chk(5)
                         intSetUps.Add(fncSetUps() - intBefore)
                         gFrmグラフ.CntFP.cntFkey_Down_Chk(1)
                     End Sub),
             Sub()
                 gFrmプリント範囲.rbn2_3.Checked = True
                 gFrmプリント範囲.CntFP.cntFkey_Down_Chk(12)
             End Sub,
             OnGraph(Sub()
                         strSecond = Labels(2)
                         strKikan = gFrmグラフ.lblKikan.Text
                         intSetUps.Add(fncSetUps() - intBefore)
                         gFrmグラフ.CntFP.cntFkey_Down_Chk(1)
                     End Sub),
             Sub() gFrmプリント範囲.CntFP.cntFkey_Down_Chk(12),
             OnGraph(Sub()
                         intSetUps.Add(fncSetUps() - intBefore)
                         gFrmグラフ.CntFP.cntFkey_Down_Chk(1)
                     End Sub),
             Sub() gFrmプリント範囲.CntFP.cntFkey_Down_Chk(1)})
        Assert.Equal({"10-11"}, strFirst)
        Assert.Equal({"9-10", "10-11", "12-13"}, strSecond)
        Assert.Equal("月　次", strKikan)
        ' Three showings give cumulative counts of 1, 2 and 3: exactly one setup per showing.
        Assert.Equal({1, 2, 3}, intSetUps)
        Assert.Equal(3, fncSetUps() - intBefore)
    End Sub
End Class
