<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formShortcut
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formShortcut))
        Me.labelMes = New System.Windows.Forms.Label()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonRemove = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labelMes
        '
        resources.ApplyResources(Me.labelMes, "labelMes")
        Me.labelMes.Name = "labelMes"
        '
        'buttonCancel
        '
        resources.ApplyResources(Me.buttonCancel, "buttonCancel")
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonRemove
        '
        resources.ApplyResources(Me.buttonRemove, "buttonRemove")
        Me.buttonRemove.Name = "buttonRemove"
        Me.buttonRemove.UseVisualStyleBackColor = True
        '
        'formShortcut
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.buttonRemove)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.labelMes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "formShortcut"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labelMes As System.Windows.Forms.Label
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonRemove As System.Windows.Forms.Button
End Class
