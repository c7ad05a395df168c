'******************************************************************************
'処 理 名：MT2630 時間帯別売上グラフ 共通定義
'処理説明：設定値・テーブル・画面定義配列・共有インスタンスを持つ
'******************************************************************************
Public Module ModMT2630_Main
    Public gstrVER As String = ""                                   'VER
    ''' <summary>
    ''' The settings dialog appends the relative definition file name straight to this value, so it
    ''' needs a trailing separator.
    ''' </summary>
    Public gstrAPL_PATH As String = ""                              '実行フォルダー
    ''' <summary>
    ''' Also forms the caption of the settings dialog, e.g. "MT2630 設定".
    ''' </summary>
    Public gstrPGMID As String = "MT2630"                           'プログラムID
    Public gHeaderTitle As String = ""                              '帳票タイトル
    ''' <summary>
    ''' Preselected in the settings dialog's printer list and replaced when a printer is chosen
    ''' there with OK.
    ''' </summary>
    Public gstrPrinterNm As String = ""                             'プリンター名
    Public gintPrintType As Integer = 0                             '1:表示 2:即印字 3:ＰＤＦ
    Public gintRbnFlag2 As Integer = 0                              '期間指定 1～6
    ''' <summary>
    ''' Dates held as yyyyMMdd integers compare in date order as plain numbers.
    ''' </summary>
    Public gintDate_S As Integer = 0                                '当期 開始日 yyyyMMdd
    Public gintDate_E As Integer = 0                                '当期 終了日
    Public gintZDate_S As Integer = 0                               '前年 開始日
    Public gintZDate_E As Integer = 0                               '前年 終了日
    Public gint期首 As Integer = 0                                  '期首月
    Public gint締日 As Integer = 0                                  '締日
    Public gintSTART_Date As Integer = 0                            '開始日付
    Public gintSTART_Time As Integer = 0                            '開始時刻

    '初期設定ファイルの値
    Public gintIni会社 As Integer = 0
    Public gintIni店舗 As Integer = 0
    Public gstrIni名称 As String = ""
    Public gintIni端末 As Integer = 0
    Public gstrIni端末名称 As String = ""
    ''' <summary>
    ''' Copied into the print range form at each Load; operator changes made with Shift+F1 stay in
    ''' that form's own field.
    ''' </summary>
    Public glngIni担当者 As Long = 0
    Public gintInt複数起動 As Integer = 0
    Public gstrIniオラクル As String = ""
    Public gstrIniCSV_READ_PATH As String = ""
    Public gstrIniCSV_READ_PATHLast As String = ""
    Public gintIniCSV_READ_Last As Integer = 0
    Public gstrIniCSV_WRITE_PATH As String = ""
    Public gstrIniCSV_WRITE_PATHLast As String = ""
    Public gintIniCSV_WRITE_Last As Integer = 0
    Public gstrIniEXCEL_PATH As String = ""
    Public gstrIniPDF_PATH As String = ""
    Public gstrIniLOG_PATH As String = ""
    Public gstrIniLOG As String = ""
    Public gintIni端末Level As Integer = 0
    Public gintIni担当Level As Integer = 0
    Public gintIniメンテMode As Integer = 0
    Public gblnIni実行chk As Boolean = False
    Public gintIniSuperPassWord As Integer = 0
    Public gintIniPrintNo As Integer = 0
    Public gintIni検索 As Integer = 0
    ''' <summary>
    ''' 99999 means no fixed store, so the print range form leaves the store boxes editable; any
    ''' other value fills both boxes with that store number and disables them.
    ''' </summary>
    Public gintIni処理店舗 As Integer = 99999
    Public gstrIniプリンター As String = ""
    Public gintIni週開始曜日 As Integer = 1
    Public gintIni下代表示 As Integer = 0

    'Ｆキー色
    Public gcolB表示 As Color = Color.LightGreen
    Public gcolF表示 As Color = Color.Black
    ''' <summary>
    ''' Each output kind has a B and an F color, and all F colors are black; the four kinds match
    ''' display, immediate print and PDF from gintPrintType, plus CSV.
    ''' </summary>
    Public gcolB即印字 As Color = Color.LightSkyBlue
    Public gcolF即印字 As Color = Color.Black
    Public gcolBＰＤＦ As Color = Color.Khaki
    Public gcolFＰＤＦ As Color = Color.Black
    Public gcolBＣＳＶ As Color = Color.Wheat
    Public gcolFＣＳＶ As Color = Color.Black

    'テーブル
    Public gdtbMain As New DataTable
    Public gdtb数量 As New DataTable
    Public gdtb金額 As New DataTable
    Public gdtb粗利額 As New DataTable
    Public gdtb粗利率 As New DataTable
    Public gdtbSname As New DataTable
    Public gItemData As ItemData

    '画面定義
    Public gudtCommandData(5) As CommandData
    ''' <summary>
    ''' Index 0 is not read by the print range form, which uses 1 to 15; that form has its own array
    ''' field of the same name, which must refer to the data before it loads.
    ''' </summary>
    Public gudt項目Data(15) As 項目Data
    ''' <summary>
    ''' Indices 1 and 2 become the print range form's two check box groups and two radio groups;
    ''' index 0 is not read there.
    ''' </summary>
    Public gudtチェックボックス項目Data(2) As チェック項目Data
    Public gudtラジオボックス項目Data(2) As チェック項目Data
    ''' <summary>
    ''' Five header records, indices 0 to 4, of thirty names each.
    ''' </summary>
    Public gudt帳票ヘッダー項目Data(4) As 帳票ヘッダー項目Data

    'データベース
    Public mcnnMate As New Npgsql.NpgsqlConnection

    '共有インスタンス
    Public gobjCommDB As New clsCommDB
    ''' <summary>
    ''' Shared lookups: the print range form asks gobjTenpo for store names and gobjTanto to confirm
    ''' operator numbers.
    ''' </summary>
    Public gobjTenpo As New clsTenpo
    Public gobjDbnri As New clsDbnri
    Public gobjBunri As New clsBunri
    Public gobjBumon As New clsBumon
    Public gobjTanto As New clsTanto
    Public gobjSystm As New clsSystm
    Public gobjSiire As New clsSiire
    Public gobjMaker As New clsMaker
    Public gobjClass As New clsClass
    Public gobjSyohn As New clsSyohn
    Public gobjKmf As New clsKmf
    Public gobjRegmf As New clsRegmf
    Public gobjSname As New clsSname
    Public gobj日付管理 As New cls日付管理
    ''' <summary>
    ''' The forms are created once, when the module is first used, and are then reused, so values
    ''' such as gFrm集計明細's parameters and output table stay from one show to the next until they are
    ''' cleared or rebuilt.
    ''' </summary>
    Public gFrmMs_Get As New FrmMs_Get
    Public gFrm集計明細 As New Frm集計明細
    ''' <summary>
    ''' The settings dialog reads this instance's definition file name and writes into its header
    ''' panel.
    ''' </summary>
    Public gFrmプリント範囲 As New Frmプリント範囲
    Public gFrmグラフ As New FrmMT2630_グラフ

    ''' <summary>時間帯ごとの集計値（当期と前年）</summary>
    Public Structure ItemData
        Public intTzone As Integer
        Public strTzoneNm As String
        Public decKosu As Decimal
        Public decUrkei As Decimal
        Public decSori As Decimal
        Public decZKosu As Decimal
        Public decZUrkei As Decimal
        Public decZSori As Decimal
    End Structure

    ''' <summary>コマンドライン項目</summary>
    Public Structure CommandData
        ''' <summary>
        ''' One entry per command-line item; the array holds six entries, 0 to 5.
        ''' </summary>
        Public mstrConnand As String
    End Structure

    ''' <summary>画面項目定義（1:店舗 2:年月 3:日付 … 15:レジ、0:タイトル）</summary>
    Public Structure 項目Data
        ''' <summary>
        ''' Shown with trailing spaces trimmed as the item label.
        ''' </summary>
        Public mstrName As String
        ''' <summary>
        ''' 1 shows the item's label and From box; any other value hides them and excludes the item
        ''' from validation.
        ''' </summary>
        Public mintFlag As Integer
        Public mintKey As Integer
        ''' <summary>
        ''' Screen position of the label; the From box goes 115 px to its right on the same line.
        ''' </summary>
        Public mintPosX As Integer
        Public mintPosY As Integer
        Public mintIndex As Integer
        Public mintTabStop As Integer
        Public mintHome As Integer
        Public mintOrder As Integer
        Public mintNoteFlag As Integer
        Public mstrNoteContents As String
        ''' <summary>
        ''' 1, together with mintFlag 1, shows the To box; otherwise only From is used and
        ''' validated.
        ''' </summary>
        Public mintToTxtFlag As Integer
        ''' <summary>
        ''' Used both as the boxes' initial text and as their allowed minimum and maximum.
        ''' </summary>
        Public mlngInitFrom As Long
        Public mlngInitTo As Long
        ''' <summary>
        ''' Byte limit for typing, in Shift_JIS bytes, and the basis of the box width.
        ''' </summary>
        Public mintNnsMaxByte As Integer
        Public mintCopyFlag As Integer
        ''' <summary>
        ''' Shown on the message line when the item's box is entered and used as the box's
        ''' out-of-range message.
        ''' </summary>
        Public mstrMemo1 As String
        Public mstrMemo2 As String
    End Structure

    ''' <summary>チェックボックス・ラジオボックスのグループ定義（選択肢 1～6）</summary>
    Public Structure チェック項目Data
        ''' <summary>
        ''' 1 shows the group box; any other value hides it with its buttons.
        ''' </summary>
        Public mintFlag As Integer
        ''' <summary>
        ''' Trimmed on both sides before becoming the group box caption.
        ''' </summary>
        Public mstrGbxNm As String
        Public mintLocationX As Integer
        Public mintLocationY As Integer
        Public mintSizeWidth As Integer
        Public mintSizeHeight As Integer
        ''' <summary>
        ''' Each option's numbered fields give, in order: visible, X and Y inside the group box,
        ''' caption (trailing spaces trimmed), and initial check state.
        ''' </summary>
        Public mblnchkNm1Flag As Boolean
        Public mintchkNm1_X As Integer
        Public mintchkNm1_Y As Integer
        Public mstrchkNm1 As String
        Public mblnchkNm1_Chk As Boolean
        Public mblnchkNm2Flag As Boolean
        Public mintchkNm2_X As Integer
        Public mintchkNm2_Y As Integer
        Public mstrchkNm2 As String
        Public mblnchkNm2_Chk As Boolean
        Public mblnchkNm3Flag As Boolean
        Public mintchkNm3_X As Integer
        Public mintchkNm3_Y As Integer
        Public mstrchkNm3 As String
        Public mblnchkNm3_Chk As Boolean
        Public mblnchkNm4Flag As Boolean
        Public mintchkNm4_X As Integer
        Public mintchkNm4_Y As Integer
        Public mstrchkNm4 As String
        Public mblnchkNm4_Chk As Boolean
        Public mblnchkNm5Flag As Boolean
        Public mintchkNm5_X As Integer
        Public mintchkNm5_Y As Integer
        Public mstrchkNm5 As String
        Public mblnchkNm5_Chk As Boolean
        Public mblnchkNm6Flag As Boolean
        Public mintchkNm6_X As Integer
        Public mintchkNm6_Y As Integer
        Public mstrchkNm6 As String
        Public mblnchkNm6_Chk As Boolean
    End Structure

    ''' <summary>帳票ヘッダー名称 1～30</summary>
    Public Structure 帳票ヘッダー項目Data
        ''' <summary>
        ''' Thirty separate name fields per record.
        ''' </summary>
        Public mstrHeaderNm1 As String
        Public mstrHeaderNm2 As String
        Public mstrHeaderNm3 As String
        Public mstrHeaderNm4 As String
        Public mstrHeaderNm5 As String
        Public mstrHeaderNm6 As String
        Public mstrHeaderNm7 As String
        Public mstrHeaderNm8 As String
        Public mstrHeaderNm9 As String
        Public mstrHeaderNm10 As String
        Public mstrHeaderNm11 As String
        Public mstrHeaderNm12 As String
        Public mstrHeaderNm13 As String
        Public mstrHeaderNm14 As String
        Public mstrHeaderNm15 As String
        Public mstrHeaderNm16 As String
        Public mstrHeaderNm17 As String
        Public mstrHeaderNm18 As String
        Public mstrHeaderNm19 As String
        Public mstrHeaderNm20 As String
        Public mstrHeaderNm21 As String
        Public mstrHeaderNm22 As String
        Public mstrHeaderNm23 As String
        Public mstrHeaderNm24 As String
        Public mstrHeaderNm25 As String
        Public mstrHeaderNm26 As String
        Public mstrHeaderNm27 As String
        Public mstrHeaderNm28 As String
        Public mstrHeaderNm29 As String
        Public mstrHeaderNm30 As String
    End Structure
End Module
