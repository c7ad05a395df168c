Imports MT2630
Imports MT2630.ModMT2630_Main

Public Class RangeDialogTests
    Public Sub New()
        ResetProgram()
        Sales({20260610, 1, 10, 5, 12000, 3000})
    End Sub

    ''' <summary>
    ''' The property reads the shared field on each access, so it names the dialog that ResetProgram
    ''' created for this test.
    ''' </summary>
    Private ReadOnly Property Dlg As Frmプリント範囲
        Get
            Return gFrmプリント範囲
        End Get
    End Property

    <Fact>
    Public Sub CommandLinePeriod_ChecksThatOption_LayoutFollowsDefinition()
        Dim blnChecked() As Boolean = Nothing, strLabels() As String = Nothing, blnHidden As Boolean
        ' A failed assertion inside a step makes Run close every form and rethrow after the run.
        Run({Sub()
                 blnChecked = {Dlg.rbn2_1.Checked, Dlg.rbn2_2.Checked, Dlg.rbn2_3.Checked, Dlg.rbn2_4.Checked, Dlg.rbn2_5.Checked, Dlg.rbn2_6.Checked}
                 strLabels = {Dlg.lbl店舗.Text, Dlg.lbl年月.Text, Dlg.lbl日付.Text, Dlg.gbox_rbn_1.Text, Dlg.rbn1_1.Text, Dlg.gbox_rbn_2.Text}
                 ' Or joins the three flags, so False means that all three controls are hidden.
                 blnHidden = Dlg.txt大分類From.Visible Or Dlg.rbn1_3.Visible Or Dlg.gbox_chk_1.Visible
                 Assert.True(Dlg.rbn1_1.Checked)
                 Assert.Equal({"0", "99999"}, {Dlg.txt店舗From.Text, Dlg.txt店舗To.Text})
                 Assert.Matches("^\d{4}/\d\d/\d\d$", Dlg.txt日付From.Text)
                 Assert.Matches("^\d{4}/\d\d$", Dlg.txt年月From.Text)
             End Sub,
             Sub() Dlg.CntFP.cntFkey_Down_Chk(1)}, Sub() gudtCommandData(1).mstrConnand = "3")
        Assert.Equal({False, False, True, False, False, False}, blnChecked)
        Assert.Equal({"店舗コード*:", "基準年月*:", "基準日付*:", "対象時間帯", "全時間帯", "期間指定"}, strLabels)
        Assert.False(blnHidden)
    End Sub

    <Fact>
    Public Sub F12_StoreFromAboveTo_GivesMessage17AndNoGraph_ThenGoodEntriesOpenGraph()
        Dim strMsg As String = "", blnErr As Boolean, blnGraph As Boolean
        Run({Sub()
                 ' Store From 5 above To 3 must make F12 report an item error and set the error
                 ' flag.
                 Dlg.rbn2_3.Checked = True
                 Dlg.txt日付From.Text = "2026/06/10"
                 Dlg.txt店舗From.Text = "5"
                 Dlg.txt店舗To.Text = "3"
                 Dlg.CntFP.cntFkey_Down_Chk(12)
                 strMsg = Dlg.CntFP.mcntFPstrMsg
                 blnErr = Dlg.mblnERR_On
                 ' With From 1 the range is valid, and this second F12 opens the graph modally.
                 ' The step is still running under it, which is what lets the OnGraph step run.
                 Dlg.txt店舗From.Text = "1"
                 Dlg.CntFP.cntFkey_Down_Chk(12)
             End Sub,
             OnGraph(Sub()
                         blnGraph = gFrmグラフ.Visible
                         Assert.False(Dlg.mblnERR_On)
                         ' F1 ends the graph's modal loop and returns into the first step, which
                         ' then finishes.
                         gFrmグラフ.CntFP.cntFkey_Down_Chk(1)
                     End Sub),
             Sub() Dlg.CntFP.cntFkey_Down_Chk(1)})
        Assert.Equal("項目エラーです！", strMsg)
        Assert.True(blnErr)
        Assert.True(blnGraph)
    End Sub

    <Fact>
    Public Sub F12_BadDate_IsAnItemError()
        Dim blnErr As Boolean
        Run({Sub()
                 ' February 30 does not exist, so the date must be refused even though the text
                 ' has the right form.
                 Dlg.txt日付From.Text = "2026/02/30"
                 Dlg.CntFP.cntFkey_Down_Chk(12)
                 blnErr = Dlg.mblnERR_On
             End Sub,
             Sub() Dlg.CntFP.cntFkey_Down_Chk(1)})
        Assert.True(blnErr)
    End Sub

    <Fact>
    Public Sub F3_RestoresInitialValues()
        Dim strBefore() As String = Nothing, strAfter() As String = Nothing
        Run({Sub()
                 ' The values are captured before any edit, so F3 must bring back exactly the
                 ' initial ones.
                 strBefore = {Dlg.txt店舗From.Text, Dlg.txt店舗To.Text, Dlg.txt日付From.Text, Dlg.txt年月From.Text}
                 Dlg.txt店舗From.Text = "7"
                 Dlg.txt店舗To.Text = "8"
                 Dlg.txt日付From.Text = "2020/01/01"
                 Dlg.txt年月From.Text = "2020/01"
                 Dlg.CntFP.cntFkey_Down_Chk(3)
                 strAfter = {Dlg.txt店舗From.Text, Dlg.txt店舗To.Text, Dlg.txt日付From.Text, Dlg.txt年月From.Text}
             End Sub,
             Sub() Dlg.CntFP.cntFkey_Down_Chk(1)})
        Assert.Equal(strBefore, strAfter)
    End Sub

    <Fact>
    Public Sub StaffChange_InMasterIsTaken_NotInMasterIsRefused()
        Dim blnOK, blnNG As Boolean, strHeader As String = "", strMsg As String = ""
        Run({Sub()
                 ' 12 is expected in the staff master and 999 is not. The header shows the
                 ' accepted code padded to five digits (00012), and the message comes from the
                 ' refused call.
                 blnOK = Dlg.fnc担当者変更("12")
                 blnNG = Dlg.fnc担当者変更("999")
                 strHeader = Dlg.CntHP.mcntHP_NAME(8)
                 strMsg = Dlg.CntFP.mcntFPstrMsg
             End Sub,
             Sub() Dlg.CntFP.cntFkey_Down_Chk(1)})
        Assert.True(blnOK)
        Assert.False(blnNG)
        Assert.Equal("00012", strHeader)
        Assert.Equal("項目エラーです！", strMsg)
        ' The file holds 12 after the run, so the refused 999 did not replace the accepted code.
        Assert.Contains("<Xml担当者>12</Xml担当者>", IO.File.ReadAllText(IniFile(), Text.Encoding.GetEncoding("Shift_JIS")))
    End Sub

    <Fact>
    Public Sub FixedProcessingStore_HoldsThatStoreDisabled()
        ' The settings file is rewritten before Run, because the dialog takes the fixed processing
        ' store when it starts. Shift_JIS is kept on both the read and the write.
        IO.File.WriteAllText(IniFile(), IO.File.ReadAllText(IniFile(), Text.Encoding.GetEncoding("Shift_JIS")).Replace("<Xml処理店舗>99999<", "<Xml処理店舗>2<"), Text.Encoding.GetEncoding("Shift_JIS"))
        Dim strStore() As String = Nothing, blnEnabled As Boolean = True, intSel As Integer
        Run({Sub()
                 strStore = {Dlg.txt店舗From.Text, Dlg.txt店舗To.Text, Dlg.lbl店舗NmFrom.Text}
                 blnEnabled = Dlg.txt店舗From.Enabled Or Dlg.txt店舗To.Enabled
                 intSel = Dlg.txt年月From.SelectionLength
             End Sub,
             Sub() Dlg.CntFP.cntFkey_Down_Chk(1)})
        Assert.Equal({"2", "2", "駅前店"}, strStore)
        Assert.False(blnEnabled)
        ' 7 is the length of a yyyy/MM text such as 2026/06, so the whole year-month field is
        ' selected.
        Assert.Equal(7, intSel)
    End Sub
End Class
