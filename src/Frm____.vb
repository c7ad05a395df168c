'******************************************************************************
'処 理 名：集計明細画面
'処理説明：ShowDialog のたびに設定された条件で売上を集計して gudtOutTable_1 に入れ、閉じる
'        ：基本項目（gPara基本）の番号：1 日付 3 店舗 4 大分類 5 分類 6 部門 7 仕入先
'        ：8 メーカー 9 クラス 10 商品 11 担当者 12 得意先 15 レポート 18 時間帯 19 委託 20 レジ
'        ：blnWhereFlag の項目は lngFrom～lngTo で抽出し、intGroup が 0 以上の項目を
'        ：その順に集計キー（"G" & 列名）とする。読込テーブル 51 は時間帯別売上（urtzm）、
'        ：明細 1・4・7 は数量・売上金額・粗利額の合計（URIALL_KOSU・URIALL_URKEI・URIALL_SORI）
'******************************************************************************
Public Class Frm集計明細
    Inherits Form

    ''' <summary>
    ''' One entry per base item number; sub集計処理 only looks at numbers whose column name in mstr基本列
    ''' is not empty.
    ''' </summary>
    Public Structure Para基本
        Public intGroup As Integer                                  '集計順（-1:集計しない）
        Public blnWhereFlag As Boolean                              '抽出する
        Public lngFrom As Long
        Public lngTo As Long
    End Structure
    Public Structure ParaFlag
        Public blnGetFlag As Boolean
    End Structure
    Public Structure Paraヒント
        Public strHinto As String
    End Structure

    ''' <summary>
    ''' Indexed by base item number; entries 0, 2, 13, 14, 16 and 17 have an empty column name and
    ''' entries 21 to 30 lie past the end of mstr基本列, so sub集計処理 never uses them for grouping or
    ''' filtering.
    ''' </summary>
    Public gPara基本(30) As Para基本
    ''' <summary>
    ''' Only entry 51 is read here: when its flag is False, sub集計処理 leaves gudtOutTable_1 as a new
    ''' empty table.
    ''' </summary>
    Public gPara取得(60) As ParaFlag
    ''' <summary>
    ''' Only indices 1, 4 and 7 have a column in mstr明細列; flags at any other index are ignored.
    ''' </summary>
    Public gPara明細(30) As ParaFlag
    ''' <summary>
    ''' Non-empty hints are joined in array order with no separator and placed straight after
    ''' SELECT, before the column list.
    ''' </summary>
    Public gParaヒント(10) As Paraヒント
    Public gintDataTableNo As Integer
    Public gintBaraType As Integer
    Public gblnFrmDisp As Boolean
    Public gintTanaDate As Integer
    Public gcnnMate As Npgsql.NpgsqlConnection
    Public gudtOutTable_1 As New DataTable

    ''' <summary>
    ''' Index equals the base item number and an empty string marks a number with no column; the
    ''' upper-cased name gives the output alias, e.g. index 18 produces tzone AS "GTZONE".
    ''' </summary>
    Private Shared ReadOnly mstr基本列() As String = {"", "hiduke", "", "tenpo", "dbnri", "bunri", "bumon", "siire", "maker", "class", "syohn", _
        "tanto", "tokui", "", "", "report", "", "", "tzone", "itaku", "regi"}
    ''' <summary>
    ''' Index equals the detail number, e.g. 4 produces SUM(urkei) AS "URIALL_URKEI".
    ''' </summary>
    Private Shared ReadOnly mstr明細列() As String = {"", "kosu", "", "", "urkei", "", "", "sori"}

    Public Sub New()
        Me.Text = "集計中"
        Me.ShowInTaskbar = False
        Me.Size = New Size(240, 60)
        ' Starting from cleared parameters means an item that the caller never sets neither groups
        ' nor filters.
        subPara_new()
    End Sub

    ''' <summary>すべてのパラメータをクリアする</summary>
    Public Sub subPara_new()
        For intI As Integer = 0 To gPara基本.Length - 1
            ' -1 keeps the item out of the group keys; 0 would make it the first key.
            gPara基本(intI).intGroup = -1
            gPara基本(intI).blnWhereFlag = False
            gPara基本(intI).lngFrom = 0
            gPara基本(intI).lngTo = 0
        Next
        Array.Clear(gPara取得, 0, gPara取得.Length)
        Array.Clear(gPara明細, 0, gPara明細.Length)
        Array.Clear(gParaヒント, 0, gParaヒント.Length)
    End Sub

    Private Sub Frm集計明細_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        sub集計処理()
        ' The aggregation runs synchronously inside Load, and BeginInvoke only sets DialogResult
        ' once Load has returned, so the modal dialog closes itself and gudtOutTable_1 is complete
        ' when ShowDialog returns.
        Me.BeginInvoke(New MethodInvoker(Sub() Me.DialogResult = DialogResult.OK))
    End Sub

    ''' <summary>条件で集計して gudtOutTable_1 を作り直す</summary>
    Friend Sub sub集計処理()
        ' A fresh table on every call, so a caller still holding the previous table keeps the old
        ' result.
        gudtOutTable_1 = New DataTable
        If gPara取得(51).blnGetFlag = False Then Exit Sub
        Dim strHint As String = ""
        Dim lstSelect As New List(Of String)
        Dim lstGroup As New List(Of String)
        Dim strWhere As String = " WHERE kaisya = @kaisya"
        Using cmd As New Npgsql.NpgsqlCommand()
            cmd.Connection = gcnnMate
            cmd.Parameters.AddWithValue("kaisya", gintIni会社)
            For Each udtヒント As Paraヒント In gParaヒント
                If udtヒント.strHinto <> "" Then strHint = strHint & udtヒント.strHinto
            Next
            '集計キー（集計順）
            Dim intOrder() As Integer = Enumerable.Range(0, mstr基本列.Length).Where(Function(i) mstr基本列(i) <> "" AndAlso gPara基本(i).intGroup >= 0).OrderBy(Function(i) gPara基本(i).intGroup).ToArray()
            For Each intI As Integer In intOrder
                lstSelect.Add(mstr基本列(intI) & " AS ""G" & mstr基本列(intI).ToUpper & """")
                lstGroup.Add(mstr基本列(intI))
            Next
            ' Detail sums come after all group columns in the select list.
            For intI As Integer = 0 To mstr明細列.Length - 1
                If mstr明細列(intI) <> "" AndAlso gPara明細(intI).blnGetFlag Then
                    lstSelect.Add("SUM(" & mstr明細列(intI) & ") AS ""URIALL_" & mstr明細列(intI).ToUpper & """")
                End If
            Next
            '抽出条件
            For intI As Integer = 0 To mstr基本列.Length - 1
                If mstr基本列(intI) <> "" AndAlso gPara基本(intI).blnWhereFlag Then
                    ' Parameter names carry the item number, e.g. item 3 adds tenpo BETWEEN @f3
                    ' AND @t3, with both bounds inclusive.
                    strWhere = strWhere & " AND " & mstr基本列(intI) & " BETWEEN @f" & intI & " AND @t" & intI
                    cmd.Parameters.AddWithValue("f" & intI, gPara基本(intI).lngFrom)
                    cmd.Parameters.AddWithValue("t" & intI, gPara基本(intI).lngTo)
                End If
            Next
            cmd.CommandText = "SELECT " & strHint & " " & String.Join(", ", lstSelect) & " FROM urtzm" & strWhere
            ' With no group key the query yields a single total row over all matching rows; GROUP
            ' BY and ORDER BY use the same key list, so rows come out sorted by the group columns
            ' in key order.
            If lstGroup.Count > 0 Then
                cmd.CommandText = cmd.CommandText & " GROUP BY " & String.Join(", ", lstGroup) & " ORDER BY " & String.Join(", ", lstGroup)
            End If
            Using da As New Npgsql.NpgsqlDataAdapter(cmd)
                da.Fill(gudtOutTable_1)
            End Using
        End Using
    End Sub
End Class
