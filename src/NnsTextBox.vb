Namespace NnsTextBox
    '******************************************************************************
    '処 理 名：入力テキストボックス
    '処理説明：NORMAL は数字のみ（NnsOnlyChar の文字、NnsDecimal が 1 以上なら小数点、
    '        ：Nnsﾏｲﾅｽ なら符号も可）。NnsMaxByte は Shift_JIS のバイト数。
    '        ：離れるとき数値なら NnsMinValue～NnsMaxValue を確認し、外れれば NnsMsg を
    '        ：表示して NnsErrValue を True にする。NnsSelAll は入るとき全選択、
    '        ：NnsNextFocus は Enter で次の項目へ移る。
    '******************************************************************************
    Public Class NnsTextBox
        Inherits System.Windows.Forms.TextBox

        ''' <summary>
        ''' Only NORMAL is defined, and OnKeyPress applies its filter without reading this property.
        ''' </summary>
        Public Enum CHAR_MODE
            NORMAL = 0
        End Enum
        Public Enum USE_MODE
            Y2000_INPUT = 0                                     '年は西暦４桁で入力
        End Enum

        ''' <summary>
        ''' Byte counts use this encoding, so an ASCII digit counts as 1 byte and a full-width
        ''' character as 2.
        ''' </summary>
        Private Shared ReadOnly Shift_JIS As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        Public Property NnsCharMode As CHAR_MODE = CHAR_MODE.NORMAL
        Public Property NnsDecimal As Integer = 0
        Public Property NnsDefault As String = ""
        Public Property NnsErrValue As Boolean = False
        Public Property NnsExitCheck As Boolean = True
        Public Property NnsFormat As String = ""
        ''' <summary>
        ''' The default of 32767 leaves typing effectively unlimited.
        ''' </summary>
        Public Property NnsMaxByte As Integer = 32767
        Public Property NnsMaxValue As Decimal = Decimal.MaxValue
        Public Property NnsMinValue As Decimal = Decimal.MinValue
        Public Property NnsMode As USE_MODE = USE_MODE.Y2000_INPUT
        Public Property NnsMsg As String = ""
        Public Property NnsNextFocus As Boolean = True
        Public Property NnsOnlyChar As String = ""
        Public Property NnsSelAll As Boolean = True
        Public Property Nnsﾏｲﾅｽ As Boolean = False

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            ' Control characters such as Backspace always pass, so deleting is never blocked.
            If Not Char.IsControl(e.KeyChar) Then
                Dim blnOK As Boolean = Char.IsDigit(e.KeyChar) OrElse NnsOnlyChar.IndexOf(e.KeyChar) >= 0 _
                    OrElse (e.KeyChar = "."c And NnsDecimal > 0) OrElse (e.KeyChar = "-"c And Nnsﾏｲﾅｽ)
                ' Builds the text as it would be after the key replaces the selection, e.g. "123"
                ' with "2" selected and "5" typed gives "153", whose byte count is then checked.
                Dim strNew As String = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, e.KeyChar)
                ' A character that is not allowed, or that would exceed NnsMaxByte, is dropped by
                ' marking the key handled.
                If blnOK = False Or Shift_JIS.GetByteCount(strNew) > NnsMaxByte Then
                    e.Handled = True
                End If
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            ' The base call comes first, so Enter handlers such as the form's message display run
            ' before the text is selected.
            MyBase.OnEnter(e)
            If NnsSelAll Then SelectAll()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            ' Moves forward through tab stops, including nested containers, and wraps to the first
            ' at the end.
            If e.KeyCode = Keys.Enter And NnsNextFocus Then
                e.Handled = True
                If FindForm() IsNot Nothing Then FindForm().SelectNextControl(Me, True, True, True, True)
            End If
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            ' Empty text is replaced by NnsDefault before the check, so a numeric default is
            ' range-checked as well.
            If Text = "" Then Text = NnsDefault
            NnsErrValue = False
            ' Text that is not numeric, such as a yyyy/MM value, skips both the range check and
            ' formatting and leaves NnsErrValue False.
            If NnsExitCheck And IsNumeric(Text) Then
                If CDec(Text) < NnsMinValue Or CDec(Text) > NnsMaxValue Then
                    NnsErrValue = True
                    ' An out-of-range value stays in the box; only the message box and the flag
                    ' signal the error.
                    MsgBox(NnsMsg)
                ElseIf NnsFormat <> "" Then
                    ' Formatting applies only to in-range values.
                    Text = Format(CDec(Text), NnsFormat)
                End If
            End If
            MyBase.OnLeave(e)
        End Sub
    End Class
End Namespace
