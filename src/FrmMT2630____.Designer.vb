<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMT2630_グラフ
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMT2630_グラフ))
        Me.TabCon = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.btnF_1 = New System.Windows.Forms.Button
        Me.btnFF_1 = New System.Windows.Forms.Button
        Me.btnR_1 = New System.Windows.Forms.Button
        Me.btnRR_1 = New System.Windows.Forms.Button
        Me.txtScale_1 = New NnsTextBox.NnsTextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.btnScale_1 = New System.Windows.Forms.Button
        Me.btnSort5_1 = New System.Windows.Forms.Button
        Me.btnSort1_1 = New System.Windows.Forms.Button
        Me.btnSort2_1 = New System.Windows.Forms.Button
        Me.btnSort4_1 = New System.Windows.Forms.Button
        Me.btnSort3_1 = New System.Windows.Forms.Button
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.MSChart1 = New AxMSChart20Lib.AxMSChart
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtScale_2 = New NnsTextBox.NnsTextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.btnScale_2 = New System.Windows.Forms.Button
        Me.btnSort5_2 = New System.Windows.Forms.Button
        Me.btnSort1_2 = New System.Windows.Forms.Button
        Me.btnSort2_2 = New System.Windows.Forms.Button
        Me.btnSort4_2 = New System.Windows.Forms.Button
        Me.btnSort3_2 = New System.Windows.Forms.Button
        Me.btnF_2 = New System.Windows.Forms.Button
        Me.btnFF_2 = New System.Windows.Forms.Button
        Me.btnR_2 = New System.Windows.Forms.Button
        Me.btnRR_2 = New System.Windows.Forms.Button
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.MSChart2 = New AxMSChart20Lib.AxMSChart
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.btnF_3 = New System.Windows.Forms.Button
        Me.btnFF_3 = New System.Windows.Forms.Button
        Me.btnR_3 = New System.Windows.Forms.Button
        Me.btnRR_3 = New System.Windows.Forms.Button
        Me.txtScale_3 = New NnsTextBox.NnsTextBox
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.btnScale_3 = New System.Windows.Forms.Button
        Me.btnSort5_3 = New System.Windows.Forms.Button
        Me.btnSort1_3 = New System.Windows.Forms.Button
        Me.btnSort2_3 = New System.Windows.Forms.Button
        Me.btnSort4_3 = New System.Windows.Forms.Button
        Me.btnSort3_3 = New System.Windows.Forms.Button
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.MSChart3 = New AxMSChart20Lib.AxMSChart
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.btnF_4 = New System.Windows.Forms.Button
        Me.btnFF_4 = New System.Windows.Forms.Button
        Me.btnR_4 = New System.Windows.Forms.Button
        Me.btnRR_4 = New System.Windows.Forms.Button
        Me.txtScale_4 = New NnsTextBox.NnsTextBox
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.btnScale_4 = New System.Windows.Forms.Button
        Me.btnSort5_4 = New System.Windows.Forms.Button
        Me.btnSort1_4 = New System.Windows.Forms.Button
        Me.btnSort2_4 = New System.Windows.Forms.Button
        Me.btnSort4_4 = New System.Windows.Forms.Button
        Me.btnSort3_4 = New System.Windows.Forms.Button
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.MSChart4 = New AxMSChart20Lib.AxMSChart
        Me.txtTenpofrom = New System.Windows.Forms.TextBox
        Me.lblTenpo = New System.Windows.Forms.Label
        Me.txtTenpoTo = New System.Windows.Forms.TextBox
        Me.lblTenpofrom = New System.Windows.Forms.Label
        Me.lblTenpokara = New System.Windows.Forms.Label
        Me.lblTenpoTo = New System.Windows.Forms.Label
        Me.lblDateKara = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.txtDateFrom = New System.Windows.Forms.TextBox
        Me.txtDateTo = New System.Windows.Forms.TextBox
        Me.lblKikan = New System.Windows.Forms.Label
        Me.lblGBox2 = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.CntFP = New cntFkeyPanel.cntFkeyPanel
        Me.txtDateTime = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TabCon.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.MSChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.MSChart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.MSChart3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.MSChart4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabCon
        '
        Me.TabCon.Controls.Add(Me.TabPage1)
        Me.TabCon.Controls.Add(Me.TabPage2)
        Me.TabCon.Controls.Add(Me.TabPage3)
        Me.TabCon.Controls.Add(Me.TabPage4)
        Me.TabCon.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabCon.ItemSize = New System.Drawing.Size(250, 30)
        Me.TabCon.Location = New System.Drawing.Point(0, 120)
        Me.TabCon.Name = "TabCon"
        Me.TabCon.SelectedIndex = 0
        Me.TabCon.Size = New System.Drawing.Size(1010, 500)
        Me.TabCon.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabCon.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage1.Controls.Add(Me.TextBox8)
        Me.TabPage1.Controls.Add(Me.btnF_1)
        Me.TabPage1.Controls.Add(Me.btnFF_1)
        Me.TabPage1.Controls.Add(Me.btnR_1)
        Me.TabPage1.Controls.Add(Me.btnRR_1)
        Me.TabPage1.Controls.Add(Me.txtScale_1)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.btnScale_1)
        Me.TabPage1.Controls.Add(Me.btnSort5_1)
        Me.TabPage1.Controls.Add(Me.btnSort1_1)
        Me.TabPage1.Controls.Add(Me.btnSort2_1)
        Me.TabPage1.Controls.Add(Me.btnSort4_1)
        Me.TabPage1.Controls.Add(Me.btnSort3_1)
        Me.TabPage1.Controls.Add(Me.TextBox6)
        Me.TabPage1.Controls.Add(Me.TextBox7)
        Me.TabPage1.Controls.Add(Me.MSChart1)
        Me.TabPage1.ForeColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Location = New System.Drawing.Point(4, 34)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1002, 462)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "売上数量"
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox8.ForeColor = System.Drawing.Color.MediumBlue
        Me.TextBox8.Location = New System.Drawing.Point(20, 2)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(96, 12)
        Me.TextBox8.TabIndex = 18
        Me.TextBox8.TabStop = False
        Me.TextBox8.Text = "本年売上"
        '
        'btnF_1
        '
        Me.btnF_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnF_1.Location = New System.Drawing.Point(824, 436)
        Me.btnF_1.Name = "btnF_1"
        Me.btnF_1.Size = New System.Drawing.Size(88, 24)
        Me.btnF_1.TabIndex = 32
        Me.btnF_1.Text = "次頁へ"
        Me.btnF_1.UseVisualStyleBackColor = True
        '
        'btnFF_1
        '
        Me.btnFF_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFF_1.Location = New System.Drawing.Point(912, 436)
        Me.btnFF_1.Name = "btnFF_1"
        Me.btnFF_1.Size = New System.Drawing.Size(88, 24)
        Me.btnFF_1.TabIndex = 31
        Me.btnFF_1.Text = "最終へ"
        Me.btnFF_1.UseVisualStyleBackColor = True
        '
        'btnR_1
        '
        Me.btnR_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnR_1.Location = New System.Drawing.Point(88, 436)
        Me.btnR_1.Name = "btnR_1"
        Me.btnR_1.Size = New System.Drawing.Size(88, 24)
        Me.btnR_1.TabIndex = 30
        Me.btnR_1.Text = "前頁へ"
        Me.btnR_1.UseVisualStyleBackColor = True
        '
        'btnRR_1
        '
        Me.btnRR_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRR_1.Location = New System.Drawing.Point(0, 436)
        Me.btnRR_1.Name = "btnRR_1"
        Me.btnRR_1.Size = New System.Drawing.Size(88, 24)
        Me.btnRR_1.TabIndex = 29
        Me.btnRR_1.Text = "最初へ"
        Me.btnRR_1.UseVisualStyleBackColor = True
        '
        'txtScale_1
        '
        Me.txtScale_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtScale_1.Location = New System.Drawing.Point(752, 12)
        Me.txtScale_1.Name = "txtScale_1"
        Me.txtScale_1.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NORMAL
        Me.txtScale_1.NnsDecimal = 0
        Me.txtScale_1.NnsDefault = ""
        Me.txtScale_1.NnsErrValue = False
        Me.txtScale_1.NnsExitCheck = True
        Me.txtScale_1.NnsFormat = ""
        Me.txtScale_1.NnsMaxByte = 32767
        Me.txtScale_1.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtScale_1.NnsMinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtScale_1.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.Y2000_INPUT
        Me.txtScale_1.NnsMsg = "1-999 です"
        Me.txtScale_1.NnsNextFocus = True
        Me.txtScale_1.NnsOnlyChar = ""
        Me.txtScale_1.NnsSelAll = True
        Me.txtScale_1.Nnsﾏｲﾅｽ = False
        Me.txtScale_1.Size = New System.Drawing.Size(40, 22)
        Me.txtScale_1.TabIndex = 28
        Me.txtScale_1.Text = "99"
        Me.txtScale_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox4.Location = New System.Drawing.Point(618, 16)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(130, 15)
        Me.TextBox4.TabIndex = 27
        Me.TextBox4.TabStop = False
        Me.TextBox4.Text = "時間帯の横スケール"
        '
        'btnScale_1
        '
        Me.btnScale_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnScale_1.Location = New System.Drawing.Point(792, 11)
        Me.btnScale_1.Name = "btnScale_1"
        Me.btnScale_1.Size = New System.Drawing.Size(88, 24)
        Me.btnScale_1.TabIndex = 26
        Me.btnScale_1.Text = "変更"
        Me.btnScale_1.UseVisualStyleBackColor = True
        '
        'btnSort5_1
        '
        Me.btnSort5_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort5_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort5_1.Location = New System.Drawing.Point(492, 12)
        Me.btnSort5_1.Name = "btnSort5_1"
        Me.btnSort5_1.Size = New System.Drawing.Size(88, 24)
        Me.btnSort5_1.TabIndex = 25
        Me.btnSort5_1.Text = "前年比(小)順"
        Me.btnSort5_1.UseVisualStyleBackColor = True
        '
        'btnSort1_1
        '
        Me.btnSort1_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort1_1.Location = New System.Drawing.Point(140, 12)
        Me.btnSort1_1.Name = "btnSort1_1"
        Me.btnSort1_1.Size = New System.Drawing.Size(88, 24)
        Me.btnSort1_1.TabIndex = 24
        Me.btnSort1_1.Text = "時間帯順"
        Me.btnSort1_1.UseVisualStyleBackColor = True
        '
        'btnSort2_1
        '
        Me.btnSort2_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort2_1.Location = New System.Drawing.Point(228, 12)
        Me.btnSort2_1.Name = "btnSort2_1"
        Me.btnSort2_1.Size = New System.Drawing.Size(88, 24)
        Me.btnSort2_1.TabIndex = 23
        Me.btnSort2_1.Text = "数量(大）順"
        Me.btnSort2_1.UseVisualStyleBackColor = True
        '
        'btnSort4_1
        '
        Me.btnSort4_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort4_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort4_1.Location = New System.Drawing.Point(404, 12)
        Me.btnSort4_1.Name = "btnSort4_1"
        Me.btnSort4_1.Size = New System.Drawing.Size(88, 24)
        Me.btnSort4_1.TabIndex = 22
        Me.btnSort4_1.Text = "前年比(大)順"
        Me.btnSort4_1.UseVisualStyleBackColor = True
        '
        'btnSort3_1
        '
        Me.btnSort3_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort3_1.Location = New System.Drawing.Point(316, 12)
        Me.btnSort3_1.Name = "btnSort3_1"
        Me.btnSort3_1.Size = New System.Drawing.Size(88, 24)
        Me.btnSort3_1.TabIndex = 21
        Me.btnSort3_1.Text = "数量(小)順"
        Me.btnSort3_1.UseVisualStyleBackColor = True
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox6.ForeColor = System.Drawing.Color.Red
        Me.TextBox6.Location = New System.Drawing.Point(892, 12)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(84, 12)
        Me.TextBox6.TabIndex = 20
        Me.TextBox6.TabStop = False
        Me.TextBox6.Text = "前年対比(％)"
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox7
        '
        Me.TextBox7.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox7.ForeColor = System.Drawing.Color.ForestGreen
        Me.TextBox7.Location = New System.Drawing.Point(20, 16)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(92, 12)
        Me.TextBox7.TabIndex = 19
        Me.TextBox7.TabStop = False
        Me.TextBox7.Text = "前年売上"
        '
        'MSChart1
        '
        Me.MSChart1.DataSource = Nothing
        Me.MSChart1.Location = New System.Drawing.Point(0, 12)
        Me.MSChart1.Name = "MSChart1"
        Me.MSChart1.OcxState = CType(resources.GetObject("MSChart1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MSChart1.Size = New System.Drawing.Size(1000, 468)
        Me.MSChart1.TabIndex = 33
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage2.Controls.Add(Me.txtScale_2)
        Me.TabPage2.Controls.Add(Me.TextBox5)
        Me.TabPage2.Controls.Add(Me.btnScale_2)
        Me.TabPage2.Controls.Add(Me.btnSort5_2)
        Me.TabPage2.Controls.Add(Me.btnSort1_2)
        Me.TabPage2.Controls.Add(Me.btnSort2_2)
        Me.TabPage2.Controls.Add(Me.btnSort4_2)
        Me.TabPage2.Controls.Add(Me.btnSort3_2)
        Me.TabPage2.Controls.Add(Me.btnF_2)
        Me.TabPage2.Controls.Add(Me.btnFF_2)
        Me.TabPage2.Controls.Add(Me.btnR_2)
        Me.TabPage2.Controls.Add(Me.btnRR_2)
        Me.TabPage2.Controls.Add(Me.TextBox3)
        Me.TabPage2.Controls.Add(Me.TextBox2)
        Me.TabPage2.Controls.Add(Me.TextBox1)
        Me.TabPage2.Controls.Add(Me.MSChart2)
        Me.TabPage2.ForeColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Location = New System.Drawing.Point(4, 34)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1002, 462)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "売上金額"
        '
        'txtScale_2
        '
        Me.txtScale_2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtScale_2.Location = New System.Drawing.Point(752, 13)
        Me.txtScale_2.Name = "txtScale_2"
        Me.txtScale_2.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NORMAL
        Me.txtScale_2.NnsDecimal = 0
        Me.txtScale_2.NnsDefault = ""
        Me.txtScale_2.NnsErrValue = False
        Me.txtScale_2.NnsExitCheck = True
        Me.txtScale_2.NnsFormat = ""
        Me.txtScale_2.NnsMaxByte = 32767
        Me.txtScale_2.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtScale_2.NnsMinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtScale_2.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.Y2000_INPUT
        Me.txtScale_2.NnsMsg = "1-99 です。"
        Me.txtScale_2.NnsNextFocus = True
        Me.txtScale_2.NnsOnlyChar = ""
        Me.txtScale_2.NnsSelAll = True
        Me.txtScale_2.Nnsﾏｲﾅｽ = False
        Me.txtScale_2.Size = New System.Drawing.Size(40, 22)
        Me.txtScale_2.TabIndex = 17
        Me.txtScale_2.Text = "99"
        Me.txtScale_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox5.Location = New System.Drawing.Point(619, 17)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(130, 15)
        Me.TextBox5.TabIndex = 16
        Me.TextBox5.TabStop = False
        Me.TextBox5.Text = "時間帯の横スケール"
        '
        'btnScale_2
        '
        Me.btnScale_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnScale_2.Location = New System.Drawing.Point(792, 12)
        Me.btnScale_2.Name = "btnScale_2"
        Me.btnScale_2.Size = New System.Drawing.Size(88, 24)
        Me.btnScale_2.TabIndex = 15
        Me.btnScale_2.Text = "変更"
        Me.btnScale_2.UseVisualStyleBackColor = True
        '
        'btnSort5_2
        '
        Me.btnSort5_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort5_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort5_2.Location = New System.Drawing.Point(492, 12)
        Me.btnSort5_2.Name = "btnSort5_2"
        Me.btnSort5_2.Size = New System.Drawing.Size(88, 24)
        Me.btnSort5_2.TabIndex = 13
        Me.btnSort5_2.Text = "前年比(小)順"
        Me.btnSort5_2.UseVisualStyleBackColor = True
        '
        'btnSort1_2
        '
        Me.btnSort1_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort1_2.Location = New System.Drawing.Point(140, 12)
        Me.btnSort1_2.Name = "btnSort1_2"
        Me.btnSort1_2.Size = New System.Drawing.Size(88, 24)
        Me.btnSort1_2.TabIndex = 12
        Me.btnSort1_2.Text = "時間帯順"
        Me.btnSort1_2.UseVisualStyleBackColor = True
        '
        'btnSort2_2
        '
        Me.btnSort2_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort2_2.Location = New System.Drawing.Point(228, 12)
        Me.btnSort2_2.Name = "btnSort2_2"
        Me.btnSort2_2.Size = New System.Drawing.Size(88, 24)
        Me.btnSort2_2.TabIndex = 11
        Me.btnSort2_2.Text = "金額(大）順"
        Me.btnSort2_2.UseVisualStyleBackColor = True
        '
        'btnSort4_2
        '
        Me.btnSort4_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort4_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort4_2.Location = New System.Drawing.Point(404, 12)
        Me.btnSort4_2.Name = "btnSort4_2"
        Me.btnSort4_2.Size = New System.Drawing.Size(88, 24)
        Me.btnSort4_2.TabIndex = 10
        Me.btnSort4_2.Text = "前年比(大)順"
        Me.btnSort4_2.UseVisualStyleBackColor = True
        '
        'btnSort3_2
        '
        Me.btnSort3_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort3_2.Location = New System.Drawing.Point(316, 12)
        Me.btnSort3_2.Name = "btnSort3_2"
        Me.btnSort3_2.Size = New System.Drawing.Size(88, 24)
        Me.btnSort3_2.TabIndex = 9
        Me.btnSort3_2.Text = "金額(小)順"
        Me.btnSort3_2.UseVisualStyleBackColor = True
        '
        'btnF_2
        '
        Me.btnF_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnF_2.Location = New System.Drawing.Point(824, 436)
        Me.btnF_2.Name = "btnF_2"
        Me.btnF_2.Size = New System.Drawing.Size(88, 24)
        Me.btnF_2.TabIndex = 8
        Me.btnF_2.Text = "次頁へ"
        Me.btnF_2.UseVisualStyleBackColor = True
        '
        'btnFF_2
        '
        Me.btnFF_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFF_2.Location = New System.Drawing.Point(912, 436)
        Me.btnFF_2.Name = "btnFF_2"
        Me.btnFF_2.Size = New System.Drawing.Size(88, 24)
        Me.btnFF_2.TabIndex = 7
        Me.btnFF_2.Text = "最終へ"
        Me.btnFF_2.UseVisualStyleBackColor = True
        '
        'btnR_2
        '
        Me.btnR_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnR_2.Location = New System.Drawing.Point(88, 436)
        Me.btnR_2.Name = "btnR_2"
        Me.btnR_2.Size = New System.Drawing.Size(88, 24)
        Me.btnR_2.TabIndex = 6
        Me.btnR_2.Text = "前頁へ"
        Me.btnR_2.UseVisualStyleBackColor = True
        '
        'btnRR_2
        '
        Me.btnRR_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRR_2.Location = New System.Drawing.Point(0, 436)
        Me.btnRR_2.Name = "btnRR_2"
        Me.btnRR_2.Size = New System.Drawing.Size(88, 24)
        Me.btnRR_2.TabIndex = 5
        Me.btnRR_2.Text = "最初へ"
        Me.btnRR_2.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3.ForeColor = System.Drawing.Color.Red
        Me.TextBox3.Location = New System.Drawing.Point(896, 16)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(80, 12)
        Me.TextBox3.TabIndex = 4
        Me.TextBox3.TabStop = False
        Me.TextBox3.Text = "前年対比(％)"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.ForeColor = System.Drawing.Color.ForestGreen
        Me.TextBox2.Location = New System.Drawing.Point(8, 16)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(92, 12)
        Me.TextBox2.TabIndex = 3
        Me.TextBox2.TabStop = False
        Me.TextBox2.Text = "前年売上(千円)"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.MediumBlue
        Me.TextBox1.Location = New System.Drawing.Point(8, 2)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(96, 12)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = "本年売上(千円)"
        '
        'MSChart2
        '
        Me.MSChart2.DataSource = Nothing
        Me.MSChart2.Location = New System.Drawing.Point(0, 12)
        Me.MSChart2.Name = "MSChart2"
        Me.MSChart2.OcxState = CType(resources.GetObject("MSChart2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MSChart2.Size = New System.Drawing.Size(1000, 468)
        Me.MSChart2.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage3.Controls.Add(Me.btnF_3)
        Me.TabPage3.Controls.Add(Me.btnFF_3)
        Me.TabPage3.Controls.Add(Me.btnR_3)
        Me.TabPage3.Controls.Add(Me.btnRR_3)
        Me.TabPage3.Controls.Add(Me.txtScale_3)
        Me.TabPage3.Controls.Add(Me.TextBox9)
        Me.TabPage3.Controls.Add(Me.btnScale_3)
        Me.TabPage3.Controls.Add(Me.btnSort5_3)
        Me.TabPage3.Controls.Add(Me.btnSort1_3)
        Me.TabPage3.Controls.Add(Me.btnSort2_3)
        Me.TabPage3.Controls.Add(Me.btnSort4_3)
        Me.TabPage3.Controls.Add(Me.btnSort3_3)
        Me.TabPage3.Controls.Add(Me.TextBox10)
        Me.TabPage3.Controls.Add(Me.TextBox11)
        Me.TabPage3.Controls.Add(Me.TextBox12)
        Me.TabPage3.Controls.Add(Me.MSChart3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 34)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1002, 462)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "売上粗利額"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnF_3
        '
        Me.btnF_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnF_3.Location = New System.Drawing.Point(824, 436)
        Me.btnF_3.Name = "btnF_3"
        Me.btnF_3.Size = New System.Drawing.Size(88, 24)
        Me.btnF_3.TabIndex = 32
        Me.btnF_3.Text = "次頁へ"
        Me.btnF_3.UseVisualStyleBackColor = True
        '
        'btnFF_3
        '
        Me.btnFF_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFF_3.Location = New System.Drawing.Point(912, 436)
        Me.btnFF_3.Name = "btnFF_3"
        Me.btnFF_3.Size = New System.Drawing.Size(88, 24)
        Me.btnFF_3.TabIndex = 31
        Me.btnFF_3.Text = "最終へ"
        Me.btnFF_3.UseVisualStyleBackColor = True
        '
        'btnR_3
        '
        Me.btnR_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnR_3.Location = New System.Drawing.Point(88, 436)
        Me.btnR_3.Name = "btnR_3"
        Me.btnR_3.Size = New System.Drawing.Size(88, 24)
        Me.btnR_3.TabIndex = 30
        Me.btnR_3.Text = "前頁へ"
        Me.btnR_3.UseVisualStyleBackColor = True
        '
        'btnRR_3
        '
        Me.btnRR_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRR_3.Location = New System.Drawing.Point(0, 436)
        Me.btnRR_3.Name = "btnRR_3"
        Me.btnRR_3.Size = New System.Drawing.Size(88, 24)
        Me.btnRR_3.TabIndex = 29
        Me.btnRR_3.Text = "最初へ"
        Me.btnRR_3.UseVisualStyleBackColor = True
        '
        'txtScale_3
        '
        Me.txtScale_3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtScale_3.Location = New System.Drawing.Point(752, 13)
        Me.txtScale_3.Name = "txtScale_3"
        Me.txtScale_3.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NORMAL
        Me.txtScale_3.NnsDecimal = 0
        Me.txtScale_3.NnsDefault = ""
        Me.txtScale_3.NnsErrValue = False
        Me.txtScale_3.NnsExitCheck = True
        Me.txtScale_3.NnsFormat = ""
        Me.txtScale_3.NnsMaxByte = 32767
        Me.txtScale_3.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtScale_3.NnsMinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtScale_3.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.Y2000_INPUT
        Me.txtScale_3.NnsMsg = "1-99 です。"
        Me.txtScale_3.NnsNextFocus = True
        Me.txtScale_3.NnsOnlyChar = ""
        Me.txtScale_3.NnsSelAll = True
        Me.txtScale_3.Nnsﾏｲﾅｽ = False
        Me.txtScale_3.Size = New System.Drawing.Size(40, 22)
        Me.txtScale_3.TabIndex = 28
        Me.txtScale_3.Text = "99"
        Me.txtScale_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox9.Location = New System.Drawing.Point(619, 17)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(130, 15)
        Me.TextBox9.TabIndex = 27
        Me.TextBox9.TabStop = False
        Me.TextBox9.Text = "時間帯の横スケール"
        '
        'btnScale_3
        '
        Me.btnScale_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnScale_3.Location = New System.Drawing.Point(792, 12)
        Me.btnScale_3.Name = "btnScale_3"
        Me.btnScale_3.Size = New System.Drawing.Size(88, 24)
        Me.btnScale_3.TabIndex = 26
        Me.btnScale_3.Text = "変更"
        Me.btnScale_3.UseVisualStyleBackColor = True
        '
        'btnSort5_3
        '
        Me.btnSort5_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort5_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort5_3.Location = New System.Drawing.Point(492, 12)
        Me.btnSort5_3.Name = "btnSort5_3"
        Me.btnSort5_3.Size = New System.Drawing.Size(88, 24)
        Me.btnSort5_3.TabIndex = 25
        Me.btnSort5_3.Text = "前年比(小)順"
        Me.btnSort5_3.UseVisualStyleBackColor = True
        '
        'btnSort1_3
        '
        Me.btnSort1_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort1_3.Location = New System.Drawing.Point(140, 12)
        Me.btnSort1_3.Name = "btnSort1_3"
        Me.btnSort1_3.Size = New System.Drawing.Size(88, 24)
        Me.btnSort1_3.TabIndex = 24
        Me.btnSort1_3.Text = "時間帯順"
        Me.btnSort1_3.UseVisualStyleBackColor = True
        '
        'btnSort2_3
        '
        Me.btnSort2_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort2_3.Location = New System.Drawing.Point(228, 12)
        Me.btnSort2_3.Name = "btnSort2_3"
        Me.btnSort2_3.Size = New System.Drawing.Size(88, 24)
        Me.btnSort2_3.TabIndex = 23
        Me.btnSort2_3.Text = "粗利額(大)順"
        Me.btnSort2_3.UseVisualStyleBackColor = True
        '
        'btnSort4_3
        '
        Me.btnSort4_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort4_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort4_3.Location = New System.Drawing.Point(404, 12)
        Me.btnSort4_3.Name = "btnSort4_3"
        Me.btnSort4_3.Size = New System.Drawing.Size(88, 24)
        Me.btnSort4_3.TabIndex = 22
        Me.btnSort4_3.Text = "前年比(大)順"
        Me.btnSort4_3.UseVisualStyleBackColor = True
        '
        'btnSort3_3
        '
        Me.btnSort3_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort3_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort3_3.Location = New System.Drawing.Point(316, 12)
        Me.btnSort3_3.Name = "btnSort3_3"
        Me.btnSort3_3.Size = New System.Drawing.Size(88, 24)
        Me.btnSort3_3.TabIndex = 21
        Me.btnSort3_3.Text = "粗利額(小)順"
        Me.btnSort3_3.UseVisualStyleBackColor = True
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox10.ForeColor = System.Drawing.Color.Red
        Me.TextBox10.Location = New System.Drawing.Point(896, 16)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(84, 12)
        Me.TextBox10.TabIndex = 20
        Me.TextBox10.TabStop = False
        Me.TextBox10.Text = "前年対比(％)"
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox11.ForeColor = System.Drawing.Color.ForestGreen
        Me.TextBox11.Location = New System.Drawing.Point(8, 20)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(108, 12)
        Me.TextBox11.TabIndex = 19
        Me.TextBox11.TabStop = False
        Me.TextBox11.Text = "前年粗利額(千円)"
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox12.ForeColor = System.Drawing.Color.MediumBlue
        Me.TextBox12.Location = New System.Drawing.Point(8, 6)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(108, 12)
        Me.TextBox12.TabIndex = 18
        Me.TextBox12.TabStop = False
        Me.TextBox12.Text = "本年粗利額(千円)"
        '
        'MSChart3
        '
        Me.MSChart3.DataSource = Nothing
        Me.MSChart3.Location = New System.Drawing.Point(0, 12)
        Me.MSChart3.Name = "MSChart3"
        Me.MSChart3.OcxState = CType(resources.GetObject("MSChart3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MSChart3.Size = New System.Drawing.Size(1000, 468)
        Me.MSChart3.TabIndex = 2
        '
        'TabPage4
        '
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage4.Controls.Add(Me.btnF_4)
        Me.TabPage4.Controls.Add(Me.btnFF_4)
        Me.TabPage4.Controls.Add(Me.btnR_4)
        Me.TabPage4.Controls.Add(Me.btnRR_4)
        Me.TabPage4.Controls.Add(Me.txtScale_4)
        Me.TabPage4.Controls.Add(Me.TextBox13)
        Me.TabPage4.Controls.Add(Me.btnScale_4)
        Me.TabPage4.Controls.Add(Me.btnSort5_4)
        Me.TabPage4.Controls.Add(Me.btnSort1_4)
        Me.TabPage4.Controls.Add(Me.btnSort2_4)
        Me.TabPage4.Controls.Add(Me.btnSort4_4)
        Me.TabPage4.Controls.Add(Me.btnSort3_4)
        Me.TabPage4.Controls.Add(Me.TextBox14)
        Me.TabPage4.Controls.Add(Me.TextBox15)
        Me.TabPage4.Controls.Add(Me.TextBox16)
        Me.TabPage4.Controls.Add(Me.MSChart4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 34)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1002, 462)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "売上粗利率"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'btnF_4
        '
        Me.btnF_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnF_4.Location = New System.Drawing.Point(824, 436)
        Me.btnF_4.Name = "btnF_4"
        Me.btnF_4.Size = New System.Drawing.Size(88, 24)
        Me.btnF_4.TabIndex = 43
        Me.btnF_4.Text = "次頁へ"
        Me.btnF_4.UseVisualStyleBackColor = True
        '
        'btnFF_4
        '
        Me.btnFF_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFF_4.Location = New System.Drawing.Point(912, 436)
        Me.btnFF_4.Name = "btnFF_4"
        Me.btnFF_4.Size = New System.Drawing.Size(88, 24)
        Me.btnFF_4.TabIndex = 42
        Me.btnFF_4.Text = "最終へ"
        Me.btnFF_4.UseVisualStyleBackColor = True
        '
        'btnR_4
        '
        Me.btnR_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnR_4.Location = New System.Drawing.Point(88, 436)
        Me.btnR_4.Name = "btnR_4"
        Me.btnR_4.Size = New System.Drawing.Size(88, 24)
        Me.btnR_4.TabIndex = 41
        Me.btnR_4.Text = "前頁へ"
        Me.btnR_4.UseVisualStyleBackColor = True
        '
        'btnRR_4
        '
        Me.btnRR_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRR_4.Location = New System.Drawing.Point(0, 436)
        Me.btnRR_4.Name = "btnRR_4"
        Me.btnRR_4.Size = New System.Drawing.Size(88, 24)
        Me.btnRR_4.TabIndex = 40
        Me.btnRR_4.Text = "最初へ"
        Me.btnRR_4.UseVisualStyleBackColor = True
        '
        'txtScale_4
        '
        Me.txtScale_4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtScale_4.Location = New System.Drawing.Point(752, 13)
        Me.txtScale_4.Name = "txtScale_4"
        Me.txtScale_4.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.NORMAL
        Me.txtScale_4.NnsDecimal = 0
        Me.txtScale_4.NnsDefault = ""
        Me.txtScale_4.NnsErrValue = False
        Me.txtScale_4.NnsExitCheck = True
        Me.txtScale_4.NnsFormat = ""
        Me.txtScale_4.NnsMaxByte = 32767
        Me.txtScale_4.NnsMaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtScale_4.NnsMinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtScale_4.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.Y2000_INPUT
        Me.txtScale_4.NnsMsg = "1-99 です。"
        Me.txtScale_4.NnsNextFocus = True
        Me.txtScale_4.NnsOnlyChar = ""
        Me.txtScale_4.NnsSelAll = True
        Me.txtScale_4.Nnsﾏｲﾅｽ = False
        Me.txtScale_4.Size = New System.Drawing.Size(40, 22)
        Me.txtScale_4.TabIndex = 39
        Me.txtScale_4.Text = "99"
        Me.txtScale_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox13.Location = New System.Drawing.Point(619, 17)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(130, 15)
        Me.TextBox13.TabIndex = 38
        Me.TextBox13.TabStop = False
        Me.TextBox13.Text = "時間帯の横スケール"
        '
        'btnScale_4
        '
        Me.btnScale_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnScale_4.Location = New System.Drawing.Point(792, 12)
        Me.btnScale_4.Name = "btnScale_4"
        Me.btnScale_4.Size = New System.Drawing.Size(88, 24)
        Me.btnScale_4.TabIndex = 37
        Me.btnScale_4.Text = "変更"
        Me.btnScale_4.UseVisualStyleBackColor = True
        '
        'btnSort5_4
        '
        Me.btnSort5_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort5_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort5_4.Location = New System.Drawing.Point(492, 12)
        Me.btnSort5_4.Name = "btnSort5_4"
        Me.btnSort5_4.Size = New System.Drawing.Size(88, 24)
        Me.btnSort5_4.TabIndex = 36
        Me.btnSort5_4.Text = "前年比(小)順"
        Me.btnSort5_4.UseVisualStyleBackColor = True
        '
        'btnSort1_4
        '
        Me.btnSort1_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort1_4.Location = New System.Drawing.Point(140, 12)
        Me.btnSort1_4.Name = "btnSort1_4"
        Me.btnSort1_4.Size = New System.Drawing.Size(88, 24)
        Me.btnSort1_4.TabIndex = 35
        Me.btnSort1_4.Text = "時間帯順"
        Me.btnSort1_4.UseVisualStyleBackColor = True
        '
        'btnSort2_4
        '
        Me.btnSort2_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort2_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort2_4.Location = New System.Drawing.Point(228, 12)
        Me.btnSort2_4.Name = "btnSort2_4"
        Me.btnSort2_4.Size = New System.Drawing.Size(88, 24)
        Me.btnSort2_4.TabIndex = 34
        Me.btnSort2_4.Text = "粗利率(大)順"
        Me.btnSort2_4.UseVisualStyleBackColor = True
        '
        'btnSort4_4
        '
        Me.btnSort4_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort4_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort4_4.Location = New System.Drawing.Point(404, 12)
        Me.btnSort4_4.Name = "btnSort4_4"
        Me.btnSort4_4.Size = New System.Drawing.Size(88, 24)
        Me.btnSort4_4.TabIndex = 33
        Me.btnSort4_4.Text = "前年比(大)順"
        Me.btnSort4_4.UseVisualStyleBackColor = True
        '
        'btnSort3_4
        '
        Me.btnSort3_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSort3_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSort3_4.Location = New System.Drawing.Point(316, 12)
        Me.btnSort3_4.Name = "btnSort3_4"
        Me.btnSort3_4.Size = New System.Drawing.Size(88, 24)
        Me.btnSort3_4.TabIndex = 32
        Me.btnSort3_4.Text = "粗利率(小)順"
        Me.btnSort3_4.UseVisualStyleBackColor = True
        '
        'TextBox14
        '
        Me.TextBox14.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox14.ForeColor = System.Drawing.Color.Red
        Me.TextBox14.Location = New System.Drawing.Point(892, 16)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(80, 12)
        Me.TextBox14.TabIndex = 31
        Me.TextBox14.TabStop = False
        Me.TextBox14.Text = "前年対比(％)"
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox15
        '
        Me.TextBox15.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox15.ForeColor = System.Drawing.Color.ForestGreen
        Me.TextBox15.Location = New System.Drawing.Point(4, 16)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(108, 12)
        Me.TextBox15.TabIndex = 30
        Me.TextBox15.TabStop = False
        Me.TextBox15.Text = "前年粗利率(千円)"
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox16.ForeColor = System.Drawing.Color.MediumBlue
        Me.TextBox16.Location = New System.Drawing.Point(4, 2)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(108, 12)
        Me.TextBox16.TabIndex = 29
        Me.TextBox16.TabStop = False
        Me.TextBox16.Text = "本年粗利率(千円)"
        '
        'MSChart4
        '
        Me.MSChart4.DataSource = Nothing
        Me.MSChart4.Location = New System.Drawing.Point(0, 12)
        Me.MSChart4.Name = "MSChart4"
        Me.MSChart4.OcxState = CType(resources.GetObject("MSChart4.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MSChart4.Size = New System.Drawing.Size(1000, 468)
        Me.MSChart4.TabIndex = 3
        '
        'txtTenpofrom
        '
        Me.txtTenpofrom.Location = New System.Drawing.Point(100, 56)
        Me.txtTenpofrom.Name = "txtTenpofrom"
        Me.txtTenpofrom.ReadOnly = True
        Me.txtTenpofrom.Size = New System.Drawing.Size(42, 19)
        Me.txtTenpofrom.TabIndex = 4
        Me.txtTenpofrom.TabStop = False
        Me.txtTenpofrom.Text = "99999"
        Me.txtTenpofrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTenpo
        '
        Me.lblTenpo.Location = New System.Drawing.Point(36, 56)
        Me.lblTenpo.Name = "lblTenpo"
        Me.lblTenpo.Size = New System.Drawing.Size(64, 19)
        Me.lblTenpo.TabIndex = 5
        Me.lblTenpo.Text = "Label1"
        Me.lblTenpo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTenpoTo
        '
        Me.txtTenpoTo.Location = New System.Drawing.Point(322, 56)
        Me.txtTenpoTo.Name = "txtTenpoTo"
        Me.txtTenpoTo.ReadOnly = True
        Me.txtTenpoTo.Size = New System.Drawing.Size(42, 19)
        Me.txtTenpoTo.TabIndex = 6
        Me.txtTenpoTo.TabStop = False
        Me.txtTenpoTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTenpofrom
        '
        Me.lblTenpofrom.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblTenpofrom.Location = New System.Drawing.Point(144, 56)
        Me.lblTenpofrom.Name = "lblTenpofrom"
        Me.lblTenpofrom.Size = New System.Drawing.Size(146, 19)
        Me.lblTenpofrom.TabIndex = 7
        Me.lblTenpofrom.Text = "Label2"
        Me.lblTenpofrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTenpokara
        '
        Me.lblTenpokara.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTenpokara.Location = New System.Drawing.Point(294, 56)
        Me.lblTenpokara.Name = "lblTenpokara"
        Me.lblTenpokara.Size = New System.Drawing.Size(28, 19)
        Me.lblTenpokara.TabIndex = 8
        Me.lblTenpokara.Text = "～"
        Me.lblTenpokara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTenpoTo
        '
        Me.lblTenpoTo.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblTenpoTo.Location = New System.Drawing.Point(364, 56)
        Me.lblTenpoTo.Name = "lblTenpoTo"
        Me.lblTenpoTo.Size = New System.Drawing.Size(146, 19)
        Me.lblTenpoTo.TabIndex = 9
        Me.lblTenpoTo.Text = "Label4"
        Me.lblTenpoTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDateKara
        '
        Me.lblDateKara.Location = New System.Drawing.Point(186, 96)
        Me.lblDateKara.Name = "lblDateKara"
        Me.lblDateKara.Size = New System.Drawing.Size(28, 19)
        Me.lblDateKara.TabIndex = 20
        Me.lblDateKara.Text = "～"
        Me.lblDateKara.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(14, 96)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(86, 19)
        Me.lblDate.TabIndex = 17
        Me.lblDate.Text = "Label1"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDateFrom
        '
        Me.txtDateFrom.Location = New System.Drawing.Point(102, 96)
        Me.txtDateFrom.Name = "txtDateFrom"
        Me.txtDateFrom.ReadOnly = True
        Me.txtDateFrom.Size = New System.Drawing.Size(80, 19)
        Me.txtDateFrom.TabIndex = 16
        Me.txtDateFrom.TabStop = False
        Me.txtDateFrom.Text = "9999/99/99"
        Me.txtDateFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDateTo
        '
        Me.txtDateTo.Location = New System.Drawing.Point(214, 96)
        Me.txtDateTo.Name = "txtDateTo"
        Me.txtDateTo.ReadOnly = True
        Me.txtDateTo.Size = New System.Drawing.Size(80, 19)
        Me.txtDateTo.TabIndex = 18
        Me.txtDateTo.TabStop = False
        Me.txtDateTo.Text = "9999/99/99"
        Me.txtDateTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblKikan
        '
        Me.lblKikan.BackColor = System.Drawing.Color.PaleTurquoise
        Me.lblKikan.Location = New System.Drawing.Point(102, 76)
        Me.lblKikan.Name = "lblKikan"
        Me.lblKikan.Size = New System.Drawing.Size(114, 19)
        Me.lblKikan.TabIndex = 27
        Me.lblKikan.Text = "Label1"
        Me.lblKikan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGBox2
        '
        Me.lblGBox2.Location = New System.Drawing.Point(10, 76)
        Me.lblGBox2.Name = "lblGBox2"
        Me.lblGBox2.Size = New System.Drawing.Size(90, 19)
        Me.lblGBox2.TabIndex = 28
        Me.lblGBox2.Text = "対象期間"
        Me.lblGBox2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTitle
        '
        Me.txtTitle.BackColor = System.Drawing.Color.Blue
        Me.txtTitle.Font = New System.Drawing.Font("Impact", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle.ForeColor = System.Drawing.Color.White
        Me.txtTitle.Location = New System.Drawing.Point(248, 2)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(536, 53)
        Me.txtTitle.TabIndex = 29
        Me.txtTitle.TabStop = False
        Me.txtTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CntFP
        '
        Me.CntFP.Location = New System.Drawing.Point(0, 620)
        Me.CntFP.Name = "CntFP"
        Me.CntFP.Size = New System.Drawing.Size(1012, 92)
        Me.CntFP.TabIndex = 30
        '
        'txtDateTime
        '
        Me.txtDateTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtDateTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateTime.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDateTime.ForeColor = System.Drawing.Color.SeaGreen
        Me.txtDateTime.Location = New System.Drawing.Point(800, 4)
        Me.txtDateTime.Name = "txtDateTime"
        Me.txtDateTime.Size = New System.Drawing.Size(204, 15)
        Me.txtDateTime.TabIndex = 31
        Me.txtDateTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.txtDateTime)
        Me.Panel1.Controls.Add(Me.txtTitle)
        Me.Panel1.Controls.Add(Me.lblGBox2)
        Me.Panel1.Controls.Add(Me.lblKikan)
        Me.Panel1.Controls.Add(Me.txtDateTo)
        Me.Panel1.Controls.Add(Me.lblDateKara)
        Me.Panel1.Controls.Add(Me.lblDate)
        Me.Panel1.Controls.Add(Me.txtDateFrom)
        Me.Panel1.Controls.Add(Me.lblTenpo)
        Me.Panel1.Controls.Add(Me.lblTenpoTo)
        Me.Panel1.Controls.Add(Me.txtTenpofrom)
        Me.Panel1.Controls.Add(Me.txtTenpoTo)
        Me.Panel1.Controls.Add(Me.lblTenpokara)
        Me.Panel1.Controls.Add(Me.lblTenpofrom)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1012, 144)
        Me.Panel1.TabIndex = 32
        '
        'FrmMT2630_グラフ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 709)
        Me.ControlBox = False
        Me.Controls.Add(Me.CntFP)
        Me.Controls.Add(Me.TabCon)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "FrmMT2630_グラフ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmMT2630_グラフ"
        Me.TabCon.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.MSChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.MSChart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.MSChart3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.MSChart4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Public WithEvents TabCon As System.Windows.Forms.TabControl
    Friend WithEvents txtTenpofrom As System.Windows.Forms.TextBox
    Friend WithEvents lblTenpo As System.Windows.Forms.Label
    Friend WithEvents txtTenpoTo As System.Windows.Forms.TextBox
    Friend WithEvents lblTenpofrom As System.Windows.Forms.Label
    Friend WithEvents lblTenpokara As System.Windows.Forms.Label
    Friend WithEvents lblTenpoTo As System.Windows.Forms.Label
    Friend WithEvents txtDateTo As System.Windows.Forms.TextBox
    Friend WithEvents lblDateKara As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents txtDateFrom As System.Windows.Forms.TextBox
    Friend WithEvents lblKikan As System.Windows.Forms.Label
    Friend WithEvents lblGBox2 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnFF_2 As System.Windows.Forms.Button
    Friend WithEvents btnR_2 As System.Windows.Forms.Button
    Friend WithEvents btnRR_2 As System.Windows.Forms.Button
    Friend WithEvents btnF_2 As System.Windows.Forms.Button
    Friend WithEvents btnSort4_2 As System.Windows.Forms.Button
    Friend WithEvents btnSort3_2 As System.Windows.Forms.Button
    Friend WithEvents btnSort5_2 As System.Windows.Forms.Button
    Friend WithEvents btnSort1_2 As System.Windows.Forms.Button
    Friend WithEvents btnSort2_2 As System.Windows.Forms.Button
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Private WithEvents MSChart2 As AxMSChart20Lib.AxMSChart
    Friend WithEvents txtDateTime As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents btnScale_2 As System.Windows.Forms.Button
    Friend WithEvents txtScale_2 As NnsTextBox.NnsTextBox
    Friend WithEvents btnF_1 As System.Windows.Forms.Button
    Friend WithEvents btnFF_1 As System.Windows.Forms.Button
    Friend WithEvents btnR_1 As System.Windows.Forms.Button
    Friend WithEvents btnRR_1 As System.Windows.Forms.Button
    Friend WithEvents txtScale_1 As NnsTextBox.NnsTextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents btnScale_1 As System.Windows.Forms.Button
    Friend WithEvents btnSort5_1 As System.Windows.Forms.Button
    Friend WithEvents btnSort1_1 As System.Windows.Forms.Button
    Friend WithEvents btnSort2_1 As System.Windows.Forms.Button
    Friend WithEvents btnSort4_1 As System.Windows.Forms.Button
    Friend WithEvents btnSort3_1 As System.Windows.Forms.Button
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Private WithEvents MSChart3 As AxMSChart20Lib.AxMSChart
    Friend WithEvents txtScale_3 As NnsTextBox.NnsTextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents btnScale_3 As System.Windows.Forms.Button
    Friend WithEvents btnSort5_3 As System.Windows.Forms.Button
    Friend WithEvents btnSort1_3 As System.Windows.Forms.Button
    Friend WithEvents btnSort2_3 As System.Windows.Forms.Button
    Friend WithEvents btnSort4_3 As System.Windows.Forms.Button
    Friend WithEvents btnSort3_3 As System.Windows.Forms.Button
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents btnF_3 As System.Windows.Forms.Button
    Friend WithEvents btnFF_3 As System.Windows.Forms.Button
    Friend WithEvents btnR_3 As System.Windows.Forms.Button
    Friend WithEvents btnRR_3 As System.Windows.Forms.Button
    Friend WithEvents txtScale_4 As NnsTextBox.NnsTextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents btnScale_4 As System.Windows.Forms.Button
    Friend WithEvents btnSort5_4 As System.Windows.Forms.Button
    Friend WithEvents btnSort1_4 As System.Windows.Forms.Button
    Friend WithEvents btnSort2_4 As System.Windows.Forms.Button
    Friend WithEvents btnSort4_4 As System.Windows.Forms.Button
    Friend WithEvents btnSort3_4 As System.Windows.Forms.Button
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Private WithEvents MSChart4 As AxMSChart20Lib.AxMSChart
    Friend WithEvents btnF_4 As System.Windows.Forms.Button
    Friend WithEvents btnFF_4 As System.Windows.Forms.Button
    Friend WithEvents btnR_4 As System.Windows.Forms.Button
    Friend WithEvents btnRR_4 As System.Windows.Forms.Button
    Private WithEvents MSChart1 As AxMSChart20Lib.AxMSChart
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
