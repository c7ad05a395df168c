Namespace cntFkeyPanel
    '******************************************************************************
    '処 理 名：ファンクションキーパネル
    '処理説明：F1～F12 と Shift+F1～F12（コード 13～24）のボタン、メッセージ行、
    '        ：プログレスバーを表示する。ボタンのクリックはそのキーの押下と同じ。
    '******************************************************************************
    Public Class cntFkeyPanel
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' These arrays are indexed by key code. Codes 1–12 form the first button row and 13–24 the
        ''' second; element 0 is reset but never displayed.
        ''' </summary>
        Public mcntFPintF_FUNC(24) As Boolean                   'キー使用 True:表示有
        Public mcntFPstrL_NAME(24) As String                    'Ｆキー名称
        Public mcntFPstrB_NAME(24) As String                    'Ｆキーネーム
        Public mcntFPcolBColor(24) As Color                     'Ｆキー背景色
        Public mcntFPcolFColor(24) As Color                     'Ｆキー表示色
        Public mcntFPstrMsg As String = ""                      'メッセージ
        ''' <summary>
        ''' Set both values, then call cntsubFP_Disp(6) to show them.
        ''' </summary>
        Public mcntFPintPbar(1) As Integer                      '0:最大値 1:現在値

        ''' <summary>
        ''' The argument is the key code, 1–24, for a keyboard press or a button click alike.
        ''' </summary>
        Public Event cntFkey_Down(ByVal e As Integer)

        Private mbtnKey(24) As Button
        Private mlblMsg As New Label
        Private mPbar As New ProgressBar

        Public Sub New()
            Me.BackColor = Color.FromArgb(224, 224, 224)
            mlblMsg.Location = New Point(4, 2)
            mlblMsg.Size = New Size(760, 18)
            mlblMsg.ForeColor = Color.Blue
            mPbar.Location = New Point(770, 2)
            mPbar.Size = New Size(230, 16)
            Me.Controls.Add(mlblMsg)
            Me.Controls.Add(mPbar)
            For intI As Integer = 1 To 24
                mbtnKey(intI) = New Button
                ' The key code is stored in Tag so that the shared click handler can recover it.
                mbtnKey(intI).Tag = intI
                ' Keeps Tab navigation off the buttons.
                mbtnKey(intI).TabStop = False
                mbtnKey(intI).Size = New Size(80, 34)
                ' Twelve 84-px columns and two 35-px rows. Code 12 sits at (928, 22), and code 13
                ' wraps to (4, 57).
                mbtnKey(intI).Location = New Point(4 + ((intI - 1) Mod 12) * 84, 22 + ((intI - 1) \ 12) * 35)
                mbtnKey(intI).Visible = False
                AddHandler mbtnKey(intI).Click, AddressOf btnKey_Click
                Me.Controls.Add(mbtnKey(intI))
            Next
            ' This only resets the arrays. Every button stays hidden until cntsubFP_Disp(1) is
            ' called.
            mcntFP_Init()
        End Sub

        ''' <summary>すべてのキーを未使用にし、名称・色・メッセージ・プログレスバーを初期化する</summary>
        Public Sub mcntFP_Init()
            ' Changes to these arrays appear on screen only after cntsubFP_Disp is called with the
            ' matching mode.
            For intI As Integer = 0 To 24
                mcntFPintF_FUNC(intI) = False
                mcntFPstrL_NAME(intI) = ""
                mcntFPstrB_NAME(intI) = ""
                mcntFPcolBColor(intI) = Color.LightGray
                mcntFPcolFColor(intI) = Color.Black
            Next
            mcntFPstrMsg = ""
            mcntFPintPbar(0) = 0
            mcntFPintPbar(1) = 0
        End Sub

        ''' <summary>1:キー表示 5:メッセージ表示 6:プログレスバー表示</summary>
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Select Case intMode
                Case 1
                    For intI As Integer = 1 To 24
                        With mbtnKey(intI)
                            ' The caption is the trimmed L_NAME, a space, then B_NAME; for
                            ' example, "F12" and "終了" give "F12 終了".
                            .Text = mcntFPstrL_NAME(intI).Trim & " " & mcntFPstrB_NAME(intI)
                            .BackColor = mcntFPcolBColor(intI)
                            .ForeColor = mcntFPcolFColor(intI)
                            .Visible = mcntFPintF_FUNC(intI)
                        End With
                    Next
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                Case 6
                    ' Maximum is at least 1 and Value is clamped to the range 0..Maximum, because
                    ' ProgressBar throws on an out-of-range value. For example, a maximum of 0 and
                    ' a current value of 5 give Maximum 1 and Value 1.
                    mPbar.Maximum = Math.Max(mcntFPintPbar(0), 1)
                    mPbar.Value = Math.Min(Math.Max(mcntFPintPbar(1), 0), mPbar.Maximum)
            End Select
        End Sub

        ''' <summary>使用中のキーなら cntFkey_Down を発生させる</summary>
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            ' Codes outside 1–24 and keys not flagged in F_FUNC are ignored, so hidden keys raise
            ' no event. Button clicks pass through this same check.
            If intKey >= 1 And intKey <= 24 Then
                If mcntFPintF_FUNC(intKey) = True Then
                    RaiseEvent cntFkey_Down(intKey)
                End If
            End If
        End Sub

        Private Sub btnKey_Click(ByVal sender As Object, ByVal e As EventArgs)
            cntFkey_Down_Chk(CInt(CType(sender, Button).Tag))
        End Sub
    End Class
End Namespace
