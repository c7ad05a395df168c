Imports MT2630
Imports MT2630.ModMT2630_Main

Public Class PrintTests
    Public Sub New()
        ResetProgram()
        Using bmp As New Bitmap(300, 200)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Blue)
            End Using
            bmp.Save("ScreenImage.bmp", Drawing.Imaging.ImageFormat.Bmp)
        End Using
    End Sub

    Private Function fncShell(ByVal strCommand As String) As String
        Dim psi As New ProcessStartInfo("bash", "-c """ & strCommand & """") With {.RedirectStandardOutput = True, .UseShellExecute = False}
        Using p As Process = Process.Start(psi)
            Dim strOut As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return strOut
        End Using
    End Function

    <Fact>
    Public Sub Type3_WritesOnePagePdfHoldingTheImage()
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "MT2630_test.pdf")
        If IO.File.Exists(strFile) Then IO.File.Delete(strFile)
        gintPrintType = 3
        gobjCommDB.mstrCSV_Write_File_Name = strFile
        Using frm As New mFrmRptPrint
            frm.ShowDialog()
        End Using
        Dim strPdf As String = Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(strFile))
        Assert.StartsWith("%PDF", strPdf)
        Assert.Equal(1, Text.RegularExpressions.Regex.Matches(strPdf, "/Type\s*/Page\b").Count)
        Assert.Matches("/Subtype\s*/Image", strPdf)
    End Sub

    <Fact>
    Public Sub Type2_SendsAJobToTheDefaultPrinter()
        Dim intBefore As Integer = fncShell("lpstat -W all -o | wc -l").Trim()
        gintPrintType = 2
        Using frm As New mFrmRptPrint
            frm.ShowDialog()
        End Using
        Dim intAfter As Integer = fncShell("sleep 2; lpstat -W all -o | wc -l").Trim()
        Assert.True(intAfter > intBefore, "no job reached the printer")
    End Sub

    <Fact>
    Public Sub PrinterSetting_IsStoredInTheDefinitionFile()
        Dim strHeader As String = ""
        Run({Sub()
                 Using frm As New FrmMT2630_設定
                     frm.subプリンター設定("PDF")
                 End Using
                 strHeader = gFrmプリント範囲.CntHP.mcntHP_NAME(11)
             End Sub,
             Sub() gFrmプリント範囲.CntFP.cntFkey_Down_Chk(1)})
        Assert.Equal("PDF", strHeader)
        Assert.Equal("PDF", gstrPrinterNm)
        Assert.Contains("<Xmlプリンター>PDF</Xmlプリンター>", IO.File.ReadAllText(DefinitionFile(), Text.Encoding.GetEncoding("Shift_JIS")))
    End Sub

    <Fact>
    Public Sub SaveStep_FolderThatCannotBeWritten_IsStatus2()
        Dim intStatus As Integer = -1, strFile As String = ""
        Run({Sub()
                 With gobjCommDB
                     .mstrCSV_Write_Path = "/proc"
                     .mstrCSV_Write_Name = "MT2630_test"
                     .mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"
                     .mstrCSV_Write_Filter_Chk = ".PDF"
                     .pfcCSV_Write_Main()
                     intStatus = .mintCSV_Write_Status
                     strFile = .mstrCSV_Write_File_Name
                 End With
             End Sub,
             Sub() gFrmプリント範囲.CntFP.cntFkey_Down_Chk(1)})
        Assert.Equal("/proc/MT2630_test.PDF", strFile)
        Assert.Equal(2, intStatus)
    End Sub
End Class
