<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formMain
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
        Me.labelDevName = New System.Windows.Forms.Label()
        Me.listDevice = New System.Windows.Forms.ListBox()
        Me.buttonPair = New System.Windows.Forms.Button()
        Me.buttonConnect = New System.Windows.Forms.Button()
        Me.buttonOS = New System.Windows.Forms.Button()
        Me.buttonNicola = New System.Windows.Forms.Button()
        Me.buttonShortcut = New System.Windows.Forms.Button()
        Me.buttonDebug = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labelDevName
        '
        Me.labelDevName.Location = New System.Drawing.Point(12, 9)
        Me.labelDevName.Name = "labelDevName"
        Me.labelDevName.Size = New System.Drawing.Size(300, 20)
        Me.labelDevName.TabIndex = 0
        Me.labelDevName.Text = "USB2BT"
        '
        'listDevice
        '
        Me.listDevice.Location = New System.Drawing.Point(12, 32)
        Me.listDevice.Name = "listDevice"
        Me.listDevice.Size = New System.Drawing.Size(300, 212)
        Me.listDevice.TabIndex = 1
        '
        'buttonPair
        '
        Me.buttonPair.Location = New System.Drawing.Point(324, 32)
        Me.buttonPair.Name = "buttonPair"
        Me.buttonPair.Size = New System.Drawing.Size(120, 25)
        Me.buttonPair.TabIndex = 2
        Me.buttonPair.Text = "Pair"
        Me.buttonPair.UseVisualStyleBackColor = True
        '
        'buttonConnect
        '
        Me.buttonConnect.Location = New System.Drawing.Point(324, 63)
        Me.buttonConnect.Name = "buttonConnect"
        Me.buttonConnect.Size = New System.Drawing.Size(120, 25)
        Me.buttonConnect.TabIndex = 3
        Me.buttonConnect.Text = "Connect"
        Me.buttonConnect.UseVisualStyleBackColor = True
        '
        'buttonOS
        '
        Me.buttonOS.Location = New System.Drawing.Point(324, 94)
        Me.buttonOS.Name = "buttonOS"
        Me.buttonOS.Size = New System.Drawing.Size(120, 25)
        Me.buttonOS.TabIndex = 4
        Me.buttonOS.Text = "OS"
        Me.buttonOS.UseVisualStyleBackColor = True
        '
        'buttonNicola
        '
        Me.buttonNicola.Location = New System.Drawing.Point(324, 125)
        Me.buttonNicola.Name = "buttonNicola"
        Me.buttonNicola.Size = New System.Drawing.Size(120, 25)
        Me.buttonNicola.TabIndex = 5
        Me.buttonNicola.Text = "NICOLA"
        Me.buttonNicola.UseVisualStyleBackColor = True
        '
        'buttonShortcut
        '
        Me.buttonShortcut.Location = New System.Drawing.Point(324, 156)
        Me.buttonShortcut.Name = "buttonShortcut"
        Me.buttonShortcut.Size = New System.Drawing.Size(120, 25)
        Me.buttonShortcut.TabIndex = 6
        Me.buttonShortcut.Text = "Shortcut key"
        Me.buttonShortcut.UseVisualStyleBackColor = True
        '
        'buttonDebug
        '
        Me.buttonDebug.Location = New System.Drawing.Point(324, 219)
        Me.buttonDebug.Name = "buttonDebug"
        Me.buttonDebug.Size = New System.Drawing.Size(120, 25)
        Me.buttonDebug.TabIndex = 7
        Me.buttonDebug.Text = "Debug"
        Me.buttonDebug.UseVisualStyleBackColor = True
        '
        'formMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(456, 256)
        Me.Controls.Add(Me.buttonDebug)
        Me.Controls.Add(Me.buttonShortcut)
        Me.Controls.Add(Me.buttonNicola)
        Me.Controls.Add(Me.buttonOS)
        Me.Controls.Add(Me.buttonConnect)
        Me.Controls.Add(Me.buttonPair)
        Me.Controls.Add(Me.listDevice)
        Me.Controls.Add(Me.labelDevName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "formMain"
        Me.Text = "USB2BT Plus"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelDevName As System.Windows.Forms.Label
    Friend WithEvents listDevice As System.Windows.Forms.ListBox
    Friend WithEvents buttonPair As System.Windows.Forms.Button
    Friend WithEvents buttonConnect As System.Windows.Forms.Button
    Friend WithEvents buttonOS As System.Windows.Forms.Button
    Friend WithEvents buttonNicola As System.Windows.Forms.Button
    Friend WithEvents buttonShortcut As System.Windows.Forms.Button
    Friend WithEvents buttonDebug As System.Windows.Forms.Button
End Class
