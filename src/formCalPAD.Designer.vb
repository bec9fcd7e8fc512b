<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formCalPAD
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        strFunc0.Dispose()
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formCalPAD))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Tool_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.tool_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tool_VarDisp = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Tool_Disp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tool_Clear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tool_PadClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tool_Curr = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tool_TopMost = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tool_Block = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.Tool_Version = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tool_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tool_break = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataSet1 = New System.Data.DataSet()
        Me.DataTable1 = New System.Data.DataTable()
        Me.DataColumn1 = New System.Data.DataColumn()
        Me.DataColumn2 = New System.Data.DataColumn()
        Me.DataColumn3 = New System.Data.DataColumn()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Tab1 = New System.Windows.Forms.TabControl()
        Me._Tab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.txtCalPad_0 = New System.Windows.Forms.TextBox()
        Me._Tab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtCalPad_1 = New System.Windows.Forms.TextBox()
        Me._Tab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtCalPad_2 = New System.Windows.Forms.TextBox()
        Me._Tab1_TabPage3 = New System.Windows.Forms.TabPage()
        Me.txtCalPad_3 = New System.Windows.Forms.TextBox()
        Me._Tab1_TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtCalPad_4 = New System.Windows.Forms.TextBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.NO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VariableDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValueDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Tab1.SuspendLayout()
        Me._Tab1_TabPage0.SuspendLayout()
        Me._Tab1_TabPage1.SuspendLayout()
        Me._Tab1_TabPage2.SuspendLayout()
        Me._Tab1_TabPage3.SuspendLayout()
        Me._Tab1_TabPage4.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowDrop = True
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton2, Me.ToolStripSeparator1, Me.tool_VarDisp, Me.ToolStripSeparator2, Me.tool_PadClear, Me.ToolStripSeparator3, Me.tool_Curr, Me.ToolStripSeparator4, Me.tool_TopMost, Me.ToolStripSeparator6, Me.tool_Block, Me.ToolStripSeparator5, Me.ToolStripDropDownButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(706, 25)
        Me.ToolStrip1.TabIndex = 59
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tool_Save, Me.tool_Load})
        Me.ToolStripDropDownButton2.Image = CType(resources.GetObject("ToolStripDropDownButton2.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(38, 22)
        Me.ToolStripDropDownButton2.Text = "File"
        '
        'Tool_Save
        '
        Me.Tool_Save.Name = "Tool_Save"
        Me.Tool_Save.Size = New System.Drawing.Size(105, 22)
        Me.Tool_Save.Text = "SAVE"
        Me.Tool_Save.ToolTipText = "現在のPadをテキストファイルに保存します"
        '
        'tool_Load
        '
        Me.tool_Load.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tool_Load.Name = "tool_Load"
        Me.tool_Load.Size = New System.Drawing.Size(105, 22)
        Me.tool_Load.Text = "LOAD"
        Me.tool_Load.ToolTipText = "現在のPadにテキストファイルをロードします。"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tool_VarDisp
        '
        Me.tool_VarDisp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tool_Disp, Me.tool_Clear})
        Me.tool_VarDisp.Name = "tool_VarDisp"
        Me.tool_VarDisp.Size = New System.Drawing.Size(66, 22)
        Me.tool_VarDisp.Text = "Variables"
        Me.tool_VarDisp.ToolTipText = "変数一覧"
        '
        'Tool_Disp
        '
        Me.Tool_Disp.Checked = True
        Me.Tool_Disp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Tool_Disp.Name = "Tool_Disp"
        Me.Tool_Disp.Size = New System.Drawing.Size(103, 22)
        Me.Tool_Disp.Text = "Show"
        Me.Tool_Disp.ToolTipText = "変数一覧を表示します"
        '
        'tool_Clear
        '
        Me.tool_Clear.Name = "tool_Clear"
        Me.tool_Clear.Size = New System.Drawing.Size(103, 22)
        Me.tool_Clear.Text = "Clear"
        Me.tool_Clear.ToolTipText = "変数の値を消去します"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tool_PadClear
        '
        Me.tool_PadClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tool_PadClear.Image = CType(resources.GetObject("tool_PadClear.Image"), System.Drawing.Image)
        Me.tool_PadClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tool_PadClear.Name = "tool_PadClear"
        Me.tool_PadClear.Size = New System.Drawing.Size(57, 22)
        Me.tool_PadClear.Text = "PadClear"
        Me.tool_PadClear.ToolTipText = "現在のPadの内容をクリアします。"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tool_Curr
        '
        Me.tool_Curr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tool_Curr.Image = CType(resources.GetObject("tool_Curr.Image"), System.Drawing.Image)
        Me.tool_Curr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tool_Curr.Name = "tool_Curr"
        Me.tool_Curr.Size = New System.Drawing.Size(40, 22)
        Me.tool_Curr.Text = "CURR"
        Me.tool_Curr.ToolTipText = "計算結果を通貨モード（カンマ区切り&固定小数点以下4桁）で表示します"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tool_TopMost
        '
        Me.tool_TopMost.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tool_TopMost.Image = CType(resources.GetObject("tool_TopMost.Image"), System.Drawing.Image)
        Me.tool_TopMost.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tool_TopMost.Name = "tool_TopMost"
        Me.tool_TopMost.Size = New System.Drawing.Size(33, 22)
        Me.tool_TopMost.Text = "TOP"
        Me.tool_TopMost.ToolTipText = "常に最前面に表示します。"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'tool_Block
        '
        Me.tool_Block.Name = "tool_Block"
        Me.tool_Block.Size = New System.Drawing.Size(65, 22)
        Me.tool_Block.Text = "Block_RUN"
        Me.tool_Block.ToolTipText = "選択した複数行をまとめて実行します"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tool_Version, Me.ToolStripSeparator7, Me.tool_Help, Me.ToolStripSeparator8, Me.tool_break})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(45, 22)
        Me.ToolStripDropDownButton1.Text = "Help"
        '
        'Tool_Version
        '
        Me.Tool_Version.Name = "Tool_Version"
        Me.Tool_Version.Size = New System.Drawing.Size(180, 22)
        Me.Tool_Version.Text = "Version"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(177, 6)
        '
        'tool_Help
        '
        Me.tool_Help.Name = "tool_Help"
        Me.tool_Help.Size = New System.Drawing.Size(180, 22)
        Me.tool_Help.Text = "HELP"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(177, 6)
        '
        'tool_break
        '
        Me.tool_break.Name = "tool_break"
        Me.tool_break.Size = New System.Drawing.Size(180, 22)
        Me.tool_break.Text = "Break"
        Me.tool_break.ToolTipText = "計算中の処理を強制終了します"
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "NewDataSet"
        Me.DataSet1.Tables.AddRange(New System.Data.DataTable() {Me.DataTable1})
        '
        'DataTable1
        '
        Me.DataTable1.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3})
        Me.DataTable1.Constraints.AddRange(New System.Data.Constraint() {New System.Data.UniqueConstraint("Constraint1", New String() {"Variable"}, True)})
        Me.DataTable1.PrimaryKey = New System.Data.DataColumn() {Me.DataColumn1}
        Me.DataTable1.TableName = "Table1"
        '
        'DataColumn1
        '
        Me.DataColumn1.AllowDBNull = False
        Me.DataColumn1.ColumnName = "Variable"
        '
        'DataColumn2
        '
        Me.DataColumn2.ColumnName = "Value"
        '
        'DataColumn3
        '
        Me.DataColumn3.Caption = "NO"
        Me.DataColumn3.ColumnName = "NO"
        Me.DataColumn3.DataType = GetType(Short)
        ' The variable table is complete before DataGridView1 binds to it (Mono binds at once).
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.AllowDrop = True
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 28)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Tab1)
        Me.SplitContainer1.Panel1MinSize = 100
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer1.Panel2MinSize = 100
        Me.SplitContainer1.Size = New System.Drawing.Size(706, 382)
        Me.SplitContainer1.SplitterDistance = 542
        Me.SplitContainer1.TabIndex = 63
        '
        'Tab1
        '
        Me.Tab1.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.Tab1.Controls.Add(Me._Tab1_TabPage0)
        Me.Tab1.Controls.Add(Me._Tab1_TabPage1)
        Me.Tab1.Controls.Add(Me._Tab1_TabPage2)
        Me.Tab1.Controls.Add(Me._Tab1_TabPage3)
        Me.Tab1.Controls.Add(Me._Tab1_TabPage4)
        Me.Tab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.Tab1.Location = New System.Drawing.Point(0, 0)
        Me.Tab1.Name = "Tab1"
        Me.Tab1.SelectedIndex = 4
        Me.Tab1.Size = New System.Drawing.Size(542, 382)
        Me.Tab1.TabIndex = 49
        '
        '_Tab1_TabPage0
        '
        Me._Tab1_TabPage0.Controls.Add(Me.txtCalPad_0)
        Me._Tab1_TabPage0.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Tab1_TabPage0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Tab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._Tab1_TabPage0.Name = "_Tab1_TabPage0"
        Me._Tab1_TabPage0.Size = New System.Drawing.Size(534, 356)
        Me._Tab1_TabPage0.TabIndex = 0
        Me._Tab1_TabPage0.Text = "Pad 0"
        '
        'txtCalPad_0
        '
        Me.txtCalPad_0.AcceptsReturn = True
        Me.txtCalPad_0.AllowDrop = True
        Me.txtCalPad_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtCalPad_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCalPad_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCalPad_0.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCalPad_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCalPad_0.Location = New System.Drawing.Point(0, 0)
        Me.txtCalPad_0.MaxLength = 0
        Me.txtCalPad_0.Multiline = True
        Me.txtCalPad_0.Name = "txtCalPad_0"
        Me.txtCalPad_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCalPad_0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCalPad_0.Size = New System.Drawing.Size(534, 356)
        Me.txtCalPad_0.TabIndex = 52
        '
        '_Tab1_TabPage1
        '
        Me._Tab1_TabPage1.Controls.Add(Me.txtCalPad_1)
        Me._Tab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._Tab1_TabPage1.Name = "_Tab1_TabPage1"
        Me._Tab1_TabPage1.Size = New System.Drawing.Size(534, 356)
        Me._Tab1_TabPage1.TabIndex = 1
        Me._Tab1_TabPage1.Text = "Pad 1"
        '
        'txtCalPad_1
        '
        Me.txtCalPad_1.AcceptsReturn = True
        Me.txtCalPad_1.AllowDrop = True
        Me.txtCalPad_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtCalPad_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCalPad_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCalPad_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCalPad_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCalPad_1.Location = New System.Drawing.Point(0, 0)
        Me.txtCalPad_1.MaxLength = 0
        Me.txtCalPad_1.Multiline = True
        Me.txtCalPad_1.Name = "txtCalPad_1"
        Me.txtCalPad_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCalPad_1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCalPad_1.Size = New System.Drawing.Size(534, 356)
        Me.txtCalPad_1.TabIndex = 53
        '
        '_Tab1_TabPage2
        '
        Me._Tab1_TabPage2.Controls.Add(Me.txtCalPad_2)
        Me._Tab1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._Tab1_TabPage2.Name = "_Tab1_TabPage2"
        Me._Tab1_TabPage2.Size = New System.Drawing.Size(534, 356)
        Me._Tab1_TabPage2.TabIndex = 2
        Me._Tab1_TabPage2.Text = "Pad 2"
        '
        'txtCalPad_2
        '
        Me.txtCalPad_2.AcceptsReturn = True
        Me.txtCalPad_2.AllowDrop = True
        Me.txtCalPad_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtCalPad_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCalPad_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCalPad_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCalPad_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCalPad_2.Location = New System.Drawing.Point(0, 0)
        Me.txtCalPad_2.MaxLength = 0
        Me.txtCalPad_2.Multiline = True
        Me.txtCalPad_2.Name = "txtCalPad_2"
        Me.txtCalPad_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCalPad_2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCalPad_2.Size = New System.Drawing.Size(534, 356)
        Me.txtCalPad_2.TabIndex = 54
        '
        '_Tab1_TabPage3
        '
        Me._Tab1_TabPage3.Controls.Add(Me.txtCalPad_3)
        Me._Tab1_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._Tab1_TabPage3.Name = "_Tab1_TabPage3"
        Me._Tab1_TabPage3.Size = New System.Drawing.Size(534, 356)
        Me._Tab1_TabPage3.TabIndex = 3
        Me._Tab1_TabPage3.Text = "Pad 3"
        '
        'txtCalPad_3
        '
        Me.txtCalPad_3.AcceptsReturn = True
        Me.txtCalPad_3.AllowDrop = True
        Me.txtCalPad_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtCalPad_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCalPad_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCalPad_3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCalPad_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCalPad_3.Location = New System.Drawing.Point(0, 0)
        Me.txtCalPad_3.MaxLength = 0
        Me.txtCalPad_3.Multiline = True
        Me.txtCalPad_3.Name = "txtCalPad_3"
        Me.txtCalPad_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCalPad_3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCalPad_3.Size = New System.Drawing.Size(534, 356)
        Me.txtCalPad_3.TabIndex = 55
        '
        '_Tab1_TabPage4
        '
        Me._Tab1_TabPage4.Controls.Add(Me.txtCalPad_4)
        Me._Tab1_TabPage4.Location = New System.Drawing.Point(4, 22)
        Me._Tab1_TabPage4.Name = "_Tab1_TabPage4"
        Me._Tab1_TabPage4.Size = New System.Drawing.Size(534, 356)
        Me._Tab1_TabPage4.TabIndex = 4
        Me._Tab1_TabPage4.Text = "Pad 4"
        '
        'txtCalPad_4
        '
        Me.txtCalPad_4.AcceptsReturn = True
        Me.txtCalPad_4.AllowDrop = True
        Me.txtCalPad_4.BackColor = System.Drawing.SystemColors.Window
        Me.txtCalPad_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCalPad_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCalPad_4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCalPad_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCalPad_4.Location = New System.Drawing.Point(0, 0)
        Me.txtCalPad_4.MaxLength = 0
        Me.txtCalPad_4.Multiline = True
        Me.txtCalPad_4.Name = "txtCalPad_4"
        Me.txtCalPad_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCalPad_4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCalPad_4.Size = New System.Drawing.Size(534, 356)
        Me.txtCalPad_4.TabIndex = 56
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NO, Me.VariableDataGridViewTextBoxColumn, Me.ValueDataGridViewTextBoxColumn})
        Me.DataGridView1.DataMember = "Table1"
        Me.DataGridView1.DataSource = Me.DataSet1
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 18
        Me.DataGridView1.Size = New System.Drawing.Size(160, 382)
        Me.DataGridView1.TabIndex = 63
        '
        'NO
        '
        Me.NO.DataPropertyName = "NO"
        DataGridViewCellStyle2.Format = "N0"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.NO.DefaultCellStyle = DataGridViewCellStyle2
        Me.NO.FillWeight = 30.0!
        Me.NO.HeaderText = "NO"
        Me.NO.Name = "NO"
        Me.NO.ReadOnly = True
        Me.NO.Width = 30
        '
        'VariableDataGridViewTextBoxColumn
        '
        Me.VariableDataGridViewTextBoxColumn.DataPropertyName = "Variable"
        Me.VariableDataGridViewTextBoxColumn.HeaderText = "Variable"
        Me.VariableDataGridViewTextBoxColumn.Name = "VariableDataGridViewTextBoxColumn"
        '
        'ValueDataGridViewTextBoxColumn
        '
        Me.ValueDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ValueDataGridViewTextBoxColumn.DataPropertyName = "Value"
        Me.ValueDataGridViewTextBoxColumn.HeaderText = "Value"
        Me.ValueDataGridViewTextBoxColumn.Name = "ValueDataGridViewTextBoxColumn"
        Me.ValueDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "txt"
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\Users\user\Documents\CalPad_Net_Backup\CalPAD.NET_20140806\sCalPAD_net\b" & _
    "in\sCalPad.chm"
        '
        'formCalPAD
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(706, 410)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "formCalPAD"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "sCalPAD"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Tab1.ResumeLayout(False)
        Me._Tab1_TabPage0.ResumeLayout(False)
        Me._Tab1_TabPage0.PerformLayout()
        Me._Tab1_TabPage1.ResumeLayout(False)
        Me._Tab1_TabPage1.PerformLayout()
        Me._Tab1_TabPage2.ResumeLayout(False)
        Me._Tab1_TabPage2.PerformLayout()
        Me._Tab1_TabPage3.ResumeLayout(False)
        Me._Tab1_TabPage3.PerformLayout()
        Me._Tab1_TabPage4.ResumeLayout(False)
        Me._Tab1_TabPage4.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tool_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tool_VarDisp As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Tool_Disp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tool_Clear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DataSet1 As System.Data.DataSet
    Friend WithEvents DataTable1 As System.Data.DataTable
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Public WithEvents Tab1 As System.Windows.Forms.TabControl
    Public WithEvents _Tab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents txtCalPad_0 As System.Windows.Forms.TextBox
    Public WithEvents _Tab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents txtCalPad_1 As System.Windows.Forms.TextBox
    Public WithEvents _Tab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents txtCalPad_2 As System.Windows.Forms.TextBox
    Public WithEvents _Tab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents txtCalPad_3 As System.Windows.Forms.TextBox
    Public WithEvents _Tab1_TabPage4 As System.Windows.Forms.TabPage
    Public WithEvents txtCalPad_4 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Tool_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tool_Version As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents tool_PadClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents tool_Curr As System.Windows.Forms.ToolStripButton
    Friend WithEvents tool_TopMost As System.Windows.Forms.ToolStripButton
    Friend WithEvents tool_break As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tool_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DataColumn3 As DataColumn
    Friend WithEvents NO As DataGridViewTextBoxColumn
    Friend WithEvents VariableDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ValueDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents tool_Block As ToolStripLabel
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
End Class
