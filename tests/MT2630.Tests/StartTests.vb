Imports MT2630
Imports MT2630.ModMT2630_Main

Public Class StartTests
    Public Sub New()
        ResetProgram()
    End Sub

    <Fact>
    Public Sub Start_OpensRangeDialogWithHeaderAndDefinitionFile_F1WritesStaffBack()
        Dim strTitle As String = "", strHeader() As String = Nothing
        Run({Sub()
                 strTitle = gFrmプリント範囲.Text
                 ' The array is cloned so the header values stay as they were while the dialog was
                 ' up.
                 strHeader = CType(gFrmプリント範囲.CntHP.mcntHP_NAME.Clone(), String())
                 ' F1 must write this staff code back to the settings file.
                 gFrmプリント範囲.glngIni担当者 = 345
             End Sub,
             Sub() gFrmプリント範囲.CntFP.cntFkey_Down_Chk(1)})
        Assert.Equal("MT2630時間帯別売上グラフ", strTitle)
        ' This takes entries 1 to 8 without blanks or the version text; the version text is
        ' checked separately.
        Assert.Equal({"本部 管理者", "店舗番号:", "1", "端末番号:", "1", "担当者:", "00001"}, strHeader.Skip(1).Take(8).Where(Function(s) s <> "" And Not s.StartsWith("Ver")).ToArray())
        Assert.StartsWith("Ver ", strHeader(2))
        Assert.True(IO.File.Exists(DefinitionFile()))
        Assert.Contains("<Xml担当者>345</Xml担当者>", IO.File.ReadAllText(IniFile(), Text.Encoding.GetEncoding("Shift_JIS")))
        Assert.Equal(4, gint期首)
        Assert.Equal(24, gdtbSname.Select("MAIN = 5").Length)
    End Sub

    <Fact>
    Public Sub UnreadableDefinitionFile_GivesMessage90AndClosesLauncher()
        IO.File.WriteAllText(DefinitionFile(), "<XmlData><Xmlタイトル>broken</Xmlタイトル></XmlData>")
        Dim blnDialog As Boolean = False
        ' This step must never run, because the range dialog does not open when the definition
        ' file cannot be read.
        Run({Sub() blnDialog = True})
        Assert.Equal({"画面定義ファイルが読めませんでした。"}, Messages)
        Assert.False(blnDialog)
    End Sub
End Class
