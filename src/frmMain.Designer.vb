<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboMacThep = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboCapBeTong = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGrid = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.mbutLoadMDB = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtMuyMin = New System.Windows.Forms.TextBox()
        Me.txtMuyMax = New System.Windows.Forms.TextBox()
        Me.txtAo = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.butClear = New System.Windows.Forms.Button()
        Me.butAddAll = New System.Windows.Forms.Button()
        Me.txtFastSelect = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lstDColumn = New System.Windows.Forms.ListBox()
        Me.lstSColumn = New System.Windows.Forms.ListBox()
        Me.butRun = New System.Windows.Forms.Button()
        Me.butExport = New System.Windows.Forms.Button()
        Me.DataGridHeader = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cboStory = New System.Windows.Forms.ComboBox()
        Me.butVeBDTT = New System.Windows.Forms.Button()
        Me.butCacTHKhac = New System.Windows.Forms.Button()
        Me.txtColumnName = New System.Windows.Forms.TextBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox1.SuspendLayout()
        Me.MainMenu.SuspendLayout()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DataGridHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboMacThep)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboCapBeTong)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 58)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(188, 108)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Đặc trưng Vật liệu"
        '
        'cboMacThep
        '
        Me.cboMacThep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMacThep.FormattingEnabled = True
        Me.cboMacThep.Items.AddRange(New Object() {"AII", "AIII"})
        Me.cboMacThep.Location = New System.Drawing.Point(98, 50)
        Me.cboMacThep.Name = "cboMacThep"
        Me.cboMacThep.Size = New System.Drawing.Size(79, 24)
        Me.cboMacThep.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Mác thép"
        '
        'cboCapBeTong
        '
        Me.cboCapBeTong.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCapBeTong.FormattingEnabled = True
        Me.cboCapBeTong.Items.AddRange(New Object() {"B15", "B20", "B22.5", "B25", "B30", "B35", "B40", "B45", "B50", "B55", "B60"})
        Me.cboCapBeTong.Location = New System.Drawing.Point(98, 22)
        Me.cboCapBeTong.Name = "cboCapBeTong"
        Me.cboCapBeTong.Size = New System.Drawing.Size(79, 24)
        Me.cboCapBeTong.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Cấp bê tông"
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem1})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(1231, 24)
        Me.MainMenu.TabIndex = 3
        Me.MainMenu.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem1
        '
        Me.FileToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem1.Name = "FileToolStripMenuItem1"
        Me.FileToolStripMenuItem1.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem1.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'LoadToolStripMenuItem
        '
        Me.LoadToolStripMenuItem.Name = "LoadToolStripMenuItem"
        Me.LoadToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.LoadToolStripMenuItem.Text = "Load "
        '
        'DataGrid
        '
        Me.DataGrid.AllowUserToAddRows = False
        Me.DataGrid.AllowUserToDeleteRows = False
        Me.DataGrid.AllowUserToResizeColumns = False
        Me.DataGrid.AllowUserToResizeRows = False
        Me.DataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGrid.ColumnHeadersVisible = False
        Me.DataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12})
        Me.DataGrid.Location = New System.Drawing.Point(393, 105)
        Me.DataGrid.MultiSelect = False
        Me.DataGrid.Name = "DataGrid"
        Me.DataGrid.ReadOnly = True
        Me.DataGrid.RowHeadersVisible = False
        Me.DataGrid.Size = New System.Drawing.Size(830, 325)
        Me.DataGrid.TabIndex = 6
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Column2
        '
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.Width = 50
        '
        'Column3
        '
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column3.Width = 50
        '
        'Column4
        '
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column4.Width = 50
        '
        'Column5
        '
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column5.Width = 70
        '
        'Column6
        '
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column6.Width = 70
        '
        'Column7
        '
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column7.Width = 70
        '
        'Column8
        '
        Me.Column8.HeaderText = "Column8"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column8.Width = 70
        '
        'Column9
        '
        Me.Column9.HeaderText = "Column9"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column9.Width = 70
        '
        'Column10
        '
        Me.Column10.HeaderText = "Column10"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        Me.Column10.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column10.Width = 70
        '
        'Column11
        '
        Me.Column11.HeaderText = "Column11"
        Me.Column11.Name = "Column11"
        Me.Column11.ReadOnly = True
        Me.Column11.Width = 70
        '
        'Column12
        '
        Me.Column12.HeaderText = "Column12"
        Me.Column12.Name = "Column12"
        Me.Column12.ReadOnly = True
        Me.Column12.Width = 70
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mbutLoadMDB})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1231, 25)
        Me.ToolStrip1.TabIndex = 14
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'mbutLoadMDB
        '
        Me.mbutLoadMDB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mbutLoadMDB.Image = CType(resources.GetObject("mbutLoadMDB.Image"), System.Drawing.Image)
        Me.mbutLoadMDB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mbutLoadMDB.Name = "mbutLoadMDB"
        Me.mbutLoadMDB.Size = New System.Drawing.Size(23, 22)
        Me.mbutLoadMDB.Text = "ToolStripButton1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtMuyMin)
        Me.GroupBox2.Controls.Add(Me.txtMuyMax)
        Me.GroupBox2.Controls.Add(Me.txtAo)
        Me.GroupBox2.Location = New System.Drawing.Point(199, 58)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(188, 108)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Các thông số khác"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 16)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Muy min"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 16)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Muy Max"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 16)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Lớp bảo vệ"
        '
        'txtMuyMin
        '
        Me.txtMuyMin.Location = New System.Drawing.Point(98, 77)
        Me.txtMuyMin.Name = "txtMuyMin"
        Me.txtMuyMin.Size = New System.Drawing.Size(79, 22)
        Me.txtMuyMin.TabIndex = 16
        Me.txtMuyMin.Text = "0.005"
        '
        'txtMuyMax
        '
        Me.txtMuyMax.Location = New System.Drawing.Point(98, 49)
        Me.txtMuyMax.Name = "txtMuyMax"
        Me.txtMuyMax.Size = New System.Drawing.Size(79, 22)
        Me.txtMuyMax.TabIndex = 15
        Me.txtMuyMax.Text = "0.06"
        '
        'txtAo
        '
        Me.txtAo.Location = New System.Drawing.Point(98, 21)
        Me.txtAo.Name = "txtAo"
        Me.txtAo.Size = New System.Drawing.Size(79, 22)
        Me.txtAo.TabIndex = 14
        Me.txtAo.Text = "0.025"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.butClear)
        Me.GroupBox3.Controls.Add(Me.butAddAll)
        Me.GroupBox3.Controls.Add(Me.txtFastSelect)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.lstDColumn)
        Me.GroupBox3.Controls.Add(Me.lstSColumn)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 168)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(382, 299)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        '
        'butClear
        '
        Me.butClear.Location = New System.Drawing.Point(306, 268)
        Me.butClear.Name = "butClear"
        Me.butClear.Size = New System.Drawing.Size(65, 22)
        Me.butClear.TabIndex = 29
        Me.butClear.Text = "Clear"
        Me.butClear.UseVisualStyleBackColor = True
        '
        'butAddAll
        '
        Me.butAddAll.Location = New System.Drawing.Point(234, 268)
        Me.butAddAll.Name = "butAddAll"
        Me.butAddAll.Size = New System.Drawing.Size(66, 22)
        Me.butAddAll.TabIndex = 28
        Me.butAddAll.Text = "All"
        Me.butAddAll.UseVisualStyleBackColor = True
        '
        'txtFastSelect
        '
        Me.txtFastSelect.Location = New System.Drawing.Point(14, 268)
        Me.txtFastSelect.Name = "txtFastSelect"
        Me.txtFastSelect.Size = New System.Drawing.Size(174, 22)
        Me.txtFastSelect.TabIndex = 27
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(191, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(116, 16)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Các cột sẽ thiết kế"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 16)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Danh sách cột"
        '
        'lstDColumn
        '
        Me.lstDColumn.FormattingEnabled = True
        Me.lstDColumn.ItemHeight = 16
        Me.lstDColumn.Location = New System.Drawing.Point(194, 34)
        Me.lstDColumn.Name = "lstDColumn"
        Me.lstDColumn.Size = New System.Drawing.Size(177, 228)
        Me.lstDColumn.TabIndex = 24
        '
        'lstSColumn
        '
        Me.lstSColumn.FormattingEnabled = True
        Me.lstSColumn.ItemHeight = 16
        Me.lstSColumn.Location = New System.Drawing.Point(14, 34)
        Me.lstSColumn.Name = "lstSColumn"
        Me.lstSColumn.Size = New System.Drawing.Size(174, 228)
        Me.lstSColumn.TabIndex = 23
        '
        'butRun
        '
        Me.butRun.Location = New System.Drawing.Point(160, 473)
        Me.butRun.Name = "butRun"
        Me.butRun.Size = New System.Drawing.Size(103, 41)
        Me.butRun.TabIndex = 24
        Me.butRun.Text = "Thiết kế sơ bộ"
        Me.butRun.UseVisualStyleBackColor = True
        '
        'butExport
        '
        Me.butExport.Location = New System.Drawing.Point(269, 473)
        Me.butExport.Name = "butExport"
        Me.butExport.Size = New System.Drawing.Size(107, 41)
        Me.butExport.TabIndex = 25
        Me.butExport.Text = "Export"
        Me.butExport.UseVisualStyleBackColor = True
        '
        'DataGridHeader
        '
        Me.DataGridHeader.AllowUserToAddRows = False
        Me.DataGridHeader.AllowUserToDeleteRows = False
        Me.DataGridHeader.AllowUserToResizeColumns = False
        Me.DataGridHeader.AllowUserToResizeRows = False
        Me.DataGridHeader.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridHeader.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.Column13, Me.Column14, Me.Column15, Me.Column16, Me.Column17, Me.Column18, Me.Column19, Me.Column20, Me.Column21})
        Me.DataGridHeader.Location = New System.Drawing.Point(393, 65)
        Me.DataGridHeader.MultiSelect = False
        Me.DataGridHeader.Name = "DataGridHeader"
        Me.DataGridHeader.ReadOnly = True
        Me.DataGridHeader.RowHeadersVisible = False
        Me.DataGridHeader.Size = New System.Drawing.Size(830, 40)
        Me.DataGridHeader.TabIndex = 26
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.FillWeight = 700.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "Tầng"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Tên Frame"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 50
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Cx"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 50
        '
        'Column13
        '
        Me.Column13.HeaderText = "Cy"
        Me.Column13.Name = "Column13"
        Me.Column13.ReadOnly = True
        Me.Column13.Width = 50
        '
        'Column14
        '
        Me.Column14.HeaderText = "Tổ hợp"
        Me.Column14.Name = "Column14"
        Me.Column14.ReadOnly = True
        Me.Column14.Width = 70
        '
        'Column15
        '
        Me.Column15.HeaderText = "N"
        Me.Column15.Name = "Column15"
        Me.Column15.ReadOnly = True
        Me.Column15.Width = 70
        '
        'Column16
        '
        Me.Column16.HeaderText = "Mx"
        Me.Column16.Name = "Column16"
        Me.Column16.ReadOnly = True
        Me.Column16.Width = 70
        '
        'Column17
        '
        Me.Column17.HeaderText = "My"
        Me.Column17.Name = "Column17"
        Me.Column17.ReadOnly = True
        Me.Column17.Width = 70
        '
        'Column18
        '
        Me.Column18.HeaderText = "As_tt"
        Me.Column18.Name = "Column18"
        Me.Column18.ReadOnly = True
        Me.Column18.Width = 70
        '
        'Column19
        '
        Me.Column19.HeaderText = "Bố trí thép"
        Me.Column19.Name = "Column19"
        Me.Column19.ReadOnly = True
        Me.Column19.Width = 70
        '
        'Column20
        '
        Me.Column20.HeaderText = "As_tk"
        Me.Column20.Name = "Column20"
        Me.Column20.ReadOnly = True
        Me.Column20.Width = 70
        '
        'Column21
        '
        Me.Column21.HeaderText = "HS an toàn"
        Me.Column21.Name = "Column21"
        Me.Column21.ReadOnly = True
        Me.Column21.Width = 70
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(393, 436)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(830, 20)
        Me.ProgressBar1.TabIndex = 27
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(393, 459)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(49, 16)
        Me.lblStatus.TabIndex = 28
        Me.lblStatus.Text = "Ready"
        '
        'cboStory
        '
        Me.cboStory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStory.FormattingEnabled = True
        Me.cboStory.Location = New System.Drawing.Point(989, 463)
        Me.cboStory.Name = "cboStory"
        Me.cboStory.Size = New System.Drawing.Size(79, 24)
        Me.cboStory.TabIndex = 29
        '
        'butVeBDTT
        '
        Me.butVeBDTT.Location = New System.Drawing.Point(1074, 462)
        Me.butVeBDTT.Name = "butVeBDTT"
        Me.butVeBDTT.Size = New System.Drawing.Size(149, 25)
        Me.butVeBDTT.TabIndex = 30
        Me.butVeBDTT.Text = "Vẽ biểu đồ tương tác"
        Me.butVeBDTT.UseVisualStyleBackColor = True
        '
        'butCacTHKhac
        '
        Me.butCacTHKhac.Location = New System.Drawing.Point(1074, 489)
        Me.butCacTHKhac.Name = "butCacTHKhac"
        Me.butCacTHKhac.Size = New System.Drawing.Size(149, 25)
        Me.butCacTHKhac.TabIndex = 30
        Me.butCacTHKhac.Text = "Các tổ hợp khác"
        Me.butCacTHKhac.UseVisualStyleBackColor = True
        '
        'txtColumnName
        '
        Me.txtColumnName.Location = New System.Drawing.Point(393, 490)
        Me.txtColumnName.Name = "txtColumnName"
        Me.txtColumnName.Size = New System.Drawing.Size(79, 22)
        Me.txtColumnName.TabIndex = 31
        Me.txtColumnName.Text = "C-1"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1231, 520)
        Me.Controls.Add(Me.txtColumnName)
        Me.Controls.Add(Me.butCacTHKhac)
        Me.Controls.Add(Me.butVeBDTT)
        Me.Controls.Add(Me.cboStory)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.DataGridHeader)
        Me.Controls.Add(Me.butExport)
        Me.Controls.Add(Me.butRun)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.DataGrid)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MainMenu)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Column Analysis"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        CType(Me.DataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.DataGridHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboCapBeTong As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboMacThep As System.Windows.Forms.ComboBox
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents mbutLoadMDB As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMuyMin As System.Windows.Forms.TextBox
    Friend WithEvents txtMuyMax As System.Windows.Forms.TextBox
    Friend WithEvents txtAo As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents butClear As System.Windows.Forms.Button
    Friend WithEvents butAddAll As System.Windows.Forms.Button
    Friend WithEvents txtFastSelect As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lstDColumn As System.Windows.Forms.ListBox
    Friend WithEvents lstSColumn As System.Windows.Forms.ListBox
    Friend WithEvents butRun As System.Windows.Forms.Button
    Friend WithEvents butExport As System.Windows.Forms.Button
    Friend WithEvents DataGridHeader As System.Windows.Forms.DataGridView
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cboStory As System.Windows.Forms.ComboBox
    Friend WithEvents butVeBDTT As System.Windows.Forms.Button
    Friend WithEvents butCacTHKhac As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtColumnName As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

End Class
