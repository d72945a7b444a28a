<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formConnect
    Inherits System.Windows.Forms.Form

    'Form は dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formConnect))
        Me.tabConnect = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.pictureBox0 = New System.Windows.Forms.PictureBox()
        Me.radioOsMAC = New System.Windows.Forms.RadioButton()
        Me.radioOsAndroid = New System.Windows.Forms.RadioButton()
        Me.radioOsWin = New System.Windows.Forms.RadioButton()
        Me.radioOsIOS = New System.Windows.Forms.RadioButton()
        Me.buttonCancel0 = New System.Windows.Forms.Button()
        Me.buttonOK0 = New System.Windows.Forms.Button()
        Me.textMes0 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.buttonCancel1 = New System.Windows.Forms.Button()
        Me.buttonOK1 = New System.Windows.Forms.Button()
        Me.pictureBox1 = New System.Windows.Forms.PictureBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.radioDev3 = New System.Windows.Forms.RadioButton()
        Me.radioDev2 = New System.Windows.Forms.RadioButton()
        Me.radioDev1 = New System.Windows.Forms.RadioButton()
        Me.textMes1 = New System.Windows.Forms.RichTextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.pictureBox2 = New System.Windows.Forms.PictureBox()
        Me.buttonCancel2 = New System.Windows.Forms.Button()
        Me.textMes2 = New System.Windows.Forms.RichTextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.buttonWebJisKB = New System.Windows.Forms.Button()
        Me.buttonOK3 = New System.Windows.Forms.Button()
        Me.textMes3 = New System.Windows.Forms.RichTextBox()
        Me.tabConnect.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.pictureBox0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage0.SuspendLayout()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabConnect
        '
        Me.tabConnect.Controls.Add(Me.TabPage1)
        Me.tabConnect.Controls.Add(Me.TabPage0)
        Me.tabConnect.Controls.Add(Me.TabPage2)
        Me.tabConnect.Controls.Add(Me.TabPage3)
        resources.ApplyResources(Me.tabConnect, "tabConnect")
        Me.tabConnect.Name = "tabConnect"
        Me.tabConnect.SelectedIndex = 0
        Me.tabConnect.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.pictureBox0)
        Me.TabPage1.Controls.Add(Me.radioOsMAC)
        Me.TabPage1.Controls.Add(Me.radioOsAndroid)
        Me.TabPage1.Controls.Add(Me.radioOsWin)
        Me.TabPage1.Controls.Add(Me.radioOsIOS)
        Me.TabPage1.Controls.Add(Me.buttonCancel0)
        Me.TabPage1.Controls.Add(Me.buttonOK0)
        Me.TabPage1.Controls.Add(Me.textMes0)
        Me.TabPage1.Controls.Add(Me.RichTextBox1)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'pictureBox0
        '
        resources.ApplyResources(Me.pictureBox0, "pictureBox0")
        Me.pictureBox0.Name = "pictureBox0"
        Me.pictureBox0.TabStop = False
        '
        'radioOsMAC
        '
        resources.ApplyResources(Me.radioOsMAC, "radioOsMAC")
        Me.radioOsMAC.Name = "radioOsMAC"
        Me.radioOsMAC.UseVisualStyleBackColor = True
        '
        'radioOsAndroid
        '
        resources.ApplyResources(Me.radioOsAndroid, "radioOsAndroid")
        Me.radioOsAndroid.Name = "radioOsAndroid"
        Me.radioOsAndroid.UseVisualStyleBackColor = True
        '
        'radioOsWin
        '
        resources.ApplyResources(Me.radioOsWin, "radioOsWin")
        Me.radioOsWin.Name = "radioOsWin"
        Me.radioOsWin.TabStop = True
        Me.radioOsWin.UseVisualStyleBackColor = True
        '
        'radioOsIOS
        '
        resources.ApplyResources(Me.radioOsIOS, "radioOsIOS")
        Me.radioOsIOS.Name = "radioOsIOS"
        Me.radioOsIOS.TabStop = True
        Me.radioOsIOS.UseVisualStyleBackColor = True
        '
        'buttonCancel0
        '
        resources.ApplyResources(Me.buttonCancel0, "buttonCancel0")
        Me.buttonCancel0.Name = "buttonCancel0"
        Me.buttonCancel0.UseVisualStyleBackColor = True
        '
        'buttonOK0
        '
        resources.ApplyResources(Me.buttonOK0, "buttonOK0")
        Me.buttonOK0.Name = "buttonOK0"
        Me.buttonOK0.UseVisualStyleBackColor = True
        '
        'textMes0
        '
        Me.textMes0.BackColor = System.Drawing.SystemColors.Control
        Me.textMes0.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.textMes0, "textMes0")
        Me.textMes0.Name = "textMes0"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.RichTextBox1, "RichTextBox1")
        Me.RichTextBox1.Name = "RichTextBox1"
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.buttonCancel1)
        Me.TabPage0.Controls.Add(Me.buttonOK1)
        Me.TabPage0.Controls.Add(Me.pictureBox1)
        Me.TabPage0.Controls.Add(Me.RichTextBox2)
        Me.TabPage0.Controls.Add(Me.radioDev3)
        Me.TabPage0.Controls.Add(Me.radioDev2)
        Me.TabPage0.Controls.Add(Me.radioDev1)
        Me.TabPage0.Controls.Add(Me.textMes1)
        resources.ApplyResources(Me.TabPage0, "TabPage0")
        Me.TabPage0.Name = "TabPage0"
        '
        'buttonCancel1
        '
        resources.ApplyResources(Me.buttonCancel1, "buttonCancel1")
        Me.buttonCancel1.Name = "buttonCancel1"
        Me.buttonCancel1.UseVisualStyleBackColor = True
        '
        'buttonOK1
        '
        resources.ApplyResources(Me.buttonOK1, "buttonOK1")
        Me.buttonOK1.Name = "buttonOK1"
        Me.buttonOK1.UseVisualStyleBackColor = True
        '
        'pictureBox1
        '
        resources.ApplyResources(Me.pictureBox1, "pictureBox1")
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.TabStop = False
        '
        'RichTextBox2
        '
        Me.RichTextBox2.BackColor = System.Drawing.SystemColors.Control
        Me.RichTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.RichTextBox2, "RichTextBox2")
        Me.RichTextBox2.Name = "RichTextBox2"
        '
        'radioDev3
        '
        resources.ApplyResources(Me.radioDev3, "radioDev3")
        Me.radioDev3.Name = "radioDev3"
        Me.radioDev3.TabStop = True
        Me.radioDev3.UseVisualStyleBackColor = True
        '
        'radioDev2
        '
        resources.ApplyResources(Me.radioDev2, "radioDev2")
        Me.radioDev2.Name = "radioDev2"
        Me.radioDev2.TabStop = True
        Me.radioDev2.UseVisualStyleBackColor = True
        '
        'radioDev1
        '
        resources.ApplyResources(Me.radioDev1, "radioDev1")
        Me.radioDev1.Name = "radioDev1"
        Me.radioDev1.TabStop = True
        Me.radioDev1.UseVisualStyleBackColor = True
        '
        'textMes1
        '
        Me.textMes1.BackColor = System.Drawing.SystemColors.Control
        Me.textMes1.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.textMes1, "textMes1")
        Me.textMes1.Name = "textMes1"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.pictureBox2)
        Me.TabPage2.Controls.Add(Me.buttonCancel2)
        Me.TabPage2.Controls.Add(Me.textMes2)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'pictureBox2
        '
        resources.ApplyResources(Me.pictureBox2, "pictureBox2")
        Me.pictureBox2.Name = "pictureBox2"
        Me.pictureBox2.TabStop = False
        '
        'buttonCancel2
        '
        resources.ApplyResources(Me.buttonCancel2, "buttonCancel2")
        Me.buttonCancel2.Name = "buttonCancel2"
        Me.buttonCancel2.UseVisualStyleBackColor = True
        '
        'textMes2
        '
        Me.textMes2.BackColor = System.Drawing.SystemColors.Control
        Me.textMes2.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.textMes2, "textMes2")
        Me.textMes2.Name = "textMes2"
        Me.textMes2.TabStop = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.buttonWebJisKB)
        Me.TabPage3.Controls.Add(Me.buttonOK3)
        Me.TabPage3.Controls.Add(Me.textMes3)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        '
        'buttonWebJisKB
        '
        resources.ApplyResources(Me.buttonWebJisKB, "buttonWebJisKB")
        Me.buttonWebJisKB.Name = "buttonWebJisKB"
        Me.buttonWebJisKB.UseVisualStyleBackColor = True
        '
        'buttonOK3
        '
        resources.ApplyResources(Me.buttonOK3, "buttonOK3")
        Me.buttonOK3.Name = "buttonOK3"
        Me.buttonOK3.UseVisualStyleBackColor = True
        '
        'textMes3
        '
        Me.textMes3.BackColor = System.Drawing.SystemColors.Control
        Me.textMes3.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.textMes3, "textMes3")
        Me.textMes3.Name = "textMes3"
        '
        'formConnect
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.tabConnect)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "formConnect"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.tabConnect.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.pictureBox0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage0.ResumeLayout(False)
        Me.TabPage0.PerformLayout()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.pictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabConnect As System.Windows.Forms.TabControl
    Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents textMes1 As System.Windows.Forms.RichTextBox
    Friend WithEvents buttonCancel1 As System.Windows.Forms.Button
    Friend WithEvents buttonOK1 As System.Windows.Forms.Button
    Friend WithEvents radioDev3 As System.Windows.Forms.RadioButton
    Friend WithEvents radioDev2 As System.Windows.Forms.RadioButton
    Friend WithEvents radioDev1 As System.Windows.Forms.RadioButton
    Friend WithEvents buttonCancel0 As System.Windows.Forms.Button
    Friend WithEvents buttonOK0 As System.Windows.Forms.Button
    Friend WithEvents radioOsWin As System.Windows.Forms.RadioButton
    Friend WithEvents radioOsIOS As System.Windows.Forms.RadioButton
    Friend WithEvents textMes0 As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents textMes3 As System.Windows.Forms.RichTextBox
    Friend WithEvents buttonOK3 As System.Windows.Forms.Button
    Friend WithEvents textMes2 As System.Windows.Forms.RichTextBox
    Friend WithEvents radioOsAndroid As System.Windows.Forms.RadioButton
    Friend WithEvents buttonCancel2 As System.Windows.Forms.Button
    Friend WithEvents radioOsMAC As System.Windows.Forms.RadioButton
    Friend WithEvents pictureBox0 As System.Windows.Forms.PictureBox
    Friend WithEvents pictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents buttonWebJisKB As System.Windows.Forms.Button
End Class
