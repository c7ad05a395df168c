''' <summary>
''' Draws four paged bar charts, one per tab, from the global tables gdtb数量, gdtb金額, gdtb粗利額 and
''' gdtb粗利率. Each table row becomes one chart row, with TZONE_NM as its label and Z_DATA, DATA and
''' RITU as its values. Shown builds the function-key panel and copies the period and store header
''' from gFrmプリント範囲. It then runs the four _New routines in that order, and each one resets the
''' window and draws its chart. On every tab the sort buttons reorder the table, the scale box sets
''' the window width and four paging buttons move the window, and each of these paths ends in that
''' tab's display routine. mintStart, mintEND and mintMax_Row are single fields shared by all tabs,
''' while each tab keeps its own width in mintX_Line_1 to mintX_Line_4; every _New call overwrites
''' mintMax_Row, so after Shown it holds gdtb粗利率's row count.
''' </summary>
Public Class FrmMT2630_グラフ
    ''' <summary>
    ''' Program ID placed at the start of the log line written in Shown.
    ''' </summary>
    Public mstrPGMID As String = "FrmMT2630_グラフ"
    ''' <summary>
    ''' Copied into txtTitle each time the Shown set-up runs, so it has to be assigned before the
    ''' form is shown.
    ''' </summary>
    Public gstrTitleName As String
    ''' <summary>
    ''' Row count of the table read by the latest _New call; the display, scale and paging routines
    ''' of every tab measure the window against it.
    ''' </summary>
    Private mintMax_Row As Integer
    Private mintI As Integer
    Private mintJ As Integer
    Private mdRow As DataRow

    ''' <summary>
    ''' Index of the first table row in the chart window, shared by all four tabs and left wherever
    ''' the last tab put it.
    ''' </summary>
    Private mintStart As Integer
    ''' <summary>
    ''' Index of the last table row in the window; each display routine recomputes it from mintStart
    ''' and its tab's width.
    ''' </summary>
    Private mintEND As Integer

    ''' <summary>
    ''' Window widths in rows, one per chart: _1 for MSChart1 through _4 for MSChart4; each starts
    ''' as its table's full row count.
    ''' </summary>
    Private mintX_Line_1 As Integer
    Private mintX_Line_2 As Integer
    Private mintX_Line_3 As Integer
    Private mintX_Line_4 As Integer

    ''' <summary>
    ''' Copy of the panel's enabled flags for slots 1 to 24, filled in Shown; slot 0 is never
    ''' written.
    ''' </summary>
    Private FKey(24) As Boolean
    Private mblnShown As Boolean                                                'Mono: this showing is set up

    '印刷起動
    Public Event Frmプリント範囲_Out(ByVal e As Integer)

    'fkey
    Private Const C_F終了 As Integer = 1
    ''' <summary>
    ''' The values are function-key numbers, matching the 1 to 12 that KeyDown passes on, and the
    ''' print codes are raised unchanged through Frmプリント範囲_Out.
    ''' </summary>
    Private Const C_F中止 As Integer = 3
    Private Const C_F印刷 As Integer = 5
    Private Const C_F即印刷 As Integer = 6
    Private Const C_FＰＤＦ As Integer = 7
    Private Const C_F実行 = 12


    ''' <summary>
    ''' Switches the tabs to owner drawing before anything is shown, so TabCon_Draw paints every tab
    ''' header from the first paint on.
    ''' </summary>
    Private Sub FrmMT2630_グラフ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        TabCon.DrawMode = TabDrawMode.OwnerDrawFixed
        AddHandler TabCon.DrawItem, New DrawItemEventHandler(AddressOf TabCon_Draw)
        ' Mono does not raise Shown on every later ShowDialog, so under Mono Load posts the set-up
        ' as well, and whichever of the two comes first runs it, once per showing.
        mblnShown = False
        If Type.GetType("Mono.Runtime") IsNot Nothing Then BeginInvoke(New EventHandler(AddressOf FrmMT2630_グラフ_Shown), sender, e)
    End Sub


    Private Sub FrmMT2630_グラフ_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        If mblnShown Then Exit Sub
        mblnShown = Type.GetType("Mono.Runtime") IsNot Nothing                  '.NET: every Shown, as before

        'ファンクションキーをすべて非表示にする

        CntFP.mcntFP_Init()
        txtTitle.Text = gstrTitleName

        CntFP.mcntFPintF_FUNC(0) = True

        'F1戻り
        CntFP.mcntFPintF_FUNC(1) = True
        ' Each enabled slot gets a key label, a caption and a back and fore colour; slots 5 to 7
        ' take their colours from global colour pairs.
        CntFP.mcntFPstrL_NAME(1) = "F1"
        CntFP.mcntFPstrB_NAME(1) = "戻る"
        CntFP.mcntFPcolBColor(1) = Color.LightCoral
        CntFP.mcntFPcolFColor(1) = Color.Black

        '印刷範囲
        CntFP.mcntFPintF_FUNC(5) = True
        CntFP.mcntFPstrL_NAME(5) = "F5"
        CntFP.mcntFPstrB_NAME(5) = "表示"
        CntFP.mcntFPcolBColor(5) = gcolB表示
        CntFP.mcntFPcolFColor(5) = gcolF表示

        '即印刷
        CntFP.mcntFPintF_FUNC(6) = True
        CntFP.mcntFPstrL_NAME(6) = "F6"
        CntFP.mcntFPstrB_NAME(6) = "即印字"
        CntFP.mcntFPcolBColor(6) = gcolB即印字
        CntFP.mcntFPcolFColor(6) = gcolF即印字

        'ＰＤＦ
        CntFP.mcntFPintF_FUNC(7) = True
        CntFP.mcntFPstrL_NAME(7) = "F7"
        CntFP.mcntFPstrB_NAME(7) = "ＰＤＦ"
        CntFP.mcntFPcolBColor(7) = gcolBＰＤＦ
        CntFP.mcntFPcolFColor(7) = gcolFＰＤＦ

        ' FKey records the flags as configured above; slots not set here keep whatever mcntFP_Init
        ' left in them.
        For intI As Integer = 1 To 24
            FKey(intI) = CntFP.mcntFPintF_FUNC(intI)
        Next

        ' Runs only after every slot above has been configured.
        CntFP.cntsubFP_Disp(1)


        '画面項目表示
        Call sub画面項目表示()

        '①グラフ初期処理「売上数量」
        Call subグラフ数量_New()
        '②グラフ初期処理「売上金額」
        Call subグラフ金額_New()
        '③グラフ初期処理「売上粗利額」
        Call subグラフ粗利額_New()
        '④グラフ初期処理「売上粗利率」
        Call subグラフ粗利率_New()
        ' Tab indexes start at 0, so this opens the second page; all four charts are already
        ' drawn, and the shared window fields hold what the last _New call, for gdtb粗利率, left.
        TabCon.SelectTab(1)

        '++++++++++++++++++++++++++++++++++++++++++++++++
        'LOG出力 ADD 2008/04/28
        Call gobjCommDB.psbログ出力(mstrPGMID & "," & Replace(Replace(gHeaderTitle, "　", ""), " ", "") _
                    & "表示,担当者 : " & Format(gFrmプリント範囲.glngIni担当者, "####0"))


    End Sub


    Private Sub FrmMT2630_グラフ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
            ' Keys.F1 is 112 in the Keys enumeration, so subtracting 111 maps F1 to 1 through F12
            ' to 12, the numbering the C_F constants use.
            CntFP.cntFkey_Down_Chk(e.KeyCode - 111)
        End If
    End Sub

    '''<summary>
    ''' cntFkeyパネルイベント処理
    '''</summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        ' Only codes 1, 5, 6 and 7 act; any other code, C_F中止 and C_F実行 included, falls through
        ' with no effect.
        Select Case e
            Case C_F終了
                Me.Close()
            Case C_F即印刷
                RaiseEvent Frmプリント範囲_Out(C_F即印刷)
            Case C_F印刷
                RaiseEvent Frmプリント範囲_Out(C_F印刷)
            Case C_FＰＤＦ
                RaiseEvent Frmプリント範囲_Out(C_FＰＤＦ)
        End Select
        e = Nothing
    End Sub

    '''<summary>
    '''画面項目表示
    '''</summary>
    '''<remarks></remarks>
    Private Sub sub画面項目表示()
        ' Reads the selections currently on gFrmプリント範囲, so the header reflects that form's present
        ' state rather than a copy taken earlier.
        With (gFrmプリント範囲)
            '対象期間
            lblGBox2.Text = .gbox_rbn_2.Text.TrimEnd & " :"
            ' Asterisks are stripped from the source label, e.g. a label reading "*X" shows "X".
            lblDate.Text = Replace(.lbl日付.Text, "*", "")
            txtDateFrom.Text = .txt日付From.Text
            ' The To date and its separator start hidden and are shown only when rbn2_6 is the
            ' checked period.
            lblDateKara.Visible = False
            txtDateTo.Visible = False
            If .rbn2_1.Checked Then
                lblKikan.Text = .rbn2_1.Text
            End If
            If .rbn2_2.Checked Then
                lblKikan.Text = .rbn2_2.Text
            End If
            If .rbn2_3.Checked Then
                lblKikan.Text = .rbn2_3.Text
            End If
            If .rbn2_4.Checked Then
                lblKikan.Text = .rbn2_4.Text
            End If
            If .rbn2_5.Checked Then
                lblKikan.Text = .rbn2_5.Text
            End If

            ' Only this period choice is a range, so only it fills txtDateTo; for the others
            ' txtDateTo keeps its old text but stays hidden.
            If .rbn2_6.Checked Then
                lblKikan.Text = .rbn2_6.Text
                lblDateKara.Visible = True
                txtDateTo.Visible = True
                txtDateTo.Text = .txt日付To.Text
            End If

            '対象店舗
            lblTenpo.Text = Replace(.lbl店舗.Text, "*", "")
            txtTenpofrom.Text = .txt店舗From.Text
            lblTenpofrom.Text = .lbl店舗NmFrom.Text

            ' The store range follows the source form: when its To box is hidden the three To
            ' controls here are hidden, otherwise they take the source's code and name; nothing
            ' here makes them visible again.
            If .txt店舗To.Visible = False Then
                lblTenpokara.Visible = False
                txtTenpoTo.Visible = False
                lblTenpoTo.Visible = False
            Else
                txtTenpoTo.Text = .txt店舗To.Text
                lblTenpoTo.Text = .lbl店舗NmTo.Text
            End If

        End With
    End Sub


    '''<summary>
    '''システム日付と時間をタイマーにより１秒ごとに表示する
    '''</summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The "F" pattern is the current culture's full date with long time.
        txtDateTime.Text = Now.ToString("F")
    End Sub

    ''' <summary>
    ''' Attached in Load because DrawMode is OwnerDrawFixed; each tab header is painted with its
    ''' page text centred both horizontally and vertically.
    ''' </summary>
    Private Sub TabCon_Draw(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        Dim myTabControl As TabControl = CType(sender, TabControl)
        Dim gTitle As String = myTabControl.TabPages(e.Index).Text
        Dim gStringFormat As New StringFormat
        Dim uBrush As Brush
        Dim fBrush As Brush
        Dim uTabRect As Rectangle = e.Bounds
        gStringFormat.Alignment = StringAlignment.Center
        gStringFormat.LineAlignment = StringAlignment.Center

        'タブコントロールが選択されている場合とされていない場合で、色を変える
        If e.State = DrawItemState.Selected Then
            ' Selected tab: red text over a transparent fill, which paints nothing, so the
            ' background already there stays visible.
            fBrush = Brushes.Red
            uBrush = Brushes.Transparent
        Else
            ' Other tabs: gray text on a solid white fill that covers the previous drawing.
            fBrush = Brushes.Gray
            uBrush = Brushes.White
        End If
        ' The fill comes first so the title text lands on top of it.
        e.Graphics.FillRectangle(uBrush, e.Bounds)
        e.Graphics.DrawString(gTitle, e.Font, fBrush, uTabRect, gStringFormat)
    End Sub

    Private Sub TabPage3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage3.Click

    End Sub

    '------------------------------------------------------------------------------------------------
    '①グラフ初期処理「売上数量」
    Private Sub subグラフ数量_New()

        With (MSChart1)
            ' Overwrites the shared mintMax_Row; the later _New calls replace it with their own
            ' tables' counts.
            mintMax_Row = gdtb数量.Rows.Count
            .ColumnCount = 4
            mintStart = 0
            mintEND = mintMax_Row - 1
            ' The first window spans the whole table, e.g. 24 rows gives start 0, end 23 and width
            ' 24, so every row is drawn.
            mintX_Line_1 = mintEND - mintStart + 1
            Call subグラフ数量表示()

            ' Marks sort button 1 as the active order; the table itself is not re-sorted here.
            btnSort1_1.ForeColor = Color.Red
            btnSort2_1.ForeColor = Color.Black
            btnSort3_1.ForeColor = Color.Black
            btnSort4_1.ForeColor = Color.Black
            btnSort5_1.ForeColor = Color.Black
        End With
    End Sub
    ''' <summary>
    ''' Fills MSChart1 with rows mintStart..mintEND of gdtb数量 and shows or hides the paging buttons.
    ''' mintEND is set here to span mintX_Line_1 rows from mintStart, so mintX_Line_1 must not
    ''' exceed the table's rows.
    ''' </summary>
    Private Sub subグラフ数量表示()
        Dim mＤｒｗ As DataRow
        Dim mLoopCtr As Integer
        Dim mRtnCtr As Integer

        With (MSChart1)
            ' The row count is set first so the chart holds exactly one page. Chart rows are
            ' numbered from 1, hence the separate counter mRtnCtr. mintStart and mintEND are shared
            ' by the four tabs, so the window another tab left is first fitted to this tab's width,
            ' pulled back where it would run past the last row.
            If mintStart + mintX_Line_1 > mintMax_Row Then mintStart = mintMax_Row - mintX_Line_1
            ' Example: 24 rows, width 10 and a mintStart of 20 left by another tab gives 20 + 10 >
            ' 24, so the start becomes 14 and the end 23.
            mintEND = mintStart + mintX_Line_1 - 1
            .RowCount = mintX_Line_1

            ' The box is rewritten with the width in use, replacing any value typed but not
            ' applied.
            txtScale_1.Text = Format(mintX_Line_1, "##0") '横スケール

            mRtnCtr = 0
            For mLoopCtr = mintStart To mintEND

                mRtnCtr = mRtnCtr + 1
                ' Rows are read by position, so the physical row order of gdtb数量 decides what each
                ' bar shows; the sort routine rebuilds the table for this reason.
                mＤｒｗ = gdtb数量.Rows(mLoopCtr)

                ' The first RowLabel argument is the 1-based chart row from mRtnCtr; TZONE_NM
                ' becomes that row's category label.
                .DataGrid.RowLabel(mRtnCtr, 1) = mＤｒｗ.Item("TZONE_NM")

                ' Row and Column select the cell that each following Data assignment writes.
                .Row = mRtnCtr

                .Column = 1
                ' CInt rounds fractional values to the nearest integer with halves going to the
                ' even one, e.g. 2.5 gives 2, and throws on a null field.
                .Data = Format(CInt(mＤｒｗ.Item("Z_DATA")), "#####")

                .Column = 2
                .Data = Format(CInt(mＤｒｗ.Item("DATA")), "#####")

                .Column = 3
                .Data = Format(CInt(mＤｒｗ.Item("RITU")), "#####")

                .Column = 4
                .Data = "0"

            Next

        End With

        '右スクロールボタン表示なら
        If mintStart > 0 Then
            ' The back buttons move the window toward row 0, so they are hidden on the first page,
            ' where mintStart is 0.
            btnRR_1.Visible = True
            btnR_1.Visible = True
        Else
            btnRR_1.Visible = False
            btnR_1.Visible = False
        End If

        '左スクロールボタン表示なら
        If mintEND < mintMax_Row - 1 Then
            ' The forward buttons are hidden once mintEND has reached the table's last row.
            btnFF_1.Visible = True
            btnF_1.Visible = True
        Else
            btnFF_1.Visible = False
            btnF_1.Visible = False
        End If


    End Sub
    ''' <summary>
    ''' Sorting keeps mintStart and the width, so the chart shows the same positions filled from the
    ''' new order, e.g. rows 10 to 19 of the sorted table.
    ''' </summary>
    Private Sub btnSort1_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort1_1.Click
        Call sub数量順_Sort("TZONE")

        Call subグラフ数量表示()

        btnSort1_1.ForeColor = Color.Red
        btnSort2_1.ForeColor = Color.Black
        btnSort3_1.ForeColor = Color.Black
        btnSort4_1.ForeColor = Color.Black
        btnSort5_1.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' DATA from highest to lowest, ties ordered by TZONE.
    ''' </summary>
    Private Sub btnSort2_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort2_1.Click
        Call sub数量順_Sort("DATA DESC , TZONE")

        Call subグラフ数量表示()

        btnSort1_1.ForeColor = Color.Black
        btnSort2_1.ForeColor = Color.Red
        btnSort3_1.ForeColor = Color.Black
        btnSort4_1.ForeColor = Color.Black
        btnSort5_1.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' DATA from lowest to highest, ties ordered by TZONE.
    ''' </summary>
    Private Sub btnSort3_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort3_1.Click
        Call sub数量順_Sort("DATA  , TZONE")

        Call subグラフ数量表示()

        btnSort1_1.ForeColor = Color.Black
        btnSort2_1.ForeColor = Color.Black
        btnSort3_1.ForeColor = Color.Red
        btnSort4_1.ForeColor = Color.Black
        btnSort5_1.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' RITU from highest to lowest, ties ordered by TZONE.
    ''' </summary>
    Private Sub btnSort4_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort4_1.Click
        Call sub数量順_Sort("RITU DESC , TZONE")

        Call subグラフ数量表示()

        btnSort1_1.ForeColor = Color.Black
        btnSort2_1.ForeColor = Color.Black
        btnSort3_1.ForeColor = Color.Black
        btnSort4_1.ForeColor = Color.Red
        btnSort5_1.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' RITU from lowest to highest, ties ordered by TZONE.
    ''' </summary>
    Private Sub btnSort5_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort5_1.Click
        Call sub数量順_Sort("RITU , TZONE")

        Call subグラフ数量表示()

        btnSort1_1.ForeColor = Color.Black
        btnSort2_1.ForeColor = Color.Black
        btnSort3_1.ForeColor = Color.Black
        btnSort4_1.ForeColor = Color.Black
        btnSort5_1.ForeColor = Color.Red
    End Sub
    ''' <summary>
    ''' A view's sort alone would leave Rows(index) unchanged, so the rows are imported in view
    ''' order into an empty clone with the same columns, and that copy becomes gdtb数量.
    ''' </summary>
    Private Sub sub数量順_Sort(ByVal strSort As String)
        Dim dtvTable As DataView
        Dim dtbTable_After As DataTable
        Dim drvRec As DataRowView

        dtvTable = gdtb数量.DefaultView
        dtbTable_After = gdtb数量.Clone      'ソート後の値を入れるためのテーブル

        dtvTable.Sort = strSort

        For Each drvRec In dtvTable

            dtbTable_After.ImportRow(drvRec.Row)   'dtvTableから新しいdtbTable_Afterにレコードをコピー


        Next drvRec

        ' The old table object is emptied, not only dropped, so anything else still holding it
        ' sees no rows; the new table carries no view sort.
        gdtb数量.Clear()
        gdtb数量 = dtbTable_After

        dtbTable_After = Nothing
        dtvTable = Nothing
    End Sub
    Private Sub btnScale_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScale_1.Click
        Dim mintScale As Integer
        ' The designer gives this box a range of 1 to 999. An empty box, text that is no whole
        ' number, or a value below 1 changes nothing and gets the box's message, unless leaving the
        ' box has just shown it. A value above the row count is cut down to it, e.g. 30 with 24
        ' rows gives 24.
        If Not Integer.TryParse(txtScale_1.Text, mintScale) OrElse mintScale < 1 Then
            If txtScale_1.NnsErrValue = False Then MsgBox(txtScale_1.NnsMsg)
            Exit Sub
        End If

        If mintScale > mintMax_Row Then
            MsgBox("時間帯の最大数よりオーバーしています。最大数に設定します。")
            mintScale = mintMax_Row
        End If
        ' A new width always restarts the window at row 0, e.g. 8 gives end 7 and width 8.
        mintStart = 0
        mintEND = mintScale - 1
        mintX_Line_1 = mintEND - mintStart + 1
        Call subグラフ数量表示()
    End Sub
    ''' <summary>
    ''' Leaving the box only moves focus to the apply button; the width changes only when that
    ''' button is clicked.
    ''' </summary>
    Private Sub txtScale_1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtScale_1.LostFocus
        btnScale_1.Focus()
    End Sub

    ''' <summary>
    ''' Jumps to the first page; the box is first reset to the current width, dropping any unapplied
    ''' entry.
    ''' </summary>
    Private Sub btnRR_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRR_1.Click
        txtScale_1.Text = Format(mintX_Line_1, "##0")  '横スケール
        mintStart = 0
        mintEND = mintX_Line_1 - 1
        Call subグラフ数量表示()
        btnSort1_1.Focus()
    End Sub

    ''' <summary>
    ''' Steps back one page and stops at row 0, e.g. width 10 and start 14 give start 4, then -6
    ''' clamped to 0 with end 9.
    ''' </summary>
    Private Sub btnR_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR_1.Click

        txtScale_1.Text = Format(mintX_Line_1, "##0")  '横スケール
        mintStart = mintStart - mintX_Line_1
        If mintStart < 0 Then
            mintStart = 0
        End If
        mintEND = mintStart + mintX_Line_1 - 1
        Call subグラフ数量表示()
        btnSort1_1.Focus()
    End Sub

    ''' <summary>
    ''' Jumps to the last page, e.g. 24 rows and width 10 give end 23 and start 14.
    ''' </summary>
    Private Sub btnFF_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFF_1.Click
        txtScale_1.Text = Format(mintX_Line_1, "##0")  '横スケール
        mintEND = mintMax_Row - 1
        mintStart = mintEND - mintX_Line_1 + 1
        Call subグラフ数量表示()
        btnSort1_1.Focus()
    End Sub

    ''' <summary>
    ''' Moves the end forward one page, clamps it to the last row, then derives the start, e.g. with
    ''' 24 rows and width 10, end 9 becomes 19 (start 10), then 29 clamped to 23 (start 14).
    ''' </summary>
    Private Sub btnF_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF_1.Click

        txtScale_1.Text = Format(mintX_Line_1, "##0")  '横スケール

        mintEND = mintEND + mintX_Line_1
        If mintEND > mintMax_Row - 1 Then
            mintEND = mintMax_Row - 1
        End If
        mintStart = mintEND - mintX_Line_1 + 1
        Call subグラフ数量表示()
        btnSort1_1.Focus()
    End Sub


    '------------------------------------------------------------------------------------------------
    '④グラフ初期処理「売上粗利率」
    Private Sub subグラフ粗利率_New()

        ' Runs last of the four _New calls in Shown, so the mintMax_Row set here is the value all
        ' tabs see afterwards; with 24 rows the window is 0 to 23.
        With (MSChart4)
            mintMax_Row = gdtb粗利率.Rows.Count
            .ColumnCount = 4
            mintStart = 0
            mintEND = mintMax_Row - 1
            mintX_Line_4 = mintEND - mintStart + 1
            Call subグラフ粗利率表示()

            ' Marks this tab's sort button 1 as active without sorting gdtb粗利率.
            btnSort1_4.ForeColor = Color.Red
            btnSort2_4.ForeColor = Color.Black
            btnSort3_4.ForeColor = Color.Black
            btnSort4_4.ForeColor = Color.Black
            btnSort5_4.ForeColor = Color.Black
        End With
    End Sub
    ''' <summary>
    ''' Same layout and window fitting as subグラフ数量表示, for gdtb粗利率 on MSChart4.
    ''' </summary>
    Private Sub subグラフ粗利率表示()
        Dim mＤｒｗ As DataRow
        Dim mLoopCtr As Integer
        Dim mRtnCtr As Integer

        With (MSChart4)
            ' The shared window is fitted to mintX_Line_4, e.g. width 6, start 20 and 24 rows give
            ' start 18 and end 23.
            If mintStart + mintX_Line_4 > mintMax_Row Then mintStart = mintMax_Row - mintX_Line_4
            mintEND = mintStart + mintX_Line_4 - 1
            .RowCount = mintX_Line_4

            ' Shows the width in use, overwriting any unapplied text in txtScale_4.
            txtScale_4.Text = Format(mintX_Line_4, "##0") '横スケール

            mRtnCtr = 0
            For mLoopCtr = mintStart To mintEND

                mRtnCtr = mRtnCtr + 1
                ' Positional read, so the current row order of gdtb粗利率 decides each bar.
                mＤｒｗ = gdtb粗利率.Rows(mLoopCtr)

                .DataGrid.RowLabel(mRtnCtr, 1) = mＤｒｗ.Item("TZONE_NM")

                .Row = mRtnCtr

                .Column = 1
                .Data = Format(CInt(mＤｒｗ.Item("Z_DATA")), "#####")

                .Column = 2
                .Data = Format(CInt(mＤｒｗ.Item("DATA")), "#####")

                .Column = 3
                .Data = Format(CInt(mＤｒｗ.Item("RITU")), "#####")

                .Column = 4
                .Data = "0"

            Next

        End With

        '右スクロールボタン表示なら
        If mintStart > 0 Then
            ' Back buttons for MSChart4, hidden when the window starts at row 0.
            btnRR_4.Visible = True
            btnR_4.Visible = True
        Else
            btnRR_4.Visible = False
            btnR_4.Visible = False
        End If

        '左スクロールボタン表示なら
        If mintEND < mintMax_Row - 1 Then
            ' Forward buttons for MSChart4, hidden once the window reaches the last row.
            btnFF_4.Visible = True
            btnF_4.Visible = True
        Else
            btnFF_4.Visible = False
            btnF_4.Visible = False
        End If


    End Sub
    ''' <summary>
    ''' Restores TZONE order; like every sort here, it keeps the shared window position.
    ''' </summary>
    Private Sub btnSort1_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort1_4.Click
        Call sub粗利率順_Sort("TZONE")

        Call subグラフ粗利率表示()

        btnSort1_4.ForeColor = Color.Red
        btnSort2_4.ForeColor = Color.Black
        btnSort3_4.ForeColor = Color.Black
        btnSort4_4.ForeColor = Color.Black
        btnSort5_4.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' DATA descending, then TZONE.
    ''' </summary>
    Private Sub btnSort2_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort2_4.Click
        Call sub粗利率順_Sort("DATA DESC , TZONE")

        Call subグラフ粗利率表示()

        btnSort1_4.ForeColor = Color.Black
        btnSort2_4.ForeColor = Color.Red
        btnSort3_4.ForeColor = Color.Black
        btnSort4_4.ForeColor = Color.Black
        btnSort5_4.ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' DATA ascending, then TZONE.
    ''' </summary>
    Private Sub btnSort3_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort3_4.Click
        Call sub粗利率順_Sort("DATA  , TZONE")

        Call subグラフ粗利率表示()

        btnSort1_4.ForeColor = Color.Black
        btnSort2_4.ForeColor = Color.Black
        btnSort3_4.ForeColor = Color.Red
        btnSort4_4.ForeColor = Color.Black
        btnSort5_4.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' RITU descending, then TZONE.
    ''' </summary>
    Private Sub btnSort4_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort4_4.Click
        Call sub粗利率順_Sort("RITU DESC , TZONE")

        Call subグラフ粗利率表示()

        btnSort1_4.ForeColor = Color.Black
        btnSort2_4.ForeColor = Color.Black
        btnSort3_4.ForeColor = Color.Black
        btnSort4_4.ForeColor = Color.Red
        btnSort5_4.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' RITU ascending, then TZONE.
    ''' </summary>
    Private Sub btnSort5_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort5_4.Click

        Call sub粗利率順_Sort("RITU , TZONE")

        Call subグラフ粗利率表示()

        btnSort1_4.ForeColor = Color.Black
        btnSort2_4.ForeColor = Color.Black
        btnSort3_4.ForeColor = Color.Black
        btnSort4_4.ForeColor = Color.Black
        btnSort5_4.ForeColor = Color.Red
    End Sub
    ''' <summary>
    ''' Same rebuild as sub数量順_Sort: the sorted view is copied into a clone, the old table is
    ''' emptied and the field is repointed.
    ''' </summary>
    Private Sub sub粗利率順_Sort(ByVal strSort As String)
        Dim dtvTable As DataView
        Dim dtbTable_After As DataTable
        Dim drvRec As DataRowView

        dtvTable = gdtb粗利率.DefaultView
        dtbTable_After = gdtb粗利率.Clone      'ソート後の値を入れるためのテーブル

        dtvTable.Sort = strSort

        For Each drvRec In dtvTable

            dtbTable_After.ImportRow(drvRec.Row)   'dtvTableから新しいdtbTable_Afterにレコードをコピー


        Next drvRec

        ' Emptying the old object means any other holder of it sees zero rows.
        gdtb粗利率.Clear()
        gdtb粗利率 = dtbTable_After

        dtbTable_After = Nothing
        dtvTable = Nothing
    End Sub

    ''' <summary>
    ''' Same checks as the quantity tab: a non-number or a value below 1 stops here, and anything
    ''' over mintMax_Row is cut to it, e.g. 40 with 24 rows gives 24.
    ''' </summary>
    Private Sub btnScale_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScale_4.Click
        Dim mintScale As Integer
        If Not Integer.TryParse(txtScale_4.Text, mintScale) OrElse mintScale < 1 Then
            If txtScale_4.NnsErrValue = False Then MsgBox(txtScale_4.NnsMsg)
            Exit Sub
        End If

        If mintScale > mintMax_Row Then
            MsgBox("時間帯の最大数よりオーバーしています。最大数に設定します。")
            mintScale = mintMax_Row
        End If
        ' The window restarts at row 0 with the new width.
        mintStart = 0
        mintEND = mintScale - 1
        mintX_Line_4 = mintEND - mintStart + 1
        Call subグラフ粗利率表示()

    End Sub

    ''' <summary>
    ''' Focus moves to the button, but the width is applied only when btnScale_4 is clicked.
    ''' </summary>
    Private Sub txtScale_4_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtScale_4.LostFocus
        btnScale_4.Focus()
    End Sub

    ''' <summary>
    ''' First page; the box shows the current width again.
    ''' </summary>
    Private Sub btnRR_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRR_4.Click
        txtScale_4.Text = Format(mintX_Line_4, "##0")  '横スケール
        mintStart = 0
        mintEND = mintX_Line_4 - 1
        Call subグラフ粗利率表示()
        btnSort1_4.Focus()
    End Sub

    ''' <summary>
    ''' One page back, clamped at row 0, e.g. width 6 and start 18 give start 12 and end 17.
    ''' </summary>
    Private Sub btnR_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR_4.Click

        txtScale_4.Text = Format(mintX_Line_4, "##0")  '横スケール
        mintStart = mintStart - mintX_Line_4
        If mintStart < 0 Then
            mintStart = 0
        End If
        mintEND = mintStart + mintX_Line_4 - 1
        Call subグラフ粗利率表示()
        btnSort1_4.Focus()
    End Sub

    ''' <summary>
    ''' Last page: the end is the final row and the start lies width - 1 rows before it.
    ''' </summary>
    Private Sub btnFF_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFF_4.Click
        txtScale_4.Text = Format(mintX_Line_4, "##0")  '横スケール
        mintEND = mintMax_Row - 1
        mintStart = mintEND - mintX_Line_4 + 1
        Call subグラフ粗利率表示()
        btnSort1_4.Focus()
    End Sub

    ''' <summary>
    ''' One page forward with the end clamped, e.g. 20 rows, width 6 and end 17 give 23, clamped to
    ''' 19, so the start is 14.
    ''' </summary>
    Private Sub btnF_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF_4.Click

        txtScale_4.Text = Format(mintX_Line_4, "##0")  '横スケール

        mintEND = mintEND + mintX_Line_4
        If mintEND > mintMax_Row - 1 Then
            mintEND = mintMax_Row - 1
        End If
        mintStart = mintEND - mintX_Line_4 + 1
        Call subグラフ粗利率表示()
        btnSort1_4.Focus()
    End Sub


    '------------------------------------------------------------------------------------------------
    '③グラフ初期処理「売上粗利額」
    Private Sub subグラフ粗利額_New()

        With (MSChart3)
            ' Overwrites mintMax_Row with gdtb粗利額's count; this runs third in Shown, so the next
            ' _New call replaces it.
            mintMax_Row = gdtb粗利額.Rows.Count
            .ColumnCount = 4
            mintStart = 0
            mintEND = mintMax_Row - 1
            mintX_Line_3 = mintEND - mintStart + 1
            Call subグラフ粗利額表示()

            btnSort1_3.ForeColor = Color.Red
            btnSort2_3.ForeColor = Color.Black
            btnSort3_3.ForeColor = Color.Black
            btnSort4_3.ForeColor = Color.Black
            btnSort5_3.ForeColor = Color.Black
        End With
    End Sub
    ''' <summary>
    ''' Same layout and window fitting as subグラフ数量表示, for gdtb粗利額 on MSChart3.
    ''' </summary>
    Private Sub subグラフ粗利額表示()
        Dim mＤｒｗ As DataRow
        Dim mLoopCtr As Integer
        Dim mRtnCtr As Integer

        With (MSChart3)
            ' Same fitting against mintX_Line_3, pulling the start back when the window would pass
            ' the last row.
            If mintStart + mintX_Line_3 > mintMax_Row Then mintStart = mintMax_Row - mintX_Line_3
            mintEND = mintStart + mintX_Line_3 - 1
            .RowCount = mintX_Line_3

            ' Reflects the width in use, replacing any unapplied text in txtScale_3.
            txtScale_3.Text = Format(mintX_Line_3, "##0") '横スケール

            mRtnCtr = 0
            For mLoopCtr = mintStart To mintEND

                mRtnCtr = mRtnCtr + 1
                ' The physical row order of gdtb粗利額 decides which row lands in each chart
                ' position.
                mＤｒｗ = gdtb粗利額.Rows(mLoopCtr)

                .DataGrid.RowLabel(mRtnCtr, 1) = mＤｒｗ.Item("TZONE_NM")

                .Row = mRtnCtr

                .Column = 1
                .Data = Format(CInt(mＤｒｗ.Item("Z_DATA")), "#####")

                .Column = 2
                .Data = Format(CInt(mＤｒｗ.Item("DATA")), "#####")


                .Column = 3
                .Data = Format(CInt(mＤｒｗ.Item("RITU")), "#####")

                .Column = 4
                .Data = "0"


            Next

        End With

        '右スクロールボタン表示なら
        If mintStart > 0 Then
            ' Back buttons for MSChart3, shown only when rows exist before the window.
            btnRR_3.Visible = True
            btnR_3.Visible = True
        Else
            btnRR_3.Visible = False
            btnR_3.Visible = False
        End If

        '左スクロールボタン表示なら
        If mintEND < mintMax_Row - 1 Then
            ' Forward buttons for MSChart3, shown only when rows exist after the window.
            btnFF_3.Visible = True
            btnF_3.Visible = True
        Else
            btnFF_3.Visible = False
            btnF_3.Visible = False
        End If


    End Sub
    ''' <summary>
    ''' Each sort button on this tab reorders gdtb粗利額 and then redraws; button 1 returns to TZONE
    ''' order.
    ''' </summary>
    Private Sub btnSort1_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort1_3.Click
        Call sub粗利額順_Sort("TZONE")

        Call subグラフ粗利額表示()

        btnSort1_3.ForeColor = Color.Red
        btnSort2_3.ForeColor = Color.Black
        btnSort3_3.ForeColor = Color.Black
        btnSort4_3.ForeColor = Color.Black
        btnSort5_3.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' DATA descending, then TZONE.
    ''' </summary>
    Private Sub btnSort2_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort2_3.Click
        Call sub粗利額順_Sort("DATA DESC , TZONE")

        Call subグラフ粗利額表示()

        btnSort1_3.ForeColor = Color.Black
        btnSort2_3.ForeColor = Color.Red
        btnSort3_3.ForeColor = Color.Black
        btnSort4_3.ForeColor = Color.Black
        btnSort5_3.ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' DATA ascending, then TZONE.
    ''' </summary>
    Private Sub btnSort3_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort3_3.Click
        Call sub粗利額順_Sort("DATA  , TZONE")

        Call subグラフ粗利額表示()

        btnSort1_3.ForeColor = Color.Black
        btnSort2_3.ForeColor = Color.Black
        btnSort3_3.ForeColor = Color.Red
        btnSort4_3.ForeColor = Color.Black
        btnSort5_3.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' RITU descending, then TZONE.
    ''' </summary>
    Private Sub btnSort4_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort4_3.Click
        Call sub粗利額順_Sort("RITU DESC , TZONE")

        Call subグラフ粗利額表示()

        btnSort1_3.ForeColor = Color.Black
        btnSort2_3.ForeColor = Color.Black
        btnSort3_3.ForeColor = Color.Black
        btnSort4_3.ForeColor = Color.Red
        btnSort5_3.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' RITU ascending, then TZONE.
    ''' </summary>
    Private Sub btnSort5_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort5_3.Click
        Call sub粗利額順_Sort("RITU , TZONE")

        Call subグラフ粗利額表示()

        btnSort1_3.ForeColor = Color.Black
        btnSort2_3.ForeColor = Color.Black
        btnSort3_3.ForeColor = Color.Black
        btnSort4_3.ForeColor = Color.Black
        btnSort5_3.ForeColor = Color.Red
    End Sub
    ''' <summary>
    ''' Rebuilds gdtb粗利額 in sorted order so that positional reads in subグラフ粗利額表示 follow the sort.
    ''' </summary>
    Private Sub sub粗利額順_Sort(ByVal strSort As String)
        Dim dtvTable As DataView
        Dim dtbTable_After As DataTable
        Dim drvRec As DataRowView

        dtvTable = gdtb粗利額.DefaultView
        dtbTable_After = gdtb粗利額.Clone      'ソート後の値を入れるためのテーブル

        dtvTable.Sort = strSort

        For Each drvRec In dtvTable

            dtbTable_After.ImportRow(drvRec.Row)   'dtvTableから新しいdtbTable_Afterにレコードをコピー
        Next drvRec

        ' The previous table object is emptied before the field points at the copy.
        gdtb粗利額.Clear()
        gdtb粗利額 = dtbTable_After

        dtbTable_After = Nothing
        dtvTable = Nothing
    End Sub

    ''' <summary>
    ''' A non-number or a value below 1 stops here; a value over mintMax_Row is cut to it.
    ''' </summary>
    Private Sub btnScale_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScale_3.Click
        Dim mintScale As Integer
        If Not Integer.TryParse(txtScale_3.Text, mintScale) OrElse mintScale < 1 Then
            If txtScale_3.NnsErrValue = False Then MsgBox(txtScale_3.NnsMsg)
            Exit Sub
        End If

        If mintScale > mintMax_Row Then
            MsgBox("時間帯の最大数よりオーバーしています。最大数に設定します。")
            mintScale = mintMax_Row
        End If
        ' E.g. a width of 12 gives start 0, end 11 and mintX_Line_3 12.
        mintStart = 0
        mintEND = mintScale - 1
        mintX_Line_3 = mintEND - mintStart + 1
        Call subグラフ粗利額表示()

    End Sub

    ''' <summary>
    ''' Only moves focus; btnScale_3 must still be clicked to apply the width.
    ''' </summary>
    Private Sub txtScale_3_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtScale_3.LostFocus
        btnScale_3.Focus()
    End Sub

    ''' <summary>
    ''' First page, with the box reset to the current width.
    ''' </summary>
    Private Sub btnRR_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRR_3.Click
        txtScale_3.Text = Format(mintX_Line_3, "##0")  '横スケール
        mintStart = 0
        mintEND = mintX_Line_3 - 1
        Call subグラフ粗利額表示()
        btnSort1_3.Focus()
    End Sub

    ''' <summary>
    ''' One page back, e.g. width 5 and start 3 give -2, clamped to 0, with end 4.
    ''' </summary>
    Private Sub btnR_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR_3.Click

        txtScale_3.Text = Format(mintX_Line_3, "##0")  '横スケール
        mintStart = mintStart - mintX_Line_3
        If mintStart < 0 Then
            mintStart = 0
        End If
        mintEND = mintStart + mintX_Line_3 - 1
        Call subグラフ粗利額表示()
        btnSort1_3.Focus()
    End Sub

    ''' <summary>
    ''' Last page, e.g. 30 rows and width 5 give end 29 and start 25.
    ''' </summary>
    Private Sub btnFF_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFF_3.Click
        txtScale_3.Text = Format(mintX_Line_3, "##0")  '横スケール
        mintEND = mintMax_Row - 1
        mintStart = mintEND - mintX_Line_3 + 1
        Call subグラフ粗利額表示()
        btnSort1_3.Focus()
    End Sub

    ''' <summary>
    ''' One page forward, e.g. width 5 and end 4 give end 9 and start 5 while rows remain.
    ''' </summary>
    Private Sub btnF_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF_3.Click

        txtScale_3.Text = Format(mintX_Line_3, "##0")  '横スケール

        mintEND = mintEND + mintX_Line_3
        If mintEND > mintMax_Row - 1 Then
            mintEND = mintMax_Row - 1
        End If
        mintStart = mintEND - mintX_Line_3 + 1
        Call subグラフ粗利額表示()
        btnSort1_3.Focus()
    End Sub


    '------------------------------------------------------------------------------------------------
    '②グラフ初期処理「売上金額」
    Private Sub subグラフ金額_New()

        With (MSChart2)
            ' Second of the four _New calls in Shown; the count set here is replaced by the later
            ' ones.
            mintMax_Row = gdtb金額.Rows.Count
            .ColumnCount = 4
            mintStart = 0
            mintEND = mintMax_Row - 1
            mintX_Line_2 = mintEND - mintStart + 1
            Call subグラフ金額表示()

            btnSort1_2.ForeColor = Color.Red
            btnSort2_2.ForeColor = Color.Black
            btnSort3_2.ForeColor = Color.Black
            btnSort4_2.ForeColor = Color.Black
            btnSort5_2.ForeColor = Color.Black
        End With
    End Sub
    ''' <summary>
    ''' Same layout and window fitting as subグラフ数量表示, for gdtb金額 on MSChart2.
    ''' </summary>
    Private Sub subグラフ金額表示()
        Dim mＤｒｗ As DataRow
        Dim mLoopCtr As Integer
        Dim mRtnCtr As Integer

        With (MSChart2)
            ' Same fitting against mintX_Line_2, so a start left by another tab is pulled back if
            ' the window would run past the last row.
            If mintStart + mintX_Line_2 > mintMax_Row Then mintStart = mintMax_Row - mintX_Line_2
            mintEND = mintStart + mintX_Line_2 - 1
            .RowCount = mintX_Line_2

            ' Reflects the width in use, replacing any unapplied text in txtScale_2.
            txtScale_2.Text = Format(mintX_Line_2, "##0") '横スケール

            mRtnCtr = 0
            For mLoopCtr = mintStart To mintEND

                mRtnCtr = mRtnCtr + 1
                ' Positional read, so the current row order of gdtb金額 decides each bar.
                mＤｒｗ = gdtb金額.Rows(mLoopCtr)

                .DataGrid.RowLabel(mRtnCtr, 1) = mＤｒｗ.Item("TZONE_NM")

                .Row = mRtnCtr

                .Column = 1
                .Data = Format(CInt(mＤｒｗ.Item("Z_DATA")), "#####")

                .Column = 2
                .Data = Format(CInt(mＤｒｗ.Item("DATA")), "#####")

                .Column = 3
                .Data = Format(CInt(mＤｒｗ.Item("RITU")), "#####")

                .Column = 4
                .Data = "0"


            Next

        End With

        '右スクロールボタン表示なら
        If mintStart > 0 Then
            ' Back buttons for MSChart2, hidden on the first page.
            btnRR_2.Visible = True
            btnR_2.Visible = True
        Else
            btnRR_2.Visible = False
            btnR_2.Visible = False
        End If

        '左スクロールボタン表示なら
        If mintEND < mintMax_Row - 1 Then
            ' Forward buttons for MSChart2, hidden on the last page.
            btnFF_2.Visible = True
            btnF_2.Visible = True
        Else
            btnFF_2.Visible = False
            btnF_2.Visible = False
        End If


    End Sub
    ''' <summary>
    ''' Returns gdtb金額 to TZONE order and redraws at the same window position.
    ''' </summary>
    Private Sub btnSort1_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort1_2.Click
        Call sub金額順_Sort("TZONE")

        Call subグラフ金額表示()

        btnSort1_2.ForeColor = Color.Red
        btnSort2_2.ForeColor = Color.Black
        btnSort3_2.ForeColor = Color.Black
        btnSort4_2.ForeColor = Color.Black
        btnSort5_2.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' DATA descending, then TZONE.
    ''' </summary>
    Private Sub btnSort2_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort2_2.Click
        Call sub金額順_Sort("DATA DESC , TZONE")

        Call subグラフ金額表示()

        btnSort1_2.ForeColor = Color.Black
        btnSort2_2.ForeColor = Color.Red
        btnSort3_2.ForeColor = Color.Black
        btnSort4_2.ForeColor = Color.Black
        btnSort5_2.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' DATA ascending, then TZONE.
    ''' </summary>
    Private Sub btnSort3_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort3_2.Click
        Call sub金額順_Sort("DATA  , TZONE")

        Call subグラフ金額表示()

        btnSort1_2.ForeColor = Color.Black
        btnSort2_2.ForeColor = Color.Black
        btnSort3_2.ForeColor = Color.Red
        btnSort4_2.ForeColor = Color.Black
        btnSort5_2.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' RITU descending, then TZONE.
    ''' </summary>
    Private Sub btnSort4_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort4_2.Click
        Call sub金額順_Sort("RITU DESC , TZONE")

        Call subグラフ金額表示()

        btnSort1_2.ForeColor = Color.Black
        btnSort2_2.ForeColor = Color.Black
        btnSort3_2.ForeColor = Color.Black
        btnSort4_2.ForeColor = Color.Red
        btnSort5_2.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' RITU ascending, then TZONE.
    ''' </summary>
    Private Sub btnSort5_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort5_2.Click
        Call sub金額順_Sort("RITU , TZONE")

        Call subグラフ金額表示()

        btnSort1_2.ForeColor = Color.Black
        btnSort2_2.ForeColor = Color.Black
        btnSort3_2.ForeColor = Color.Black
        btnSort4_2.ForeColor = Color.Black
        btnSort5_2.ForeColor = Color.Red
    End Sub
    ''' <summary>
    ''' Same rebuild as the other sort routines, so that Rows(index) follows the chosen order.
    ''' </summary>
    Private Sub sub金額順_Sort(ByVal strSort As String)
        Dim dtvTable As DataView
        Dim dtbTable_After As DataTable
        Dim drvRec As DataRowView

        dtvTable = gdtb金額.DefaultView
        dtbTable_After = gdtb金額.Clone      'ソート後の値を入れるためのテーブル

        dtvTable.Sort = strSort

        For Each drvRec In dtvTable

            dtbTable_After.ImportRow(drvRec.Row)   'dtvTableから新しいdtbTable_Afterにレコードをコピー


        Next drvRec

        ' The old table object is emptied, then gdtb金額 points at the sorted copy.
        gdtb金額.Clear()
        gdtb金額 = dtbTable_After

        dtbTable_After = Nothing
        dtvTable = Nothing
    End Sub

    ''' <summary>
    ''' A non-number or a value below 1 stops here; a value over mintMax_Row is cut to it, e.g. 50
    ''' with 24 rows gives 24.
    ''' </summary>
    Private Sub btnScale_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScale_2.Click
        Dim mintScale As Integer
        If Not Integer.TryParse(txtScale_2.Text, mintScale) OrElse mintScale < 1 Then
            If txtScale_2.NnsErrValue = False Then MsgBox(txtScale_2.NnsMsg)
            Exit Sub
        End If

        If mintScale > mintMax_Row Then
            MsgBox("時間帯の最大数よりオーバーしています。最大数に設定します。")
            mintScale = mintMax_Row
        End If
        ' The window restarts at row 0 with the new width.
        mintStart = 0
        mintEND = mintScale - 1
        mintX_Line_2 = mintEND - mintStart + 1
        Call subグラフ金額表示()

    End Sub
    ''' <summary>
    ''' Leaving the box does not apply it; btnScale_2 must be clicked.
    ''' </summary>
    Private Sub txtScale_2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtScale_2.LostFocus
        btnScale_2.Focus()
    End Sub

    ''' <summary>
    ''' First page, with the box reset to the current width.
    ''' </summary>
    Private Sub btnRR_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRR_2.Click
        txtScale_2.Text = Format(mintX_Line_2, "##0")  '横スケール
        mintStart = 0
        mintEND = mintX_Line_2 - 1
        Call subグラフ金額表示()
        btnSort1_2.Focus()
    End Sub

    ''' <summary>
    ''' One page back, clamped at row 0, e.g. width 8 and start 10 give start 2 and end 9.
    ''' </summary>
    Private Sub btnR_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnR_2.Click

        txtScale_2.Text = Format(mintX_Line_2, "##0")  '横スケール
        mintStart = mintStart - mintX_Line_2
        If mintStart < 0 Then
            mintStart = 0
        End If
        mintEND = mintStart + mintX_Line_2 - 1
        Call subグラフ金額表示()
        btnSort1_2.Focus()
    End Sub

    ''' <summary>
    ''' Last page, e.g. 24 rows and width 8 give end 23 and start 16.
    ''' </summary>
    Private Sub btnFF_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFF_2.Click
        txtScale_2.Text = Format(mintX_Line_2, "##0")  '横スケール
        mintEND = mintMax_Row - 1
        mintStart = mintEND - mintX_Line_2 + 1
        Call subグラフ金額表示()
        btnSort1_2.Focus()
    End Sub

    ''' <summary>
    ''' One page forward with the end clamped to the last row, e.g. 24 rows, width 8 and end 19 give
    ''' 27, clamped to 23, so the start is 16.
    ''' </summary>
    Private Sub btnF_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnF_2.Click

        txtScale_2.Text = Format(mintX_Line_2, "##0")  '横スケール

        mintEND = mintEND + mintX_Line_2
        If mintEND > mintMax_Row - 1 Then
            mintEND = mintMax_Row - 1
        End If
        mintStart = mintEND - mintX_Line_2 + 1
        Call subグラフ金額表示()
        btnSort1_2.Focus()
    End Sub

End Class
