' Runs a time-zone sales graph report. Load reads settings into globals, opens or reuses the
' database connection and shares it with the master objects and dialog forms, loads the XML screen
' definition (writing a default when the file is missing) and builds the working DataTables. Shown
' routes F-key events from the range dialog and the graph form to gFrmプリント範囲_Out, shows the range
' dialog modally, then closes this form, ending Application.Run. On F12, a current pass and a
' prior-year pass of the aggregation form are folded into gdtbMain by time zone and split into
' four ratio tables for the graph; F5 to F7 save a screen image and open the print form.
Imports MT2630.ModMT2630_Main

''' <summary>
''' Its Load and Shown handlers set up the shared globals and open the range dialog, and its
''' FormClosed handler copies settings back and releases those globals once this form closes.
''' </summary>
Public Class mFrmMT2630

    ''' <summary>
    ''' STAThread gives the UI thread the single-threaded apartment that Windows Forms needs for
    ''' ShowDialog and for the Clipboard call in subScreenImage_Get.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' Application.Run blocks until this form closes; Shown closes it once the range dialog
        ' returns, and subXml_画面定義_Read closes it during Load when the definition file cannot be
        ' read.
        System.Windows.Forms.Application.Run(New mFrmMT2630)
    End Sub

    ''' <summary>
    ''' True only when Load opened the connection through gobjCommDB.pfcDBOpen; FormClosed closes
    ''' the connection only in that case, so a connection that was already open before Load is left
    ''' for its opener to close.
    ''' </summary>
    Dim mblnDBOpen As Boolean
    ''' <summary>
    ''' Relative to gstrAPL_PATH: the leading backslash joins it to the startup folder, and the same
    ''' relative name is handed to the range dialog in Shown.
    ''' </summary>
    Private mstr画面定義_File As String = "\INI\MT2630_時間帯別売上グラフ.xml"
    ''' <summary>
    ''' Full path set by subXml_画面定義_Read; subXML_NoFile writes the default definition to this same
    ''' path, so it must be set before that call.
    ''' </summary>
    Private mstrXml画面定義_File As String
    ''' <summary>
    ''' Used for both the StreamReader and the StreamWriter, so a definition file this code writes
    ''' is read back with the same encoding and its Japanese text survives the round trip.
    ''' </summary>
    Private Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
    ''' <summary>
    ''' Filled from the XML file or by subXML_NoFile; each field is one comma-joined record that the
    ''' conversion routines split and copy, by position, into the global item, checkbox, radio and
    ''' header arrays.
    ''' </summary>
    Public mXml画面定義 As XmlData                                             '画面定義データ 
    ''' <summary>
    ''' One serializer for XmlData serves both reading and writing; its element names follow the
    ''' public field names of XmlData, so renaming a field makes existing definition files stop
    ''' supplying that value.
    ''' </summary>
    Private serializer As New System.Xml.Serialization.XmlSerializer(GetType(XmlData))

#Region "フォームクロース"
    '******************************************************************************
    '処 理 名：フォームクロースイベント
    '関 数 名：mFrmMT2630_FormClosed
    '引    数：sender as Object,e as FormClosedEventArgs
    '戻 り 値：なし
    '処理説明：
    '******************************************************************************
    Private Sub mFrmMT2630_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        '初期設定用変数再設定
        gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "0")
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast
        ' Called after the three Xml初期設定 fields are refreshed from the globals, so it sees the
        ' operator, level and last CSV path as they stand at close, for example an operator taken
        ' back from the range dialog when F1 is pressed.
        gobjCommDB.psb共通終了()
        If mblnDBOpen = True Then
            gobjCommDB.mcnnMate.Close()                              'データベースクロース
        End If
        ' gobjCommDB is released only after the connection is closed, since the Close above
        ' reaches the connection through it.
        gobjCommDB = Nothing
        '各種共有インスタンス破棄*****************************************************
        gobjTenpo = Nothing
        gobjDbnri = Nothing
        gobjBunri = Nothing
        gobjBumon = Nothing
        gobjTanto = Nothing
        gobjSystm = Nothing
        gobjSiire = Nothing
        gobjMaker = Nothing
        gobjClass = Nothing
        gobjSyohn = Nothing
        gobjKmf = Nothing
        gobjRegmf = Nothing
        gobjSname = Nothing
        '
        gFrmMs_Get = Nothing
        gFrm集計明細 = Nothing
        gFrmプリント範囲 = Nothing
        gFrmグラフ = Nothing
    End Sub
#End Region

#Region "フォームロード"
    '******************************************************************************
    '処 理 名：フォームロードイベント
    '関 数 名：mFrmMT2630_Load
    '引    数：sender as Object,e as eventArgs
    '戻 り 値：なし
    '処理説明：
    '        ：
    '******************************************************************************
    Private Sub mFrmMT2630_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gstrVER = "Ver " & Me.ProductVersion                 'VER取得
        ' gstrAPL_PATH must be set before subXml_画面定義_Read, which builds the definition path from
        ' it, and it is also given to gobjCommDB before pfc共通開始 runs.
        gstrAPL_PATH = System.Windows.Forms.Application.StartupPath
        gobjCommDB.mstrPATH = gstrAPL_PATH
        '**************************************
        '共通クラス初期処理
        '**************************************
        If gobjCommDB.pfc共通開始(Nothing) = False Then
            ' End stops the program at once without raising FormClosed, so on this path no
            ' settings are copied back and no shared object is released.
            MsgBox("プログラム開始できませんでした。強制終了いたします。")
            End
        End If
        '**************************************
        'データベースオープン
        '**************************************
        If mcnnMate.State = ConnectionState.Closed Then
            ' A closed shared connection is opened through gobjCommDB and this form takes
            ' ownership of it (mblnDBOpen True); an already open one is handed to gobjCommDB
            ' instead and marked as not owned, so FormClosed leaves it open.
            If gobjCommDB.pfcDBOpen() = False Then
                MsgBox("データベースに接続できませんでした。強制終了いたします。")
                End
            End If
            mcnnMate = gobjCommDB.mcnnMate
            mblnDBOpen = True
        Else
            gobjCommDB.mcnnMate = mcnnMate
            mblnDBOpen = False
        End If
        '各種インスタンスにオープンされている事を知らせる
        '****************************************
        gobjTenpo.mcnnMate = gobjCommDB.mcnnMate
        ' Every master object and dialog form gets the same connection and the same gobjCommDB;
        ' this has to happen before fncシステム_get and subGetSnameNM below, which read the database
        ' through gobjSystm and gobjSname.
        gobjDbnri.mcnnMate = gobjCommDB.mcnnMate
        gobjBunri.mcnnMate = gobjCommDB.mcnnMate
        gobjBumon.mcnnMate = gobjCommDB.mcnnMate
        gobjTanto.mcnnMate = gobjCommDB.mcnnMate
        gobjSystm.mcnnMate = gobjCommDB.mcnnMate
        gobjSiire.mcnnMate = gobjCommDB.mcnnMate
        gobjMaker.mcnnMate = gobjCommDB.mcnnMate
        gobjClass.mcnnMate = gobjCommDB.mcnnMate
        gobjSyohn.mcnnMate = gobjCommDB.mcnnMate
        gobjKmf.mcnnMate = gobjCommDB.mcnnMate
        gobjRegmf.mcnnMate = gobjCommDB.mcnnMate
        gobjSname.mcnnMate = gobjCommDB.mcnnMate
        '
        gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate
        ' The aggregation form takes the connection in a field named gcnnMate, unlike the mcnnMate
        ' used by the other objects.
        gFrm集計明細.gcnnMate = gobjCommDB.mcnnMate
        gFrmプリント範囲.mcnnMate = gobjCommDB.mcnnMate
        '
        gobjTenpo.mobjcommDB = gobjCommDB
        gobjDbnri.mobjcommDB = gobjCommDB
        gobjBunri.mobjcommDB = gobjCommDB
        gobjBumon.mobjcommDB = gobjCommDB
        gobjTanto.mobjcommDB = gobjCommDB
        gobjSystm.mobjcommDB = gobjCommDB
        gobjSiire.mobjcommDB = gobjCommDB
        gobjMaker.mobjcommDB = gobjCommDB
        gobjClass.mobjcommDB = gobjCommDB
        gobjSyohn.mobjcommDB = gobjCommDB
        gobjKmf.mobjcommDB = gobjCommDB
        gobjRegmf.mobjcommDB = gobjCommDB
        gobjSname.mobjcommDB = gobjCommDB
        '
        gFrmプリント範囲.gobjCommDB = gobjCommDB
        '****************************************
        '日付取得
        gobjCommDB.pfcGetSysdate()
        ' pfcGetSysdate must run first; it fills mintSYSDATE and mintSYSDATE_Time, which are
        ' copied here as the start date and time.
        gintSTART_Date = gobjCommDB.mintSYSDATE                         'システム日付
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time                    'システム時刻
        '*************************************
        'コンフィグデータ読込
        '*************************************
        gintIni会社 = CInt(gobjCommDB.Xml初期設定.Xml会社)
        gintIni店舗 = CInt(gobjCommDB.Xml初期設定.Xml店舗)
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = CInt(gobjCommDB.Xml初期設定.Xml端末)
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = CLng(gobjCommDB.Xml初期設定.Xml担当者)
        gintInt複数起動 = CInt(gobjCommDB.Xml初期設定.Xml複数起動)
        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル
        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
        gintIniCSV_READ_Last = CInt(gobjCommDB.Xml初期設定.XmlCSV_READ_Last)
        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
        gintIniCSV_WRITE_Last = CInt(gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last)
        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG
        gintIni端末Level = CInt(gobjCommDB.Xml初期設定.Xml端末Level)
        gintIni担当Level = CInt(gobjCommDB.Xml初期設定.Xml担当Level)
        gintIniメンテMode = CInt(gobjCommDB.Xml初期設定.XmlメンテMode)
        gblnIni実行chk = CBool(gobjCommDB.Xml初期設定.Xml実行チェック)
        gintIniSuperPassWord = CInt(gobjCommDB.Xml初期設定.XmlSuperPassWord)
        gintIniPrintNo = CInt(gobjCommDB.Xml初期設定.XmlPrintNo)
        gintIni検索 = CInt(gobjCommDB.Xml初期設定.Xml検索)
        gintIni処理店舗 = CInt(gobjCommDB.Xml初期設定.Xml処理店舗)
        gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
        gintIni週開始曜日 = CInt(gobjCommDB.Xml初期設定.Xml週開始曜日)
        gintIni下代表示 = CInt(gobjCommDB.Xml初期設定.Xml下代表示)                 '
        '*************************************
        mstrCommand = Command()                         'コマンド情報取得（コマンドラインで渡された）
        subXml_画面定義_Read()               'xmlデータ読込
        ' An unreadable definition file has closed the launcher, and FormClosed has released the
        ' shared instances, so the rest of Load must not run.
        If Me.IsDisposed Then Exit Sub
        '*************************************
        'システムマスター読込
        '*************************************
        gobjSystm.subシステム_Clear_All()
        ' The company number is placed in slot 0 as the lookup key before fncシステム_get fills that
        ' slot; the period start and closing day read from it later feed gobj日付管理 in sub日付範囲取得.
        gobjSystm.mudtSYSTM(0).mintKAISYA = gintIni会社
        gobjSystm.fncシステム_get()
        gint期首 = gobjSystm.mudtSYSTM(0).mintHAJIME
        gint締日 = gobjSystm.mudtSYSTM(0).mintSIME
        ' Both subDataTable_Set and subGetSnameNM add columns to the global tables, so each may
        ' run once per table instance; a second Columns.Add with the same column name throws a
        ' DuplicateNameException.
        Call subDataTable_Set()
        '
        Call subGetSnameNM()

    End Sub
#End Region

    ''' <summary>
    ''' Raised by the range dialog through its Frmプリント範囲_ShownGo event. For any gintIni処理店舗 other
    ''' than 99999, the value for which sub集計明細_共通項目作成 fixes the store range to that store, the
    ''' year-month From text is selected.
    ''' </summary>
    Private Sub gFrmプリント範囲_ShownGo()
        If gintIni処理店舗 <> 99999 Then
            gFrmプリント範囲.txt年月From.SelectAll()
        End If
    End Sub
    ''' <summary>
    ''' Row count for the current F12 run: subﾃﾞｰﾀ取得 adds the output row counts of both aggregation
    ''' passes, then subデータ取得処理 replaces that sum with gdtbMain's row count, and gFrmプリント範囲_Out
    ''' opens the graph only when it is above zero.
    ''' </summary>
    Private mdecRec_Cnt As Decimal = 0D
    Private mdecRec_Cnt_M As Decimal = 0D
    Private mdecRec_Cnt_T As Decimal = 0D
    Private mTxtBox As NnsTextBox.NnsTextBox
    Private mintTag As Integer
    ''' <summary>
    ''' Raw command-line text from Load, split into gudtCommandData by subＣｏｍｍａｎｄ項目定義変換処理.
    ''' </summary>
    Private mstrCommand As String
    'Ｆキー
    Private Const C_F終了 As Integer = 1
    Private Const C_F中止 As Integer = 3
    Private Const C_F印刷 As Integer = 5
    Private Const C_F即印刷 As Integer = 6
    Private Const C_FＰＤＦ As Integer = 7
    Private Const C_FＣＳＶ As Integer = 8
    Private Const C_F実行 As Integer = 12
    Private Const C_F担当 As Integer = 13
    Private Const C_F設定 As Integer = 17
    '項目
    Private Const C_店舗 As Integer = 1
    Private Const C_年月 As Integer = 2
    Private Const C_日付 As Integer = 3
    Private Const C_大分 As Integer = 4
    Private Const C_分類 As Integer = 5
    Private Const C_部門 As Integer = 6
    Private Const C_仕入先 As Integer = 7
    Private Const C_メーカー As Integer = 8
    Private Const C_商品 As Integer = 9
    Private Const C_得意先 As Integer = 10
    Private Const C_担当者 As Integer = 11
    Private Const C_担当者変更 As Integer = 91
    Private Const C_クラス As Integer = 12
    Private Const C_委託 As Integer = 13
    Private Const C_レポート As Integer = 14
    Private Const C_レジ As Integer = 15
    'チェックボックス・ラジオボックス
    Private Const C_チェック1 As Integer = 1
    Private Const C_チェック2 As Integer = 2
    Private Const C_ラジオ1 As Integer = 1
    Private Const C_ラジオ2 As Integer = 2
    '帳票ヘッダー
    Private Const C_ヘッダー1 As Integer = 1
    Private Const C_ヘッダー2 As Integer = 2
    Private Const C_ヘッダー3 As Integer = 3
    Private Const C_ヘッダー4 As Integer = 4
    '集計タイプ
    Private Const C_基本 As Integer = 0
    Private Const C_バラ As Integer = 1

    Private Sub mFrmMT2630_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Mono raises Shown even for a form that Load has closed.
        If Me.IsDisposed Then Exit Sub
        ' The graph form and the range dialog raise the same event into gFrmプリント範囲_Out, so one
        ' switch serves keys pressed on either form. Shown is raised once per form, so each
        ' handler is attached once.
        AddHandler gFrmグラフ.Frmプリント範囲_Out, AddressOf gFrmプリント範囲_Out
        '**************************************************
        AddHandler gFrmプリント範囲.Frmプリント範囲_Out, AddressOf gFrmプリント範囲_Out
        AddHandler gFrmプリント範囲.Frmプリント範囲_ShownGo, AddressOf gFrmプリント範囲_ShownGo
        With gFrmプリント範囲
            'xml定義ファイル名設定
            .mstr画面定義_File = mstr画面定義_File
            '*************************************
            '項目データ配列にセット 
            '*************************************
            ReDim .gudtCommandData(gudtCommandData.Length)          'コマンドボタン数セット
            ' The ReDim allocates an array that the next line replaces: assigning an array copies
            ' its reference, so the dialog and this form then share one array, and flags the
            ' dialog sets are visible in the globals and the reverse, as with the checkbox
            ' defaults set below.
            .gudtCommandData = gudtCommandData
            ReDim .gudtチェックボックス項目Data(gudtチェックボックス項目Data.Length)     'チェックボックス数セット 
            .gudtチェックボックス項目Data = gudtチェックボックス項目Data
            ReDim .gudtラジオボックス項目Data(gudtラジオボックス項目Data.Length)     'ラジオボックス数セット 
            .gudtラジオボックス項目Data = gudtラジオボックス項目Data
            ReDim .gudt項目Data(gudt項目Data.Length)                '項目数セット
            .gudt項目Data = gudt項目Data
            ' The title is field 17 (Memo1) of the title record with trailing spaces trimmed; the
            ' window text removes full-width and half-width spaces, so the default '時 間 帯 別 売 上 グ
            ' ラ フ' appears as '時間帯別売上グラフ' after gstrPGMID.
            gHeaderTitle = gudt項目Data(0).mstrMemo1.TrimEnd
            .Text = gstrPGMID & Replace(Replace(gHeaderTitle, "　", ""), " ", "")
            '**************************************
            .CntHP.mcntHP_Init()
            '**************************************
            .CntHP.mcntHP_NAME(0) = gHeaderTitle                               'ヘッダー名称
            ' Header slots 0 to 8 take the title, user name and version, then label and number
            ' pairs for store, terminal and operator; the ####0 format drops leading zeros from
            ' those numbers.
            .CntHP.mcntHP_NAME(1) = gstrIni名称                                 'ユーザー名
            .CntHP.mcntHP_NAME(2) = gstrVER                                     'VER　
            .CntHP.mcntHP_NAME(3) = "店舗番号:"                           '
            .CntHP.mcntHP_NAME(4) = Format(gintIni店舗, "####0")         '
            .CntHP.mcntHP_NAME(5) = "端末番号:"                          '
            .CntHP.mcntHP_NAME(6) = Format(gintIni端末, "####0")         '
            .CntHP.mcntHP_NAME(7) = "担当者:"                           '
            .CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "####0")        '
            ' Slot 11 is written only when the definition names a printer; subXML_NoFile leaves it
            ' blank.
            If Len(mXml画面定義.Xmlプリンター.Trim) > 0 Then
                .CntHP.mcntHP_NAME(11) = mXml画面定義.Xmlプリンター              '
            End If
            .CntHP.mcntHP_Disp()
            '**************************************
            .CntFP.mcntFP_Init()
            '**************************************
            'Ｆキーモード 0:表示無 1:表示有
            'ﾌｧﾝｸｼｮﾝキー
            .CntFP.mcntFPintF_FUNC(0) = True
            ' These flags and labels set up the key panel; the loop below copies flags 1 to 24
            ' into Fkey, and the Fkey assignments further down override them, so key 13 ends up
            ' enabled although its flag here is False.
            .CntFP.mcntFPintF_FUNC(1) = True
            .CntFP.mcntFPintF_FUNC(3) = False
            'Ｆキー名称 6文字まで
            .CntFP.mcntFPstrL_NAME(1) = "F1"
            .CntFP.mcntFPstrL_NAME(3) = "F3"
            'Ｆキーネーム 8文字まで
            .CntFP.mcntFPstrB_NAME(1) = "終了"
            .CntFP.mcntFPstrB_NAME(3) = "中止"
            'Ｆキー背景色 黒:Black 青:Blue シアン:Cyan 灰色:Gray 緑:Green 水色:LightBlue 黄緑:LightGreen シアン:LightCyan
            '             赤紫:Magenta 茶:Maroon 濃紺:NavyBlue オレンジor黄緑:Olive 紫:Purple 赤:Red 白:White 薄灰色(銀色):WhiteSmoke 黄色:Yellow
            .CntFP.mcntFPcolBColor(1) = Color.LightCoral
            .CntFP.mcntFPcolBColor(3) = Color.LightPink
            'Ｆキー表示色 黒:Black 青:Blue シアン:Cyan 灰色:Gray 緑:Green 水色:LightBlue 黄緑:LightGreen シアン:LightCyan
            '             赤紫:Magenta 茶:Maroon 濃紺:NavyBlue オレンジor黄緑:Olive 紫:Purple 赤:Red 白:White 薄灰色(銀色):WhiteSmoke 黄色:Yellow
            .CntFP.mcntFPcolFColor(1) = Color.Black
            .CntFP.mcntFPcolFColor(3) = Color.Red
            '
            .CntFP.mcntFPintF_FUNC(5) = True
            .CntFP.mcntFPstrL_NAME(5) = "F5"
            .CntFP.mcntFPstrB_NAME(5) = "表示"
            .CntFP.mcntFPcolBColor(5) = gcolB表示
            .CntFP.mcntFPcolFColor(5) = gcolF表示
            .CntFP.mcntFPintF_FUNC(6) = True
            .CntFP.mcntFPstrL_NAME(6) = "F6"
            .CntFP.mcntFPstrB_NAME(6) = "即印字"
            .CntFP.mcntFPcolBColor(6) = gcolB即印字
            .CntFP.mcntFPcolFColor(6) = gcolF即印字
            .CntFP.mcntFPintF_FUNC(7) = True
            .CntFP.mcntFPstrL_NAME(7) = "F7"
            .CntFP.mcntFPstrB_NAME(7) = "ＰＤＦ"
            .CntFP.mcntFPcolBColor(7) = gcolBＰＤＦ
            .CntFP.mcntFPcolFColor(7) = gcolFＰＤＦ
            '
            .CntFP.mcntFPintF_FUNC(8) = False
            .CntFP.mcntFPstrL_NAME(8) = "F8"
            .CntFP.mcntFPstrB_NAME(8) = "ＣＳＶ"
            .CntFP.mcntFPcolBColor(8) = gcolBＣＳＶ
            .CntFP.mcntFPcolFColor(8) = gcolFＣＳＶ
            '
            .CntFP.mcntFPintF_FUNC(12) = True
            .CntFP.mcntFPstrL_NAME(12) = "F12"
            .CntFP.mcntFPstrB_NAME(12) = "実行"
            .CntFP.mcntFPcolBColor(12) = Color.White
            .CntFP.mcntFPcolFColor(12) = Color.Black
            '
            .CntFP.mcntFPintF_FUNC(13) = False
            .CntFP.mcntFPstrL_NAME(13) = "F1 "
            .CntFP.mcntFPstrB_NAME(13) = "担当者"
            .CntFP.mcntFPcolBColor(13) = Color.LightGray
            .CntFP.mcntFPcolFColor(13) = Color.Black

            .CntFP.mcntFPintF_FUNC(17) = False
            .CntFP.mcntFPstrL_NAME(17) = "F5 "
            .CntFP.mcntFPstrB_NAME(17) = "設定"
            .CntFP.mcntFPcolBColor(17) = Color.LightGray
            .CntFP.mcntFPcolFColor(17) = Color.Black
            '
            For mintcnt1 As Integer = 1 To 24
                .Fkey(mintcnt1) = .CntFP.mcntFPintF_FUNC(mintcnt1)
            Next
            ' Display code 1 redraws the keys; elsewhere in this form code 5 follows a message
            ' change and code 6 a progress-bar change.
            .CntFP.cntsubFP_Disp(1)
            '*************************************

            .mblnChk_Cancel = False                        'ｷｬﾝｾﾙしない
            ' Slot 8 is rewritten zero-padded, so operator 12 now shows as 00012, and the header
            ' is redrawn.
            .CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "00000")
            .CntHP.mcntHP_Disp()
            ' The final key state for the range dialog: keys 1, 3, 12, 13 and 17 on and 5 to 8
            ' off, whatever the flags above said; subFkey_Function applies it.
            .Fkey(1) = True
            .Fkey(3) = True
            .Fkey(5) = False
            .Fkey(6) = False
            .Fkey(7) = False
            .Fkey(8) = False
            .Fkey(12) = True
            .Fkey(13) = True
            .Fkey(17) = True
            '
            .subFkey_Function()
            '
            .gudtチェックボックス項目Data(C_チェック1).mblnchkNm1_Chk = True
            ' Both checkboxes of group 1 and the first option of radio group 1 (全時間帯 in the
            ' default definition) start checked.
            .gudtチェックボックス項目Data(C_チェック1).mblnchkNm2_Chk = True
            .gudtラジオボックス項目Data(C_ラジオ1).mblnchkNm1_Chk = True
            '                                            
            Call subCommand_処理()                            'ｺﾏﾝﾄﾞﾗｲﾝ設定
            ' ShowDialog blocks until the range dialog closes. The launcher then closes, which
            ' ends Application.Run in Main. Mono ignores Close on a disabled form, so it is enabled
            ' first.
            .ShowDialog()
            Me.Enabled = True
            Me.Close()
        End With
    End Sub
    ''' <summary>
    ''' When period radio group 2 is in use (mintFlag 1), the first command-line field picks its
    ''' selected option: 1 to 5 select options 1 to 5, while a missing, non-numeric or zero value or
    ''' any other number selects option 6 (期間指定 in the default definition). For example, a command
    ''' line starting with 3 selects option 3, 月次.
    ''' </summary>
    Private Sub subCommand_処理()
        With gFrmプリント範囲
            If .gudtラジオボックス項目Data(C_ラジオ2).mintFlag = 1 Then
                If gudtCommandData(1).mstrConnand = Nothing Then
                    .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                ElseIf Not IsNumeric(gudtCommandData(1).mstrConnand) Then
                    .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                ElseIf CInt(gudtCommandData(1).mstrConnand) = 0 Then
                    .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                Else
                    ' IsNumeric has passed, so CInt succeeds for numbers in Integer range; a
                    ' decimal such as 3.5 is rounded to 4, and a negative number falls to Case
                    ' Else.
                    Dim mintMonth As Integer = CInt(gudtCommandData(1).mstrConnand)
                    Select Case mintMonth
                        Case 1
                            .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm1_Chk = True
                        Case 2
                            .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm2_Chk = True
                        Case 3
                            .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm3_Chk = True
                        Case 4
                            .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm4_Chk = True
                        Case 5
                            .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm5_Chk = True
                        Case 6
                            .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                        Case Else
                            .gudtラジオボックス項目Data(C_ラジオ2).mblnchkNm6_Chk = True
                    End Select
                End If
            End If
        End With
    End Sub
#Region "Xml画面定義データRead"
    '******************************************************************************
    '処 理 名：Xml画面定義データes関数
    '関 数 名：subXml_画面定義_Read
    '引    数：なし()
    '戻 り 値：なし
    '処理説明：  
    '         　　　　　　　　
    '******************************************************************************
    Private Sub subXml_画面定義_Read()
        mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File
        '***************************
        'Xmlファイル存在チェック
        If System.IO.File.Exists(mstrXml画面定義_File) Then
            '***************************
            'Xmlデータ取得
            Dim sr As New System.IO.StreamReader(mstrXml画面定義_File, Shift_JIS)
            Try
                ' Deserialize throws on malformed XML; the conversion below runs inside the same
                ' Try, so a record with too few fields or a non-numeric value also lands in the
                ' Catch and closes the launcher.
                mXml画面定義 = CType(serializer.Deserialize(sr), XmlData)                                      'XmlデータRead
                ' Closed before conversion; closing it again in the Catch does nothing if this
                ' line already ran.
                sr.Close()
                'Xmlデータから項目Dataへ変換
                subXml_to_項目Data()
            Catch oExcept As System.Exception
                With gobjCommDB
                    If .FncGET_MSG(90, 90) = True Then                                          'ﾒｯｾｰｼﾞ取得
                        MsgBox(.mstrMsg_1)
                    End If
                End With
                sr.Close()
                Me.Enabled = True                                                   'Mono は無効なフォームを閉じない
                Me.Close()
            End Try
        Else
            'Xmlファイルが無いので新規作成
            Call subXML_NoFile()
            ' The defaults just written are still held in mXml画面定義, so the conversion runs on them
            ' directly without rereading the file.
            Call subXml_to_項目Data()
        End If
    End Sub
#End Region

#Region "XmlFileNO"
    '******************************************************************************
    '処 理 名：XmlFileNO
    '関 数 名：subXML_NoFile
    '引    数：
    '　　　　：
    '戻 り 値：
    '処理説明：
    '******************************************************************************
    Private Sub subXML_NoFile()
        '==========================================
        'ヘッダーメモ（メモリーのみ）
        'Dummy   :ダミー
        '名　称   :最大9999まで
        'Flag    :0000
        'key     :000
        'PosX    :0000
        'PosY    :0000
        'Inde    :0000
        'Tabs    :0000
        'Home    :0999
        'Order   :00000
        'Note    :0000
        'NoteCont:最大50バイト
        'ToTxt   :000000000
        'Init　From      :0000000000000
        'Init　To        :0000000000000
        'NnsMaxByte      :0000000000
        'CopyFlag        :00000000
        'Memo1   :最大80バイト
        'Meno2   :最大20バイト
        '==========================================

        mXml画面定義.Xml名称 = "Dummy,Name           ,Flag,Key,PosX,PosY,Inde,Tabs,Home,Order,Note,NoteContents          ,ToTxtFlag,InitFrom,     InitTo       ,NnsMaxByte,CopyFlag,Memo1                                                      ,Meno2             ,"
        ' Each record follows the column header in Xml名称; field 0 is not read, and sub各項目定義変換処理
        ' takes fields 1 to 18 by position, so a record must keep that count and order. In the
        ' title record, field 17 holds the report title that Shown uses for the window text.
        mXml画面定義.Xmlタイトル = "Dummy,           ,0001,000,0000,0000,0000,0000,0999,00000,0000,                      ,000000000,0000000000000,0000000000000,0000000000,00000000,時 間 帯 別 売 上 グ ラ フ                                 ,                  ,"
        ' Trace of the store record: field 2 0001 gives mintFlag 1, which makes sub集計明細_共通項目作成
        ' consider a store filter; fields 13 and 14 give InitFrom 0 and InitTo 99999, and field 15
        ' gives NnsMaxByte 5. Records with Flag 0000, such as 大分類 below, are skipped there.
        mXml画面定義.Xml店舗 = "Dummy,店舗コード*:   ,0001,003,0270,0124,0001,0001,0003,00001,0000,店舗                  ,000000001,0000000000000,0000000099999,0000000005,00000001,店舗を設定してください。　０－９９９９９                   ,                  ,"
        ' sub集計明細_共通項目作成 does not test the flags of the year-month and date records; the date
        ' range reaches the aggregation form through gPara基本(1) from sub日付範囲取得.
        mXml画面定義.Xml年月 = "Dummy,基準年月*:     ,0001,000,0270,0176,0002,0001,0900,00000,0002,年月                  ,000000001,0000000000000,0000000999999,0000000007,00000000,年月を設定してください。                                   ,                  ,"
        mXml画面定義.Xml日付 = "Dummy,基準日付*:     ,0001,001,0270,0202,0003,0001,0900,00000,0002,日付                  ,000000001,0000000000000,0000099999999,0000000010,00000000,日付を設定してください。                                   ,                  ,"
        mXml画面定義.Xml大分類 = "Dummy,大分類*:     ,0000,004,0270,0234,0000,0001,0007,00000,0000,大分類                ,000000001,0000000000000,0000000009999,0000000004,00000001,大分類を設定してください。　０－９９９９                   ,                  ,"
        mXml画面定義.Xml分類 = "Dummy,分類*:         ,0000,005,0270,0286,0000,0001,0006,00000,0000,分類                  ,000000001,0000000000000,0000000009999,0000000004,00000001,分類を設定してください。　０－９９９９                     ,                  ,"
        mXml画面定義.Xml部門 = "Dummy,部門*:         ,0000,006,0270,0336,0000,0001,0005,00001,0000,部門                  ,000000001,0000000000000,0000000009999,0000000004,00000001,部門を設定してください。　０－９９９９                     ,                  ,"
        mXml画面定義.Xml仕入先 = "Dummy,仕入先*:     ,0000,007,0270,0386,0000,0001,0008,00001,0000,仕入先                ,000000001,0000000000000,0000000999999,0000000006,00000001,仕入先を設定してください。　０－９９９９９９               ,                  ,"
        mXml画面定義.Xmlメーカー = "Dummy,メーカー*: ,0000,008,0270,0442,0000,0001,0009,00001,0000,メーカー              ,000000001,0000000000000,0000999999999,0000000009,00000001,メーカーを設定してください。　０－９９９９９９９９９       ,                  ,"
        ' InitTo here has 13 digits, above the Integer range, which is why sub各項目定義変換処理 converts
        ' InitFrom and InitTo with CLng.
        mXml画面定義.Xml商品 = "Dummy,商品*:         ,0000,010,0270,0498,0000,0001,0101,00001,0000,商品　　              ,000000001,0000000000000,0999999999999,0000000013,00000001,商品を設定してください。　０－９９９９９９９９９           ,                  ,"
        mXml画面定義.Xml得意先 = "Dummy,得意先*:     ,0000,012,0270,0554,0000,0001,0022,00001,0000,得意先　              ,000000001,0000000000000,0999999999999,0000000013,00000001,得意先を設定してください。　０－９９９９９９９９９         ,                  ,"
        mXml画面定義.Xml担当者 = "Dummy,担当者*:   　,0000,011,0270,0234,0004,0001,0014,00001,0000,担当者　　            ,000000001,0000000000000,0000000099999,0000000005,00000001,担当者を設定してください。　０－９９９９９９９９９         ,                  ,"
        mXml画面定義.Xmlクラス = "Dummy,クラス*:   　,0000,009,0270,0498,0000,0001,0023,00001,0000,クラス　　            ,000000001,0000000000000,0000000009999,0000000004,00000001,クラスを設定してください。　０－９９９９                   ,                  ,"
        mXml画面定義.Xml委託 = "Dummy,委託   :     　,0000,019,0270,0554,0000,0001,0999,00001,0000,委託　　　            ,000000001,0000000000000,0000000000009,0000000001,00000001,委託を設定してください。　０－９  　　               　　　,                  ,"
        mXml画面定義.Xmlレポート = "Dummy,レポート : ,0000,015,0270,0582,0000,0001,0999,00001,0000,レポート　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レポート番号を設定してください。　０－９９９９  　　       ,                  ,"
        mXml画面定義.Xmlレジ = "Dummy,レジ番号 :     ,0000,020,0220,0480,0000,0001,0999,00001,0000,レジ番号　            ,000000001,0000000000000,0000000009999,0000000004,00000001,レジ番号を設定してください。　０－９９９９  　　      　　 ,                  ,"
        ' Checkbox and radio records: field 0 is a use marker that is not parsed, field 1 the
        ' group flag, field 2 the group caption, fields 3 to 6 position and size, then six groups
        ' of flag, X, Y and caption in fields 7 to 30. CBool turns 1 into True and 0 into False.
        mXml画面定義.Xmlチェック1 = "NotUse,0,プリント店舗,270,410,590,062,1,152,024,個別店舗,1,388,024,店舗合計,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,"
        mXml画面定義.Xmlチェック2 = "NotUse,0,プリント店舗,192,400,590,062,1,152,024,個別店舗,1,388,024,店舗合計,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,"
        mXml画面定義.Xmlラジオ1 = "　Use   ,1,対象時間帯  ,270,480,590,062,1,152,024,全時間帯,1,388,024,売上時間帯 ,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,"
        ' Field 1 of this record is 1, the mintFlag that subCommand_処理 needs before it applies the
        ' command line to these six period options.
        mXml画面定義.Xmlラジオ2 = "　Use   ,1,期間指定    ,030,114,220,300,1,060,040,日 次   ,1,060,080,週      ,1,060,120,月　次  ,1,060,160,４半期  ,1,060,200,年　次  ,1,060,240,期間指定,"
        '
        mXml画面定義.Xml帳票ヘッダーA = "Dummy ,売上数量,売上客数,売上金額,粗利益,予算,部門,売上数量,客点数,客数,売上金額,客単価,点単価,粗利額,粗利率,売上予算対比,部門名称,構成比,前年対比,構成比,前年対比,構成比,値引金額,前年対比,構成比,前年対比,粗利予算対比,,,,,,"
        mXml画面定義.Xml帳票ヘッダーB = "Dummy ,部門    ,売上数量,客点数  ,客数    ,      　,売上金額,客単価  ,点単価  ,粗利額  ,粗利率  ,売上予算対比,,,,,,,,,,,,,,,,,,,,,,,,,"
        mXml画面定義.Xml帳票ヘッダーC = "Dummy ,部門名称,前年対比,構成比　,前年対比,構成比　,前年対比,        ,構成比　,前年対比,構成比　,粗利予算対比,,,,,,,,,,,,,,,,,,,,,,,,,"
        mXml画面定義.Xml帳票ヘッダーD = "Dummy ,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"

        ' A blank printer name is not copied into header slot 11 in mFrmMT2630_Shown.
        mXml画面定義.Xmlプリンター = ""
        '***************************************
        Dim sw As New System.IO.StreamWriter(mstrXml画面定義_File, False, Shift_JIS)
        serializer.Serialize(sw, mXml画面定義)                '途中でエラーが発生すると、Xmlファイルは空の状態となります
        ' Once written, later runs read this file instead of regenerating it, so edits made to it
        ' take effect on the next start.
        sw.Close()
    End Sub
#End Region

#Region "Xmlデータ→画面用項目データ"
    '******************************************************************************
    '処 理 名：Xmlデータ→項目Data変換処理関数
    '関 数 名：subXml_to_項目Data
    '引    数：なし()
    '戻 り 値：なし
    '処理説明：Xmlデータを項目配列へセット
    '
    '******************************************************************************
    Private Sub subXml_to_項目Data()
        gudt項目Data(0).mintHome = C_レポート
        ' Split keeps empty elements, and the trailing comma adds one more, so element positions
        ' line up with the Xml名称 header; the title record goes to slot 0.
        Dim strData As String() = Split(mXml画面定義.Xmlタイトル, ",")                      'タイトル
        Call sub各項目定義変換処理(strData, 0)
        '
        strData = Split(mXml画面定義.Xml店舗, ",")                                                 '店舗コード
        Call sub各項目定義変換処理(strData, C_店舗)
        '
        strData = Split(mXml画面定義.Xml年月, ",")                                                 '基準年月
        Call sub各項目定義変換処理(strData, C_年月)
        '
        strData = Split(mXml画面定義.Xml日付, ",")                                                 '基準日付
        Call sub各項目定義変換処理(strData, C_日付)
        '
        strData = Split(mXml画面定義.Xml大分類, ",")                                                 '大分類コード
        Call sub各項目定義変換処理(strData, C_大分)
        '
        strData = Split(mXml画面定義.Xml分類, ",")                                                   '分類コード
        Call sub各項目定義変換処理(strData, C_分類)
        '
        strData = Split(mXml画面定義.Xml部門, ",")                                                  '部門コード
        Call sub各項目定義変換処理(strData, C_部門)
        '
        strData = Split(mXml画面定義.Xml仕入先, ",")                                               '仕入先コード
        Call sub各項目定義変換処理(strData, C_仕入先)
        '
        strData = Split(mXml画面定義.Xmlメーカー, ",")                                             'メーカーコード
        Call sub各項目定義変換処理(strData, C_メーカー)
        '
        strData = Split(mXml画面定義.Xml商品, ",")                                                 '商品コード
        Call sub各項目定義変換処理(strData, C_商品)
        '
        strData = Split(mXml画面定義.Xml得意先, ",")                                              '得意先コード
        Call sub各項目定義変換処理(strData, C_得意先)
        '
        strData = Split(mXml画面定義.Xml担当者, ",")                                               '担当者コード
        Call sub各項目定義変換処理(strData, C_担当者)
        '
        strData = Split(mXml画面定義.Xmlクラス, ",")                                               'クラスコード
        Call sub各項目定義変換処理(strData, C_クラス)
        '
        strData = Split(mXml画面定義.Xml委託, ",")                                               '委託コード
        Call sub各項目定義変換処理(strData, C_委託)
        '
        strData = Split(mXml画面定義.Xmlレポート, ",")                                               'レポートコード
        Call sub各項目定義変換処理(strData, C_レポート)
        '
        strData = Split(mXml画面定義.Xmlレジ, ",")                                               'レジコード
        Call sub各項目定義変換処理(strData, C_レジ)
        '
        strData = Split(mXml画面定義.Xmlチェック1, ",")                                            'チェックボックス
        Call subチェックボックス定義変換処理(strData, C_チェック1)
        strData = Split(mXml画面定義.Xmlチェック2, ",")                                           'チェックボックス
        Call subチェックボックス定義変換処理(strData, C_チェック2)
        ' 
        strData = Split(mXml画面定義.Xmlラジオ1, ",")                                             'ラジオボックス
        Call subラジオボックス定義変換処理(strData, C_ラジオ1)
        '
        strData = Split(mXml画面定義.Xmlラジオ2, ",")                                             'ラジオボックス
        Call subラジオボックス定義変換処理(strData, C_ラジオ2)
        '
        strData = Split(mXml画面定義.Xml帳票ヘッダーA, ",")                                            'ヘッダー
        Call sub帳票ヘッダー項目定義変換処理(strData, C_ヘッダー1)
        '
        strData = Split(mXml画面定義.Xml帳票ヘッダーB, ",")                                            'ヘッダー
        Call sub帳票ヘッダー項目定義変換処理(strData, C_ヘッダー2)
        '
        strData = Split(mXml画面定義.Xml帳票ヘッダーC, ",")                                            'ヘッダー
        Call sub帳票ヘッダー項目定義変換処理(strData, C_ヘッダー3)
        '
        strData = Split(mXml画面定義.Xml帳票ヘッダーD, ",")                                            'ヘッダー
        Call sub帳票ヘッダー項目定義変換処理(strData, C_ヘッダー4)
        '
        gstrPrinterNm = mXml画面定義.Xmlプリンター
        ' Command-line fields use the same comma format; only the first five are kept, in
        ' gudtCommandData(1) to (5). For example, 2,5 stores 2 in slot 1 and 5 in slot 2.
        strData = Split(mstrCommand, ",")                                            'コマンドライン項目
        Call subＣｏｍｍａｎｄ項目定義変換処理(strData)
    End Sub
#End Region

#Region "Xmlコマンド項目 → 画面用項目データ"
    '******************************************************************************
    '処 理 名：Xmlコマンド項目 → 画面用項目データ変換処理関数
    '関 数 名：subＣｏｍｍａｎｄ項目定義変換処理
    '引    数：strData() As String                       項目データ 
    '戻 り 値：なし()
    '処理説明：項目名データの定義内容をセットする
    '******************************************************************************
    Private Sub subＣｏｍｍａｎｄ項目定義変換処理(ByVal strData() As String)
        ' Walks the actual number of fields, so a short command line leaves the remaining slots as
        ' they were, and fields after the fifth match no Case.
        For mintIx As Integer = 0 To strData.GetUpperBound(0)
            Select Case mintIx
                Case 0
                    gudtCommandData(1).mstrConnand = strData(0)
                Case 1                                      '年月指定
                    gudtCommandData(2).mstrConnand = strData(1)
                Case 2
                    gudtCommandData(3).mstrConnand = strData(2)
                Case 3
                    gudtCommandData(4).mstrConnand = strData(3)
                Case 4
                    gudtCommandData(5).mstrConnand = strData(4)
            End Select
        Next
    End Sub
#End Region

#Region "帳票ヘッダーデータ→帳票ヘッダーデータ"
    '******************************************************************************
    '処 理 名：Xmlデータ→帳票ヘッダーデータ変換処理関数
    '関 数 名：sub帳票ヘッダー項目定義変換処理
    '引    数：strData() As String                       項目データ
    '   　　：int()
    '戻 り 値：なし()
    '処理説明：項目データを帳票ヘッダーデータへセット
    '******************************************************************************
    Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        ' Copies fields 1 to 30 into the 30 header names of the given slot; field 0 is the Dummy
        ' marker.
        With gudt帳票ヘッダー項目Data(intI)
            .mstrHeaderNm1 = strData(1)
            .mstrHeaderNm2 = strData(2)
            .mstrHeaderNm3 = strData(3)
            .mstrHeaderNm4 = strData(4)
            .mstrHeaderNm5 = strData(5)
            .mstrHeaderNm6 = strData(6)
            .mstrHeaderNm7 = strData(7)
            .mstrHeaderNm8 = strData(8)
            .mstrHeaderNm9 = strData(9)
            .mstrHeaderNm10 = strData(10)
            .mstrHeaderNm11 = strData(11)
            .mstrHeaderNm12 = strData(12)
            .mstrHeaderNm13 = strData(13)
            .mstrHeaderNm14 = strData(14)
            .mstrHeaderNm15 = strData(15)
            .mstrHeaderNm16 = strData(16)
            .mstrHeaderNm17 = strData(17)
            .mstrHeaderNm18 = strData(18)
            .mstrHeaderNm19 = strData(19)
            .mstrHeaderNm20 = strData(20)
            .mstrHeaderNm21 = strData(21)
            .mstrHeaderNm22 = strData(22)
            .mstrHeaderNm23 = strData(23)
            .mstrHeaderNm24 = strData(24)
            .mstrHeaderNm25 = strData(25)
            .mstrHeaderNm26 = strData(26)
            .mstrHeaderNm27 = strData(27)
            .mstrHeaderNm28 = strData(28)
            .mstrHeaderNm29 = strData(29)
            .mstrHeaderNm30 = strData(30)
        End With
    End Sub
#End Region

#Region "Xmlデータ→チェックボックス項目データ"
    '******************************************************************************
    '処 理 名：Xmlデータ→Data変換処理関数
    '関 数 名：subチェックボックス定義変換処理
    '引    数：strData() As String                       項目データ
    '   　　：int()
    '戻 り 値：なし()
    '処理説明：項目データを画面項目へセット
    '******************************************************************************
    Private Sub subチェックボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        ' Positions follow the layout written by subXML_NoFile; when read from a file, a record
        ' with fewer than 31 fields throws IndexOutOfRangeException, which the Catch in
        ' subXml_画面定義_Read turns into closing the launcher.
        With gudtチェックボックス項目Data(intI)
            .mintFlag = CInt(strData(1))
            .mstrGbxNm = strData(2)
            .mintLocationX = CInt(strData(3))
            .mintLocationY = CInt(strData(4))
            .mintSizeWidth = CInt(strData(5))
            .mintSizeHeight = CInt(strData(6))
            .mblnchkNm1Flag = CBool(strData(7))
            .mintchkNm1_X = CInt(strData(8))
            .mintchkNm1_Y = CInt(strData(9))
            .mstrchkNm1 = strData(10)
            .mblnchkNm2Flag = CBool(strData(11))
            .mintchkNm2_X = CInt(strData(12))
            .mintchkNm2_Y = CInt(strData(13))
            .mstrchkNm2 = strData(14)
            .mblnchkNm3Flag = CBool(strData(15))
            .mintchkNm3_X = CInt(strData(16))
            .mintchkNm3_Y = CInt(strData(17))
            .mstrchkNm3 = strData(18)
            .mblnchkNm4Flag = CBool(strData(19))
            .mintchkNm4_X = CInt(strData(20))
            .mintchkNm4_Y = CInt(strData(21))
            .mstrchkNm4 = strData(22)
            .mblnchkNm5Flag = CBool(strData(23))
            .mintchkNm5_X = CInt(strData(24))
            .mintchkNm5_Y = CInt(strData(25))
            .mstrchkNm5 = strData(26)
            .mblnchkNm6Flag = CBool(strData(27))
            .mintchkNm6_X = CInt(strData(28))
            .mintchkNm6_Y = CInt(strData(29))
            .mstrchkNm6 = strData(30)
        End With
    End Sub
#End Region

#Region "Xmlデータ→ラジオボックス項目データ"
    '******************************************************************************
    '処 理 名：Xmlデータ→Data変換処理関数
    '関 数 名：subラジオボックス定義変換処理
    '引    数：strData() As String                       項目データ
    '   　　：int()
    '戻 り 値：なし()
    '処理説明：項目データを画面項目へセット
    '******************************************************************************
    Private Sub subラジオボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        ' Same layout as the checkbox records; the six flags (mblnchkNmNFlag) come from the
        ' definition, while the checked states (mblnchkNmN_Chk) are set later by Shown and
        ' subCommand_処理.
        With gudtラジオボックス項目Data(intI)
            .mintFlag = CInt(strData(1))
            .mstrGbxNm = strData(2)
            .mintLocationX = CInt(strData(3))
            .mintLocationY = CInt(strData(4))
            .mintSizeWidth = CInt(strData(5))
            .mintSizeHeight = CInt(strData(6))
            .mblnchkNm1Flag = CBool(strData(7))
            .mintchkNm1_X = CInt(strData(8))
            .mintchkNm1_Y = CInt(strData(9))
            .mstrchkNm1 = strData(10)
            .mblnchkNm2Flag = CBool(strData(11))
            .mintchkNm2_X = CInt(strData(12))
            .mintchkNm2_Y = CInt(strData(13))
            .mstrchkNm2 = strData(14)
            .mblnchkNm3Flag = CBool(strData(15))
            .mintchkNm3_X = CInt(strData(16))
            .mintchkNm3_Y = CInt(strData(17))
            .mstrchkNm3 = strData(18)
            .mblnchkNm4Flag = CBool(strData(19))
            .mintchkNm4_X = CInt(strData(20))
            .mintchkNm4_Y = CInt(strData(21))
            .mstrchkNm4 = strData(22)
            .mblnchkNm5Flag = CBool(strData(23))
            .mintchkNm5_X = CInt(strData(24))
            .mintchkNm5_Y = CInt(strData(25))
            .mstrchkNm5 = strData(26)
            .mblnchkNm6Flag = CBool(strData(27))
            .mintchkNm6_X = CInt(strData(28))
            .mintchkNm6_Y = CInt(strData(29))
            .mstrchkNm6 = strData(30)
        End With
    End Sub
#End Region

    '******************************************************************************
    '処 理 名：Xmlデータ→項目Data変換処理関数
    '関 数 名：sub各項目定義変換処理
    '引    数：strData() As String                       項目データ 
    '戻 り 値：なし()
    '処理説明：項目名データの定義内容をセットする
    '******************************************************************************
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        ' Fields 1 to 18 in the order of the Xml名称 header. The From/To limits use CLng because
        ' 13-digit values such as 0999999999999 exceed Integer's maximum of 2147483647; CInt
        ' accepts the zero-padded text, so 0003 becomes 3.
        With gudt項目Data(intI)
            .mstrName = strData(1)
            .mintFlag = CInt(strData(2))
            .mintKey = CInt(strData(3))
            .mintPosX = CInt(strData(4))
            .mintPosY = CInt(strData(5))
            .mintIndex = CInt(strData(6))
            .mintTabStop = CInt(strData(7))
            .mintHome = CInt(strData(8))
            .mintOrder = CInt(strData(9))
            .mintNoteFlag = CInt(strData(10))
            .mstrNoteContents = strData(11)
            .mintToTxtFlag = CInt(strData(12))
            .mlngInitFrom = CLng(strData(13))
            .mlngInitTo = CLng(strData(14))
            .mintNnsMaxByte = CInt(strData(15))
            .mintCopyFlag = CInt(strData(16))
            .mstrMemo1 = strData(17)
            .mstrMemo2 = strData(18)
        End With
    End Sub
#Region "名称Get"
    '******************************************************************************
    '処 理 名：名称Get
    '関 数 名：subGetSnameNM
    '戻 り 値：なし
    '機    能：名称マスター名称Getテーブル作成
    '           
    '******************************************************************************
    Private Sub subGetSnameNM()
        ' Builds the name lookup table with a two-column key, MAIN then SUB, which subMain_Insert
        ' searches with 5 and the time zone; VALUE1 and VALUE2 are joined there into the zone's
        ' display name.
        Dim kyeKEY(1) As DataColumn
        Dim strSQL As String = ""
        '
        With gdtbSname
            kyeKEY(0) = .Columns.Add("MAIN", GetType(System.Int32))
            kyeKEY(1) = .Columns.Add("SUB", GetType(System.Int64))
            .PrimaryKey = kyeKEY
            .Columns.Add("VALUE1", GetType(System.Decimal))
            .Columns.Add("VALUE2", GetType(System.Decimal))
        End With
        With gobjSname
            .mintKaisya = gintIni会社
            ' The company number must be set first; the table is filled for that company.
            .fncSQL_DataTable_Index_Get(gdtbSname)
        End With
    End Sub
#End Region

#Region "データテーブル作成"
    '******************************************************************************
    '処 理 名：データテーブル作成
    '関 数 名：subDataTable_Set
    '引    数：
    '　　　　：
    '戻 り 値：
    '処理説明：
    '******************************************************************************
    Private Sub subDataTable_Set()
        ' One key array is reused for every table; each PrimaryKey is assigned right after its key
        ' column is added.
        Dim dtcKEY(0) As DataColumn                                           '主キー作成用
        '*******************************************************
        With gdtbMain
            ' gdtbMain holds one row per time zone: TZONE is the primary key, unprefixed columns
            ' hold the current period and Z_ columns the prior-year period. Clear removes rows but
            ' not columns, so this schema is built once, during Load.
            .Clear()
            dtcKEY(0) = .Columns.Add("TZONE", GetType(System.Int32))
            .Columns("TZONE").DefaultValue = 0
            .PrimaryKey = dtcKEY
            .Columns.Add("TZONE_NM", GetType(System.String))
            .Columns("TZONE_NM").DefaultValue = ""
            .Columns.Add("Z_KOSU", GetType(System.Decimal))
            .Columns("Z_KOSU").DefaultValue = 0
            .Columns.Add("KOSU", GetType(System.Decimal))
            .Columns("KOSU").DefaultValue = 0
            .Columns.Add("Z_URKEI", GetType(System.Decimal))
            .Columns("Z_URKEI").DefaultValue = 0
            .Columns.Add("URKEI", GetType(System.Decimal))
            .Columns("URKEI").DefaultValue = 0
            .Columns.Add("Z_SORI", GetType(System.Decimal))
            .Columns("Z_SORI").DefaultValue = 0
            .Columns.Add("SORI", GetType(System.Decimal))
            .Columns("SORI").DefaultValue = 0
        End With
        '*******************************************************
        With gdtb数量
            ' The four graph tables share one schema: Z_DATA is the prior-year value, DATA the
            ' current value and RITU the percentage change, all filled in subRow_data_Syori.
            .Clear()
            dtcKEY(0) = .Columns.Add("TZONE", GetType(System.Int32))
            .Columns("TZONE").DefaultValue = 0
            .PrimaryKey = dtcKEY
            .Columns.Add("TZONE_NM", GetType(System.String))
            .Columns("TZONE_NM").DefaultValue = ""
            .Columns.Add("Z_DATA", GetType(System.Decimal))
            .Columns("Z_DATA").DefaultValue = 0
            .Columns.Add("DATA", GetType(System.Decimal))
            .Columns("DATA").DefaultValue = 0
            .Columns.Add("RITU", GetType(System.Decimal))
            .Columns("RITU").DefaultValue = 0
        End With
        '*******************************************************
        With gdtb金額
            .Clear()
            dtcKEY(0) = .Columns.Add("TZONE", GetType(System.Int32))
            .Columns("TZONE").DefaultValue = 0
            .PrimaryKey = dtcKEY
            .Columns.Add("TZONE_NM", GetType(System.String))
            .Columns("TZONE_NM").DefaultValue = ""
            .Columns.Add("Z_DATA", GetType(System.Decimal))
            .Columns("Z_DATA").DefaultValue = 0
            .Columns.Add("DATA", GetType(System.Decimal))
            .Columns("DATA").DefaultValue = 0
            .Columns.Add("RITU", GetType(System.Decimal))
            .Columns("RITU").DefaultValue = 0
        End With
        '*******************************************************
        With gdtb粗利額
            .Clear()
            dtcKEY(0) = .Columns.Add("TZONE", GetType(System.Int32))
            .Columns("TZONE").DefaultValue = 0
            .PrimaryKey = dtcKEY
            .Columns.Add("TZONE_NM", GetType(System.String))
            .Columns("TZONE_NM").DefaultValue = ""
            .Columns.Add("Z_DATA", GetType(System.Decimal))
            .Columns("Z_DATA").DefaultValue = 0
            .Columns.Add("DATA", GetType(System.Decimal))
            .Columns("DATA").DefaultValue = 0
            .Columns.Add("RITU", GetType(System.Decimal))
            .Columns("RITU").DefaultValue = 0
        End With
        '*******************************************************
        With gdtb粗利率
            .Clear()
            dtcKEY(0) = .Columns.Add("TZONE", GetType(System.Int32))
            .Columns("TZONE").DefaultValue = 0
            .PrimaryKey = dtcKEY
            .Columns.Add("TZONE_NM", GetType(System.String))
            .Columns("TZONE_NM").DefaultValue = ""
            .Columns.Add("Z_DATA", GetType(System.Decimal))
            .Columns("Z_DATA").DefaultValue = 0
            .Columns.Add("DATA", GetType(System.Decimal))
            .Columns("DATA").DefaultValue = 0
            .Columns.Add("RITU", GetType(System.Decimal))
            .Columns("RITU").DefaultValue = 0
        End With
        '*******************************************************
    End Sub
#End Region
#Region "Dataテーブル→Dataﾃｰﾌﾞﾙ 処理"
    ''' <summary>
    ''' Folds the aggregation form's output table into gdtbMain; intType 1 adds to the current
    ''' columns and 2 to the Z_ columns. It runs after each pass of the aggregation form, reading
    ''' gudtOutTable_1 as that pass left it.
    ''' </summary>
    Private Sub subdtbData_To_dtbMain_Syori(ByVal intType As Integer)
        Dim mintI As Integer
        With gFrm集計明細
            Dim mintIMax As Integer = .gudtOutTable_1.Rows.Count
            For mintI = 0 To mintIMax - 1                                           'データ数分回す 
                Call subRowData_Syori(intType, .gudtOutTable_1.Rows(mintI))
            Next
        End With
    End Sub
#End Region
#Region "RowData_処理"
    Private Sub subRowData_Syori(ByVal intTYpe As Integer, ByVal dROW As DataRow)
        Dim keyVALUE(0) As Object
        '
        With gItemData
            ' Quantity is taken as is, while sales and gross profit are divided by 1000, so a row
            ' with URIALL_URKEI 1,234,000 adds 1234 to URKEI.
            .intTzone = CInt(dROW.Item("GTZONE"))
            .decKosu = CDec(dROW.Item("URIALL_KOSU"))
            .decUrkei = CDec(dROW.Item("URIALL_URKEI")) / 1000
            .decSori = CDec(dROW.Item("URIALL_SORI")) / 1000
        End With
        ' A zone already in gdtbMain, whether from an earlier output row, the first pass or the
        ' FncSNAME_DataTable_Get_1 preload, is updated; a zone not yet present is inserted.
        keyVALUE(0) = gItemData.intTzone
        Dim mrow As DataRow = gdtbMain.Rows.Find(keyVALUE)
        If mrow Is Nothing Then
            Call subMain_Insert(intTYpe)
        Else
            Call subMain_Update(intTYpe, mrow)
        End If
    End Sub
#End Region
#Region "Main_Table Insert"
    ''' <summary>
    ''' Adds a row for the zone in gItemData with zeroed totals and a display name, then applies the
    ''' same update as for an existing row before adding it, so the row enters the table already
    ''' holding this output row's amounts.
    ''' </summary>
    Private Sub subMain_Insert(ByVal intType As Integer)
        Dim mrowDATA As DataRow
        Dim keyVALUE(1) As Object
        Dim mrowSname As DataRow
        '
        mrowDATA = gdtbMain.NewRow

        mrowDATA.Item("TZONE") = gItemData.intTzone
        keyVALUE(0) = 5                                                  '時間帯
        keyVALUE(1) = gItemData.intTzone
        ' Key 5 with the zone number; a zone missing from the name table gets an empty name
        ' instead of failing.
        mrowSname = gdtbSname.Rows.Find(keyVALUE)
        If mrowSname Is Nothing Then
            mrowDATA.Item("TZONE_NM") = ""
        Else
            ' For a name row with VALUE1 900 and VALUE2 1000, the zone name becomes 900-1000.
            mrowDATA.Item("TZONE_NM") = CStr(mrowSname.Item("VALUE1")) & "-" & CStr(mrowSname.Item("VALUE2"))
        End If
        mrowDATA.Item("KOSU") = 0
        mrowDATA.Item("URKEI") = 0
        mrowDATA.Item("SORI") = 0
        mrowDATA.Item("Z_KOSU") = 0
        mrowDATA.Item("Z_URKEI") = 0
        mrowDATA.Item("Z_SORI") = 0
        Call subMain_Update(intType, mrowDATA)
        gdtbMain.Rows.Add(mrowDATA)
    End Sub
#End Region
#Region "Main_Table Update"
    ''' <summary>
    ''' Type 1 accumulates into KOSU, URKEI and SORI and type 2 into the Z_ columns; any other type
    ''' leaves the row unchanged. For example, two current-pass rows for one zone with quantities 3
    ''' and 4 leave KOSU at 7.
    ''' </summary>
    Private Sub subMain_Update(ByVal intType As Integer, ByVal rowFind As DataRow)
        Select Case intType
            Case 1
                rowFind.Item("KOSU") = CDec(rowFind.Item("KOSU")) + gItemData.decKosu
                rowFind.Item("URKEI") = CDec(rowFind.Item("URKEI")) + gItemData.decUrkei
                rowFind.Item("SORI") = CDec(rowFind.Item("SORI")) + gItemData.decSori
            Case 2
                rowFind.Item("Z_KOSU") = CDec(rowFind.Item("Z_KOSU")) + gItemData.decKosu
                rowFind.Item("Z_URKEI") = CDec(rowFind.Item("Z_URKEI")) + gItemData.decUrkei
                rowFind.Item("Z_SORI") = CDec(rowFind.Item("Z_SORI")) + gItemData.decSori
        End Select

    End Sub
#End Region
#Region "グラフ実行"
    ''' <summary>
    ''' Passes the report title and shows the graph form modally; F-key events from it reach
    ''' gFrmプリント範囲_Out while it is open.
    ''' </summary>
    Private Sub subグラフ実行()
        With gFrmグラフ
            .gstrTitleName = gHeaderTitle

            .ShowDialog()
        End With
    End Sub
#End Region

#Region "データグラフ分配"
    ''' <summary>
    ''' Turns each gdtbMain row, already sorted by TZONE, into one row in each of the four graph
    ''' tables, so they share its order and row count. The tables were cleared at the start of the
    ''' run, so no TZONE key repeats.
    ''' </summary>
    Private Sub subデータグラフ分配()
        Dim mintI As Integer

        With gdtbMain
            Dim mintIMax As Integer = .Rows.Count
            For mintI = 0 To mintIMax - 1                                           'データ数分回す 
                Call subRow_data_Syori(.Rows(mintI))
            Next
        End With
    End Sub
#End Region
#Region "Row_data処理"
    Private Sub subRow_data_Syori(ByVal dROW As DataRow)
        Dim mdecR粗利率 As Decimal
        Dim mdecZ粗利率 As Decimal
        With gItemData
            .intTzone = CInt(dROW.Item("TZONE"))
            .strTzoneNm = CStr(dROW.Item("TZONE_NM"))
            .decKosu = CDec(dROW.Item("KOSU"))
            .decUrkei = CDec(dROW.Item("URKEI"))
            .decSori = CDec(dROW.Item("SORI"))
            .decZKosu = CDec(dROW.Item("Z_KOSU"))
            .decZUrkei = CDec(dROW.Item("Z_URKEI"))
            .decZSori = CDec(dROW.Item("Z_SORI"))
        End With
        Dim rowWork As DataRow = gdtb数量.NewRow
        rowWork.Item("TZONE") = gItemData.intTzone
        rowWork.Item("TZONE_NM") = gItemData.strTzoneNm
        rowWork.Item("Z_DATA") = gItemData.decZKosu
        rowWork.Item("DATA") = gItemData.decKosu
        ' RITU is the percentage change of current against prior year: prior 200 and current 250
        ' give 250/200*100-100 = 25, and current 150 gives -25; a zero prior value sets 0 to avoid
        ' dividing by zero.
        If gItemData.decZKosu = 0 Then
            rowWork.Item("RITU") = 0
        Else
            rowWork.Item("RITU") = gItemData.decKosu / gItemData.decZKosu * 100 - 100
        End If
        gdtb数量.Rows.Add(rowWork)
        rowWork = gdtb金額.NewRow
        rowWork.Item("TZONE") = gItemData.intTzone
        rowWork.Item("TZONE_NM") = gItemData.strTzoneNm
        rowWork.Item("Z_DATA") = gItemData.decZUrkei
        rowWork.Item("DATA") = gItemData.decUrkei
        If gItemData.decZUrkei = 0 Then
            rowWork.Item("RITU") = 0
        Else
            rowWork.Item("RITU") = gItemData.decUrkei / gItemData.decZUrkei * 100 - 100
        End If
        gdtb金額.Rows.Add(rowWork)
        rowWork = gdtb粗利額.NewRow
        rowWork.Item("TZONE") = gItemData.intTzone
        rowWork.Item("TZONE_NM") = gItemData.strTzoneNm
        rowWork.Item("Z_DATA") = gItemData.decZSori
        rowWork.Item("DATA") = gItemData.decSori
        If gItemData.decZSori = 0 Then
            rowWork.Item("RITU") = 0
        Else
            rowWork.Item("RITU") = gItemData.decSori / gItemData.decZSori * 100 - 100
        End If
        gdtb粗利額.Rows.Add(rowWork)
        ' Gross margin rate is gross profit over sales times 100, so 30 over 120 gives 25;
        ' dividing both by 1000 earlier leaves the ratio unchanged. Zero sales gives a rate of 0.
        If gItemData.decZUrkei = 0 Then
            mdecZ粗利率 = 0
        Else
            mdecZ粗利率 = gItemData.decZSori / gItemData.decZUrkei * 100
        End If
        If gItemData.decUrkei = 0 Then
            mdecR粗利率 = 0
        Else
            mdecR粗利率 = gItemData.decSori / gItemData.decUrkei * 100
        End If
        rowWork = gdtb粗利率.NewRow
        rowWork.Item("TZONE") = gItemData.intTzone
        rowWork.Item("TZONE_NM") = gItemData.strTzoneNm
        rowWork.Item("Z_DATA") = mdecZ粗利率
        rowWork.Item("DATA") = mdecR粗利率
        ' The rate row's RITU compares the two rates relatively, not as a point difference: a
        ' current rate of 25 against a prior 20 gives 25, not 5.
        If mdecZ粗利率 = 0 Then
            rowWork.Item("RITU") = 0
        Else
            rowWork.Item("RITU") = mdecR粗利率 / mdecZ粗利率 * 100 - 100
        End If
        gdtb粗利率.Rows.Add(rowWork)

    End Sub
#End Region

#Region "データ取得処理"
    ''' <summary>
    ''' Runs one F12 report: records the selected period option, clears the working tables,
    ''' optionally preloads time zones, gathers both passes, sorts gdtbMain by TZONE and, when rows
    ''' exist, fills the graph tables.
    ''' </summary>
    Private Sub subデータ取得処理()
        '****************************************
        '並び順設定
        Dim strSort As String = "TZONE "
        '****************************************
        If gFrmプリント範囲.rbn2_1.Checked = True Then
            ' If no period option is checked, gintRbnFlag2 keeps its value from the previous run.
            gintRbnFlag2 = 1
        ElseIf gFrmプリント範囲.rbn2_2.Checked = True Then
            gintRbnFlag2 = 2
        ElseIf gFrmプリント範囲.rbn2_3.Checked = True Then
            gintRbnFlag2 = 3
        ElseIf gFrmプリント範囲.rbn2_4.Checked = True Then
            gintRbnFlag2 = 4
        ElseIf gFrmプリント範囲.rbn2_5.Checked = True Then
            gintRbnFlag2 = 5
        ElseIf gFrmプリント範囲.rbn2_6.Checked = True Then
            gintRbnFlag2 = 6
        End If
        With gFrmプリント範囲
            ' The progress bar has a maximum of 8; it moves through 1, then 2 to 5 in subﾃﾞｰﾀ取得,
            ' then 7 before sorting, and returns to 0 at the end.
            .CntFP.mcntFPintPbar(0) = 8                                          'progress Bar Max
            .CntFP.mcntFPintPbar(1) = 1                                              'progress Bar 開始
            .CntFP.cntsubFP_Disp(6)
            With gobjCommDB
                If .FncGET_MSG(37, 37) = True Then
                    gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                End If
            End With
            gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            '****************************
            gdtbMain.Clear()                              'テーブル初期化
            ' All five tables are emptied before each run, so a second F12 neither adds to the
            ' first run's totals nor repeats graph keys.
            gdtb数量.Clear()                              'テーブル初期化
            gdtb金額.Clear()                              'テーブル初期化
            gdtb粗利額.Clear()                              'テーブル初期化
            gdtb粗利率.Clear()                              'テーブル初期化
            '****************************
            If gFrmプリント範囲.rbn1_1.Checked = True Then                      '全時間帯ならすべてのマスタより対象データセット
                'データテーブルセット
                gobjSname.mintKaisya = gintIni会社
                ' When 全時間帯 is chosen, gdtbMain is filled by FncSNAME_DataTable_Get_1 for the
                ' company before any pass, so subRowData_Syori updates those rows instead of
                ' inserting them.
                gobjSname.FncSNAME_DataTable_Get_1(gdtbMain)
            End If
            '****************************
            Call subﾃﾞｰﾀ取得()                      '該当データ取得
            '
            .CntFP.mcntFPintPbar(1) = 7
            .CntFP.cntsubFP_Disp(6)
            '****************************************
            Dim VIEW As DataView = gdtbMain.DefaultView
            ' Sorting goes through DefaultView and a Clone with the same schema; rows are imported
            ' in TZONE order and the global gdtbMain then points at the new table, so code still
            ' holding the old table reference sees an emptied table.
            Dim ws As DataTable = gdtbMain.Clone()
            VIEW.Sort = strSort                   'SORT
            Dim rowView As DataRowView
            For Each rowView In VIEW                  'データセット
                ws.ImportRow(rowView.Row)
            Next
            gdtbMain.Clear()
            gdtbMain = ws
            ws = Nothing
            VIEW = Nothing
            '****************************************
            .CntFP.mcntFPintPbar(1) = 0
            .CntFP.cntsubFP_Disp(6)
            .CntFP.mcntFPstrMsg = ""
            .CntFP.cntsubFP_Disp(5)

            ' The count is reset from gdtbMain, replacing the sum of pass counts from subﾃﾞｰﾀ取得;
            ' zero shows a message, moves focus to the store or date entry and skips the graph.
            mdecRec_Cnt = gdtbMain.Rows.Count
            If mdecRec_Cnt = 0 Then
                With gobjCommDB
                    If .FncGET_MSG(15, 15) = True Then
                        MsgBox(.mstrMsg_1)
                    End If
                End With
                If .txt店舗From.Enabled = True Then
                    .txt店舗From.Focus()
                Else
                    .txt日付From.Focus()
                End If
                .CntFP.mcntFPintPbar(1) = 0
                .CntFP.cntsubFP_Disp(6)
            Else
                subデータグラフ分配()
            End If
        End With
    End Sub
#End Region

#Region "Ｆキー処理"
    '******************************************************************************
    '処 理 名：Ｆキーイベント
    '関 数 名：gFrmプリント範囲_Out(ByVal e As Integer)
    '引    数：e as integer
    '戻 り 値：なし
    '処理説明：Ｆキー押下時の処理
    '******************************************************************************
    Private Sub gFrmプリント範囲_Out(ByVal e As Integer)

        ' Dispatches a key code from the range dialog or the graph form after resetting the range
        ' dialog's progress bar and message. Print, immediate print and PDF save the screen image,
        ' then set gintPrintType to 1, 2 or 3 before opening the print form.
        Dim mobjRptPrint As New mFrmRptPrint
        Dim mintresult As Integer
        With gFrmプリント範囲
            .CntFP.mcntFPintPbar(1) = 0
            .CntFP.cntsubFP_Disp(6)
            .CntFP.mcntFPstrMsg = ""
            .CntFP.cntsubFP_Disp(5)
            Select Case e
                Case C_F設定
                    ' The settings form is shown modally and disposed before the key panel is
                    ' redrawn.
                    Dim mFrmMT2630_設定 As New FrmMT2630_設定
                    With mFrmMT2630_設定
                        .ShowDialog()
                        .Dispose()
                    End With
                    mFrmMT2630_設定 = Nothing
                    .CntFP.cntsubFP_Disp(1)
                Case C_F終了
                    ' The operator from the dialog is copied back before the forms close, so
                    ' FormClosed writes it into the settings; closing the dialog also lets Shown's
                    ' ShowDialog return.
                    glngIni担当者 = .glngIni担当者                                                                          '担当者再設定
                    .Close()
                    Me.Close()
                Case C_F印刷
                    Call subScreenImage_Get()
                    gintPrintType = 1
                    mobjRptPrint.ShowDialog()
                    mobjRptPrint = Nothing
                Case C_F即印刷
                    With gobjCommDB                                         '即印字
                        ' The start and end messages go to the graph form's key panel, and Refresh
                        ' repaints it before the blocking print dialog opens and after it closes.
                        If .FncGET_MSG(24, 24) = True Then     'メッセージ： 即印刷開始
                            gFrmグラフ.CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    gFrmグラフ.CntFP.cntsubFP_Disp(5)
                    gFrmグラフ.CntFP.Refresh()
                    Call subScreenImage_Get()
                    gintPrintType = 2
                    mobjRptPrint.ShowDialog()
                    mobjRptPrint = Nothing
                    With gobjCommDB
                        If .FncGET_MSG(25, 25) = True Then     'メッセージ： 即印刷終了
                            gFrmグラフ.CntFP.mcntFPstrMsg = .mstrMsg_1
                        End If
                    End With
                    gFrmグラフ.CntFP.cntsubFP_Disp(5)
                    gFrmグラフ.CntFP.Refresh()
                Case C_FＰＤＦ
                    Call subScreenImage_Get()
                    ' The print form is opened for PDF only when the write status is 0; other
                    ' statuses show their message in subPDFFile_Out and stop here.
                    mintresult = subPDFFile_Out()                   'ＰＤＦファイル出力
                    If mintresult = 0 Then
                        gintPrintType = 3
                        mobjRptPrint.ShowDialog()
                        mobjRptPrint = Nothing
                    End If
                Case C_F実行
                    ' F12 runs the report only when the range dialog reports no input error, and
                    ' opens the graph only when the run found rows.
                    If fnc実行条件チェック() = True Then                                '実行条件ﾁｪｯｸ
                        Call subデータ取得処理()
                        If mdecRec_Cnt > 0 Then
                            subグラフ実行()
                        End If
                    End If
            End Select
        End With
        e = 0
    End Sub
#End Region

#Region "実行条件チェック"
    '******************************************************************************
    '処 理 名：実行条件チェック
    '関 数 名：fnc実行条件チェック
    '引    数：
    '　　　　：
    '戻 り 値：
    '処理説明：項目のチェックをする
    '******************************************************************************
    Private Function fnc実行条件チェック() As Boolean
        ' Starts as True and becomes False only when the range dialog's mblnERR_On is set, after
        ' the item-error message is put on its key panel.
        fnc実行条件チェック = True

        With gFrmプリント範囲
            If .mblnERR_On = True Then                               'エラー状態
                With gobjCommDB
                    If .FncGET_MSG(17, 17) = True Then     'メッセージ：項目エラーです！
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                .CntFP.cntsubFP_Disp(5)
                fnc実行条件チェック = False
                Exit Function
            End If
        End With
    End Function
#End Region

#Region "印刷処理"
    '******************************************************************************
    '処 理 名：画面イメージ取得処理
    '関 数 名：subScreenImage_Get()
    '引    数：
    '　　　　：
    '戻 り 値：
    '処理説明：
    '******************************************************************************
    Private Sub subScreenImage_Get()

        ' クリップボードに画面イメージをコピー
        If Type.GetType("Mono.Runtime") Is Nothing Then SendKeys.SendWait("%{PRTSC}")
        ' Alt+PrintScreen copies the active window to the clipboard, and SendWait returns after
        ' the keys are processed. Under Mono no shell answers the keys, and sending them dies in
        ' the X input method where a window manager gave the window the focus, so none are sent.
        Dim picture As System.Windows.Forms.IDataObject
        picture = System.Windows.Forms.Clipboard.GetDataObject()
        Dim bmp As Bitmap
        ' クリップボードにイメージがあるか
        ' GetDataObject returns Nothing when the clipboard holds no data, as under Mono.
        If picture IsNot Nothing AndAlso picture.GetDataPresent(System.Windows.Forms.DataFormats.Bitmap) Then
            ' イメージを取得
            bmp = picture.GetData(System.Windows.Forms.DataFormats.Bitmap)
        Else
            ' Stand-in for the shell's part, which nothing does under Mono: the graph screen, the
            ' only one that offers F5 to F7, is copied from the screen.
            bmp = New Bitmap(gFrmグラフ.Width, gFrmグラフ.Height)
            ' CopyFromScreen takes the graph form's screen location and size, so the bitmap holds
            ' whatever is drawn on screen over that area, including any window in front of it.
            Using g As Graphics = Graphics.FromImage(bmp)
                g.CopyFromScreen(gFrmグラフ.Location, Point.Empty, gFrmグラフ.Size)
            End Using
        End If
        ' ファイル保存
        If gobjCommDB.gintSYS_TYPE = 0 Then
            ' With gintSYS_TYPE 0 the image goes to ScreenImage.bmp, otherwise to that user's
            ' folder under LOCALUSER; both are relative paths, so where the file lands depends on
            ' the working directory.
            bmp.Save("ScreenImage.bmp", System.Drawing.Imaging.ImageFormat.Bmp)
        Else
            bmp.Save("LOCALUSER\" & gobjCommDB.gstrUSER_ID & "\ScreenImage.bmp", System.Drawing.Imaging.ImageFormat.Bmp)
        End If
        ' The bitmap is disposed once saved; the file on disk is what remains.
        bmp.Dispose()
    End Sub
#End Region

#Region "集計Para共通セット"
    Private Sub sub集計明細_共通項目作成()
        '********************************************************************
        'パラメータの集計項目配列分クリア
        With gFrm集計明細
            ' Rebuilds the aggregation form's parameters for one pass: subPara_new clears them,
            ' fixed settings follow, and for each item whose definition flag is 1 a From/To filter
            ' is added unless the range spans the whole field. For example, 部門 0 to 9999 adds no
            ' filter, while 10 to 20 filters From 10 To 20. subﾃﾞｰﾀ取得 calls this before each pass
            ' and sets the date range afterward.
            .subPara_new()

            .gintDataTableNo = 1
            .gintBaraType = C_基本
            .gblnFrmDisp = True
            .gintTanaDate = 0
            .WindowState = FormWindowState.Minimized
            '出力グループ
            '********************************
            '出力順、出力項目　設定　
            .gPara基本(18).intGroup = 0
            '読込テーブル　設定
            .gPara取得(51).blnGetFlag = True
            .gPara明細(1).blnGetFlag = True
            .gPara明細(4).blnGetFlag = True
            .gPara明細(7).blnGetFlag = True

            .gParaヒント(4).strHinto = " /*+ INDEX(urtzm urtzm_idx_1) */ "
            '基本項目　設定

            '****************************************
            '入力チェックにより（抽出条件）の再設定
            '基本項目　初期設定
            If gudt項目Data(C_店舗).mintFlag = 1 Then               'チェックでOK 

                ' With gintIni処理店舗 99999 the store range comes from the text boxes; any other
                ' value fixes From and To to it, so store 12 filters 12 to 12.
                If gintIni処理店舗 = 99999 Then                               '全店指定なし
                    ' A From of 0 with a To at or above 99999 covers every store number, so no
                    ' store filter is added.
                    If CLng(gFrmプリント範囲.txt店舗From.Text) = 0 And CLng(gFrmプリント範囲.txt店舗To.Text) >= 99999 Then
                        .gPara基本(3).blnWhereFlag = False
                    Else
                        .gPara基本(3).blnWhereFlag = True                     '抽出する
                        .gPara基本(3).lngFrom = CLng(gFrmプリント範囲.txt店舗From.Text)    'From
                        .gPara基本(3).lngTo = CLng(gFrmプリント範囲.txt店舗To.Text)      'To
                    End If
                Else
                    .gPara基本(3).blnWhereFlag = True                     '抽出する
                    .gPara基本(3).lngFrom = gintIni処理店舗    'From
                    .gPara基本(3).lngTo = gintIni処理店舗      'To
                End If
            End If
            ' The date filter is set on every pass; its From and To come from sub日付範囲取得's results,
            ' assigned by subﾃﾞｰﾀ取得 after this method returns.
            .gPara基本(1).blnWhereFlag = True                        '日付は必ず抽出する()
            If gudt項目Data(C_大分).mintFlag = 1 Then               'チェックでOK 
                If CLng(gFrmプリント範囲.txt大分類From.Text) = 0 And CLng(gFrmプリント範囲.txt大分類To.Text) >= 9999 Then
                Else
                    .gPara基本(4).blnWhereFlag = True                     '抽出する
                    .gPara基本(4).lngFrom = CLng(gFrmプリント範囲.txt大分類From.Text)    'From
                    .gPara基本(4).lngTo = CLng(gFrmプリント範囲.txt大分類To.Text)      'To
                End If
            End If
            If gudt項目Data(C_分類).mintFlag = 1 Then               'チェックでOK 
                If CLng(gFrmプリント範囲.txt分類From.Text) = 0 And CLng(gFrmプリント範囲.txt分類To.Text) >= 9999 Then
                Else
                    .gPara基本(5).blnWhereFlag = True                     '抽出する
                    .gPara基本(5).lngFrom = CLng(gFrmプリント範囲.txt分類From.Text)    'From
                    .gPara基本(5).lngTo = CLng(gFrmプリント範囲.txt分類To.Text)      'To
                End If
            End If
            If gudt項目Data(C_部門).mintFlag = 1 Then               'チェックでOK 
                If CLng(gFrmプリント範囲.txt部門From.Text) = 0 And CLng(gFrmプリント範囲.txt部門To.Text) >= 9999 Then
                Else
                    .gPara基本(6).blnWhereFlag = True                     '抽出する
                    .gPara基本(6).lngFrom = CLng(gFrmプリント範囲.txt部門From.Text)    'From
                    .gPara基本(6).lngTo = CLng(gFrmプリント範囲.txt部門To.Text)      'To
                End If
            End If
            If gudt項目Data(C_仕入先).mintFlag = 1 Then               'チェックでOK 
                If CLng(gFrmプリント範囲.txt仕入先From.Text) = 0 And CLng(gFrmプリント範囲.txt仕入先To.Text) >= 999999 Then
                Else
                    .gPara基本(7).blnWhereFlag = True                     '抽出する
                    .gPara基本(7).lngFrom = CLng(gFrmプリント範囲.txt仕入先From.Text)    'From
                    .gPara基本(7).lngTo = CLng(gFrmプリント範囲.txt仕入先To.Text)      'To
                End If
            End If
            If gudt項目Data(C_メーカー).mintFlag = 1 Then               'チェックでOK 
                If CLng(gFrmプリント範囲.txtメーカーFrom.Text) = 0 And CLng(gFrmプリント範囲.txtメーカーTo.Text) >= 999999999 Then
                Else
                    .gPara基本(8).blnWhereFlag = True                     '抽出する
                    .gPara基本(8).lngFrom = CLng(gFrmプリント範囲.txtメーカーFrom.Text)    'From
                    .gPara基本(8).lngTo = CLng(gFrmプリント範囲.txtメーカーTo.Text)      'To
                End If
            End If
            If gudt項目Data(C_クラス).mintFlag = 1 Then               'チェックでOK 
                If CLng(gFrmプリント範囲.txtクラスFrom.Text) = 0 And CLng(gFrmプリント範囲.txtクラスTo.Text) >= 9999 Then
                Else
                    .gPara基本(9).blnWhereFlag = True                     '抽出する
                    .gPara基本(9).lngFrom = CLng(gFrmプリント範囲.txtクラスFrom.Text)    'From
                    .gPara基本(9).lngTo = CLng(gFrmプリント範囲.txtクラスTo.Text)      'To
                End If
            End If
            If gudt項目Data(C_商品).mintFlag = 1 Then               'チェックでOK 
                ' The 13-digit limit is a Long literal, compared with the CLng value of the To
                ' text.
                If CLng(gFrmプリント範囲.txt商品From.Text) = 0 And CLng(gFrmプリント範囲.txt商品To.Text) >= 9999999999999 Then
                Else
                    .gPara基本(10).blnWhereFlag = True                     '抽出する
                    .gPara基本(10).lngFrom = CLng(gFrmプリント範囲.txt商品From.Text)    'From
                    .gPara基本(10).lngTo = CLng(gFrmプリント範囲.txt商品To.Text)      'To
                End If
            End If
            If gudt項目Data(C_担当者).mintFlag = 1 Then               'チェックでOK 
                If CLng(gFrmプリント範囲.txt担当者From.Text) = 0 And CLng(gFrmプリント範囲.txt担当者To.Text) >= 9999999999999 Then
                Else
                    .gPara基本(11).blnWhereFlag = True                     '抽出する
                    .gPara基本(11).lngFrom = CLng(gFrmプリント範囲.txt担当者From.Text)    'From
                    .gPara基本(11).lngTo = CLng(gFrmプリント範囲.txt担当者To.Text)      'To
                End If
            End If

            If gudt項目Data(C_得意先).mintFlag = 1 Then               'チェックでOK 
                If CLng(gFrmプリント範囲.txt得意先From.Text) = 0 And CLng(gFrmプリント範囲.txt得意先To.Text) >= 9999999999999 Then
                Else
                    .gPara基本(12).blnWhereFlag = True                     '抽出する
                    .gPara基本(12).lngFrom = CLng(gFrmプリント範囲.txt得意先From.Text)    'From
                    .gPara基本(12).lngTo = CLng(gFrmプリント範囲.txt得意先To.Text)      'To
                End If
            End If

            If gudt項目Data(C_委託).mintFlag = 1 Then               'チェックでOK 
                If CLng(gFrmプリント範囲.txt委託From.Text) = 0 And CLng(gFrmプリント範囲.txt委託To.Text) = 999999999 Then
                Else
                    .gPara基本(19).blnWhereFlag = True                     '抽出する
                    .gPara基本(19).lngFrom = CLng(gFrmプリント範囲.txt委託From.Text)    'From
                    .gPara基本(19).lngTo = CLng(gFrmプリント範囲.txt委託To.Text)      'To
                End If
            End If
            If gudt項目Data(C_レポート).mintFlag = 1 Then               'チェックでOK 
                If CLng(gFrmプリント範囲.txtレポートFrom.Text) = 0 And CLng(gFrmプリント範囲.txtレポートTo.Text) >= 9999 Then
                Else
                    .gPara基本(15).blnWhereFlag = True                     '抽出する
                    .gPara基本(15).lngFrom = CLng(gFrmプリント範囲.txtレポートFrom.Text)    'From
                    .gPara基本(15).lngTo = CLng(gFrmプリント範囲.txtレポートTo.Text)      'To
                End If
            End If
            If gudt項目Data(C_レジ).mintFlag = 1 Then               'チェックでOK 
                If CLng(gFrmプリント範囲.txtレジFrom.Text) = 0 And CLng(gFrmプリント範囲.txtレジTo.Text) >= 9999 Then
                Else
                    .gPara基本(20).blnWhereFlag = True                     '抽出する
                    .gPara基本(20).lngFrom = CLng(gFrmプリント範囲.txtレジFrom.Text)    'From
                    .gPara基本(20).lngTo = CLng(gFrmプリント範囲.txtレジTo.Text)      'To
                End If
            End If
        End With
    End Sub
#End Region

#Region "PDFファイル出力処理"
    '******************************************************************************
    '処 理 名：ＰＤＦファイル処理
    '関 数 名：subPDFFile_Out()
    '引    数：
    '　　　　：
    '戻 り 値：
    '処理説明：ＰＤＦファイル書出し
    '******************************************************************************
    Private Function subPDFFile_Out() As Integer
        '******************************************
        'ＣＳＶ書出し　設定項目
        '処理場所
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＰＤＦ書出し"                                '処理Title
        ' Fills gobjCommDB's write settings and calls pfcCSV_Write_Main, reusing the CSV write
        ' routine for the PDF, then maps the returned status to a message on the range dialog. The
        ' default file name is the title without spaces, an underscore, gstrPGMID and .PDF, so
        ' 時間帯別売上グラフ_ followed by the program ID.
        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH                              '書出し場所
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".PDF"           'デフォルト設定ファイル名
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"                        '拡張子選択
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"
        '*******************************************************
        'ＣＳＶ書出し処理
        gobjCommDB.pfcCSV_Write_Main()
        Dim mintsts As Integer = gobjCommDB.mintCSV_Write_Status                        'サブルーチン実行結果取り出し（再設定)
        Select Case mintsts
            Case 0                                                      '
                With gobjCommDB
                    If .FncGET_MSG(29, 29) = True Then         'ＰＤＦファイル　書出し完了しました。
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            Case 1                                                      'デスクトップの一般フォルダ－なしエラー
                With gobjCommDB
                    If .FncGET_MSG(21, 21) = True Then         'メッセージ：一般フォルダーが取得できませんでした。
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            Case 2                                                      'ファイル格納フォルダへのアクセス不可エラー（格納フォルダのコピー・移動権限がない）)
                With gobjCommDB
                    If .FncGET_MSG(23, 23) = True Then         'メッセージ：格納フォルダへのコピー権限がありません。
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            Case Else                                                   '上記以外のエラー
                With gobjCommDB
                    If .FncGET_MSG(20, 20) = True Then         'メッセージ：対象となる、ＰＤＦファイルがありません。
                        gFrmプリント範囲.CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
        End Select
        ' Status 0 tells gFrmプリント範囲_Out to open the print form with type 3.
        Return mintsts
    End Function
#End Region

#Region "データ作成"
    '******************************************************************************
    '処 理 名：データ取得処理
    '関 数 名：subﾃﾞｰﾀ取得()
    '引    数：なし
    '戻 り 値：なし
    '処理説明：当期・前年同期のデータ取得処理
    '******************************************************************************
    Public Sub subﾃﾞｰﾀ取得()
        ' Date ranges are worked out first, then two passes run in order: current period (type 1)
        ' and prior year (type 2). Each pass rebuilds the parameters, sets its own date range,
        ' shows the aggregation form modally and folds its output into gdtbMain before the next
        ' pass begins.
        Call sub日付範囲取得()
        With gFrmプリント範囲
            Call sub集計明細_共通項目作成()          '売上仕入基本
            .CntFP.mcntFPintPbar(1) = 2                                              'progress Bar 開始
            .CntFP.cntsubFP_Disp(6)

            With gFrm集計明細
                .gPara基本(1).lngFrom = gintDate_S
                .gPara基本(1).lngTo = gintDate_E

                .ShowDialog()
                mdecRec_Cnt = mdecRec_Cnt + .gudtOutTable_1.Rows.Count
            End With

            Call subdtbData_To_dtbMain_Syori(1)
            .CntFP.mcntFPintPbar(1) = 3
            .CntFP.cntsubFP_Disp(6)

            Call sub集計明細_共通項目作成()          '売上仕入基本
            .CntFP.mcntFPintPbar(1) = 4                                              'progress Bar 開始
            .CntFP.cntsubFP_Disp(6)

            With gFrm集計明細
                .gPara基本(1).lngFrom = gintZDate_S
                .gPara基本(1).lngTo = gintZDate_E

                .ShowDialog()
                mdecRec_Cnt = mdecRec_Cnt + .gudtOutTable_1.Rows.Count
            End With
            Call subdtbData_To_dtbMain_Syori(2)
            .CntFP.mcntFPintPbar(1) = 5
            .CntFP.cntsubFP_Disp(6)

        End With
    End Sub
#End Region

    ''' <summary>
    ''' Works out gintDate_S/E and gintZDate_S/E for the chosen period option. Option 6 uses the
    ''' typed From and To; options 1 to 5 use the From date alone, as a single day or widened
    ''' through gobj日付管理 to its week, month, quarter or year. The prior-year range repeats this on
    ''' dates one year earlier.
    ''' </summary>
    Private Sub sub日付範囲取得()
        ' Zeroed first, so if gintRbnFlag2 matches no case both passes receive 0 for both ends.
        gintDate_S = 0
        gintDate_E = 0
        gintZDate_S = 0
        gintZDate_E = 0
        Dim mdateZFrom As Date
        Dim mdateFrom As Date
        Dim mdateTo As Date

        If gintRbnFlag2 = 6 Then
            ' The text converts implicitly to Date, so these boxes must hold text that Date can
            ' parse.
            mdateFrom = gFrmプリント範囲.txt日付From.Text
            mdateTo = gFrmプリント範囲.txt日付To.Text
        Else
            mdateFrom = gFrmプリント範囲.txt日付From.Text
            mdateTo = gFrmプリント範囲.txt日付From.Text
        End If

        Dim mdateZTo As Date

        ' AddYears moves a day that the earlier year lacks to the last day of that month.
        mdateZFrom = mdateFrom.AddYears(-1)
        mdateZTo = mdateTo.AddYears(-1)

        '期間の取得

        With gobj日付管理
            ' The week start, period start and closing day must be set before the range functions
            ' run.
            .mint週開始 = gintIni週開始曜日
            .mint期首 = gint期首
            .mint締日 = gint締日

            ' Format gives an eight-digit yyyyMMdd number for the start and for the end.
            .mintStartDate = Format(mdateFrom, "yyyyMMdd")
            .mintEndDate = Format(mdateTo, "yyyyMMdd")
            '***************************************
            'マスタ期間ファンクション
            '***************************************
            .Fnc日付範囲取得()  '日付取得
            .Fnc年月範囲取得()  '年月取得

            Select Case gintRbnFlag2
                Case 1
                    ' Option 1 uses the start date for both ends, a single day; option 6 keeps the
                    ' typed From and To unchanged.
                    gintDate_S = .mintStartDate
                    gintDate_E = .mintStartDate
                Case 2
                    gintDate_S = .mintStart週日付
                    gintDate_E = .mintEnd週日付
                Case 3
                    gintDate_S = .mintStart月日付
                    gintDate_E = .mintEnd月日付
                Case 4
                    gintDate_S = .mintStart４半日付
                    gintDate_E = .mintEnd４半日付
                Case 5
                    gintDate_S = .mintStart年日付
                    gintDate_E = .mintEnd年日付
                Case 6
                    gintDate_S = .mintStartDate
                    gintDate_E = .mintEndDate
            End Select

            ' In the prior-year pass, mdateZFrom and mdateZTo are the current From and To moved back
            ' one year.
            .mintStartDate = Format(mdateZFrom, "yyyyMMdd")
            .mintEndDate = Format(mdateZTo, "yyyyMMdd")
            .Fnc日付範囲取得()
            .Fnc年月範囲取得()

            Select Case gintRbnFlag2
                Case 1
                    gintZDate_S = .mintStartDate
                    gintZDate_E = .mintStartDate
                Case 2
                    gintZDate_S = .mintStart週日付
                    gintZDate_E = .mintEnd週日付
                Case 3
                    gintZDate_S = .mintStart月日付
                    gintZDate_E = .mintEnd月日付
                Case 4
                    gintZDate_S = .mintStart４半日付
                    gintZDate_E = .mintEnd４半日付
                Case 5
                    gintZDate_S = .mintStart年日付
                    gintZDate_E = .mintEnd年日付
                Case 6
                    gintZDate_S = .mintStartDate
                    gintZDate_E = .mintEndDate
            End Select
        End With
    End Sub
    '******************************************************************************
    'Xml画面定義データ 
    'XmlData定義構造体
    Public Structure XmlData
        ''' <summary>
        ''' XmlSerializer writes each field of XmlData as an element named after it. Xml名称 is the
        ''' column header for people editing the file; subXml_to_項目Data does not read it, so it has
        ''' to be kept in step with the record layout by hand.
        ''' </summary>
        Public Xml名称 As String                                                       'ラベル　or  コマンドボタン名称　or テキストボックス項目名称
        Public Xmlタイトル As String                                                         'タイトル
        Public Xml店舗 As String
        Public Xml年月 As String                                                          '　　　　年月 from
        Public Xml日付 As String                                                          '　　　　日付 from
        Public Xml大分類 As String
        Public Xml分類 As String
        Public Xml部門 As String
        Public Xml仕入先 As String
        Public Xmlメーカー As String
        Public Xml商品 As String
        Public Xml得意先 As String
        Public Xml担当者 As String
        Public Xmlクラス As String
        Public Xml委託 As String
        Public Xmlレポート As String
        Public Xmlレジ As String
        Public Xmlチェック1 As String
        Public Xmlチェック2 As String
        Public Xmlラジオ1 As String
        Public Xmlラジオ2 As String
        Public Xml帳票ヘッダーA As String
        Public Xml帳票ヘッダーB As String
        Public Xml帳票ヘッダーC As String
        Public Xml帳票ヘッダーD As String
        Public Xmlプリンター As String
    End Structure
End Class
