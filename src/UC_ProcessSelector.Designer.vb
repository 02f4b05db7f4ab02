<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_ProcessSelector
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.Button_Process = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Button_Process
        '
        Me.Button_Process.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button_Process.Font = New System.Drawing.Font("MS UI Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button_Process.Location = New System.Drawing.Point(0, 0)
        Me.Button_Process.Margin = New System.Windows.Forms.Padding(0)
        Me.Button_Process.Name = "Button_Process"
        Me.Button_Process.Size = New System.Drawing.Size(165, 18)
        Me.Button_Process.TabIndex = 0
        Me.Button_Process.UseVisualStyleBackColor = True
        '
        'UC_ProcessSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Button_Process)
        Me.Name = "UC_ProcessSelector"
        Me.Size = New System.Drawing.Size(165, 18)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button_Process As System.Windows.Forms.Button

End Class
