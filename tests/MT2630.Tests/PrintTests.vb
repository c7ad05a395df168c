Imports MT2630
Imports MT2630.ModMT2630_Main

Public Class PrintTests
    ''' <summary>
    ''' The old ScreenImage.bmp is removed, so the size check in fncGraphKey can only pass on a file
    ''' written during this test.
    ''' </summary>
    Public Sub New()
        ResetProgram()
        Sales({20260610, 1, 10, 5, 12000, 3000})
        If IO.File.Exists("ScreenImage.bmp") Then IO.File.Delete("ScreenImage.bmp")
    End Sub

    Private Function fncShell(ByVal strCommand As String) As String
        ' The command is wrapped in double quotes for bash -c, so it must not contain double
        ' quotes itself. Only standard output is captured.
        Dim psi As New ProcessStartInfo("bash", "-c """ & strCommand & """") With {.RedirectStandardOutput = True, .UseShellExecute = False}
        Using p As Process = Process.Start(psi)
            ' Output is read to the end before WaitForExit, so a full pipe cannot block the child
            ' process.
            Dim strOut As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return strOut
        End Using
    End Function

    ' F12 with 月次 on 2026/06/10 and the key on the graph's panel; ScreenImage.bmp has the graph's size.
    ' Returns the file the save step chose.
    Private Function fncGraphKey(ByVal intKey As Integer) As String
        Dim szGraph As Size, strFile As String = ""
        subGraph(3, True, Sub()
                              ' The size is taken while the graph is up, because the graph is
                              ' closed by the time the bitmap is compared.
                              szGraph = gFrmグラフ.Size
                              gFrmグラフ.CntFP.cntFkey_Down_Chk(intKey)
                              strFile = gobjCommDB.mstrCSV_Write_File_Name
                          End Sub)
        ' Using releases the file lock, so the next test's constructor can delete ScreenImage.bmp.
        Using bmp As New Bitmap("ScreenImage.bmp")
            Assert.Equal(szGraph, bmp.Size)
        End Using
        Return strFile
    End Function

    <Fact>
    Public Sub F5_OpensThePreviewOfTheGraphScreen()
        fncGraphKey(5)
        Assert.Single(Dialogs)                                                  'the preview; F5 opens no other dialog
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub F7_WritesOnePagePdfHoldingTheGraphScreen()
        For Each strOld As String In IO.Directory.GetFiles("/tmp", "*_MT2630.PDF")  'the settings' PDF folder; no overwrite question
            IO.File.Delete(strOld)
        Next
        Dim strFile As String = fncGraphKey(7)
        Assert.True(IO.File.Exists(strFile), "no PDF was written")
        ' ASCII decoding turns binary streams into '?' but keeps the PDF's text tokens, which the
        ' regexes below search.
        Dim strPdf As String = Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(strFile))
        Assert.StartsWith("%PDF", strPdf)
        ' \b keeps the pages tree out of the count: '/Type /Page' matches, but '/Type /Pages' does
        ' not, since 's' is a word character.
        Assert.Equal(1, Text.RegularExpressions.Regex.Matches(strPdf, "/Type\s*/Page\b").Count)
        Assert.Matches("/Subtype\s*/Image", strPdf)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub F6_SendsTheGraphScreenToTheDefaultPrinter()
        ' lpstat -W all also lists finished jobs, so a job already printed still raises the count.
        ' The trimmed text becomes an Integer by implicit conversion.
        Dim intBefore As Integer = fncShell("lpstat -W all -o | wc -l").Trim()
        fncGraphKey(6)
        ' The pause gives the spooler time to list the new job.
        Dim intAfter As Integer = fncShell("sleep 2; lpstat -W all -o | wc -l").Trim()
        Assert.True(intAfter > intBefore, "no job reached the printer")
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub F6_GraphActiveWithTheKeyFocus_PrintsAndComesBack()
        'a window manager gives the graph the X focus and activates the print form late: the graph, modal itself, is active until its end call has run.
        'No keys may reach the graph: under Mono they go through its X input method, which dies on them.
        Dim strMsg As String = "", keys As New List(Of Keys)
        ' Every key the graph form receives is recorded, and the test requires none.
        AddHandler gFrmグラフ.KeyDown, Sub(s, e) keys.Add(e.KeyCode)
        subGraph(3, True, Sub() subX_ActiveWindow(gFrmグラフ.Handle, True),
                 Sub()
                     ' The first graph step left the graph as the active, focused X window, so the
                     ' print runs under that state. The active window is cleared afterwards so
                     ' that F1 is not held.
                     gFrmグラフ.CntFP.cntFkey_Down_Chk(6)
                     strMsg = gFrmグラフ.CntFP.mcntFPstrMsg
                     subX_ActiveWindow(IntPtr.Zero)
                 End Sub)
        Assert.Equal("即印刷が終了しました。", strMsg)
        Assert.Empty(keys)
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
        ' -1 marks a step that never ran, so only a status set by the save step can pass.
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
        ' The name is the path, '/', the name and the filter check: /proc + MT2630_test + .PDF.
        Assert.Equal("/proc/MT2630_test.PDF", strFile)
        Assert.Equal(2, intStatus)
    End Sub
End Class
