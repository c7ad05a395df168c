'******************************************************************************
'処 理 名：プリント範囲画面
'処理説明：ランチャーから渡された画面定義で項目・チェック・ラジオのグループを並べ、
'        ：Ｆキー（Fn はコード n、Shift+Fn は n + 12）を処理する
'        ：項目番号 1:店舗 2:年月 3:日付 4:大分類 5:分類 6:部門 7:仕入先 8:メーカー
'        ：9:商品 10:得意先 11:担当者 12:クラス 13:委託 14:レポート 15:レジ
'******************************************************************************
Public Class Frmプリント範囲
    Inherits Form

    ''' <summary>
    ''' Raised with the function key code for execute (12) and for every enabled key that
    ''' CntFP_cntFkey_Down does not handle itself; the subscriber decides what that key does.
    ''' </summary>
    Public Event Frmプリント範囲_Out(ByVal e As Integer)
    ''' <summary>
    ''' Raised at the end of Shown, after the initial focus has been placed.
    ''' </summary>
    Public Event Frmプリント範囲_ShownGo()

    Public CntHP As New cntHeaderPanel.cntHeaderPanel
    Public WithEvents CntFP As New cntFkeyPanel.cntFkeyPanel
    ''' <summary>
    ''' Indexed 1 to 24 by key code and index 0 is unused; a key whose entry is False is ignored
    ''' when pressed, and subFkey_Function copies these values to the panel.
    ''' </summary>
    Public Fkey(24) As Boolean
    Public mblnChk_Cancel As Boolean = False
    ''' <summary>
    ''' Set True when execute finds an input error and reset by sub初期値; the execute event is raised
    ''' either way, so its handler must read this flag.
    ''' </summary>
    Public mblnERR_On As Boolean = False
    ''' <summary>
    ''' A copy of the module value taken at each Load; fnc担当者変更 changes only this copy, not
    ''' ModMT2630_Main.glngIni担当者.
    ''' </summary>
    Public glngIni担当者 As Long
    Public mstr画面定義_File As String
    Public gobjCommDB As clsCommDB
    Public mcnnMate As Npgsql.NpgsqlConnection
    ''' <summary>
    ''' These arrays must be assigned before the form loads, because Load indexes gudt項目Data 1 to 15
    ''' and both group arrays at 1 and 2.
    ''' </summary>
    Public gudtCommandData() As CommandData
    Public gudt項目Data() As 項目Data
    Public gudtチェックボックス項目Data() As チェック項目Data
    Public gudtラジオボックス項目Data() As チェック項目Data

    Public lbl店舗, lbl年月, lbl日付, lbl大分類, lbl分類, lbl部門, lbl仕入先, lblメーカー, lbl商品, lbl得意先, lbl担当者, _
        lblクラス, lbl委託, lblレポート, lblレジ, lbl店舗NmFrom, lbl店舗NmTo As New Label
    Public txt店舗From, txt年月From, txt日付From, txt大分類From, txt分類From, txt部門From, txt仕入先From, txtメーカーFrom, _
        txt商品From, txt得意先From, txt担当者From, txtクラスFrom, txt委託From, txtレポートFrom, txtレジFrom As New NnsTextBox.NnsTextBox
    Public txt店舗To, txt年月To, txt日付To, txt大分類To, txt分類To, txt部門To, txt仕入先To, txtメーカーTo, _
        txt商品To, txt得意先To, txt担当者To, txtクラスTo, txt委託To, txtレポートTo, txtレジTo As New NnsTextBox.NnsTextBox
    Public gbox_rbn_1, gbox_rbn_2, gbox_chk_1, gbox_chk_2 As New GroupBox
    Public rbn1_1, rbn1_2, rbn1_3, rbn1_4, rbn1_5, rbn1_6, rbn2_1, rbn2_2, rbn2_3, rbn2_4, rbn2_5, rbn2_6 As New RadioButton
    Public chk1_1, chk1_2, chk1_3, chk1_4, chk1_5, chk1_6, chk2_1, chk2_2, chk2_3, chk2_4, chk2_5, chk2_6 As New CheckBox

    ''' <summary>
    ''' Index equals the item number 1 to 15; slot 0 is Nothing, so every loop over these arrays
    ''' starts at 1.
    ''' </summary>
    Private mlblName() As Label
    Private mtxtFrom() As NnsTextBox.NnsTextBox
    Private mtxtTo() As NnsTextBox.NnsTextBox

    ''' <summary>
    ''' Item numbers that get special handling: the store name labels and wider spacing for 1, and
    ''' slash input and date checks for 2 and 3.
    ''' </summary>
    Private Const C_店舗 As Integer = 1
    Private Const C_年月 As Integer = 2
    Private Const C_日付 As Integer = 3

    Public Sub New()
        ' The arrays are built before the loop below uses them; their order must follow the item
        ' numbers, because Tag and every definition lookup depend on it.
        mlblName = {Nothing, lbl店舗, lbl年月, lbl日付, lbl大分類, lbl分類, lbl部門, lbl仕入先, lblメーカー, lbl商品, lbl得意先, lbl担当者, lblクラス, lbl委託, lblレポート, lblレジ}
        mtxtFrom = {Nothing, txt店舗From, txt年月From, txt日付From, txt大分類From, txt分類From, txt部門From, txt仕入先From, txtメーカーFrom, txt商品From, txt得意先From, txt担当者From, txtクラスFrom, txt委託From, txtレポートFrom, txtレジFrom}
        mtxtTo = {Nothing, txt店舗To, txt年月To, txt日付To, txt大分類To, txt分類To, txt部門To, txt仕入先To, txtメーカーTo, txt商品To, txt得意先To, txt担当者To, txtクラスTo, txt委託To, txtレポートTo, txtレジTo}
        Me.ClientSize = New Size(1008, 712)
        Me.ControlBox = False
        Me.KeyPreview = True
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.BackColor = Color.FromArgb(224, 224, 224)
        CntHP.SetBounds(0, 0, 1012, 76)
        CntFP.SetBounds(0, 620, 1012, 92)
        Me.Controls.AddRange(New Control() {CntHP, CntFP, lbl店舗NmFrom, lbl店舗NmTo, gbox_rbn_1, gbox_rbn_2, gbox_chk_1, gbox_chk_2})
        For intI As Integer = 1 To 15
            mlblName(intI).Size = New Size(110, 19)
            mlblName(intI).TextAlign = ContentAlignment.MiddleRight
            ' The Tag holds the item number, which lets the shared Enter handler find its
            ' definition.
            mtxtFrom(intI).Tag = intI
            mtxtTo(intI).Tag = intI
            AddHandler mtxtFrom(intI).Enter, AddressOf txt項目_Enter
            AddHandler mtxtTo(intI).Enter, AddressOf txt項目_Enter
            Me.Controls.AddRange(New Control() {mlblName(intI), mtxtFrom(intI), mtxtTo(intI)})
        Next
        lbl店舗NmFrom.AutoSize = True
        lbl店舗NmTo.AutoSize = True
        ' Both store boxes share one handler, which picks the name label by sender.
        AddHandler txt店舗From.TextChanged, AddressOf txt店舗_TextChanged
        AddHandler txt店舗To.TextChanged, AddressOf txt店舗_TextChanged
    End Sub

    Private Sub Frmプリント範囲_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        glngIni担当者 = ModMT2630_Main.glngIni担当者
        For intI As Integer = 1 To 15
            With gudt項目Data(intI)
                mlblName(intI).Text = .mstrName.TrimEnd
                ' The label sits at the defined position and the From box 115 px to its right, on
                ' the same line.
                mlblName(intI).Location = New Point(.mintPosX, .mintPosY)
                mtxtFrom(intI).Location = New Point(.mintPosX + 115, .mintPosY)
                For Each txt As NnsTextBox.NnsTextBox In {mtxtFrom(intI), mtxtTo(intI)}
                    ' Width is 8 px per allowed byte plus 16, e.g. a 5-byte item gets 56 px; the
                    ' same byte limit goes to both boxes.
                    txt.Width = .mintNnsMaxByte * 8 + 16
                    txt.NnsMaxByte = .mintNnsMaxByte
                    ' The defined initial From and To also become the allowed range of both boxes,
                    ' which fnc項目Chk and the box's own leave check enforce.
                    txt.NnsMinValue = .mlngInitFrom
                    txt.NnsMaxValue = .mlngInitTo
                    txt.NnsMsg = .mstrMemo1.TrimEnd
                    ' Only year-month and date accept a slash, so values such as yyyy/MM can be
                    ' typed.
                    txt.NnsOnlyChar = If(intI = C_年月 Or intI = C_日付, "/", "")
                Next
                '店舗は名称の後に To
                Dim intToX As Integer = mtxtFrom(intI).Right + If(intI = C_店舗, 150, 20)
                mtxtTo(intI).Location = New Point(intToX, .mintPosY)
                mlblName(intI).Visible = (.mintFlag = 1)
                mtxtFrom(intI).Visible = (.mintFlag = 1)
                ' The To box is shown only when both flags are 1, and fnc項目Chk skips a hidden To
                ' box.
                mtxtTo(intI).Visible = (.mintFlag = 1 And .mintToTxtFlag = 1)
            End With
        Next
        ' The store name labels are placed after the position loop because they follow the final
        ' box positions.
        lbl店舗NmFrom.Location = New Point(txt店舗From.Right + 4, txt店舗From.Top + 3)
        lbl店舗NmTo.Location = New Point(txt店舗To.Right + 4, txt店舗To.Top + 3)
        lbl店舗NmFrom.Visible = txt店舗From.Visible
        lbl店舗NmTo.Visible = txt店舗To.Visible
        ' Group definitions 1 and 2 are used; index 0 of each array is not read.
        subGroup_Set(gbox_rbn_1, {rbn1_1, rbn1_2, rbn1_3, rbn1_4, rbn1_5, rbn1_6}, gudtラジオボックス項目Data(1))
        subGroup_Set(gbox_rbn_2, {rbn2_1, rbn2_2, rbn2_3, rbn2_4, rbn2_5, rbn2_6}, gudtラジオボックス項目Data(2))
        subGroup_Set(gbox_chk_1, {chk1_1, chk1_2, chk1_3, chk1_4, chk1_5, chk1_6}, gudtチェックボックス項目Data(1))
        subGroup_Set(gbox_chk_2, {chk2_1, chk2_2, chk2_3, chk2_4, chk2_5, chk2_6}, gudtチェックボックス項目Data(2))
        ' Runs after layout; setting the store text here fires txt店舗_TextChanged, which fills the
        ' store name labels.
        sub初期値()
        ' 99999 means no fixed store; any other value was already written into both store boxes by
        ' sub初期値, and the boxes are locked.
        If gintIni処理店舗 <> 99999 Then                          '処理店舗固定
            txt店舗From.Enabled = False
            txt店舗To.Enabled = False
        End If
    End Sub

    Private Sub Frmプリント範囲_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' Focus goes to the store From box only when it is both visible and enabled; otherwise it
        ' goes to the date From box.
        If txt店舗From.Visible And txt店舗From.Enabled Then
            txt店舗From.Focus()
        Else
            txt日付From.Focus()
        End If
        RaiseEvent Frmプリント範囲_ShownGo()
    End Sub

    ' グループの見出し・位置・大きさと選択肢 1～6 の使用・位置・名称・チェック
    Private Sub subGroup_Set(ByVal gbox As GroupBox, ByVal btn() As ButtonBase, ByVal udt As チェック項目Data)
        With udt
            gbox.Visible = (.mintFlag = 1)
            gbox.Text = .mstrGbxNm.Trim
            gbox.SetBounds(.mintLocationX, .mintLocationY, .mintSizeWidth, .mintSizeHeight)
            ' Parallel arrays turn the six numbered fields into indices 0 to 5, one per button.
            Dim blnFlag() As Boolean = {.mblnchkNm1Flag, .mblnchkNm2Flag, .mblnchkNm3Flag, .mblnchkNm4Flag, .mblnchkNm5Flag, .mblnchkNm6Flag}
            Dim intX() As Integer = {.mintchkNm1_X, .mintchkNm2_X, .mintchkNm3_X, .mintchkNm4_X, .mintchkNm5_X, .mintchkNm6_X}
            Dim intY() As Integer = {.mintchkNm1_Y, .mintchkNm2_Y, .mintchkNm3_Y, .mintchkNm4_Y, .mintchkNm5_Y, .mintchkNm6_Y}
            Dim strNm() As String = {.mstrchkNm1, .mstrchkNm2, .mstrchkNm3, .mstrchkNm4, .mstrchkNm5, .mstrchkNm6}
            Dim blnChk() As Boolean = {.mblnchkNm1_Chk, .mblnchkNm2_Chk, .mblnchkNm3_Chk, .mblnchkNm4_Chk, .mblnchkNm5_Chk, .mblnchkNm6_Chk}
            For intI As Integer = 0 To 5
                ' The buttons are moved into the group box, so their X and Y are relative to the
                ' box.
                gbox.Controls.Add(btn(intI))
                btn(intI).Visible = blnFlag(intI)
                btn(intI).Location = New Point(intX(intI), intY(intI))
                btn(intI).Text = strNm(intI).TrimEnd
                btn(intI).AutoSize = True
                ' ButtonBase has no Checked property, so each button is cast to its own type; in
                ' one group box, checking a radio button clears the others, so when several are
                ' flagged the last one stays checked.
                If TypeOf btn(intI) Is RadioButton Then
                    CType(btn(intI), RadioButton).Checked = blnChk(intI)
                Else
                    CType(btn(intI), CheckBox).Checked = blnChk(intI)
                End If
            Next
        End With
    End Sub

    ''' <summary>各項目を初期値に戻す（日付はシステム日付、年月はシステム年月、処理店舗固定ならその店舗）</summary>
    Public Sub sub初期値()
        ' mintSYSDATE is a yyyyMMdd integer split by integer division: \ 10000 gives the year, (\
        ' 100) Mod 100 the month and Mod 100 the day; pfcGetSysdate must have run, since a value
        ' of 0 makes the Date constructor throw.
        Dim dteSys As New Date(gobjCommDB.mintSYSDATE \ 10000, (gobjCommDB.mintSYSDATE \ 100) Mod 100, gobjCommDB.mintSYSDATE Mod 100)
        For intI As Integer = 1 To 15
            ' Every item first gets its defined initial values, then year-month, date and a fixed
            ' store overwrite theirs.
            mtxtFrom(intI).Text = CStr(gudt項目Data(intI).mlngInitFrom)
            mtxtTo(intI).Text = CStr(gudt項目Data(intI).mlngInitTo)
        Next
        ' The To boxes copy their From values, so year-month and date start as a one-period range.
        txt年月From.Text = Format(dteSys, "yyyy/MM")
        txt年月To.Text = txt年月From.Text
        txt日付From.Text = Format(dteSys, "yyyy/MM/dd")
        txt日付To.Text = txt日付From.Text
        If gintIni処理店舗 <> 99999 Then
            txt店舗From.Text = CStr(gintIni処理店舗)
            txt店舗To.Text = CStr(gintIni処理店舗)
        End If
        mblnERR_On = False
    End Sub

    Private Sub txt店舗_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim lbl As Label = If(sender Is txt店舗From, lbl店舗NmFrom, lbl店舗NmTo)
        ' Only numeric text is looked up; any other text clears the label.
        lbl.Text = If(IsNumeric(CType(sender, TextBox).Text), gobjTenpo.fnc店舗名_Get(gintIni会社, CLng(CType(sender, TextBox).Text)), "")
    End Sub

    ' 項目に入るとその説明をメッセージ行に出す
    Private Sub txt項目_Enter(ByVal sender As Object, ByVal e As EventArgs)
        ' The Tag item number selects the definition whose memo is shown; display mode 5 is the
        ' same one fnc担当者変更 uses for its messages.
        CntFP.mcntFPstrMsg = gudt項目Data(CInt(CType(sender, Control).Tag)).mstrMemo1.TrimEnd
        CntFP.cntsubFP_Disp(5)
    End Sub

    ''' <summary>Ｆキーの使用状態をパネルに反映する</summary>
    Public Sub subFkey_Function()
        ' Call this after changing Fkey, because the panel only shows the enabled states as of its
        ' last copy and redraw.
        For intI As Integer = 1 To 24
            CntFP.mcntFPintF_FUNC(intI) = Fkey(intI)
        Next
        CntFP.cntsubFP_Disp(1)
    End Sub

    Private Sub Frmプリント範囲_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' F1 to F12 map to 1 to 12 and Shift adds 12, e.g. Shift+F1 becomes 13 and Shift+F12
        ' becomes 24; Handled keeps the focused box from also processing the key.
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
            e.Handled = True
            CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1 + If(e.Shift, 12, 0))
        End If
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        If Fkey(e) = False Then Exit Sub
        Select Case e
            ' Validation runs first and its result goes to mblnERR_On; the event is raised even
            ' when an error was found.
            Case 12                                                 '実行
                mblnERR_On = Not fnc項目Chk()
                RaiseEvent Frmプリント範囲_Out(12)
            ' Cancel resets the inputs locally and raises no event.
            Case 3                                                  '中止
                sub初期値()
            Case 13                                                 '担当者
                ' Shift+F1 asks for a number, with the current one as default; an empty answer,
                ' which is also what InputBox returns on cancel, does nothing.
                Dim strNo As String = InputBox("担当者番号を入力してください。", Me.Text, CStr(glngIni担当者))
                If strNo <> "" Then fnc担当者変更(strNo)
            Case Else
                RaiseEvent Frmプリント範囲_Out(e)
        End Select
    End Sub

    ''' <summary>担当者マスターにある番号なら担当者とヘッダーを変える。無ければメッセージ 17</summary>
    Friend Function fnc担当者変更(ByVal strNo As String) As Boolean
        ' IsNumeric runs first, so CLng never sees non-numeric text; header slot 8 gets the number
        ' padded to five digits, e.g. 42 becomes 00042.
        If IsNumeric(strNo) AndAlso gobjTanto.fnc担当者_Chk(gintIni会社, CLng(strNo)) Then
            glngIni担当者 = CLng(strNo)
            CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "00000")
            CntHP.mcntHP_Disp()
            Return True
        End If
        ' On failure message 17 is loaded when it exists; otherwise the panel redraws with
        ' whatever message it already held.
        If gobjCommDB.FncGET_MSG(17, 17) Then CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
        CntFP.cntsubFP_Disp(5)
        Return False
    End Function

    ''' <summary>使用中の項目の数値範囲・日付・From≦To を確認し、誤りの項目へ移る</summary>
    Private Function fnc項目Chk() As Boolean
        ' Stops at the first error, returning False with focus moved to that box; items whose
        ' mintFlag is not 1 are not checked.
        For intI As Integer = 1 To 15
            If gudt項目Data(intI).mintFlag <> 1 Then Continue For
            Dim txtChk As New List(Of NnsTextBox.NnsTextBox) From {mtxtFrom(intI)}
            If mtxtTo(intI).Visible Then txtChk.Add(mtxtTo(intI))
            Dim objValue As New List(Of Object)
            For Each txt As NnsTextBox.NnsTextBox In txtChk
                ' A year-month such as yyyy/MM gets /01 appended, so it parses as the first day of
                ' that month.
                Dim strValue As String = txt.Text & If(intI = C_年月, "/01", "")
                If intI = C_年月 Or intI = C_日付 Then
                    If Not IsDate(strValue) Then Return fnc項目Err(txt)
                    objValue.Add(CDate(strValue))
                Else
                    ' Bounds come from the box's NnsMinValue and NnsMaxValue, which Load set from
                    ' the item's initial From and To.
                    If Not IsNumeric(strValue) OrElse CDec(strValue) < txt.NnsMinValue OrElse CDec(strValue) > txt.NnsMaxValue Then Return fnc項目Err(txt)
                    objValue.Add(CDec(strValue))
                End If
            Next
            ' From and To are compared as two Dates or two Decimals; equal values pass, and for a
            ' reversed range focus goes to From.
            If objValue.Count = 2 AndAlso objValue(0) > objValue(1) Then Return fnc項目Err(mtxtFrom(intI))
        Next
        Return True
    End Function

    Private Function fnc項目Err(ByVal txt As Control) As Boolean
        ' A disabled box, such as a locked store box, cannot take focus; the error still returns
        ' False.
        If txt.Enabled Then txt.Focus()
        Return False
    End Function
End Class
