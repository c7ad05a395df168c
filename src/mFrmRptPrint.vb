'******************************************************************************
'処 理 名：画面イメージ印刷
'処理説明：ScreenImage.bmp をページに合わせて印刷する（gintPrintType 1:印刷プレビュー
'        ：2:即印字（gstrPrinterNm、空なら通常使うプリンター） 3:ＰＤＦ書出し
'        ：（gobjCommDB.mstrCSV_Write_File_Name））
'******************************************************************************
Public Class mFrmRptPrint
    Inherits Form

    Private mbmpImage As Bitmap
    ''' <summary>
    ''' The raw file bytes are kept so the PDF path can build its own image from a fresh stream.
    ''' </summary>
    Private mbytImage() As Byte

    Public Sub New()
        Me.Text = "印刷"
        Me.ShowInTaskbar = False
        Me.Size = New Size(240, 60)
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub

    Private Sub mFrmRptPrint_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim strFile As String = "ScreenImage.bmp"
        ' For a non-zero system type, the image is read from LOCALUSER\<user id>\ScreenImage.bmp,
        ' relative to the current directory.
        If gobjCommDB.gintSYS_TYPE <> 0 Then
            strFile = System.IO.Path.Combine("LOCALUSER", gobjCommDB.gstrUSER_ID, strFile)
        End If
        If System.IO.File.Exists(strFile) = False Then
            MsgBox("画面イメージ（" & strFile & "）がありません。")
        Else
            mbytImage = System.IO.File.ReadAllBytes(strFile)
            mbmpImage = New Bitmap(New System.IO.MemoryStream(mbytImage))   'GDI+ reads the stream while the bitmap lives
            ' Any other gintPrintType value skips output, and the form only closes.
            Select Case gintPrintType
                Case 1                                                          '印刷プレビュー
                    Using dlg As New PrintPreviewDialog
                        dlg.Document = fncDocument()
                        dlg.WindowState = FormWindowState.Maximized
                        dlg.ShowDialog()
                    End Using
                Case 2                                                          '即印字
                    fncDocument().Print()
                Case 3                                                          'ＰＤＦ
                    subPDF_Write(gobjCommDB.mstrCSV_Write_File_Name)
            End Select
            ' Each mode finishes within Load (a modal preview, a synchronous print or a PDF save),
            ' so the bitmap is no longer needed here.
            mbmpImage.Dispose()
        End If
        ' DialogResult is posted through BeginInvoke, so it is applied after Load returns; setting
        ' it closes the form. This also happens when the file is missing.
        Me.BeginInvoke(New MethodInvoker(Sub() Me.DialogResult = DialogResult.OK))
    End Sub

    Private Function fncDocument() As Printing.PrintDocument
        Dim doc As New Printing.PrintDocument
        doc.DocumentName = gstrPGMID & "_ScreenImage"
        If gstrPrinterNm <> "" Then doc.PrinterSettings.PrinterName = gstrPrinterNm
        ' Landscape when the image is wider than tall; a square image prints portrait.
        doc.DefaultPageSettings.Landscape = (mbmpImage.Width > mbmpImage.Height)
        AddHandler doc.PrintPage, AddressOf doc_PrintPage
        Return doc
    End Function

    Private Sub doc_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        ' One page only, with the image fitted inside the printer margin bounds.
        e.Graphics.DrawImage(mbmpImage, fncFit(e.MarginBounds))
        e.HasMorePages = False
    End Sub

    ' 縦横比を保って枠に収める
    Private Function fncFit(ByVal rect As RectangleF) As RectangleF
        ' Scales by the tighter ratio and anchors at the top-left without centring. For example,
        ' margins of 650×900 and an image of 1300×900 give a scale of 0.5, drawn at 650×450.
        Dim sngScale As Single = Math.Min(rect.Width / mbmpImage.Width, rect.Height / mbmpImage.Height)
        Return New RectangleF(rect.X, rect.Y, mbmpImage.Width * sngScale, mbmpImage.Height * sngScale)
    End Function

    Private Sub subPDF_Write(ByVal strFile As String)
        Using doc As New PdfSharp.Pdf.PdfDocument
            Dim page As PdfSharp.Pdf.PdfPage = doc.AddPage()
            ' The orientation follows the image shape, as in printing, and fncFit is given a 20-pt
            ' margin on every side.
            page.Size = PdfSharp.PageSize.A4
            page.Orientation = If(mbmpImage.Width > mbmpImage.Height, PdfSharp.PageOrientation.Landscape, PdfSharp.PageOrientation.Portrait)
            Using gfx As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
                Using img As PdfSharp.Drawing.XImage = PdfSharp.Drawing.XImage.FromStream(New System.IO.MemoryStream(mbytImage))
                    Dim rect As RectangleF = fncFit(New RectangleF(20, 20, CSng(page.Width.Point) - 40, CSng(page.Height.Point) - 40))
                    gfx.DrawImage(img, rect.X, rect.Y, rect.Width, rect.Height)
                End Using
            End Using
            doc.Save(strFile)
        End Using
    End Sub
End Class
