<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cboDSReport = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.numSoLanIn = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.radMayIn = New System.Windows.Forms.RadioButton
        Me.radPreview = New System.Windows.Forms.RadioButton
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.cboMayIn = New System.Windows.Forms.ComboBox
        Me.chkDongReport = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.numSoLanIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboDSReport
        '
        Me.cboDSReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDSReport.FormattingEnabled = True
        Me.cboDSReport.Location = New System.Drawing.Point(8, 34)
        Me.cboDSReport.Name = "cboDSReport"
        Me.cboDSReport.Size = New System.Drawing.Size(416, 24)
        Me.cboDSReport.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkDongReport)
        Me.GroupBox1.Controls.Add(Me.numSoLanIn)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.radMayIn)
        Me.GroupBox1.Controls.Add(Me.radPreview)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 75)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tùy chọn"
        '
        'numSoLanIn
        '
        Me.numSoLanIn.Location = New System.Drawing.Point(293, 16)
        Me.numSoLanIn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numSoLanIn.Name = "numSoLanIn"
        Me.numSoLanIn.Size = New System.Drawing.Size(75, 22)
        Me.numSoLanIn.TabIndex = 3
        Me.numSoLanIn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(228, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Số lần in:"
        '
        'radMayIn
        '
        Me.radMayIn.AutoSize = True
        Me.radMayIn.Checked = True
        Me.radMayIn.Location = New System.Drawing.Point(23, 18)
        Me.radMayIn.Name = "radMayIn"
        Me.radMayIn.Size = New System.Drawing.Size(65, 20)
        Me.radMayIn.TabIndex = 0
        Me.radMayIn.TabStop = True
        Me.radMayIn.Text = "Máy in"
        Me.radMayIn.UseVisualStyleBackColor = True
        '
        'radPreview
        '
        Me.radPreview.AutoSize = True
        Me.radPreview.Location = New System.Drawing.Point(123, 18)
        Me.radPreview.Name = "radPreview"
        Me.radPreview.Size = New System.Drawing.Size(74, 20)
        Me.radPreview.TabIndex = 1
        Me.radPreview.Text = "Preview"
        Me.radPreview.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(342, 147)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(82, 25)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Thoát"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(257, 147)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(82, 25)
        Me.btnEdit.TabIndex = 3
        Me.btnEdit.Text = "Sửa mẫu in"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(172, 147)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(82, 25)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "In báo cáo"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(85, 147)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(83, 25)
        Me.btnNew.TabIndex = 5
        Me.btnNew.Text = "Tạo mẫu in"
        Me.btnNew.UseVisualStyleBackColor = True
        Me.btnNew.Visible = False
        '
        'cboMayIn
        '
        Me.cboMayIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMayIn.FormattingEnabled = True
        Me.cboMayIn.Location = New System.Drawing.Point(8, 4)
        Me.cboMayIn.Name = "cboMayIn"
        Me.cboMayIn.Size = New System.Drawing.Size(416, 24)
        Me.cboMayIn.TabIndex = 0
        '
        'chkDongReport
        '
        Me.chkDongReport.AutoSize = True
        Me.chkDongReport.Checked = True
        Me.chkDongReport.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDongReport.Location = New System.Drawing.Point(23, 44)
        Me.chkDongReport.Name = "chkDongReport"
        Me.chkDongReport.Size = New System.Drawing.Size(164, 20)
        Me.chkDongReport.TabIndex = 4
        Me.chkDongReport.Text = "Thoát Report sau khi in"
        Me.chkDongReport.UseVisualStyleBackColor = True
        '
        'frmReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(429, 179)
        Me.Controls.Add(Me.cboMayIn)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cboDSReport)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "REPORT"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numSoLanIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboDSReport As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radMayIn As System.Windows.Forms.RadioButton
    Friend WithEvents radPreview As System.Windows.Forms.RadioButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents cboMayIn As System.Windows.Forms.ComboBox
    Friend WithEvents numSoLanIn As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkDongReport As System.Windows.Forms.CheckBox

End Class
