<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSectionEditor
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
        Me.picSectionGround = New System.Windows.Forms.Panel()
        Me.picSection = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblStoryName = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCy = New System.Windows.Forms.TextBox()
        Me.txtCx = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cboNCy = New System.Windows.Forms.ComboBox()
        Me.cboNCx = New System.Windows.Forms.ComboBox()
        Me.cboFi = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butApDungTatCa = New System.Windows.Forms.Button()
        Me.butApDungTangTren = New System.Windows.Forms.Button()
        Me.picSectionGround.SuspendLayout()
        CType(Me.picSection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'picSectionGround
        '
        Me.picSectionGround.BackColor = System.Drawing.Color.White
        Me.picSectionGround.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSectionGround.Controls.Add(Me.picSection)
        Me.picSectionGround.Location = New System.Drawing.Point(6, 8)
        Me.picSectionGround.Name = "picSectionGround"
        Me.picSectionGround.Size = New System.Drawing.Size(290, 290)
        Me.picSectionGround.TabIndex = 3
        '
        'picSection
        '
        Me.picSection.BackColor = System.Drawing.Color.LightGray
        Me.picSection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSection.Location = New System.Drawing.Point(27, 31)
        Me.picSection.Name = "picSection"
        Me.picSection.Size = New System.Drawing.Size(136, 126)
        Me.picSection.TabIndex = 0
        Me.picSection.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 314)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Tên tầng:"
        '
        'lblStoryName
        '
        Me.lblStoryName.AutoSize = True
        Me.lblStoryName.ForeColor = System.Drawing.Color.Blue
        Me.lblStoryName.Location = New System.Drawing.Point(67, 314)
        Me.lblStoryName.Name = "lblStoryName"
        Me.lblStoryName.Size = New System.Drawing.Size(49, 16)
        Me.lblStoryName.TabIndex = 5
        Me.lblStoryName.Text = "Label2"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCy)
        Me.GroupBox1.Controls.Add(Me.txtCx)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 341)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(142, 100)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tiết diện"
        '
        'txtCy
        '
        Me.txtCy.Location = New System.Drawing.Point(80, 44)
        Me.txtCy.Name = "txtCy"
        Me.txtCy.Size = New System.Drawing.Size(46, 22)
        Me.txtCy.TabIndex = 16
        '
        'txtCx
        '
        Me.txtCx.Location = New System.Drawing.Point(80, 19)
        Me.txtCx.Name = "txtCx"
        Me.txtCx.Size = New System.Drawing.Size(46, 22)
        Me.txtCx.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Cy (m) ="
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Cx (m) ="
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboNCy)
        Me.GroupBox2.Controls.Add(Me.cboNCx)
        Me.GroupBox2.Controls.Add(Me.cboFi)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(154, 341)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(142, 100)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Tiết diện"
        '
        'cboNCy
        '
        Me.cboNCy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNCy.FormattingEnabled = True
        Me.cboNCy.Items.AddRange(New Object() {"2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.cboNCy.Location = New System.Drawing.Point(80, 44)
        Me.cboNCy.Name = "cboNCy"
        Me.cboNCy.Size = New System.Drawing.Size(46, 24)
        Me.cboNCy.TabIndex = 17
        '
        'cboNCx
        '
        Me.cboNCx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNCx.FormattingEnabled = True
        Me.cboNCx.Items.AddRange(New Object() {"2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.cboNCx.Location = New System.Drawing.Point(80, 19)
        Me.cboNCx.Name = "cboNCx"
        Me.cboNCx.Size = New System.Drawing.Size(46, 24)
        Me.cboNCx.TabIndex = 16
        '
        'cboFi
        '
        Me.cboFi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFi.FormattingEnabled = True
        Me.cboFi.Items.AddRange(New Object() {"10", "12", "14", "16", "18", "20", "22", "25", "28", "30", "32"})
        Me.cboFi.Location = New System.Drawing.Point(80, 69)
        Me.cboFi.Name = "cboFi"
        Me.cboFi.Size = New System.Drawing.Size(46, 24)
        Me.cboFi.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 16)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Fi ="
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 16)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "nCy ="
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 16)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "nCx ="
        '
        'butOK
        '
        Me.butOK.Location = New System.Drawing.Point(6, 447)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(290, 30)
        Me.butOK.TabIndex = 15
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'butApDungTatCa
        '
        Me.butApDungTatCa.Location = New System.Drawing.Point(6, 479)
        Me.butApDungTatCa.Name = "butApDungTatCa"
        Me.butApDungTatCa.Size = New System.Drawing.Size(290, 30)
        Me.butApDungTatCa.TabIndex = 16
        Me.butApDungTatCa.Text = "Áp dụng cho tất cả các tầng"
        Me.butApDungTatCa.UseVisualStyleBackColor = True
        '
        'butApDungTangTren
        '
        Me.butApDungTangTren.Location = New System.Drawing.Point(6, 512)
        Me.butApDungTangTren.Name = "butApDungTangTren"
        Me.butApDungTangTren.Size = New System.Drawing.Size(290, 30)
        Me.butApDungTangTren.TabIndex = 17
        Me.butApDungTangTren.Text = "Áp dụng cho các tầng trên"
        Me.butApDungTangTren.UseVisualStyleBackColor = True
        '
        'frmSectionEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(301, 547)
        Me.Controls.Add(Me.butApDungTangTren)
        Me.Controls.Add(Me.butApDungTatCa)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblStoryName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.picSectionGround)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmSectionEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Section Editor"
        Me.picSectionGround.ResumeLayout(False)
        CType(Me.picSection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picSectionGround As System.Windows.Forms.Panel
    Friend WithEvents picSection As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblStoryName As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCx As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboFi As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCy As System.Windows.Forms.TextBox
    Friend WithEvents cboNCy As System.Windows.Forms.ComboBox
    Friend WithEvents cboNCx As System.Windows.Forms.ComboBox
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butApDungTatCa As System.Windows.Forms.Button
    Friend WithEvents butApDungTangTren As System.Windows.Forms.Button

End Class
