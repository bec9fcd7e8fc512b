<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formGraphSetting
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.txtXmin = New System.Windows.Forms.TextBox()
        Me.txtXmax = New System.Windows.Forms.TextBox()
        Me.txtXgrid = New System.Windows.Forms.TextBox()
        Me.txtYmin = New System.Windows.Forms.TextBox()
        Me.txtYmax = New System.Windows.Forms.TextBox()
        Me.txtYgrid = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtXgridSub = New System.Windows.Forms.TextBox()
        Me.txtYgridSub = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtY2min = New System.Windows.Forms.TextBox()
        Me.txtY2max = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtXmin
        '
        Me.txtXmin.Location = New System.Drawing.Point(63, 29)
        Me.txtXmin.Name = "txtXmin"
        Me.txtXmin.Size = New System.Drawing.Size(58, 19)
        Me.txtXmin.TabIndex = 0
        '
        'txtXmax
        '
        Me.txtXmax.Location = New System.Drawing.Point(132, 28)
        Me.txtXmax.Name = "txtXmax"
        Me.txtXmax.Size = New System.Drawing.Size(54, 19)
        Me.txtXmax.TabIndex = 1
        '
        'txtXgrid
        '
        Me.txtXgrid.Location = New System.Drawing.Point(192, 28)
        Me.txtXgrid.Name = "txtXgrid"
        Me.txtXgrid.Size = New System.Drawing.Size(55, 19)
        Me.txtXgrid.TabIndex = 2
        '
        'txtYmin
        '
        Me.txtYmin.Location = New System.Drawing.Point(64, 52)
        Me.txtYmin.Name = "txtYmin"
        Me.txtYmin.Size = New System.Drawing.Size(58, 19)
        Me.txtYmin.TabIndex = 3
        '
        'txtYmax
        '
        Me.txtYmax.Location = New System.Drawing.Point(132, 52)
        Me.txtYmax.Name = "txtYmax"
        Me.txtYmax.Size = New System.Drawing.Size(54, 19)
        Me.txtYmax.TabIndex = 4
        '
        'txtYgrid
        '
        Me.txtYgrid.Location = New System.Drawing.Point(192, 52)
        Me.txtYgrid.Name = "txtYgrid"
        Me.txtYgrid.Size = New System.Drawing.Size(55, 19)
        Me.txtYgrid.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "X-Axis"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Y-Axis"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(88, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Min"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(150, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Max"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(209, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 12)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Grid"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(192, 76)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(76, 23)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(272, 76)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(61, 23)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(263, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 12)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "subGrid"
        '
        'txtXgridSub
        '
        Me.txtXgridSub.Location = New System.Drawing.Point(256, 28)
        Me.txtXgridSub.Name = "txtXgridSub"
        Me.txtXgridSub.Size = New System.Drawing.Size(55, 19)
        Me.txtXgridSub.TabIndex = 11
        '
        'txtYgridSub
        '
        Me.txtYgridSub.Location = New System.Drawing.Point(256, 52)
        Me.txtYgridSub.Name = "txtYgridSub"
        Me.txtYgridSub.Size = New System.Drawing.Size(55, 19)
        Me.txtYgridSub.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 12)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Y2-Axis"
        '
        'txtY2min
        '
        Me.txtY2min.Location = New System.Drawing.Point(64, 76)
        Me.txtY2min.Name = "txtY2min"
        Me.txtY2min.Size = New System.Drawing.Size(58, 19)
        Me.txtY2min.TabIndex = 14
        '
        'txtY2max
        '
        Me.txtY2max.Location = New System.Drawing.Point(132, 76)
        Me.txtY2max.Name = "txtY2max"
        Me.txtY2max.Size = New System.Drawing.Size(54, 19)
        Me.txtY2max.TabIndex = 15
        '
        'formGraphSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.ClientSize = New System.Drawing.Size(344, 106)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtY2max)
        Me.Controls.Add(Me.txtY2min)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtYgridSub)
        Me.Controls.Add(Me.txtXgridSub)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtYgrid)
        Me.Controls.Add(Me.txtYmax)
        Me.Controls.Add(Me.txtYmin)
        Me.Controls.Add(Me.txtXgrid)
        Me.Controls.Add(Me.txtXmax)
        Me.Controls.Add(Me.txtXmin)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "formGraphSetting"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Graph Setting"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtXmin As TextBox
    Friend WithEvents txtXmax As TextBox
    Friend WithEvents txtXgrid As TextBox
    Friend WithEvents txtYmin As TextBox
    Friend WithEvents txtYmax As TextBox
    Friend WithEvents txtYgrid As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents txtXgridSub As TextBox
    Friend WithEvents txtYgridSub As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtY2min As TextBox
    Friend WithEvents txtY2max As TextBox
End Class
