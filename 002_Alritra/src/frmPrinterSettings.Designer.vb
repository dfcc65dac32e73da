<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPrinterSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrinterSettings))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSelectPaperPrinter = New System.Windows.Forms.Button()
        Me.btnSelectBarcodePrinter = New System.Windows.Forms.Button()
        Me.txtPaperPrinter = New System.Windows.Forms.TextBox()
        Me.txtBarcodePrinter = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSelectPaperPrinter)
        Me.GroupBox1.Controls.Add(Me.btnSelectBarcodePrinter)
        Me.GroupBox1.Controls.Add(Me.txtPaperPrinter)
        Me.GroupBox1.Controls.Add(Me.txtBarcodePrinter)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(675, 131)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "معلومات الطباعة"
        '
        'btnSelectPaperPrinter
        '
        Me.btnSelectPaperPrinter.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnSelectPaperPrinter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectPaperPrinter.ForeColor = System.Drawing.Color.White
        Me.btnSelectPaperPrinter.Image = My.Resources.Resources.edit_button
        Me.btnSelectPaperPrinter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectPaperPrinter.Location = New System.Drawing.Point(191, 73)
        Me.btnSelectPaperPrinter.Name = "btnSelectPaperPrinter"
        Me.btnSelectPaperPrinter.Size = New System.Drawing.Size(111, 23)
        Me.btnSelectPaperPrinter.TabIndex = 6
        Me.btnSelectPaperPrinter.Text = "اختيار"
        Me.btnSelectPaperPrinter.UseVisualStyleBackColor = False
        '
        'btnSelectBarcodePrinter
        '
        Me.btnSelectBarcodePrinter.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnSelectBarcodePrinter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectBarcodePrinter.ForeColor = System.Drawing.Color.White
        Me.btnSelectBarcodePrinter.Image = My.Resources.Resources.edit_button
        Me.btnSelectBarcodePrinter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelectBarcodePrinter.Location = New System.Drawing.Point(191, 31)
        Me.btnSelectBarcodePrinter.Name = "btnSelectBarcodePrinter"
        Me.btnSelectBarcodePrinter.Size = New System.Drawing.Size(111, 23)
        Me.btnSelectBarcodePrinter.TabIndex = 5
        Me.btnSelectBarcodePrinter.Text = "اختيار"
        Me.btnSelectBarcodePrinter.UseVisualStyleBackColor = False
        '
        'txtPaperPrinter
        '
        Me.txtPaperPrinter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPaperPrinter.Location = New System.Drawing.Point(308, 76)
        Me.txtPaperPrinter.Name = "txtPaperPrinter"
        Me.txtPaperPrinter.Size = New System.Drawing.Size(263, 22)
        Me.txtPaperPrinter.TabIndex = 4
        '
        'txtBarcodePrinter
        '
        Me.txtBarcodePrinter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtBarcodePrinter.Location = New System.Drawing.Point(308, 33)
        Me.txtBarcodePrinter.Name = "txtBarcodePrinter"
        Me.txtBarcodePrinter.Size = New System.Drawing.Size(263, 22)
        Me.txtBarcodePrinter.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(603, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "طابعة الورق"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(592, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "طابعة الباركود"
        '
        'frmPrinterSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(699, 156)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPrinterSettings"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "اعدادات الطباعة"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtBarcodePrinter As TextBox
    Friend WithEvents txtPaperPrinter As TextBox
    Friend WithEvents btnSelectBarcodePrinter As Button
    Friend WithEvents btnSelectPaperPrinter As Button
End Class
