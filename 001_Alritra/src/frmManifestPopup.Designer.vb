<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmManifestPopup
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.dgvManifests = New System.Windows.Forms.DataGridView()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colManifestNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPackages = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPieces = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSelect = New System.Windows.Forms.Button()
        CType(Me.dgvManifests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvManifests
        '
        Me.dgvManifests.AllowUserToAddRows = False
        Me.dgvManifests.AllowUserToDeleteRows = False
        Me.dgvManifests.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvManifests.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colID, Me.colManifestNo, Me.colDate, Me.colStatus, Me.colPackages, Me.colPieces})
        Me.dgvManifests.Location = New System.Drawing.Point(12, 12)
        Me.dgvManifests.MultiSelect = False
        Me.dgvManifests.Name = "dgvManifests"
        Me.dgvManifests.ReadOnly = True
        Me.dgvManifests.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvManifests.Size = New System.Drawing.Size(560, 300)
        Me.dgvManifests.TabIndex = 1
        '
        'colID
        '
        Me.colID.DataPropertyName = "ID"
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        Me.colID.Visible = False
        '
        'colManifestNo
        '
        Me.colManifestNo.DataPropertyName = "ManifestNo"
        Me.colManifestNo.HeaderText = "رقم المانفيست"
        Me.colManifestNo.Name = "colManifestNo"
        '
        'colDate
        '
        Me.colDate.DataPropertyName = "mDate"
        Me.colDate.HeaderText = "التاريخ"
        Me.colDate.Name = "colDate"
        '
        'colStatus
        '
        Me.colStatus.DataPropertyName = "ManifestStatusID"
        Me.colStatus.HeaderText = "الحالة"
        Me.colStatus.Name = "colStatus"
        '
        'colPackages
        '
        Me.colPackages.DataPropertyName = "Packages"
        Me.colPackages.HeaderText = "عدد الفواتير"
        Me.colPackages.Name = "colPackages"
        '
        'colPieces
        '
        Me.colPieces.DataPropertyName = "Pieces"
        Me.colPieces.HeaderText = "عدد الطرود"
        Me.colPieces.Name = "colPieces"
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(452, 322)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(120, 28)
        Me.btnSelect.TabIndex = 2
        Me.btnSelect.Text = "اختيار"
        '
        'frmManifestPopup
        '
        Me.AcceptButton = Me.btnSelect
        Me.ClientSize = New System.Drawing.Size(584, 362)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "المانفيستات"
        Me.Controls.Add(Me.dgvManifests)
        Me.Controls.Add(Me.btnSelect)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Name = "frmManifestPopup"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        CType(Me.dgvManifests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvManifests As DataGridView
    Friend WithEvents colID As DataGridViewTextBoxColumn
    Friend WithEvents colManifestNo As DataGridViewTextBoxColumn
    Friend WithEvents colDate As DataGridViewTextBoxColumn
    Friend WithEvents colStatus As DataGridViewTextBoxColumn
    Friend WithEvents colPackages As DataGridViewTextBoxColumn
    Friend WithEvents colPieces As DataGridViewTextBoxColumn
    Friend WithEvents btnSelect As Button
End Class
