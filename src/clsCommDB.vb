'******************************************************************************
'処 理 名：共通クラス
'処理説明：初期設定ファイル（INI\MT2630_Config.xml、Shift_JIS）の読込・書戻し、データベース
'        ：接続、システム日付、メッセージ、ログ、書出しファイルの選択を受け持つ
'******************************************************************************
Public Class clsCommDB
    ''' <summary>
    ''' Base folder joined with mstrIni_File; it must be set before pfc共通開始 or psb共通終了 runs.
    ''' </summary>
    Public mstrPATH As String = ""                                  '実行フォルダー
    ''' <summary>
    ''' Backslashes are turned into the platform separator when the full path is built.
    ''' </summary>
    Public mstrIni_File As String = "INI\MT2630_Config.xml"              '初期設定ファイル
    ''' <summary>
    ''' Filled by pfc共通開始 and written back whole by psb共通終了; as a Structure, assigning it to another
    ''' variable copies it.
    ''' </summary>
    Public Xml初期設定 As XmlIniData                                '初期設定データ
    Public mcnnMate As Npgsql.NpgsqlConnection
    ''' <summary>
    ''' Set by pfcGetSysdate from the database clock; sub初期値 splits this integer into year, month
    ''' and day.
    ''' </summary>
    Public mintSYSDATE As Integer                                   'yyyyMMdd
    Public mintSYSDATE_Time As Integer                              'HHmmss
    ''' <summary>
    ''' Cleared at the start of each FncGET_MSG call and then holds the text it found.
    ''' </summary>
    Public mstrMsg_1 As String = ""
    Public gintSYS_TYPE As Integer = 0                              '0:単独 それ以外:ユーザー別フォルダー
    Public gstrUSER_ID As String = ""
    'ファイル書出し
    Public mstrCSV_Write_Title As String = ""
    Public mstrCSV_Write_Path As String = ""
    Public mstrCSV_Write_Name As String = ""
    Public mstrCSV_Write_Filter As String = ""
    Public mstrCSV_Write_Filter_Chk As String = ""
    Public mstrCSV_Write_File_Name As String = ""
    Public mintCSV_Write_Status As Integer                          '0:選択 1:一般フォルダー無 2:書込不可 9:取消

    Private Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
    ''' <summary>
    ''' One serializer instance is reused for both reading and writing the settings file.
    ''' </summary>
    Private serializer As New System.Xml.Serialization.XmlSerializer(GetType(XmlIniData))

    Private Function fncIni_File() As String
        ' Example: mstrPATH "app" gives app\INI\MT2630_Config.xml on Windows.
        Return System.IO.Path.Combine(mstrPATH, mstrIni_File.Replace("\"c, System.IO.Path.DirectorySeparatorChar))
    End Function

    ''' <summary>初期設定ファイルを読む。読めないときは False</summary>
    Public Function pfc共通開始(ByVal objForm As Object) As Boolean
        ' Any failure, whether a missing file, bad XML or a read error, returns False and leaves
        ' Xml初期設定 as it was, because the assignment only happens after deserializing succeeds.
        Try
            Using sr As New System.IO.StreamReader(fncIni_File(), Shift_JIS)
                Xml初期設定 = CType(serializer.Deserialize(sr), XmlIniData)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>初期設定データを書き戻す</summary>
    Public Sub psb共通終了()
        ' Overwrites the whole file; unlike the read, exceptions here are not caught.
        Using sw As New System.IO.StreamWriter(fncIni_File(), False, Shift_JIS)
            serializer.Serialize(sw, Xml初期設定)
        End Using
    End Sub

    Public Function pfcDBOpen() As Boolean
        Try
            ' Xmlオラクル is used as the Npgsql connection string; an error in either building or
            ' opening the connection returns False.
            mcnnMate = New Npgsql.NpgsqlConnection(Xml初期設定.Xmlオラクル)
            mcnnMate.Open()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>データベースの時計から日付・時刻を取る</summary>
    Public Sub pfcGetSysdate()
        ' Both values come from one query, so date and time refer to the same instant on the
        ' server's local clock.
        Using cmd As New Npgsql.NpgsqlCommand("SELECT to_char(localtimestamp, 'YYYYMMDD'), to_char(localtimestamp, 'HH24MISS')", mcnnMate)
            Using dr As Npgsql.NpgsqlDataReader = cmd.ExecuteReader()
                ' A SELECT with no FROM always returns exactly one row, so this Read finds data.
                dr.Read()
                mintSYSDATE = CInt(dr.GetString(0))
                mintSYSDATE_Time = CInt(dr.GetString(1))
            End Using
        End Using
    End Sub

    ''' <summary>メッセージ番号 intFrom～intTo の最初の文を mstrMsg_1 に入れる</summary>
    Public Function FncGET_MSG(ByVal intFrom As Integer, ByVal intTo As Integer) As Boolean
        mstrMsg_1 = ""
        ' ExecuteScalar returns the first column of the first row, which with the ORDER BY is the
        ' lowest message number in range; with no row it returns Nothing, giving False and an
        ' empty mstrMsg_1.
        Using cmd As New Npgsql.NpgsqlCommand("SELECT msg_text FROM msg WHERE msg_no BETWEEN @f AND @t ORDER BY msg_no", mcnnMate)
            cmd.Parameters.AddWithValue("f", intFrom)
            cmd.Parameters.AddWithValue("t", intTo)
            Dim obj As Object = cmd.ExecuteScalar()
            If obj Is Nothing Then Return False
            mstrMsg_1 = CStr(obj)
        End Using
        Return True
    End Function

    ''' <summary>ログ出力が有効なら日付付きの１行をログファイルに追記する</summary>
    Public Sub psbログ出力(ByVal strLog As String)
        ' Only the exact value "1" enables logging.
        If Xml初期設定.XmlLOG <> "1" Then Exit Sub
        ' One file per day, named with yyyyMMdd from the local clock rather than the database
        ' date.
        Dim strFile As String = System.IO.Path.Combine(Xml初期設定.XmlLOG_PATH, "MT2630_" & Format(Now, "yyyyMMdd") & ".log")
        ' Each line is a timestamp, a comma, the text and CRLF; AppendAllText creates the file
        ' when it is missing.
        System.IO.File.AppendAllText(strFile, Format(Now, "yyyy/MM/dd HH:mm:ss") & "," & strLog & vbCrLf, Shift_JIS)
    End Sub

    ''' <summary>保存ダイアログで書出しファイルを選び、mstrCSV_Write_File_Name と mintCSV_Write_Status を設定する</summary>
    Public Sub pfcCSV_Write_Main()
        ' Cleared first, so a file name is present only when the final status is 0 or 2.
        mstrCSV_Write_File_Name = ""
        Dim strPath As String = mstrCSV_Write_Path
        If strPath = "" Then
            ' Falls back to the all-users desktop; status 1 only when that folder cannot be
            ' resolved either.
            strPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonDesktopDirectory)
            If strPath = "" Then
                mintCSV_Write_Status = 1
                Exit Sub
            End If
        End If
        Using dlg As New SaveFileDialog
            dlg.Title = mstrCSV_Write_Title
            dlg.InitialDirectory = strPath
            dlg.FileName = mstrCSV_Write_Name
            dlg.Filter = mstrCSV_Write_Filter
            ' Any dialog result other than OK is status 9.
            If dlg.ShowDialog() <> DialogResult.OK Then
                mintCSV_Write_Status = 9
                Exit Sub
            End If
            mstrCSV_Write_File_Name = dlg.FileName
        End Using
        ' The suffix check ignores case: with ".csv", "data.CSV" is kept and "data" becomes
        ' "data.csv"; an empty check value never appends anything.
        If Not mstrCSV_Write_File_Name.ToUpper.EndsWith(mstrCSV_Write_Filter_Chk.ToUpper) Then
            mstrCSV_Write_File_Name = mstrCSV_Write_File_Name & mstrCSV_Write_Filter_Chk
        End If
        ' The final status is 0 or 2, from a write test in the chosen folder.
        mintCSV_Write_Status = fnc書込Chk(System.IO.Path.GetDirectoryName(mstrCSV_Write_File_Name))
    End Sub

    ' フォルダーに書き込めれば 0、書き込めなければ 2
    Private Function fnc書込Chk(ByVal strFolder As String) As Integer
        ' A GUID in "N" form, 32 hex digits with no hyphens, keeps the test file name from
        ' matching an existing file.
        Dim strTest As String = System.IO.Path.Combine(strFolder, "~MT2630_" & Guid.NewGuid.ToString("N") & ".tmp")
        Try
            ' The test file is created and deleted again; an exception from either step gives 2.
            System.IO.File.WriteAllText(strTest, "")
            System.IO.File.Delete(strTest)
            Return 0
        Catch ex As Exception
            Return 2
        End Try
    End Function

    ''' <summary>初期設定ファイルのデータ（値はすべて文字列）</summary>
    Public Structure XmlIniData
        ''' <summary>
        ''' Every field is a string, and the serializer writes each one as an element named after
        ''' the field.
        ''' </summary>
        Public Xml会社 As String
        Public Xml店舗 As String
        Public Xml名称 As String
        Public Xml端末 As String
        Public Xml端末名称 As String
        Public Xml担当者 As String
        Public Xml複数起動 As String
        Public Xmlオラクル As String
        Public XmlCSV_READ_PATH As String
        Public XmlCSV_READ_PATHLast As String
        Public XmlCSV_READ_Last As String
        Public XmlCSV_WRITE_PATH As String
        Public XmlCSV_WRITE_PATHLast As String
        Public XmlCSV_WRITE_Last As String
        Public XmlEXCEL_PATH As String
        Public XmlPDF_PATH As String
        Public XmlLOG_PATH As String
        Public XmlLOG As String
        Public Xml端末Level As String
        Public Xml担当Level As String
        Public XmlメンテMode As String
        Public Xml実行チェック As String
        Public XmlSuperPassWord As String
        Public XmlPrintNo As String
        Public Xml検索 As String
        Public Xml処理店舗 As String
        Public Xmlプリンター As String
        Public Xml週開始曜日 As String
        Public Xml下代表示 As String
    End Structure
End Class
