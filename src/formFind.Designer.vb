<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formFind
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdFindNext = New System.Windows.Forms.Button
        Me.cmdFindRev = New System.Windows.Forms.Button
        Me.cmbFindString = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "検索文字列"
        '
        'cmdFindNext
        '
        Me.cmdFindNext.Location = New System.Drawing.Point(12, 35)
        Me.cmdFindNext.Name = "cmdFindNext"
        Me.cmdFindNext.Size = New System.Drawing.Size(114, 19)
        Me.cmdFindNext.TabIndex = 2
        Me.cmdFindNext.Text = "次を検索"
        Me.cmdFindNext.UseVisualStyleBackColor = True
        '
        'cmdFindRev
        '
        Me.cmdFindRev.Location = New System.Drawing.Point(158, 35)
        Me.cmdFindRev.Name = "cmdFindRev"
        Me.cmdFindRev.Size = New System.Drawing.Size(114, 19)
        Me.cmdFindRev.TabIndex = 3
        Me.cmdFindRev.Text = "前を検索"
        Me.cmdFindRev.UseVisualStyleBackColor = True
        '
        'cmbFindString
        '
        Me.cmbFindString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFindString.FormattingEnabled = True
        Me.cmbFindString.Location = New System.Drawing.Point(73, 9)
        Me.cmbFindString.Name = "cmbFindString"
        Me.cmbFindString.Size = New System.Drawing.Size(202, 20)
        Me.cmbFindString.TabIndex = 4
        '
        'formFind
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 61)
        Me.Controls.Add(Me.cmbFindString)
        Me.Controls.Add(Me.cmdFindRev)
        Me.Controls.Add(Me.cmdFindNext)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(600, 100)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 100)
        Me.Name = "formFind"
        Me.Text = "文字列検索"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdFindNext As System.Windows.Forms.Button
    Friend WithEvents cmdFindRev As System.Windows.Forms.Button
    Friend WithEvents cmbFindString As System.Windows.Forms.ComboBox
End Class
