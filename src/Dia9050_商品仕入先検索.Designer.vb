<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dia_商品仕入先検索
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dia_商品仕入先検索))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lbl_登録件数 = New System.Windows.Forms.Label()
        Me.btn_閉じる = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btn_選択 = New System.Windows.Forms.Button()
        Me.lbl_Message = New System.Windows.Forms.Label()
        Me.dgv_一覧 = New System.Windows.Forms.DataGridView()
        Me.単価 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.名称 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TEL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FAX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.担当者 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.仕入先 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.商品種別 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_メーカー名 = New System.Windows.Forms.Label()
        Me.txt_メーカー = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tabStock = New System.Windows.Forms.TabControl()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.lbl_商品名 = New System.Windows.Forms.Label()
        Me.txt_商品 = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        CType(Me.dgv_一覧, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_登録件数
        '
        Me.lbl_登録件数.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_登録件数.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lbl_登録件数.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.lbl_登録件数.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_登録件数.Location = New System.Drawing.Point(16, 8)
        Me.lbl_登録件数.Name = "lbl_登録件数"
        Me.lbl_登録件数.Size = New System.Drawing.Size(178, 32)
        Me.lbl_登録件数.TabIndex = 34
        Me.lbl_登録件数.Text = "登録件数　XX0　件"
        Me.lbl_登録件数.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_閉じる
        '
        Me.btn_閉じる.Image = CType(resources.GetObject("btn_閉じる.Image"), System.Drawing.Image)
        Me.btn_閉じる.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_閉じる.Location = New System.Drawing.Point(8, 440)
        Me.btn_閉じる.Name = "btn_閉じる"
        Me.btn_閉じる.Size = New System.Drawing.Size(190, 50)
        Me.btn_閉じる.TabIndex = 1
        Me.btn_閉じる.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Controls.Add(Me.lbl_登録件数)
        Me.Panel1.Controls.Add(Me.btn_閉じる)
        Me.Panel1.Controls.Add(Me.btn_選択)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(712, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(201, 506)
        Me.Panel1.TabIndex = 3
        '
        'btn_選択
        '
        Me.btn_選択.Image = CType(resources.GetObject("btn_選択.Image"), System.Drawing.Image)
        Me.btn_選択.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_選択.Location = New System.Drawing.Point(8, 56)
        Me.btn_選択.Name = "btn_選択"
        Me.btn_選択.Size = New System.Drawing.Size(190, 50)
        Me.btn_選択.TabIndex = 0
        Me.btn_選択.UseVisualStyleBackColor = True
        '
        'lbl_Message
        '
        Me.lbl_Message.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_Message.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.lbl_Message.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_Message.Location = New System.Drawing.Point(8, 8)
        Me.lbl_Message.Name = "lbl_Message"
        Me.lbl_Message.Size = New System.Drawing.Size(696, 32)
        Me.lbl_Message.TabIndex = 36
        Me.lbl_Message.Text = "メッセージを表示"
        Me.lbl_Message.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgv_一覧
        '
        Me.dgv_一覧.AllowUserToAddRows = False
        Me.dgv_一覧.AllowUserToDeleteRows = False
        Me.dgv_一覧.AllowUserToResizeColumns = False
        Me.dgv_一覧.AllowUserToResizeRows = False
        Me.dgv_一覧.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.dgv_一覧.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_一覧.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv_一覧.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv_一覧.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.単価, Me.名称, Me.TEL, Me.FAX, Me.担当者, Me.仕入先, Me.商品種別})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv_一覧.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgv_一覧.EnableHeadersVisualStyles = False
        Me.dgv_一覧.Location = New System.Drawing.Point(8, 144)
        Me.dgv_一覧.MultiSelect = False
        Me.dgv_一覧.Name = "dgv_一覧"
        Me.dgv_一覧.ReadOnly = True
        Me.dgv_一覧.RowHeadersVisible = False
        Me.dgv_一覧.RowTemplate.Height = 21
        Me.dgv_一覧.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgv_一覧.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_一覧.Size = New System.Drawing.Size(696, 349)
        Me.dgv_一覧.TabIndex = 3
        '
        '単価
        '
        Me.単価.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "N0"
        DataGridViewCellStyle2.NullValue = "0"
        Me.単価.DefaultCellStyle = DataGridViewCellStyle2
        Me.単価.HeaderText = "仕入単価"
        Me.単価.Name = "単価"
        Me.単価.ReadOnly = True
        Me.単価.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.単価.Width = 70
        '
        '名称
        '
        Me.名称.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.名称.DefaultCellStyle = DataGridViewCellStyle3
        Me.名称.HeaderText = "仕入先名"
        Me.名称.Name = "名称"
        Me.名称.ReadOnly = True
        Me.名称.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.名称.Width = 200
        '
        'TEL
        '
        Me.TEL.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.TEL.DefaultCellStyle = DataGridViewCellStyle4
        Me.TEL.HeaderText = "TEL"
        Me.TEL.Name = "TEL"
        Me.TEL.ReadOnly = True
        Me.TEL.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TEL.Width = 120
        '
        'FAX
        '
        Me.FAX.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.FAX.DefaultCellStyle = DataGridViewCellStyle5
        Me.FAX.HeaderText = "FAX"
        Me.FAX.Name = "FAX"
        Me.FAX.ReadOnly = True
        Me.FAX.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FAX.Width = 120
        '
        '担当者
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.担当者.DefaultCellStyle = DataGridViewCellStyle6
        Me.担当者.HeaderText = "担当者"
        Me.担当者.Name = "担当者"
        Me.担当者.ReadOnly = True
        Me.担当者.Width = 150
        '
        '仕入先
        '
        Me.仕入先.HeaderText = "仕入先CD"
        Me.仕入先.Name = "仕入先"
        Me.仕入先.ReadOnly = True
        Me.仕入先.Visible = False
        '
        '商品種別
        '
        Me.商品種別.HeaderText = "商品種別CD"
        Me.商品種別.Name = "商品種別"
        Me.商品種別.ReadOnly = True
        Me.商品種別.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 21)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "商品"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(8, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 21)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "メーカー"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_メーカー名
        '
        Me.lbl_メーカー名.BackColor = System.Drawing.Color.Silver
        Me.lbl_メーカー名.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.lbl_メーカー名.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_メーカー名.Location = New System.Drawing.Point(192, 72)
        Me.lbl_メーカー名.Name = "lbl_メーカー名"
        Me.lbl_メーカー名.Size = New System.Drawing.Size(120, 21)
        Me.lbl_メーカー名.TabIndex = 50
        Me.lbl_メーカー名.Text = "あいうえおかきくけこ"
        Me.lbl_メーカー名.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_メーカー
        '
        Me.txt_メーカー.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.txt_メーカー.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_メーカー.Location = New System.Drawing.Point(160, 72)
        Me.txt_メーカー.MaxLength = 2
        Me.txt_メーカー.Name = "txt_メーカー"
        Me.txt_メーカー.ReadOnly = True
        Me.txt_メーカー.Size = New System.Drawing.Size(32, 21)
        Me.txt_メーカー.TabIndex = 1
        Me.txt_メーカー.Text = "99"
        Me.txt_メーカー.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tabStock)
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 104)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(696, 48)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "仕入先情報"
        '
        'tabStock
        '
        Me.tabStock.Location = New System.Drawing.Point(0, 16)
        Me.tabStock.Name = "tabStock"
        Me.tabStock.SelectedIndex = 0
        Me.tabStock.Size = New System.Drawing.Size(696, 24)
        Me.tabStock.TabIndex = 55
        '
        'RadioButton5
        '
        Me.RadioButton5.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton5.Location = New System.Drawing.Point(360, 16)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(80, 24)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "特価品"
        Me.RadioButton5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton4.Location = New System.Drawing.Point(272, 16)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(80, 24)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "海外純正品"
        Me.RadioButton4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton3.Location = New System.Drawing.Point(184, 16)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(80, 24)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "純正品"
        Me.RadioButton3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton2.Location = New System.Drawing.Point(96, 16)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(80, 24)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "NB"
        Me.RadioButton2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButton1.Location = New System.Drawing.Point(8, 16)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(80, 24)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "ﾘｻｲｸﾙ"
        Me.RadioButton1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'lbl_商品名
        '
        Me.lbl_商品名.BackColor = System.Drawing.Color.Silver
        Me.lbl_商品名.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.lbl_商品名.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_商品名.Location = New System.Drawing.Point(216, 48)
        Me.lbl_商品名.Name = "lbl_商品名"
        Me.lbl_商品名.Size = New System.Drawing.Size(120, 21)
        Me.lbl_商品名.TabIndex = 54
        Me.lbl_商品名.Text = "あいうえおかきくけこ"
        Me.lbl_商品名.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_商品
        '
        Me.txt_商品.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.txt_商品.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_商品.Location = New System.Drawing.Point(160, 48)
        Me.txt_商品.MaxLength = 6
        Me.txt_商品.Name = "txt_商品"
        Me.txt_商品.ReadOnly = True
        Me.txt_商品.Size = New System.Drawing.Size(56, 21)
        Me.txt_商品.TabIndex = 0
        Me.txt_商品.Text = "999999"
        Me.txt_商品.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Dia_商品仕入先検索
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(913, 506)
        Me.ControlBox = False
        Me.Controls.Add(Me.dgv_一覧)
        Me.Controls.Add(Me.lbl_商品名)
        Me.Controls.Add(Me.txt_商品)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lbl_メーカー名)
        Me.Controls.Add(Me.txt_メーカー)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lbl_Message)
        Me.KeyPreview = True
        Me.Name = "Dia9050_商品仕入先検索"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "商品仕入先検索"
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgv_一覧, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_登録件数 As System.Windows.Forms.Label
    Friend WithEvents btn_閉じる As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn_選択 As System.Windows.Forms.Button
    Friend WithEvents lbl_Message As System.Windows.Forms.Label
    Friend WithEvents dgv_一覧 As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbl_メーカー名 As System.Windows.Forms.Label
    Friend WithEvents txt_メーカー As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_商品名 As System.Windows.Forms.Label
    Friend WithEvents txt_商品 As System.Windows.Forms.TextBox
    Friend WithEvents tabStock As System.Windows.Forms.TabControl
    Friend WithEvents 単価 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 名称 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TEL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FAX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 担当者 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 仕入先 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 商品種別 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
