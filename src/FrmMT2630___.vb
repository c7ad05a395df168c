'******************************************************************************
'処 理 名：帳票設定画面
'処理説明：プリンターを選び、画面定義ファイルの Xmlプリンター、gstrPrinterNm、
'        ：プリント範囲画面のヘッダー（11）に設定する。キャンセルは何も変えない
'******************************************************************************
Public Class FrmMT2630_設定
    Inherits Form

    ''' <summary>
    ''' Filled in the constructor with every installed printer name, then gstrPrinterNm is
    ''' preselected; if that name is not among the installed printers no item is selected, and OK
    ''' then changes nothing.
    ''' </summary>
    Friend lstPrinter As New ListBox
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button
    ''' <summary>
    ''' Used both to read and to rewrite the screen definition file, so the file is written back in
    ''' the encoding it was read in.
    ''' </summary>
    Private Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

    Public Sub New()
        Me.Text = gstrPGMID & " 設定"
        Me.ClientSize = New Size(360, 240)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        lstPrinter.SetBounds(10, 10, 340, 180)
        btnOK.SetBounds(180, 200, 80, 28)
        btnOK.Text = "ＯＫ"
        btnCancel.SetBounds(270, 200, 80, 28)
        btnCancel.Text = "キャンセル"
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        Me.Controls.AddRange(New Control() {lstPrinter, btnOK, btnCancel})
        For Each strPrinter As String In Printing.PrinterSettings.InstalledPrinters
            lstPrinter.Items.Add(strPrinter)
        Next
        lstPrinter.SelectedItem = gstrPrinterNm
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' With no selection, OK only closes the dialog, just like Cancel.
        If lstPrinter.SelectedItem IsNot Nothing Then subプリンター設定(CStr(lstPrinter.SelectedItem))
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>画面定義ファイルにプリンター名を書き、印刷先とヘッダーに設定する</summary>
    Friend Sub subプリンター設定(ByVal strPrinter As String)
        ' The relative file name is taken from the print range form, so its mstr画面定義_File must be
        ' set before this runs; the two parts are joined with no separator added.
        Dim strFile As String = gstrAPL_PATH & gFrmプリント範囲.mstr画面定義_File
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(mFrmMT2630.XmlData))
        Dim udtXml As mFrmMT2630.XmlData
        ' The whole file is deserialized, one field is changed and the whole object is serialized
        ' back; a missing or unreadable file throws here, before any global or header value has
        ' changed.
        Using sr As New System.IO.StreamReader(strFile, Shift_JIS)
            udtXml = CType(serializer.Deserialize(sr), mFrmMT2630.XmlData)
        End Using
        udtXml.Xmlプリンター = strPrinter
        ' False makes the writer overwrite the file instead of appending to it.
        Using sw As New System.IO.StreamWriter(strFile, False, Shift_JIS)
            serializer.Serialize(sw, udtXml)
        End Using
        ' The globals and header slot 11 change only after the file write has succeeded;
        ' mcntHP_Disp then redraws the header with the new name.
        gstrPrinterNm = strPrinter
        gFrmプリント範囲.CntHP.mcntHP_NAME(11) = strPrinter
        gFrmプリント範囲.CntHP.mcntHP_Disp()
    End Sub
End Class
