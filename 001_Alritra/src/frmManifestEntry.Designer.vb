Partial Class frmManifestEntry
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManifestEntry))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnPrintManifest = New System.Windows.Forms.Button()
        Me.btnNewManifest = New System.Windows.Forms.Button()
        Me.lblManifestStatusID = New System.Windows.Forms.Label()
        Me.lblManifestID = New System.Windows.Forms.Label()
        Me.btnSearchManifest = New System.Windows.Forms.Button()
        Me.lblManifestDetailsID = New System.Windows.Forms.Label()
        Me.btnUpdateManifest = New System.Windows.Forms.Button()
        Me.btnCreateNewManifest = New System.Windows.Forms.Button()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPieces = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPackages = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtManifestDate = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtManifestNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtClientName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbPackagesList = New System.Windows.Forms.GroupBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtCustomerNameFilter = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lsbCustomerFilter = New System.Windows.Forms.ListBox()
        Me.dgvPackages = New System.Windows.Forms.DataGridView()
        Me.IsReceived = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Barcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CustomerName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pieces = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InvoiceNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InvoiceAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColInvoiceNo2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColInvoice3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSelect = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colDelete = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colPrint = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCashAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColChequeAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtBarcodeFilter = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtInvoiceNoFilter = New System.Windows.Forms.TextBox()
        Me.gbManifestDetailsEditor = New System.Windows.Forms.GroupBox()
        Me.btnRefreshBarcode = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.txtSubCustomerName = New System.Windows.Forms.TextBox()
        Me.cbSubCustomerName = New System.Windows.Forms.CheckBox()
        Me.lblCustomerAliasName = New System.Windows.Forms.Label()
        Me.txtCustomerAliasName = New System.Windows.Forms.TextBox()
        Me.lsbCustomers = New System.Windows.Forms.ListBox()
        Me.btnPrintAll = New System.Windows.Forms.Button()
        Me.btnNewManifestDetails = New System.Windows.Forms.Button()
        Me.btnUpdateManifestDetails = New System.Windows.Forms.Button()
        Me.btnCloseManifest = New System.Windows.Forms.Button()
        Me.btnAddManifestDetails = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtExtraWeight = New System.Windows.Forms.TextBox()
        Me.cbExtraWeight = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cbControlled = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnCompute = New System.Windows.Forms.Button()
        Me.dtpChequeDate = New System.Windows.Forms.DateTimePicker()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtDaysCount = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtChequeAmount = New System.Windows.Forms.TextBox()
        Me.cbCheque = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cbOnline = New System.Windows.Forms.CheckBox()
        Me.cbRefund = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtCashAmount = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cbCash = New System.Windows.Forms.CheckBox()
        Me.cbStand = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.txtCollectingAmount = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cbCollecting = New System.Windows.Forms.CheckBox()
        Me.cbFragile = New System.Windows.Forms.CheckBox()
        Me.cbrefrigerant = New System.Windows.Forms.CheckBox()
        Me.cbStmp = New System.Windows.Forms.CheckBox()
        Me.txtCustomerNo = New System.Windows.Forms.TextBox()
        Me.btnSearchForClient = New System.Windows.Forms.Button()
        Me.txtManifestDetailsNote = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtInvoiceAmount4 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtInvoiceAmount3 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtInvoiceAmount2 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtInvoiceAmount = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtInvoiceNo4 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtInvoiceNo3 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtInvoiceNo2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtInvoiceNo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPackagesCount = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtBarcode = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCustomerName = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.gbPackagesList.SuspendLayout()
        CType(Me.dgvPackages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbManifestDetailsEditor.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnPrintManifest)
        Me.GroupBox1.Controls.Add(Me.btnNewManifest)
        Me.GroupBox1.Controls.Add(Me.lblManifestStatusID)
        Me.GroupBox1.Controls.Add(Me.lblManifestID)
        Me.GroupBox1.Controls.Add(Me.btnSearchManifest)
        Me.GroupBox1.Controls.Add(Me.lblManifestDetailsID)
        Me.GroupBox1.Controls.Add(Me.btnUpdateManifest)
        Me.GroupBox1.Controls.Add(Me.btnCreateNewManifest)
        Me.GroupBox1.Controls.Add(Me.txtNotes)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtPieces)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtPackages)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtManifestDate)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtManifestNo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtClientName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 12)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(344, 333)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "معلومات المانفيست"
        '
        'btnPrintManifest
        '
        Me.btnPrintManifest.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnPrintManifest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintManifest.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnPrintManifest.ForeColor = System.Drawing.Color.White
        Me.btnPrintManifest.Image = My.Resources.Resources.printer
        Me.btnPrintManifest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintManifest.Location = New System.Drawing.Point(209, 288)
        Me.btnPrintManifest.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnPrintManifest.Name = "btnPrintManifest"
        Me.btnPrintManifest.Size = New System.Drawing.Size(122, 23)
        Me.btnPrintManifest.TabIndex = 6629
        Me.btnPrintManifest.Text = "طباعة مانفيست"
        Me.btnPrintManifest.UseVisualStyleBackColor = False
        Me.btnPrintManifest.Visible = False
        '
        'btnNewManifest
        '
        Me.btnNewManifest.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnNewManifest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewManifest.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnNewManifest.ForeColor = System.Drawing.Color.White
        Me.btnNewManifest.Image = My.Resources.Resources.eraser
        Me.btnNewManifest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNewManifest.Location = New System.Drawing.Point(111, 288)
        Me.btnNewManifest.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnNewManifest.Name = "btnNewManifest"
        Me.btnNewManifest.Size = New System.Drawing.Size(94, 23)
        Me.btnNewManifest.TabIndex = 6627
        Me.btnNewManifest.Text = "جديد"
        Me.btnNewManifest.UseVisualStyleBackColor = False
        Me.btnNewManifest.Visible = False
        '
        'lblManifestStatusID
        '
        Me.lblManifestStatusID.AutoSize = True
        Me.lblManifestStatusID.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblManifestStatusID.Location = New System.Drawing.Point(67, 136)
        Me.lblManifestStatusID.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblManifestStatusID.Name = "lblManifestStatusID"
        Me.lblManifestStatusID.Size = New System.Drawing.Size(95, 13)
        Me.lblManifestStatusID.TabIndex = 17
        Me.lblManifestStatusID.Text = "ManifestStatusID"
        Me.lblManifestStatusID.Visible = False
        '
        'lblManifestID
        '
        Me.lblManifestID.AutoSize = True
        Me.lblManifestID.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblManifestID.Location = New System.Drawing.Point(67, 109)
        Me.lblManifestID.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblManifestID.Name = "lblManifestID"
        Me.lblManifestID.Size = New System.Drawing.Size(63, 13)
        Me.lblManifestID.TabIndex = 16
        Me.lblManifestID.Text = "ManifestID"
        Me.lblManifestID.Visible = False
        '
        'btnSearchManifest
        '
        Me.btnSearchManifest.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnSearchManifest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearchManifest.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnSearchManifest.ForeColor = System.Drawing.Color.White
        Me.btnSearchManifest.Image = My.Resources.Resources.magnifying_glass2
        Me.btnSearchManifest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearchManifest.Location = New System.Drawing.Point(29, 68)
        Me.btnSearchManifest.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnSearchManifest.Name = "btnSearchManifest"
        Me.btnSearchManifest.Size = New System.Drawing.Size(88, 23)
        Me.btnSearchManifest.TabIndex = 0
        Me.btnSearchManifest.Text = "بحث"
        Me.btnSearchManifest.UseVisualStyleBackColor = False
        '
        'lblManifestDetailsID
        '
        Me.lblManifestDetailsID.AutoSize = True
        Me.lblManifestDetailsID.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblManifestDetailsID.Location = New System.Drawing.Point(67, 165)
        Me.lblManifestDetailsID.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblManifestDetailsID.Name = "lblManifestDetailsID"
        Me.lblManifestDetailsID.Size = New System.Drawing.Size(98, 13)
        Me.lblManifestDetailsID.TabIndex = 6626
        Me.lblManifestDetailsID.Text = "ManifestDetailsID"
        Me.lblManifestDetailsID.Visible = False
        '
        'btnUpdateManifest
        '
        Me.btnUpdateManifest.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnUpdateManifest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdateManifest.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnUpdateManifest.ForeColor = System.Drawing.Color.White
        Me.btnUpdateManifest.Image = My.Resources.Resources.edit_button
        Me.btnUpdateManifest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdateManifest.Location = New System.Drawing.Point(18, 288)
        Me.btnUpdateManifest.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnUpdateManifest.Name = "btnUpdateManifest"
        Me.btnUpdateManifest.Size = New System.Drawing.Size(85, 23)
        Me.btnUpdateManifest.TabIndex = 2
        Me.btnUpdateManifest.Text = "تعديل"
        Me.btnUpdateManifest.UseVisualStyleBackColor = False
        Me.btnUpdateManifest.Visible = False
        '
        'btnCreateNewManifest
        '
        Me.btnCreateNewManifest.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnCreateNewManifest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCreateNewManifest.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnCreateNewManifest.ForeColor = System.Drawing.Color.White
        Me.btnCreateNewManifest.Image = My.Resources.Resources.addition1
        Me.btnCreateNewManifest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreateNewManifest.Location = New System.Drawing.Point(165, 259)
        Me.btnCreateNewManifest.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnCreateNewManifest.Name = "btnCreateNewManifest"
        Me.btnCreateNewManifest.Size = New System.Drawing.Size(165, 23)
        Me.btnCreateNewManifest.TabIndex = 1
        Me.btnCreateNewManifest.Text = "انشاء مانفيست جديد"
        Me.btnCreateNewManifest.UseVisualStyleBackColor = False
        '
        'txtNotes
        '
        Me.txtNotes.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtNotes.Location = New System.Drawing.Point(18, 215)
        Me.txtNotes.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(222, 22)
        Me.txtNotes.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(277, 218)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "ملاحظات"
        '
        'txtPieces
        '
        Me.txtPieces.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtPieces.Location = New System.Drawing.Point(179, 183)
        Me.txtPieces.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtPieces.Name = "txtPieces"
        Me.txtPieces.ReadOnly = True
        Me.txtPieces.Size = New System.Drawing.Size(63, 22)
        Me.txtPieces.TabIndex = 9
        Me.txtPieces.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(274, 186)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "عدد الطرود"
        '
        'txtPackages
        '
        Me.txtPackages.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtPackages.Location = New System.Drawing.Point(179, 148)
        Me.txtPackages.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtPackages.Name = "txtPackages"
        Me.txtPackages.ReadOnly = True
        Me.txtPackages.Size = New System.Drawing.Size(63, 22)
        Me.txtPackages.TabIndex = 7
        Me.txtPackages.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(270, 155)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "عدد الفواتير"
        '
        'txtManifestDate
        '
        Me.txtManifestDate.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtManifestDate.Location = New System.Drawing.Point(146, 109)
        Me.txtManifestDate.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtManifestDate.Name = "txtManifestDate"
        Me.txtManifestDate.ReadOnly = True
        Me.txtManifestDate.Size = New System.Drawing.Size(96, 22)
        Me.txtManifestDate.TabIndex = 5
        Me.txtManifestDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(246, 116)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "تاريخ المنافيست"
        '
        'txtManifestNo
        '
        Me.txtManifestNo.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtManifestNo.Location = New System.Drawing.Point(146, 68)
        Me.txtManifestNo.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtManifestNo.Name = "txtManifestNo"
        Me.txtManifestNo.ReadOnly = True
        Me.txtManifestNo.Size = New System.Drawing.Size(96, 22)
        Me.txtManifestNo.TabIndex = 3
        Me.txtManifestNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(254, 71)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "رقم المانفيست"
        '
        'txtClientName
        '
        Me.txtClientName.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.txtClientName.Location = New System.Drawing.Point(18, 31)
        Me.txtClientName.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtClientName.Name = "txtClientName"
        Me.txtClientName.ReadOnly = True
        Me.txtClientName.Size = New System.Drawing.Size(222, 22)
        Me.txtClientName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(288, 31)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "العميل"
        '
        'gbPackagesList
        '
        Me.gbPackagesList.Controls.Add(Me.TextBox2)
        Me.gbPackagesList.Controls.Add(Me.TextBox1)
        Me.gbPackagesList.Controls.Add(Me.btnSearch)
        Me.gbPackagesList.Controls.Add(Me.txtCustomerNameFilter)
        Me.gbPackagesList.Controls.Add(Me.Label27)
        Me.gbPackagesList.Controls.Add(Me.lsbCustomerFilter)
        Me.gbPackagesList.Controls.Add(Me.dgvPackages)
        Me.gbPackagesList.Controls.Add(Me.txtBarcodeFilter)
        Me.gbPackagesList.Controls.Add(Me.Label26)
        Me.gbPackagesList.Controls.Add(Me.Label25)
        Me.gbPackagesList.Controls.Add(Me.txtInvoiceNoFilter)
        Me.gbPackagesList.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.gbPackagesList.Location = New System.Drawing.Point(368, 12)
        Me.gbPackagesList.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.gbPackagesList.Name = "gbPackagesList"
        Me.gbPackagesList.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.gbPackagesList.Size = New System.Drawing.Size(1046, 336)
        Me.gbPackagesList.TabIndex = 2
        Me.gbPackagesList.TabStop = False
        Me.gbPackagesList.Text = "قائمة الطرود"
        Me.gbPackagesList.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.TextBox2.ForeColor = System.Drawing.Color.White
        Me.TextBox2.Location = New System.Drawing.Point(45, 46)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(31, 22)
        Me.TextBox2.TabIndex = 6629
        Me.TextBox2.Text = "نقد"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox2.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.CornflowerBlue
        Me.TextBox1.ForeColor = System.Drawing.Color.White
        Me.TextBox1.Location = New System.Drawing.Point(6, 46)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(32, 22)
        Me.TextBox1.TabIndex = 6628
        Me.TextBox1.Text = "شيك"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox1.Visible = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.ForeColor = System.Drawing.Color.White
        Me.btnSearch.Image = My.Resources.Resources.magnifying_glass2
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.Location = New System.Drawing.Point(114, 25)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(105, 23)
        Me.btnSearch.TabIndex = 6
        Me.btnSearch.Text = "بحث"
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'txtCustomerNameFilter
        '
        Me.txtCustomerNameFilter.Location = New System.Drawing.Point(253, 24)
        Me.txtCustomerNameFilter.Name = "txtCustomerNameFilter"
        Me.txtCustomerNameFilter.Size = New System.Drawing.Size(228, 22)
        Me.txtCustomerNameFilter.TabIndex = 5
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(501, 27)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(60, 13)
        Me.Label27.TabIndex = 4
        Me.Label27.Text = "اسم الزبون "
        '
        'lsbCustomerFilter
        '
        Me.lsbCustomerFilter.DisplayMember = "CarBodyNo"
        Me.lsbCustomerFilter.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.lsbCustomerFilter.FormattingEnabled = True
        Me.lsbCustomerFilter.ItemHeight = 18
        Me.lsbCustomerFilter.Location = New System.Drawing.Point(253, 48)
        Me.lsbCustomerFilter.Name = "lsbCustomerFilter"
        Me.lsbCustomerFilter.Size = New System.Drawing.Size(228, 148)
        Me.lsbCustomerFilter.TabIndex = 6627
        Me.lsbCustomerFilter.ValueMember = "ID"
        Me.lsbCustomerFilter.Visible = False
        '
        'dgvPackages
        '
        Me.dgvPackages.AllowUserToAddRows = False
        Me.dgvPackages.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPackages.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IsReceived, Me.Barcode, Me.CustomerName, Me.Pieces, Me.InvoiceNo, Me.InvoiceAmount, Me.ColInvoiceNo2, Me.ColInvoice3, Me.colSelect, Me.colDelete, Me.colPrint, Me.colID, Me.ColCashAmount, Me.ColChequeAmount})
        Me.dgvPackages.Location = New System.Drawing.Point(4, 68)
        Me.dgvPackages.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.dgvPackages.Name = "dgvPackages"
        Me.dgvPackages.ReadOnly = True
        Me.dgvPackages.Size = New System.Drawing.Size(1042, 265)
        Me.dgvPackages.TabIndex = 0
        '
        'IsReceived
        '
        Me.IsReceived.DataPropertyName = "IsReceived"
        Me.IsReceived.HeaderText = "مستلم"
        Me.IsReceived.Name = "IsReceived"
        Me.IsReceived.ReadOnly = True
        Me.IsReceived.Width = 50
        '
        'Barcode
        '
        Me.Barcode.DataPropertyName = "Barcode"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Barcode.DefaultCellStyle = DataGridViewCellStyle6
        Me.Barcode.HeaderText = "رقم الباركود" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.Barcode.Name = "Barcode"
        Me.Barcode.ReadOnly = True
        '
        'CustomerName
        '
        Me.CustomerName.DataPropertyName = "CustomerNameInClient"
        Me.CustomerName.HeaderText = "إسم الزبون" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.CustomerName.Name = "CustomerName"
        Me.CustomerName.ReadOnly = True
        '
        'Pieces
        '
        Me.Pieces.DataPropertyName = "Pieces"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Pieces.DefaultCellStyle = DataGridViewCellStyle12
        Me.Pieces.HeaderText = "عدد الطرود" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.Pieces.Name = "Pieces"
        Me.Pieces.ReadOnly = True
        '
        'InvoiceNo
        '
        Me.InvoiceNo.DataPropertyName = "InvoiceNo"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.InvoiceNo.DefaultCellStyle = DataGridViewCellStyle8
        Me.InvoiceNo.HeaderText = "رقم الفاتورة"
        Me.InvoiceNo.Name = "InvoiceNo"
        Me.InvoiceNo.ReadOnly = True
        '
        'InvoiceAmount
        '
        Me.InvoiceAmount.DataPropertyName = "InvoiceAmount"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.InvoiceAmount.DefaultCellStyle = DataGridViewCellStyle1
        Me.InvoiceAmount.HeaderText = "قيمة الفاتورة"
        Me.InvoiceAmount.Name = "InvoiceAmount"
        Me.InvoiceAmount.ReadOnly = True
        '
        'ColInvoiceNo2
        '
        Me.ColInvoiceNo2.DataPropertyName = "InvoiceNo2"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColInvoiceNo2.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColInvoiceNo2.HeaderText = "رقم الفاتورة 2"
        Me.ColInvoiceNo2.Name = "ColInvoiceNo2"
        Me.ColInvoiceNo2.ReadOnly = True
        '
        'ColInvoice3
        '
        Me.ColInvoice3.DataPropertyName = "InvoiceNo3"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColInvoice3.DefaultCellStyle = DataGridViewCellStyle3
        Me.ColInvoice3.HeaderText = "رقم الفاتورة 3"
        Me.ColInvoice3.Name = "ColInvoice3"
        Me.ColInvoice3.ReadOnly = True
        '
        'colSelect
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Gainsboro
        Me.colSelect.DefaultCellStyle = DataGridViewCellStyle4
        Me.colSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colSelect.HeaderText = ""
        Me.colSelect.Name = "colSelect"
        Me.colSelect.ReadOnly = True
        Me.colSelect.Text = "اختر"
        Me.colSelect.ToolTipText = "اختر"
        Me.colSelect.UseColumnTextForButtonValue = True
        Me.colSelect.Width = 70
        '
        'colDelete
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Gainsboro
        Me.colDelete.DefaultCellStyle = DataGridViewCellStyle9
        Me.colDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colDelete.HeaderText = ""
        Me.colDelete.Name = "colDelete"
        Me.colDelete.ReadOnly = True
        Me.colDelete.Text = "حذف"
        Me.colDelete.ToolTipText = "حذف"
        Me.colDelete.UseColumnTextForButtonValue = True
        Me.colDelete.Width = 70
        '
        'colPrint
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Gainsboro
        Me.colPrint.DefaultCellStyle = DataGridViewCellStyle10
        Me.colPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colPrint.HeaderText = ""
        Me.colPrint.Name = "colPrint"
        Me.colPrint.ReadOnly = True
        Me.colPrint.Text = "طباعة"
        Me.colPrint.ToolTipText = "طباعة"
        Me.colPrint.UseColumnTextForButtonValue = True
        Me.colPrint.Width = 80
        '
        'colID
        '
        Me.colID.DataPropertyName = "ID"
        Me.colID.HeaderText = "ColID"
        Me.colID.Name = "colID"
        Me.colID.ReadOnly = True
        Me.colID.Visible = False
        '
        'ColCashAmount
        '
        Me.ColCashAmount.DataPropertyName = "CashAmount"
        Me.ColCashAmount.HeaderText = "CashAmount"
        Me.ColCashAmount.Name = "ColCashAmount"
        Me.ColCashAmount.ReadOnly = True
        Me.ColCashAmount.Visible = False
        '
        'ColChequeAmount
        '
        Me.ColChequeAmount.DataPropertyName = "ChequeAmount"
        Me.ColChequeAmount.HeaderText = "ChequeAmount"
        Me.ColChequeAmount.Name = "ColChequeAmount"
        Me.ColChequeAmount.ReadOnly = True
        Me.ColChequeAmount.Visible = False
        '
        'txtBarcodeFilter
        '
        Me.txtBarcodeFilter.Location = New System.Drawing.Point(591, 26)
        Me.txtBarcodeFilter.Name = "txtBarcodeFilter"
        Me.txtBarcodeFilter.Size = New System.Drawing.Size(164, 22)
        Me.txtBarcodeFilter.TabIndex = 3
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(775, 29)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(36, 13)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "باركود"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(966, 30)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(62, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "رقم الفاتورة"
        '
        'txtInvoiceNoFilter
        '
        Me.txtInvoiceNoFilter.Location = New System.Drawing.Point(845, 27)
        Me.txtInvoiceNoFilter.Name = "txtInvoiceNoFilter"
        Me.txtInvoiceNoFilter.Size = New System.Drawing.Size(101, 22)
        Me.txtInvoiceNoFilter.TabIndex = 1
        '
        'gbManifestDetailsEditor
        '
        Me.gbManifestDetailsEditor.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gbManifestDetailsEditor.Controls.Add(Me.btnRefreshBarcode)
        Me.gbManifestDetailsEditor.Controls.Add(Me.btnClear)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtSubCustomerName)
        Me.gbManifestDetailsEditor.Controls.Add(Me.cbSubCustomerName)
        Me.gbManifestDetailsEditor.Controls.Add(Me.lblCustomerAliasName)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtCustomerAliasName)
        Me.gbManifestDetailsEditor.Controls.Add(Me.lsbCustomers)
        Me.gbManifestDetailsEditor.Controls.Add(Me.btnPrintAll)
        Me.gbManifestDetailsEditor.Controls.Add(Me.btnNewManifestDetails)
        Me.gbManifestDetailsEditor.Controls.Add(Me.btnUpdateManifestDetails)
        Me.gbManifestDetailsEditor.Controls.Add(Me.btnCloseManifest)
        Me.gbManifestDetailsEditor.Controls.Add(Me.btnAddManifestDetails)
        Me.gbManifestDetailsEditor.Controls.Add(Me.GroupBox7)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtCustomerNo)
        Me.gbManifestDetailsEditor.Controls.Add(Me.btnSearchForClient)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtManifestDetailsNote)
        Me.gbManifestDetailsEditor.Controls.Add(Me.Label18)
        Me.gbManifestDetailsEditor.Controls.Add(Me.Label14)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtInvoiceAmount4)
        Me.gbManifestDetailsEditor.Controls.Add(Me.Label15)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtInvoiceAmount3)
        Me.gbManifestDetailsEditor.Controls.Add(Me.Label16)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtInvoiceAmount2)
        Me.gbManifestDetailsEditor.Controls.Add(Me.Label17)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtInvoiceAmount)
        Me.gbManifestDetailsEditor.Controls.Add(Me.Label13)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtInvoiceNo4)
        Me.gbManifestDetailsEditor.Controls.Add(Me.Label12)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtInvoiceNo3)
        Me.gbManifestDetailsEditor.Controls.Add(Me.Label11)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtInvoiceNo2)
        Me.gbManifestDetailsEditor.Controls.Add(Me.Label10)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtInvoiceNo)
        Me.gbManifestDetailsEditor.Controls.Add(Me.Label9)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtPackagesCount)
        Me.gbManifestDetailsEditor.Controls.Add(Me.Label8)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtBarcode)
        Me.gbManifestDetailsEditor.Controls.Add(Me.Label7)
        Me.gbManifestDetailsEditor.Controls.Add(Me.txtCustomerName)
        Me.gbManifestDetailsEditor.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.gbManifestDetailsEditor.Location = New System.Drawing.Point(18, 351)
        Me.gbManifestDetailsEditor.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.gbManifestDetailsEditor.Name = "gbManifestDetailsEditor"
        Me.gbManifestDetailsEditor.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.gbManifestDetailsEditor.Size = New System.Drawing.Size(1398, 387)
        Me.gbManifestDetailsEditor.TabIndex = 1
        Me.gbManifestDetailsEditor.TabStop = False
        Me.gbManifestDetailsEditor.Text = "اضافة / تعديل طرد"
        Me.gbManifestDetailsEditor.Visible = False
        '
        'btnRefreshBarcode
        '
        Me.btnRefreshBarcode.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnRefreshBarcode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefreshBarcode.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnRefreshBarcode.ForeColor = System.Drawing.Color.White
        Me.btnRefreshBarcode.Image = My.Resources.Resources.barcode_product
        Me.btnRefreshBarcode.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefreshBarcode.Location = New System.Drawing.Point(998, 12)
        Me.btnRefreshBarcode.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnRefreshBarcode.Name = "btnRefreshBarcode"
        Me.btnRefreshBarcode.Size = New System.Drawing.Size(26, 23)
        Me.btnRefreshBarcode.TabIndex = 6632
        Me.btnRefreshBarcode.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnClear.ForeColor = System.Drawing.Color.White
        Me.btnClear.Image = My.Resources.Resources.eraser
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClear.Location = New System.Drawing.Point(4, 12)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(26, 23)
        Me.btnClear.TabIndex = 6631
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'txtSubCustomerName
        '
        Me.txtSubCustomerName.Enabled = False
        Me.txtSubCustomerName.Location = New System.Drawing.Point(1135, 84)
        Me.txtSubCustomerName.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtSubCustomerName.Name = "txtSubCustomerName"
        Me.txtSubCustomerName.Size = New System.Drawing.Size(148, 22)
        Me.txtSubCustomerName.TabIndex = 6630
        Me.txtSubCustomerName.Visible = False
        '
        'cbSubCustomerName
        '
        Me.cbSubCustomerName.AutoSize = True
        Me.cbSubCustomerName.Location = New System.Drawing.Point(1288, 87)
        Me.cbSubCustomerName.Name = "cbSubCustomerName"
        Me.cbSubCustomerName.Size = New System.Drawing.Size(61, 17)
        Me.cbSubCustomerName.TabIndex = 6629
        Me.cbSubCustomerName.Text = "اسم اخر"
        Me.cbSubCustomerName.UseVisualStyleBackColor = True
        '
        'lblCustomerAliasName
        '
        Me.lblCustomerAliasName.AutoSize = True
        Me.lblCustomerAliasName.Location = New System.Drawing.Point(1287, 53)
        Me.lblCustomerAliasName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCustomerAliasName.Name = "lblCustomerAliasName"
        Me.lblCustomerAliasName.Size = New System.Drawing.Size(96, 13)
        Me.lblCustomerAliasName.TabIndex = 6628
        Me.lblCustomerAliasName.Text = "اسم الزبون / عنوانه"
        '
        'txtCustomerAliasName
        '
        Me.txtCustomerAliasName.Location = New System.Drawing.Point(1135, 49)
        Me.txtCustomerAliasName.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtCustomerAliasName.Name = "txtCustomerAliasName"
        Me.txtCustomerAliasName.Size = New System.Drawing.Size(148, 22)
        Me.txtCustomerAliasName.TabIndex = 6627
        Me.txtCustomerAliasName.Visible = False
        '
        'lsbCustomers
        '
        Me.lsbCustomers.DisplayMember = "CarBodyNo"
        Me.lsbCustomers.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.lsbCustomers.FormattingEnabled = True
        Me.lsbCustomers.ItemHeight = 18
        Me.lsbCustomers.Location = New System.Drawing.Point(1096, 44)
        Me.lsbCustomers.Name = "lsbCustomers"
        Me.lsbCustomers.Size = New System.Drawing.Size(187, 148)
        Me.lsbCustomers.TabIndex = 6626
        Me.lsbCustomers.ValueMember = "ID"
        Me.lsbCustomers.Visible = False
        '
        'btnPrintAll
        '
        Me.btnPrintAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnPrintAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintAll.ForeColor = System.Drawing.Color.White
        Me.btnPrintAll.Image = My.Resources.Resources.printer
        Me.btnPrintAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintAll.Location = New System.Drawing.Point(19, 288)
        Me.btnPrintAll.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnPrintAll.Name = "btnPrintAll"
        Me.btnPrintAll.Size = New System.Drawing.Size(155, 26)
        Me.btnPrintAll.TabIndex = 16
        Me.btnPrintAll.Text = "طباعة الباركود للجميع"
        Me.btnPrintAll.UseVisualStyleBackColor = False
        '
        'btnNewManifestDetails
        '
        Me.btnNewManifestDetails.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnNewManifestDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewManifestDetails.ForeColor = System.Drawing.Color.White
        Me.btnNewManifestDetails.Image = My.Resources.Resources.eraser
        Me.btnNewManifestDetails.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNewManifestDetails.Location = New System.Drawing.Point(19, 257)
        Me.btnNewManifestDetails.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnNewManifestDetails.Name = "btnNewManifestDetails"
        Me.btnNewManifestDetails.Size = New System.Drawing.Size(155, 26)
        Me.btnNewManifestDetails.TabIndex = 15
        Me.btnNewManifestDetails.Text = "جديد"
        Me.btnNewManifestDetails.UseVisualStyleBackColor = False
        Me.btnNewManifestDetails.Visible = False
        '
        'btnUpdateManifestDetails
        '
        Me.btnUpdateManifestDetails.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnUpdateManifestDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdateManifestDetails.ForeColor = System.Drawing.Color.White
        Me.btnUpdateManifestDetails.Image = My.Resources.Resources.edit_button
        Me.btnUpdateManifestDetails.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdateManifestDetails.Location = New System.Drawing.Point(19, 225)
        Me.btnUpdateManifestDetails.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnUpdateManifestDetails.Name = "btnUpdateManifestDetails"
        Me.btnUpdateManifestDetails.Size = New System.Drawing.Size(155, 26)
        Me.btnUpdateManifestDetails.TabIndex = 14
        Me.btnUpdateManifestDetails.Text = "تعديل"
        Me.btnUpdateManifestDetails.UseVisualStyleBackColor = False
        Me.btnUpdateManifestDetails.Visible = False
        '
        'btnCloseManifest
        '
        Me.btnCloseManifest.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnCloseManifest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCloseManifest.ForeColor = System.Drawing.Color.White
        Me.btnCloseManifest.Image = My.Resources.Resources.delivery_box
        Me.btnCloseManifest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCloseManifest.Location = New System.Drawing.Point(19, 320)
        Me.btnCloseManifest.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnCloseManifest.Name = "btnCloseManifest"
        Me.btnCloseManifest.Size = New System.Drawing.Size(155, 26)
        Me.btnCloseManifest.TabIndex = 17
        Me.btnCloseManifest.Text = "اغلاق المانفيست"
        Me.btnCloseManifest.UseVisualStyleBackColor = False
        Me.btnCloseManifest.Visible = False
        '
        'btnAddManifestDetails
        '
        Me.btnAddManifestDetails.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnAddManifestDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddManifestDetails.ForeColor = System.Drawing.Color.White
        Me.btnAddManifestDetails.Image = My.Resources.Resources.addition1
        Me.btnAddManifestDetails.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnAddManifestDetails.Location = New System.Drawing.Point(19, 190)
        Me.btnAddManifestDetails.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnAddManifestDetails.Name = "btnAddManifestDetails"
        Me.btnAddManifestDetails.Size = New System.Drawing.Size(155, 26)
        Me.btnAddManifestDetails.TabIndex = 4
        Me.btnAddManifestDetails.Text = "اضافة"
        Me.btnAddManifestDetails.UseVisualStyleBackColor = False
        Me.btnAddManifestDetails.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.GroupBox2)
        Me.GroupBox7.Controls.Add(Me.cbControlled)
        Me.GroupBox7.Controls.Add(Me.GroupBox4)
        Me.GroupBox7.Controls.Add(Me.cbOnline)
        Me.GroupBox7.Controls.Add(Me.cbRefund)
        Me.GroupBox7.Controls.Add(Me.GroupBox5)
        Me.GroupBox7.Controls.Add(Me.cbStand)
        Me.GroupBox7.Controls.Add(Me.GroupBox6)
        Me.GroupBox7.Controls.Add(Me.cbFragile)
        Me.GroupBox7.Controls.Add(Me.cbrefrigerant)
        Me.GroupBox7.Controls.Add(Me.cbStmp)
        Me.GroupBox7.Location = New System.Drawing.Point(290, 198)
        Me.GroupBox7.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox7.Size = New System.Drawing.Size(1100, 183)
        Me.GroupBox7.TabIndex = 6625
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "معلومات اضافية"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtExtraWeight)
        Me.GroupBox2.Controls.Add(Me.cbExtraWeight)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 33)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(215, 95)
        Me.GroupBox2.TabIndex = 6627
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "معلومات الوزن الزائد"
        '
        'txtExtraWeight
        '
        Me.txtExtraWeight.Enabled = False
        Me.txtExtraWeight.Location = New System.Drawing.Point(8, 27)
        Me.txtExtraWeight.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtExtraWeight.Name = "txtExtraWeight"
        Me.txtExtraWeight.Size = New System.Drawing.Size(82, 22)
        Me.txtExtraWeight.TabIndex = 1
        Me.txtExtraWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cbExtraWeight
        '
        Me.cbExtraWeight.AutoSize = True
        Me.cbExtraWeight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbExtraWeight.Location = New System.Drawing.Point(139, 30)
        Me.cbExtraWeight.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cbExtraWeight.Name = "cbExtraWeight"
        Me.cbExtraWeight.Size = New System.Drawing.Size(64, 17)
        Me.cbExtraWeight.TabIndex = 0
        Me.cbExtraWeight.Text = "وزن زائد"
        Me.cbExtraWeight.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(98, 30)
        Me.Label24.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(36, 13)
        Me.Label24.TabIndex = 6621
        Me.Label24.Text = "الكمية"
        '
        'cbControlled
        '
        Me.cbControlled.AutoSize = True
        Me.cbControlled.Location = New System.Drawing.Point(998, 149)
        Me.cbControlled.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cbControlled.Name = "cbControlled"
        Me.cbControlled.Size = New System.Drawing.Size(88, 17)
        Me.cbControlled.TabIndex = 0
        Me.cbControlled.Text = "ادوية مرصدة"
        Me.cbControlled.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnCompute)
        Me.GroupBox4.Controls.Add(Me.dtpChequeDate)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.txtDaysCount)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.txtChequeAmount)
        Me.GroupBox4.Controls.Add(Me.cbCheque)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Location = New System.Drawing.Point(471, 33)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox4.Size = New System.Drawing.Size(372, 95)
        Me.GroupBox4.TabIndex = 6620
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "معلومات الشيك"
        '
        'btnCompute
        '
        Me.btnCompute.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnCompute.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCompute.ForeColor = System.Drawing.Color.White
        Me.btnCompute.Image = My.Resources.Resources.balance_sheet
        Me.btnCompute.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnCompute.Location = New System.Drawing.Point(20, 57)
        Me.btnCompute.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnCompute.Name = "btnCompute"
        Me.btnCompute.Size = New System.Drawing.Size(121, 26)
        Me.btnCompute.TabIndex = 6631
        Me.btnCompute.Text = "احسب"
        Me.btnCompute.UseVisualStyleBackColor = False
        '
        'dtpChequeDate
        '
        Me.dtpChequeDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpChequeDate.CustomFormat = "dd\MM\yyyy"
        Me.dtpChequeDate.Enabled = False
        Me.dtpChequeDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpChequeDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpChequeDate.Location = New System.Drawing.Point(155, 25)
        Me.dtpChequeDate.Name = "dtpChequeDate"
        Me.dtpChequeDate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.dtpChequeDate.Size = New System.Drawing.Size(111, 21)
        Me.dtpChequeDate.TabIndex = 6628
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(259, 62)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(51, 13)
        Me.Label22.TabIndex = 6626
        Me.Label22.Text = "عدد الايام"
        '
        'txtDaysCount
        '
        Me.txtDaysCount.Enabled = False
        Me.txtDaysCount.Location = New System.Drawing.Point(155, 59)
        Me.txtDaysCount.Name = "txtDaysCount"
        Me.txtDaysCount.Size = New System.Drawing.Size(85, 22)
        Me.txtDaysCount.TabIndex = 6625
        Me.txtDaysCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(107, 30)
        Me.Label21.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(36, 13)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "القيمة"
        '
        'txtChequeAmount
        '
        Me.txtChequeAmount.Enabled = False
        Me.txtChequeAmount.Location = New System.Drawing.Point(20, 27)
        Me.txtChequeAmount.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtChequeAmount.Name = "txtChequeAmount"
        Me.txtChequeAmount.Size = New System.Drawing.Size(82, 22)
        Me.txtChequeAmount.TabIndex = 3
        Me.txtChequeAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cbCheque
        '
        Me.cbCheque.AutoSize = True
        Me.cbCheque.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbCheque.Location = New System.Drawing.Point(313, 30)
        Me.cbCheque.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cbCheque.Name = "cbCheque"
        Me.cbCheque.Size = New System.Drawing.Size(48, 17)
        Me.cbCheque.TabIndex = 0
        Me.cbCheque.Text = "شيك"
        Me.cbCheque.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(270, 29)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(37, 13)
        Me.Label20.TabIndex = 6624
        Me.Label20.Text = "التاريخ"
        '
        'cbOnline
        '
        Me.cbOnline.AutoSize = True
        Me.cbOnline.Location = New System.Drawing.Point(482, 149)
        Me.cbOnline.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cbOnline.Name = "cbOnline"
        Me.cbOnline.Size = New System.Drawing.Size(57, 17)
        Me.cbOnline.TabIndex = 6
        Me.cbOnline.Text = "اونلاين"
        Me.cbOnline.UseVisualStyleBackColor = True
        '
        'cbRefund
        '
        Me.cbRefund.AutoSize = True
        Me.cbRefund.Location = New System.Drawing.Point(557, 148)
        Me.cbRefund.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cbRefund.Name = "cbRefund"
        Me.cbRefund.Size = New System.Drawing.Size(52, 17)
        Me.cbRefund.TabIndex = 5
        Me.cbRefund.Text = "مرتجع"
        Me.cbRefund.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtCashAmount)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.cbCash)
        Me.GroupBox5.Location = New System.Drawing.Point(856, 33)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox5.Size = New System.Drawing.Size(227, 95)
        Me.GroupBox5.TabIndex = 6621
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "معلومات الكاش"
        '
        'txtCashAmount
        '
        Me.txtCashAmount.Enabled = False
        Me.txtCashAmount.Location = New System.Drawing.Point(19, 27)
        Me.txtCashAmount.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtCashAmount.Name = "txtCashAmount"
        Me.txtCashAmount.Size = New System.Drawing.Size(82, 22)
        Me.txtCashAmount.TabIndex = 0
        Me.txtCashAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(107, 30)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(36, 13)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "القيمة"
        '
        'cbCash
        '
        Me.cbCash.AutoSize = True
        Me.cbCash.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbCash.Location = New System.Drawing.Point(158, 30)
        Me.cbCash.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cbCash.Name = "cbCash"
        Me.cbCash.Size = New System.Drawing.Size(50, 17)
        Me.cbCash.TabIndex = 1
        Me.cbCash.Text = "نقدي"
        Me.cbCash.UseVisualStyleBackColor = True
        '
        'cbStand
        '
        Me.cbStand.AutoSize = True
        Me.cbStand.Location = New System.Drawing.Point(738, 149)
        Me.cbStand.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cbStand.Name = "cbStand"
        Me.cbStand.Size = New System.Drawing.Size(52, 17)
        Me.cbStand.TabIndex = 3
        Me.cbStand.Text = "ستاند"
        Me.cbStand.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtCollectingAmount)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Controls.Add(Me.cbCollecting)
        Me.GroupBox6.Location = New System.Drawing.Point(234, 33)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox6.Size = New System.Drawing.Size(233, 95)
        Me.GroupBox6.TabIndex = 6622
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "معلومات التحصيل المضاف على الفاتورة"
        '
        'txtCollectingAmount
        '
        Me.txtCollectingAmount.Enabled = False
        Me.txtCollectingAmount.Location = New System.Drawing.Point(8, 27)
        Me.txtCollectingAmount.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtCollectingAmount.Name = "txtCollectingAmount"
        Me.txtCollectingAmount.Size = New System.Drawing.Size(82, 22)
        Me.txtCollectingAmount.TabIndex = 1
        Me.txtCollectingAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(97, 30)
        Me.Label23.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(36, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "القيمة"
        '
        'cbCollecting
        '
        Me.cbCollecting.AutoSize = True
        Me.cbCollecting.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbCollecting.Location = New System.Drawing.Point(134, 30)
        Me.cbCollecting.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cbCollecting.Name = "cbCollecting"
        Me.cbCollecting.Size = New System.Drawing.Size(58, 17)
        Me.cbCollecting.TabIndex = 42
        Me.cbCollecting.Text = "تحصيل"
        Me.cbCollecting.UseVisualStyleBackColor = True
        '
        'cbFragile
        '
        Me.cbFragile.AutoSize = True
        Me.cbFragile.Location = New System.Drawing.Point(631, 148)
        Me.cbFragile.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cbFragile.Name = "cbFragile"
        Me.cbFragile.Size = New System.Drawing.Size(76, 17)
        Me.cbFragile.TabIndex = 4
        Me.cbFragile.Text = "قابل للكسر"
        Me.cbFragile.UseVisualStyleBackColor = True
        '
        'cbrefrigerant
        '
        Me.cbrefrigerant.AutoSize = True
        Me.cbrefrigerant.Location = New System.Drawing.Point(938, 149)
        Me.cbrefrigerant.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cbrefrigerant.Name = "cbrefrigerant"
        Me.cbrefrigerant.Size = New System.Drawing.Size(46, 17)
        Me.cbrefrigerant.TabIndex = 1
        Me.cbrefrigerant.Text = "مبرد"
        Me.cbrefrigerant.UseVisualStyleBackColor = True
        '
        'cbStmp
        '
        Me.cbStmp.AutoSize = True
        Me.cbStmp.Location = New System.Drawing.Point(804, 149)
        Me.cbStmp.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cbStmp.Name = "cbStmp"
        Me.cbStmp.Size = New System.Drawing.Size(98, 17)
        Me.cbStmp.TabIndex = 2
        Me.cbStmp.Text = "ختم معبر العقبة"
        Me.cbStmp.UseVisualStyleBackColor = True
        '
        'txtCustomerNo
        '
        Me.txtCustomerNo.Location = New System.Drawing.Point(1292, 18)
        Me.txtCustomerNo.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtCustomerNo.Name = "txtCustomerNo"
        Me.txtCustomerNo.Size = New System.Drawing.Size(47, 22)
        Me.txtCustomerNo.TabIndex = 0
        Me.txtCustomerNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSearchForClient
        '
        Me.btnSearchForClient.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchForClient.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnSearchForClient.BackgroundImage = My.Resources.Resources.magnifying_glass
        Me.btnSearchForClient.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSearchForClient.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearchForClient.ForeColor = System.Drawing.Color.White
        Me.btnSearchForClient.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearchForClient.Location = New System.Drawing.Point(1094, 16)
        Me.btnSearchForClient.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnSearchForClient.Name = "btnSearchForClient"
        Me.btnSearchForClient.Size = New System.Drawing.Size(32, 25)
        Me.btnSearchForClient.TabIndex = 6617
        Me.btnSearchForClient.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearchForClient.UseVisualStyleBackColor = False
        '
        'txtManifestDetailsNote
        '
        Me.txtManifestDetailsNote.Location = New System.Drawing.Point(554, 126)
        Me.txtManifestDetailsNote.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtManifestDetailsNote.Name = "txtManifestDetailsNote"
        Me.txtManifestDetailsNote.Size = New System.Drawing.Size(438, 22)
        Me.txtManifestDetailsNote.TabIndex = 12
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(1028, 129)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(48, 13)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "ملاحظات"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(218, 91)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(77, 13)
        Me.Label14.TabIndex = 36
        Me.Label14.Text = "قيمة الفاتورة 4"
        '
        'txtInvoiceAmount4
        '
        Me.txtInvoiceAmount4.Location = New System.Drawing.Point(65, 88)
        Me.txtInvoiceAmount4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtInvoiceAmount4.Name = "txtInvoiceAmount4"
        Me.txtInvoiceAmount4.Size = New System.Drawing.Size(147, 22)
        Me.txtInvoiceAmount4.TabIndex = 11
        Me.txtInvoiceAmount4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(473, 91)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(77, 13)
        Me.Label15.TabIndex = 34
        Me.Label15.Text = "قيمة الفاتورة 3"
        '
        'txtInvoiceAmount3
        '
        Me.txtInvoiceAmount3.Location = New System.Drawing.Point(320, 88)
        Me.txtInvoiceAmount3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtInvoiceAmount3.Name = "txtInvoiceAmount3"
        Me.txtInvoiceAmount3.Size = New System.Drawing.Size(147, 22)
        Me.txtInvoiceAmount3.TabIndex = 9
        Me.txtInvoiceAmount3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(708, 91)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(77, 13)
        Me.Label16.TabIndex = 32
        Me.Label16.Text = "قيمة الفاتورة 2"
        '
        'txtInvoiceAmount2
        '
        Me.txtInvoiceAmount2.Location = New System.Drawing.Point(554, 88)
        Me.txtInvoiceAmount2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtInvoiceAmount2.Name = "txtInvoiceAmount2"
        Me.txtInvoiceAmount2.Size = New System.Drawing.Size(147, 22)
        Me.txtInvoiceAmount2.TabIndex = 7
        Me.txtInvoiceAmount2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(1007, 91)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(68, 13)
        Me.Label17.TabIndex = 30
        Me.Label17.Text = "قيمة الفاتورة"
        '
        'txtInvoiceAmount
        '
        Me.txtInvoiceAmount.Location = New System.Drawing.Point(812, 88)
        Me.txtInvoiceAmount.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtInvoiceAmount.Name = "txtInvoiceAmount"
        Me.txtInvoiceAmount.Size = New System.Drawing.Size(180, 22)
        Me.txtInvoiceAmount.TabIndex = 5
        Me.txtInvoiceAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(218, 56)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "رقم الفاتورة 4"
        '
        'txtInvoiceNo4
        '
        Me.txtInvoiceNo4.Location = New System.Drawing.Point(65, 53)
        Me.txtInvoiceNo4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtInvoiceNo4.Name = "txtInvoiceNo4"
        Me.txtInvoiceNo4.Size = New System.Drawing.Size(147, 22)
        Me.txtInvoiceNo4.TabIndex = 10
        Me.txtInvoiceNo4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(473, 56)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(71, 13)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "رقم الفاتورة 3"
        '
        'txtInvoiceNo3
        '
        Me.txtInvoiceNo3.Location = New System.Drawing.Point(320, 53)
        Me.txtInvoiceNo3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtInvoiceNo3.Name = "txtInvoiceNo3"
        Me.txtInvoiceNo3.Size = New System.Drawing.Size(147, 22)
        Me.txtInvoiceNo3.TabIndex = 8
        Me.txtInvoiceNo3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(708, 56)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(71, 13)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "رقم الفاتورة 2"
        '
        'txtInvoiceNo2
        '
        Me.txtInvoiceNo2.Location = New System.Drawing.Point(554, 53)
        Me.txtInvoiceNo2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtInvoiceNo2.Name = "txtInvoiceNo2"
        Me.txtInvoiceNo2.Size = New System.Drawing.Size(147, 22)
        Me.txtInvoiceNo2.TabIndex = 6
        Me.txtInvoiceNo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(1007, 56)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "رقم الفاتورة"
        '
        'txtInvoiceNo
        '
        Me.txtInvoiceNo.Location = New System.Drawing.Point(812, 53)
        Me.txtInvoiceNo.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        Me.txtInvoiceNo.Size = New System.Drawing.Size(180, 22)
        Me.txtInvoiceNo.TabIndex = 3
        Me.txtInvoiceNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(722, 16)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "عدد الطرود"
        '
        'txtPackagesCount
        '
        Me.txtPackagesCount.Location = New System.Drawing.Point(554, 14)
        Me.txtPackagesCount.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtPackagesCount.Name = "txtPackagesCount"
        Me.txtPackagesCount.Size = New System.Drawing.Size(147, 22)
        Me.txtPackagesCount.TabIndex = 2
        Me.txtPackagesCount.Text = "1"
        Me.txtPackagesCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1028, 16)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "باركود"
        '
        'txtBarcode
        '
        Me.txtBarcode.Enabled = False
        Me.txtBarcode.Location = New System.Drawing.Point(812, 13)
        Me.txtBarcode.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(180, 22)
        Me.txtBarcode.TabIndex = 2
        Me.txtBarcode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(1346, 21)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(36, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "الزبون"
        '
        'txtCustomerName
        '
        Me.txtCustomerName.BackColor = System.Drawing.SystemColors.Window
        Me.txtCustomerName.Location = New System.Drawing.Point(1135, 18)
        Me.txtCustomerName.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(148, 22)
        Me.txtCustomerName.TabIndex = 1
        '
        'frmManifestEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1429, 750)
        Me.Controls.Add(Me.gbManifestDetailsEditor)
        Me.Controls.Add(Me.gbPackagesList)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.Name = "frmManifestEntry"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ادخال مانفيست"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbPackagesList.ResumeLayout(False)
        Me.gbPackagesList.PerformLayout()
        CType(Me.dgvPackages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbManifestDetailsEditor.ResumeLayout(False)
        Me.gbManifestDetailsEditor.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
