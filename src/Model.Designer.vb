<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Model
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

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
    Friend WithEvents grpModel As System.Windows.Forms.GroupBox
    Friend WithEvents rdoModelBU70D As System.Windows.Forms.RadioButton
    Friend WithEvents rdoModelS70 As System.Windows.Forms.RadioButton
    Friend WithEvents btWrite As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpModel = New System.Windows.Forms.GroupBox()
        Me.rdoModelBU70D = New System.Windows.Forms.RadioButton()
        Me.rdoModelS70 = New System.Windows.Forms.RadioButton()
        Me.btWrite = New System.Windows.Forms.Button()
        Me.grpModel.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpModel
        '
        Me.grpModel.Controls.Add(Me.rdoModelBU70D)
        Me.grpModel.Controls.Add(Me.rdoModelS70)
        Me.grpModel.Location = New System.Drawing.Point(26, 12)
        Me.grpModel.Name = "grpModel"
        Me.grpModel.Size = New System.Drawing.Size(132, 71)
        Me.grpModel.TabIndex = 59
        Me.grpModel.TabStop = False
        '
        'rdoModelBU70D
        '
        Me.rdoModelBU70D.AutoSize = True
        Me.rdoModelBU70D.Location = New System.Drawing.Point(6, 40)
        Me.rdoModelBU70D.Name = "rdoModelBU70D"
        Me.rdoModelBU70D.Size = New System.Drawing.Size(103, 16)
        Me.rdoModelBU70D.TabIndex = 2
        Me.rdoModelBU70D.Text = "免許局(BU70D)"
        Me.rdoModelBU70D.UseVisualStyleBackColor = True
        '
        'rdoModelS70
        '
        Me.rdoModelS70.AutoSize = True
        Me.rdoModelS70.Location = New System.Drawing.Point(6, 18)
        Me.rdoModelS70.Name = "rdoModelS70"
        Me.rdoModelS70.Size = New System.Drawing.Size(113, 16)
        Me.rdoModelS70.TabIndex = 0
        Me.rdoModelS70.Text = "登録局(S70/M60)"
        Me.rdoModelS70.UseVisualStyleBackColor = True
        '
        'btWrite
        '
        Me.btWrite.Location = New System.Drawing.Point(49, 89)
        Me.btWrite.Name = "btWrite"
        Me.btWrite.Size = New System.Drawing.Size(86, 23)
        Me.btWrite.TabIndex = 60
        Me.btWrite.Text = "OK"
        Me.btWrite.UseVisualStyleBackColor = True
        '
        'Model
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(181, 129)
        Me.ControlBox = False
        Me.Controls.Add(Me.btWrite)
        Me.Controls.Add(Me.grpModel)
        Me.Name = "Model"
        Me.Text = "Select Model"
        Me.grpModel.ResumeLayout(False)
        Me.grpModel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
