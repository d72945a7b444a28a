<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formNicola
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするのに使用します。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formNicola))
        Me.tabNicola = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.label01 = New System.Windows.Forms.Label()
        Me.label00 = New System.Windows.Forms.Label()
        Me.pictureBox01 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.buttonCancel0 = New System.Windows.Forms.Button()
        Me.buttonOK0 = New System.Windows.Forms.Button()
        Me.buttonNicola0 = New System.Windows.Forms.Button()
        Me.radioMuhenkan = New System.Windows.Forms.RadioButton()
        Me.radioOff = New System.Windows.Forms.RadioButton()
        Me.radioUserToggle = New System.Windows.Forms.RadioButton()
        Me.radioHankaku = New System.Windows.Forms.RadioButton()
        Me.radioEisu = New System.Windows.Forms.RadioButton()
        Me.pictureBox00 = New System.Windows.Forms.PictureBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.textUserToggle = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.buttonOK1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.label21 = New System.Windows.Forms.Label()
        Me.label20 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.buttonNicola2 = New System.Windows.Forms.Button()
        Me.buttonOK2 = New System.Windows.Forms.Button()
        Me.labelMes = New System.Windows.Forms.Label()
        Me.pictureBox21 = New System.Windows.Forms.PictureBox()
        Me.pictureBox20 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tabNicola.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        CType(Me.pictureBox01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureBox00, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.pictureBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabNicola
        '
        Me.tabNicola.Controls.Add(Me.TabPage0)
        Me.tabNicola.Controls.Add(Me.TabPage1)
        Me.tabNicola.Controls.Add(Me.TabPage2)
        Me.tabNicola.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabNicola.Location = New System.Drawing.Point(0, 0)
        Me.tabNicola.Margin = New System.Windows.Forms.Padding(2)
        Me.tabNicola.Name = "tabNicola"
        Me.tabNicola.SelectedIndex = 0
        Me.tabNicola.Size = New System.Drawing.Size(1007, 604)
        Me.tabNicola.TabIndex = 114
        Me.tabNicola.TabStop = False
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.label01)
        Me.TabPage0.Controls.Add(Me.label00)
        Me.TabPage0.Controls.Add(Me.pictureBox01)
        Me.TabPage0.Controls.Add(Me.Label5)
        Me.TabPage0.Controls.Add(Me.buttonCancel0)
        Me.TabPage0.Controls.Add(Me.buttonOK0)
        Me.TabPage0.Controls.Add(Me.buttonNicola0)
        Me.TabPage0.Controls.Add(Me.radioMuhenkan)
        Me.TabPage0.Controls.Add(Me.radioOff)
        Me.TabPage0.Controls.Add(Me.radioUserToggle)
        Me.TabPage0.Controls.Add(Me.radioHankaku)
        Me.TabPage0.Controls.Add(Me.radioEisu)
        Me.TabPage0.Controls.Add(Me.pictureBox00)
        Me.TabPage0.Location = New System.Drawing.Point(4, 25)
        Me.TabPage0.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage0.Size = New System.Drawing.Size(999, 575)
        Me.TabPage0.TabIndex = 1
        Me.TabPage0.Text = "OS選択"
        '
        'label01
        '
        Me.label01.AutoSize = True
        Me.label01.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label01.Location = New System.Drawing.Point(5, 363)
        Me.label01.Name = "label01"
        Me.label01.Size = New System.Drawing.Size(239, 15)
        Me.label01.TabIndex = 157
        Me.label01.Text = "日本語入力・親指シフトOFFの方法"
        '
        'label00
        '
        Me.label00.AutoSize = True
        Me.label00.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label00.Location = New System.Drawing.Point(5, 141)
        Me.label00.Name = "label00"
        Me.label00.Size = New System.Drawing.Size(232, 15)
        Me.label00.TabIndex = 158
        Me.label00.Text = "日本語入力・親指シフトONの方法"
        '
        'pictureBox01
        '
        Me.pictureBox01.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pictureBox01.Location = New System.Drawing.Point(8, 385)
        Me.pictureBox01.Margin = New System.Windows.Forms.Padding(2)
        Me.pictureBox01.Name = "pictureBox01"
        Me.pictureBox01.Size = New System.Drawing.Size(987, 187)
        Me.pictureBox01.TabIndex = 156
        Me.pictureBox01.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(2, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(384, 15)
        Me.Label5.TabIndex = 153
        Me.Label5.Text = "親指シフトOFFまたは スマフォ(PC)のOSを選択して下さい。"
        '
        'buttonCancel0
        '
        Me.buttonCancel0.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel0.Location = New System.Drawing.Point(666, 100)
        Me.buttonCancel0.Margin = New System.Windows.Forms.Padding(2)
        Me.buttonCancel0.Name = "buttonCancel0"
        Me.buttonCancel0.Size = New System.Drawing.Size(62, 25)
        Me.buttonCancel0.TabIndex = 129
        Me.buttonCancel0.Text = "キャンセル"
        Me.buttonCancel0.UseVisualStyleBackColor = True
        '
        'buttonOK0
        '
        Me.buttonOK0.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK0.Location = New System.Drawing.Point(600, 100)
        Me.buttonOK0.Margin = New System.Windows.Forms.Padding(2)
        Me.buttonOK0.Name = "buttonOK0"
        Me.buttonOK0.Size = New System.Drawing.Size(62, 25)
        Me.buttonOK0.TabIndex = 128
        Me.buttonOK0.Text = "次へ"
        Me.buttonOK0.UseVisualStyleBackColor = True
        '
        'buttonNicola0
        '
        Me.buttonNicola0.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonNicola0.Location = New System.Drawing.Point(637, 6)
        Me.buttonNicola0.Margin = New System.Windows.Forms.Padding(2)
        Me.buttonNicola0.Name = "buttonNicola0"
        Me.buttonNicola0.Size = New System.Drawing.Size(73, 25)
        Me.buttonNicola0.TabIndex = 141
        Me.buttonNicola0.Text = "Webサイト"
        Me.buttonNicola0.UseVisualStyleBackColor = True
        '
        'radioMuhenkan
        '
        Me.radioMuhenkan.AutoSize = True
        Me.radioMuhenkan.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioMuhenkan.Location = New System.Drawing.Point(11, 105)
        Me.radioMuhenkan.Margin = New System.Windows.Forms.Padding(2)
        Me.radioMuhenkan.Name = "radioMuhenkan"
        Me.radioMuhenkan.Size = New System.Drawing.Size(488, 19)
        Me.radioMuhenkan.TabIndex = 137
        Me.radioMuhenkan.TabStop = True
        Me.radioMuhenkan.Text = "Windowsカスタマイズ (2キー切替) ※Webサイトで設定方法を確認して下さい。"
        Me.radioMuhenkan.UseVisualStyleBackColor = True
        '
        'radioOff
        '
        Me.radioOff.AutoSize = True
        Me.radioOff.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioOff.Location = New System.Drawing.Point(11, 25)
        Me.radioOff.Margin = New System.Windows.Forms.Padding(2)
        Me.radioOff.Name = "radioOff"
        Me.radioOff.Size = New System.Drawing.Size(118, 19)
        Me.radioOff.TabIndex = 136
        Me.radioOff.TabStop = True
        Me.radioOff.Text = "親指シフトOFF"
        Me.radioOff.UseVisualStyleBackColor = True
        '
        'radioUserToggle
        '
        Me.radioUserToggle.AutoSize = True
        Me.radioUserToggle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioUserToggle.Location = New System.Drawing.Point(11, 65)
        Me.radioUserToggle.Margin = New System.Windows.Forms.Padding(2)
        Me.radioUserToggle.Name = "radioUserToggle"
        Me.radioUserToggle.Size = New System.Drawing.Size(150, 19)
        Me.radioUserToggle.TabIndex = 133
        Me.radioUserToggle.Text = "android (1キー切替)"
        Me.radioUserToggle.UseVisualStyleBackColor = True
        '
        'radioHankaku
        '
        Me.radioHankaku.AutoSize = True
        Me.radioHankaku.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioHankaku.Location = New System.Drawing.Point(11, 85)
        Me.radioHankaku.Margin = New System.Windows.Forms.Padding(2)
        Me.radioHankaku.Name = "radioHankaku"
        Me.radioHankaku.Size = New System.Drawing.Size(159, 19)
        Me.radioHankaku.TabIndex = 132
        Me.radioHankaku.TabStop = True
        Me.radioHankaku.Text = "Windows (1キー切替)"
        Me.radioHankaku.UseVisualStyleBackColor = True
        '
        'radioEisu
        '
        Me.radioEisu.AutoSize = True
        Me.radioEisu.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.radioEisu.Location = New System.Drawing.Point(11, 45)
        Me.radioEisu.Margin = New System.Windows.Forms.Padding(2)
        Me.radioEisu.Name = "radioEisu"
        Me.radioEisu.Size = New System.Drawing.Size(221, 19)
        Me.radioEisu.TabIndex = 131
        Me.radioEisu.TabStop = True
        Me.radioEisu.Text = "iPhone/iPad/MAC (2キー切替)"
        Me.radioEisu.UseVisualStyleBackColor = True
        '
        'pictureBox00
        '
        Me.pictureBox00.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pictureBox00.Location = New System.Drawing.Point(8, 163)
        Me.pictureBox00.Margin = New System.Windows.Forms.Padding(2)
        Me.pictureBox00.Name = "pictureBox00"
        Me.pictureBox00.Size = New System.Drawing.Size(987, 187)
        Me.pictureBox00.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pictureBox00.TabIndex = 155
        Me.pictureBox00.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.textUserToggle)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Controls.Add(Me.buttonOK1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Size = New System.Drawing.Size(999, 575)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "日本語切替キー設定"
        '
        'textUserToggle
        '
        Me.textUserToggle.BackColor = System.Drawing.SystemColors.Window
        Me.textUserToggle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textUserToggle.Location = New System.Drawing.Point(445, 103)
        Me.textUserToggle.Name = "textUserToggle"
        Me.textUserToggle.Size = New System.Drawing.Size(100, 22)
        Me.textUserToggle.TabIndex = 154
        Me.textUserToggle.Text = "fff"
        Me.textUserToggle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(274, 105)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(165, 15)
        Me.Label6.TabIndex = 153
        Me.Label6.Text = "日本語入力切り替えキー："
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(2, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(484, 15)
        Me.Label4.TabIndex = 152
        Me.Label4.Text = "日本語入力切り替えキーを確認します (スマフォの機種によって異なります)。"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.imeONOFF
        Me.PictureBox2.Location = New System.Drawing.Point(27, 197)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(300, 238)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 7
        Me.PictureBox2.TabStop = False
        '
        'buttonOK1
        '
        Me.buttonOK1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK1.Location = New System.Drawing.Point(600, 100)
        Me.buttonOK1.Name = "buttonOK1"
        Me.buttonOK1.Size = New System.Drawing.Size(62, 25)
        Me.buttonOK1.TabIndex = 5
        Me.buttonOK1.Text = "次へ"
        Me.buttonOK1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(2, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(727, 150)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.label21)
        Me.TabPage2.Controls.Add(Me.label20)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.buttonNicola2)
        Me.TabPage2.Controls.Add(Me.buttonOK2)
        Me.TabPage2.Controls.Add(Me.labelMes)
        Me.TabPage2.Controls.Add(Me.pictureBox21)
        Me.TabPage2.Controls.Add(Me.pictureBox20)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Size = New System.Drawing.Size(999, 575)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "動作確認"
        '
        'label21
        '
        Me.label21.AutoSize = True
        Me.label21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label21.Location = New System.Drawing.Point(5, 363)
        Me.label21.Name = "label21"
        Me.label21.Size = New System.Drawing.Size(239, 15)
        Me.label21.TabIndex = 151
        Me.label21.Text = "日本語入力・親指シフトOFFの方法"
        '
        'label20
        '
        Me.label20.AutoSize = True
        Me.label20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label20.Location = New System.Drawing.Point(5, 141)
        Me.label20.Name = "label20"
        Me.label20.Size = New System.Drawing.Size(232, 15)
        Me.label20.TabIndex = 151
        Me.label20.Text = "日本語入力・親指シフトONの方法"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(384, 15)
        Me.Label3.TabIndex = 150
        Me.Label3.Text = "スマフォ(PC)で日本語入力をON/OFFできるか確認します。"
        '
        'buttonNicola2
        '
        Me.buttonNicola2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonNicola2.Location = New System.Drawing.Point(637, 6)
        Me.buttonNicola2.Margin = New System.Windows.Forms.Padding(2)
        Me.buttonNicola2.Name = "buttonNicola2"
        Me.buttonNicola2.Size = New System.Drawing.Size(73, 25)
        Me.buttonNicola2.TabIndex = 149
        Me.buttonNicola2.Text = "Webサイト"
        Me.buttonNicola2.UseVisualStyleBackColor = True
        '
        'buttonOK2
        '
        Me.buttonOK2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK2.Location = New System.Drawing.Point(600, 100)
        Me.buttonOK2.Margin = New System.Windows.Forms.Padding(2)
        Me.buttonOK2.Name = "buttonOK2"
        Me.buttonOK2.Size = New System.Drawing.Size(62, 25)
        Me.buttonOK2.TabIndex = 146
        Me.buttonOK2.Text = "完了"
        Me.buttonOK2.UseVisualStyleBackColor = True
        '
        'labelMes
        '
        Me.labelMes.AutoSize = True
        Me.labelMes.Location = New System.Drawing.Point(255, 142)
        Me.labelMes.Name = "labelMes"
        Me.labelMes.Size = New System.Drawing.Size(538, 15)
        Me.labelMes.TabIndex = 145
        Me.labelMes.Text = "日本語入力と親指シフトのON/OFFがずれる場合があります、キーを繰り返し押して下さい。"
        Me.labelMes.Visible = False
        '
        'pictureBox21
        '
        Me.pictureBox21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pictureBox21.Location = New System.Drawing.Point(8, 385)
        Me.pictureBox21.Margin = New System.Windows.Forms.Padding(2)
        Me.pictureBox21.Name = "pictureBox21"
        Me.pictureBox21.Size = New System.Drawing.Size(987, 187)
        Me.pictureBox21.TabIndex = 143
        Me.pictureBox21.TabStop = False
        '
        'pictureBox20
        '
        Me.pictureBox20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pictureBox20.Location = New System.Drawing.Point(8, 163)
        Me.pictureBox20.Margin = New System.Windows.Forms.Padding(2)
        Me.pictureBox20.Name = "pictureBox20"
        Me.pictureBox20.Size = New System.Drawing.Size(987, 187)
        Me.pictureBox20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pictureBox20.TabIndex = 141
        Me.pictureBox20.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(2, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(847, 60)
        Me.Label2.TabIndex = 148
        Me.Label2.Text = "1. スマフォ上で日本語入力できるアプリを立ち上げ(メール、LINE、メモ帳、他)、文字入力の状態にして下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2. USBキーボードから下記のキーを押して" &
            "USBキーボードのScroll Lok LEDとスマフォ右上の日本語入力のアイコンが変わることを確認して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　iPhone/iPadの場合は日本語入力のアイコンは表示されません。"
        '
        'formNicola
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1007, 604)
        Me.Controls.Add(Me.tabNicola)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "formNicola"
        Me.Text = "親指シフト設定"
        Me.tabNicola.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TabPage0.PerformLayout()
        CType(Me.pictureBox01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureBox00, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.pictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabNicola As System.Windows.Forms.TabControl
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents buttonCancel0 As System.Windows.Forms.Button
    Friend WithEvents buttonOK0 As System.Windows.Forms.Button
    Friend WithEvents buttonNicola0 As System.Windows.Forms.Button
    Friend WithEvents radioMuhenkan As System.Windows.Forms.RadioButton
    Friend WithEvents radioOff As System.Windows.Forms.RadioButton
    Friend WithEvents radioUserToggle As System.Windows.Forms.RadioButton
    Friend WithEvents radioHankaku As System.Windows.Forms.RadioButton
    Friend WithEvents radioEisu As System.Windows.Forms.RadioButton
    Friend WithEvents buttonOK1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents labelMes As System.Windows.Forms.Label
    Friend WithEvents pictureBox21 As System.Windows.Forms.PictureBox
    Friend WithEvents pictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents buttonOK2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents buttonNicola2 As System.Windows.Forms.Button
    Friend WithEvents label21 As System.Windows.Forms.Label
    Friend WithEvents label20 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents textUserToggle As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents label01 As System.Windows.Forms.Label
    Friend WithEvents label00 As System.Windows.Forms.Label
    Friend WithEvents pictureBox01 As System.Windows.Forms.PictureBox
    Friend WithEvents pictureBox00 As PictureBox
End Class
