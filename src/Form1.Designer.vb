<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.SplitComboBox = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PathLineRadioButton = New System.Windows.Forms.RadioButton()
        Me.MojiRadioButton = New System.Windows.Forms.RadioButton()
        Me.SquereRadioButton = New System.Windows.Forms.RadioButton()
        Me.StyleLIneRadioButton = New System.Windows.Forms.RadioButton()
        Me.StyleStarRadioButton = New System.Windows.Forms.RadioButton()
        Me.StyleCircleRadioButton = New System.Windows.Forms.RadioButton()
        Me.StyleFreeRadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PenSizePictureBox = New System.Windows.Forms.PictureBox()
        Me.PenSizeComboBox = New System.Windows.Forms.ComboBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.LoadButton = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.intervalNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.ItaricCheckBox = New System.Windows.Forms.CheckBox()
        Me.BoldCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FontSizeNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.FontListBox = New System.Windows.Forms.ListBox()
        Me.MojiTextBox = New System.Windows.Forms.TextBox()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.LoadFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.ViewPictureBox = New System.Windows.Forms.PictureBox()
        Me.WritePictureBox = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PenSizePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.intervalNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FontSizeNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ViewPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WritePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitComboBox
        '
        Me.SplitComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SplitComboBox.FormattingEnabled = True
        Me.SplitComboBox.Location = New System.Drawing.Point(10, 30)
        Me.SplitComboBox.Name = "SplitComboBox"
        Me.SplitComboBox.Size = New System.Drawing.Size(51, 20)
        Me.SplitComboBox.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "分割数"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PathLineRadioButton)
        Me.GroupBox1.Controls.Add(Me.MojiRadioButton)
        Me.GroupBox1.Controls.Add(Me.SquereRadioButton)
        Me.GroupBox1.Controls.Add(Me.StyleLIneRadioButton)
        Me.GroupBox1.Controls.Add(Me.StyleStarRadioButton)
        Me.GroupBox1.Controls.Add(Me.StyleCircleRadioButton)
        Me.GroupBox1.Controls.Add(Me.StyleFreeRadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 71)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(85, 177)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "描画モード"
        '
        'PathLineRadioButton
        '
        Me.PathLineRadioButton.AutoSize = True
        Me.PathLineRadioButton.Location = New System.Drawing.Point(7, 128)
        Me.PathLineRadioButton.Name = "PathLineRadioButton"
        Me.PathLineRadioButton.Size = New System.Drawing.Size(71, 16)
        Me.PathLineRadioButton.TabIndex = 6
        Me.PathLineRadioButton.Text = "連続直線"
        Me.PathLineRadioButton.UseVisualStyleBackColor = True
        '
        'MojiRadioButton
        '
        Me.MojiRadioButton.AutoSize = True
        Me.MojiRadioButton.Location = New System.Drawing.Point(7, 150)
        Me.MojiRadioButton.Name = "MojiRadioButton"
        Me.MojiRadioButton.Size = New System.Drawing.Size(47, 16)
        Me.MojiRadioButton.TabIndex = 5
        Me.MojiRadioButton.TabStop = True
        Me.MojiRadioButton.Text = "文字"
        Me.MojiRadioButton.UseVisualStyleBackColor = True
        '
        'SquereRadioButton
        '
        Me.SquereRadioButton.AutoSize = True
        Me.SquereRadioButton.Location = New System.Drawing.Point(7, 84)
        Me.SquereRadioButton.Name = "SquereRadioButton"
        Me.SquereRadioButton.Size = New System.Drawing.Size(59, 16)
        Me.SquereRadioButton.TabIndex = 4
        Me.SquereRadioButton.TabStop = True
        Me.SquereRadioButton.Text = "多角形"
        Me.SquereRadioButton.UseVisualStyleBackColor = True
        '
        'StyleLIneRadioButton
        '
        Me.StyleLIneRadioButton.AutoSize = True
        Me.StyleLIneRadioButton.Location = New System.Drawing.Point(7, 106)
        Me.StyleLIneRadioButton.Name = "StyleLIneRadioButton"
        Me.StyleLIneRadioButton.Size = New System.Drawing.Size(47, 16)
        Me.StyleLIneRadioButton.TabIndex = 3
        Me.StyleLIneRadioButton.Text = "直線"
        Me.StyleLIneRadioButton.UseVisualStyleBackColor = True
        '
        'StyleStarRadioButton
        '
        Me.StyleStarRadioButton.AutoSize = True
        Me.StyleStarRadioButton.Location = New System.Drawing.Point(7, 62)
        Me.StyleStarRadioButton.Name = "StyleStarRadioButton"
        Me.StyleStarRadioButton.Size = New System.Drawing.Size(47, 16)
        Me.StyleStarRadioButton.TabIndex = 2
        Me.StyleStarRadioButton.Text = "星型"
        Me.StyleStarRadioButton.UseVisualStyleBackColor = True
        '
        'StyleCircleRadioButton
        '
        Me.StyleCircleRadioButton.AutoSize = True
        Me.StyleCircleRadioButton.Location = New System.Drawing.Point(7, 40)
        Me.StyleCircleRadioButton.Name = "StyleCircleRadioButton"
        Me.StyleCircleRadioButton.Size = New System.Drawing.Size(35, 16)
        Me.StyleCircleRadioButton.TabIndex = 1
        Me.StyleCircleRadioButton.Text = "円"
        Me.StyleCircleRadioButton.UseVisualStyleBackColor = True
        '
        'StyleFreeRadioButton
        '
        Me.StyleFreeRadioButton.AutoSize = True
        Me.StyleFreeRadioButton.Location = New System.Drawing.Point(7, 18)
        Me.StyleFreeRadioButton.Name = "StyleFreeRadioButton"
        Me.StyleFreeRadioButton.Size = New System.Drawing.Size(59, 16)
        Me.StyleFreeRadioButton.TabIndex = 0
        Me.StyleFreeRadioButton.Text = "自由線"
        Me.StyleFreeRadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PenSizePictureBox)
        Me.GroupBox2.Controls.Add(Me.PenSizeComboBox)
        Me.GroupBox2.Location = New System.Drawing.Point(767, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(105, 51)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ペンサイズ"
        '
        'PenSizePictureBox
        '
        Me.PenSizePictureBox.BackColor = System.Drawing.Color.White
        Me.PenSizePictureBox.Location = New System.Drawing.Point(6, 18)
        Me.PenSizePictureBox.Name = "PenSizePictureBox"
        Me.PenSizePictureBox.Size = New System.Drawing.Size(20, 20)
        Me.PenSizePictureBox.TabIndex = 12
        Me.PenSizePictureBox.TabStop = False
        '
        'PenSizeComboBox
        '
        Me.PenSizeComboBox.FormattingEnabled = True
        Me.PenSizeComboBox.Location = New System.Drawing.Point(33, 18)
        Me.PenSizeComboBox.Name = "PenSizeComboBox"
        Me.PenSizeComboBox.Size = New System.Drawing.Size(52, 20)
        Me.PenSizeComboBox.TabIndex = 11
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(767, 549)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(240, 48)
        Me.SaveButton.TabIndex = 12
        Me.SaveButton.Text = "保　存"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'LoadButton
        '
        Me.LoadButton.Location = New System.Drawing.Point(767, 604)
        Me.LoadButton.Name = "LoadButton"
        Me.LoadButton.Size = New System.Drawing.Size(240, 48)
        Me.LoadButton.TabIndex = 13
        Me.LoadButton.Text = "読　込"
        Me.LoadButton.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.intervalNumericUpDown)
        Me.GroupBox3.Controls.Add(Me.ItaricCheckBox)
        Me.GroupBox3.Controls.Add(Me.BoldCheckBox)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.FontSizeNumericUpDown)
        Me.GroupBox3.Controls.Add(Me.FontListBox)
        Me.GroupBox3.Controls.Add(Me.MojiTextBox)
        Me.GroupBox3.Location = New System.Drawing.Point(767, 80)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(239, 178)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "文字入力"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(178, 131)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "間隔"
        '
        'intervalNumericUpDown
        '
        Me.intervalNumericUpDown.Location = New System.Drawing.Point(178, 149)
        Me.intervalNumericUpDown.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.intervalNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.intervalNumericUpDown.Name = "intervalNumericUpDown"
        Me.intervalNumericUpDown.Size = New System.Drawing.Size(50, 19)
        Me.intervalNumericUpDown.TabIndex = 6
        Me.intervalNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ItaricCheckBox
        '
        Me.ItaricCheckBox.AutoSize = True
        Me.ItaricCheckBox.Location = New System.Drawing.Point(178, 108)
        Me.ItaricCheckBox.Name = "ItaricCheckBox"
        Me.ItaricCheckBox.Size = New System.Drawing.Size(48, 16)
        Me.ItaricCheckBox.TabIndex = 5
        Me.ItaricCheckBox.Text = "斜体"
        Me.ItaricCheckBox.UseVisualStyleBackColor = True
        '
        'BoldCheckBox
        '
        Me.BoldCheckBox.AutoSize = True
        Me.BoldCheckBox.Location = New System.Drawing.Point(178, 86)
        Me.BoldCheckBox.Name = "BoldCheckBox"
        Me.BoldCheckBox.Size = New System.Drawing.Size(48, 16)
        Me.BoldCheckBox.TabIndex = 4
        Me.BoldCheckBox.Text = "太字"
        Me.BoldCheckBox.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(178, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "サイズ"
        '
        'FontSizeNumericUpDown
        '
        Me.FontSizeNumericUpDown.Location = New System.Drawing.Point(178, 61)
        Me.FontSizeNumericUpDown.Name = "FontSizeNumericUpDown"
        Me.FontSizeNumericUpDown.Size = New System.Drawing.Size(50, 19)
        Me.FontSizeNumericUpDown.TabIndex = 2
        '
        'FontListBox
        '
        Me.FontListBox.FormattingEnabled = True
        Me.FontListBox.ItemHeight = 12
        Me.FontListBox.Location = New System.Drawing.Point(13, 43)
        Me.FontListBox.Name = "FontListBox"
        Me.FontListBox.Size = New System.Drawing.Size(159, 124)
        Me.FontListBox.TabIndex = 1
        '
        'MojiTextBox
        '
        Me.MojiTextBox.Location = New System.Drawing.Point(13, 18)
        Me.MojiTextBox.Name = "MojiTextBox"
        Me.MojiTextBox.Size = New System.Drawing.Size(215, 19)
        Me.MojiTextBox.TabIndex = 0
        '
        'ClearButton
        '
        Me.ClearButton.Location = New System.Drawing.Point(770, 473)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(236, 50)
        Me.ClearButton.TabIndex = 15
        Me.ClearButton.Text = "クリア"
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'SaveFileDialog
        '
        '
        'LoadFileDialog
        '
        Me.LoadFileDialog.FileName = "*.bmp"
        '
        'ViewPictureBox
        '
        Me.ViewPictureBox.Location = New System.Drawing.Point(109, 14)
        Me.ViewPictureBox.Name = "ViewPictureBox"
        Me.ViewPictureBox.Size = New System.Drawing.Size(639, 639)
        Me.ViewPictureBox.TabIndex = 17
        Me.ViewPictureBox.TabStop = False
        '
        'WritePictureBox
        '
        Me.WritePictureBox.Location = New System.Drawing.Point(670, 321)
        Me.WritePictureBox.Name = "WritePictureBox"
        Me.WritePictureBox.Size = New System.Drawing.Size(639, 639)
        Me.WritePictureBox.TabIndex = 19
        Me.WritePictureBox.TabStop = False
        Me.WritePictureBox.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1019, 666)
        Me.Controls.Add(Me.WritePictureBox)
        Me.Controls.Add(Me.ViewPictureBox)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.LoadButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SplitComboBox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "かんたん！魔方円 Ver1.00"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PenSizePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.intervalNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FontSizeNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ViewPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WritePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SplitComboBox As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents StyleLIneRadioButton As RadioButton
    Friend WithEvents StyleStarRadioButton As RadioButton
    Friend WithEvents StyleCircleRadioButton As RadioButton
    Friend WithEvents StyleFreeRadioButton As RadioButton
    Friend WithEvents SquereRadioButton As RadioButton
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents PenSizePictureBox As PictureBox
    Friend WithEvents PenSizeComboBox As ComboBox
    Friend WithEvents SaveButton As Button
    Friend WithEvents LoadButton As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents MojiTextBox As TextBox
    Friend WithEvents FontListBox As ListBox
    Friend WithEvents MojiRadioButton As RadioButton
    Friend WithEvents Label3 As Label
    Friend WithEvents FontSizeNumericUpDown As NumericUpDown
    Friend WithEvents ItaricCheckBox As CheckBox
    Friend WithEvents BoldCheckBox As CheckBox
    Friend WithEvents ClearButton As Button
    Friend WithEvents PathLineRadioButton As RadioButton
    Friend WithEvents SaveFileDialog As SaveFileDialog
    Friend WithEvents LoadFileDialog As OpenFileDialog
    Friend WithEvents Label2 As Label
    Friend WithEvents intervalNumericUpDown As NumericUpDown
    Friend WithEvents ViewPictureBox As PictureBox
    Friend WithEvents WritePictureBox As PictureBox
End Class
