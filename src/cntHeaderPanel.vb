Namespace cntHeaderPanel
    '******************************************************************************
    '処 理 名：ヘッダーパネル
    '処理説明：0:タイトル 1:ユーザー名 2:VER 3～10:店舗・端末・担当者の見出しと値
    '        ：11:プリンター名 を表示する
    '******************************************************************************
    Public Class cntHeaderPanel
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Slots follow the numbering in the header comment. Assigned text appears only after
        ''' mcntHP_Disp is called.
        ''' </summary>
        Public mcntHP_NAME(11) As String
        Private mlblName(11) As Label

        Public Sub New()
            Me.BackColor = Color.FromArgb(192, 192, 255)
            For intI As Integer = 0 To 11
                mlblName(intI) = New Label
                mlblName(intI).AutoSize = False
                Me.Controls.Add(mlblName(intI))
            Next
            With mlblName(0)
                .Location = New Point(248, 2)
                .Size = New Size(536, 48)
                .BackColor = Color.Blue
                .ForeColor = Color.White
                ' The title uses the control's own font family at 20 pt bold.
                .Font = New Font(Me.Font.FontFamily, 20, FontStyle.Bold)
                .TextAlign = ContentAlignment.MiddleCenter
            End With
            mlblName(1).SetBounds(4, 4, 240, 18)
            mlblName(2).SetBounds(800, 4, 200, 18)
            mlblName(11).SetBounds(800, 26, 200, 18)
            For intI As Integer = 3 To 10
                ' Slots 3–10 are 67-px cells in one row, from x 248 (slot 3) to x 717 (slot 10).
                mlblName(intI).SetBounds(248 + (intI - 3) * 67, 54, 67, 18)
            Next
            ' All labels start with empty text.
            mcntHP_Init()
        End Sub

        Public Sub mcntHP_Init()
            For intI As Integer = 0 To 11
                mcntHP_NAME(intI) = ""
            Next
        End Sub

        Public Sub mcntHP_Disp()
            For intI As Integer = 0 To 11
                ' Copies all twelve strings at once. Later changes stay hidden until the next
                ' call.
                mlblName(intI).Text = mcntHP_NAME(intI)
            Next
        End Sub
    End Class
End Namespace
