'******************************************************************************
' 代替部品（スタンドイン）：MSChart ActiveX コントロールの代わり
' この機械には COM が無いため、グラフ画面 FrmMT2630_グラフ が呼ぶメンバーだけを持つ
' 小さなコントロールです。行・列・行ラベル・データの表を保持し、行ラベル付きの
' 単純な棒グラフとして描画します。本物のグラフ部品ではありません。
'******************************************************************************
Namespace AxMSChart20Lib

    Public Class AxMSChart
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private mintColumnCount As Integer = 1
        Private mintRowCount As Integer = 1
        Private mstrData(,) As String = New String(0, 0) {}
        Private ReadOnly mDataGrid As DataGrid

        Public Property Row As Integer = 1
        Public Property Column As Integer = 1
        Public Property DataSource As Object
        Public Property OcxState As AxHost.State

        Public Sub New()
            mDataGrid = New DataGrid(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Public ReadOnly Property DataGrid As DataGrid
            Get
                Return mDataGrid
            End Get
        End Property

        Public Property ColumnCount As Integer
            Get
                Return mintColumnCount
            End Get
            Set(ByVal value As Integer)
                mintColumnCount = value
                subGrid_Resize()
            End Set
        End Property

        Public Property RowCount As Integer
            Get
                Return mintRowCount
            End Get
            Set(ByVal value As Integer)
                mintRowCount = value
                subGrid_Resize()
            End Set
        End Property

        ''' <summary>現在の Row・Column のセル（数値の文字列。空は 0）</summary>
        Public Property Data As String
            Get
                Return mstrData(Row - 1, Column - 1)
            End Get
            Set(ByVal value As String)
                mstrData(Row - 1, Column - 1) = value
                Invalidate()
            End Set
        End Property

        ' 行数・列数を変えると表は空になる（行ラベルも同じ）
        Private Sub subGrid_Resize()
            mstrData = New String(Math.Max(mintRowCount, 1) - 1, Math.Max(mintColumnCount, 1) - 1) {}
            mDataGrid.subClear(mintRowCount)
            Invalidate()
        End Sub

        Private Function fncValue(ByVal intRow As Integer, ByVal intCol As Integer) As Double
            Dim dblValue As Double
            If Double.TryParse(mstrData(intRow, intCol), dblValue) Then Return dblValue
            Return 0
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim colBar() As Color = {Color.ForestGreen, Color.Blue, Color.Red, Color.Gray}
            Dim dblMax As Double = 1
            For intR As Integer = 0 To mintRowCount - 1
                For intC As Integer = 0 To mintColumnCount - 1
                    dblMax = Math.Max(dblMax, Math.Abs(fncValue(intR, intC)))
                Next
            Next
            Dim intLeft As Integer = 40, intTop As Integer = 40
            Dim intHeight As Integer = Math.Max(Height - 110, 10)
            Dim intZero As Integer = intTop + intHeight \ 2
            Dim dblSlot As Double = (Width - intLeft - 20) / Math.Max(mintRowCount, 1)
            Dim dblBar As Double = dblSlot * 0.8 / Math.Max(mintColumnCount, 1)
            g.DrawLine(Pens.Black, intLeft, intZero, Width - 20, intZero)
            For intR As Integer = 0 To mintRowCount - 1
                Dim dblX As Double = intLeft + intR * dblSlot + dblSlot * 0.1
                For intC As Integer = 0 To mintColumnCount - 1
                    Dim intH As Integer = CInt(fncValue(intR, intC) / dblMax * (intHeight \ 2))
                    Dim rect As New Rectangle(CInt(dblX + intC * dblBar), If(intH >= 0, intZero - intH, intZero), Math.Max(CInt(dblBar), 1), Math.Abs(intH))
                    Using br As New SolidBrush(colBar(intC Mod colBar.Length))
                        g.FillRectangle(br, rect)
                    End Using
                Next
                g.DrawString(mDataGrid.RowLabel(intR + 1, 1), Font, Brushes.Black, CSng(dblX), CSng(intTop + intHeight + 8))
            Next
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>グラフの行ラベルを持つ（RowLabel(行, ラベル番号)）</summary>
    Public Class DataGrid
        Private ReadOnly mChart As AxMSChart
        Private mstrLabel() As String = New String(0) {}

        Friend Sub New(ByVal chart As AxMSChart)
            mChart = chart
        End Sub

        Friend Sub subClear(ByVal intRows As Integer)
            mstrLabel = New String(Math.Max(intRows, 1) - 1) {}
        End Sub

        ''' <summary>
        ''' intLabelIndex is ignored in this stub, which keeps a single label per row. In MSChart
        ''' the label index selects one of several row-label levels.
        ''' </summary>
        Public Property RowLabel(ByVal intRow As Integer, ByVal intLabelIndex As Integer) As String
            Get
                Return mstrLabel(intRow - 1)
            End Get
            Set(ByVal value As String)
                mstrLabel(intRow - 1) = value
                mChart.Invalidate()
            End Set
        End Property
    End Class
End Namespace
