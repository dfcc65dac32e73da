Partial Class frmEntry
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntry))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtBarcode = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.btnPrintAll = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.hfBarcode = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtInvoiceNoSearch = New System.Windows.Forms.TextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.txtExtraWeight = New System.Windows.Forms.TextBox()
        Me.cbExtraWeight = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.btnSearchForClient = New System.Windows.Forms.Button()
        Me.txtCustomerName = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCustomerNo = New System.Windows.Forms.TextBox()
        Me.cbIgnoreCustomerName = New System.Windows.Forms.CheckBox()
        Me.txtCustomerName2 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtInvoiceTotal4 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtInvoiceNo4 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtInvoiceTotal3 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtInvoiceNo3 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtInvoiceTotal2 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtInvoiceNo2 = New System.Windows.Forms.TextBox()
        Me.txtPieces = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbCollecting = New System.Windows.Forms.CheckBox()
        Me.txtCollectingAmount = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cbFragile = New System.Windows.Forms.CheckBox()
        Me.cbRefund = New System.Windows.Forms.CheckBox()
        Me.cbStamp = New System.Windows.Forms.CheckBox()
        Me.cbAdwyehMorsdeh = New System.Windows.Forms.CheckBox()
        Me.cbOnline = New System.Windows.Forms.CheckBox()
        Me.cbReceipt = New System.Windows.Forms.CheckBox()
        Me.cbStand = New System.Windows.Forms.CheckBox()
        Me.cbRefrigerant = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lsbCustomers = New System.Windows.Forms.ListBox()
        Me.dtpChequeDate = New System.Windows.Forms.DateTimePicker()
        Me.btnCompute = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDaysCount = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbCheque = New System.Windows.Forms.CheckBox()
        Me.txtChequeAmount = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbCash = New System.Windows.Forms.CheckBox()
        Me.txtCashAmount = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtInvoiceTotal = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtInvoiceDate = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtInvoiceNo = New System.Windows.Forms.TextBox()
        Me.txtClientName = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnPrintManifest = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblManifestNo = New System.Windows.Forms.Label()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.dgvData = New System.Windows.Forms.DataGridView()
        Me.ColID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInvoiceNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClientName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colInvoiceDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBarcode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPiecesCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCash = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCheque = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colSelect = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.colDelete = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnClear)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.txtBarcode)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.txtNotes)
        Me.GroupBox2.Controls.Add(Me.btnPrintAll)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtInvoiceTotal4)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txtInvoiceNo4)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtInvoiceTotal3)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtInvoiceNo3)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtInvoiceTotal2)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtInvoiceNo2)
        Me.GroupBox2.Controls.Add(Me.txtPieces)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtInvoiceTotal)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtInvoiceDate)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtInvoiceNo)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1204, 347)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "معلومات الفاتورة"
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.btnClear.ForeColor = System.Drawing.Color.White
        Me.btnClear.Image = My.Resources.Resources.eraser
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClear.Location = New System.Drawing.Point(10, 95)
        Me.btnClear.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(26, 23)
        Me.btnClear.TabIndex = 6649
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(1146, 306)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 13)
        Me.Label20.TabIndex = 6648
        Me.Label20.Text = "باركود"
        '
        'txtBarcode
        '
        Me.txtBarcode.Enabled = False
        Me.txtBarcode.Location = New System.Drawing.Point(953, 305)
        Me.txtBarcode.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(180, 22)
        Me.txtBarcode.TabIndex = 6647
        Me.txtBarcode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(857, 306)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(48, 13)
        Me.Label19.TabIndex = 6646
        Me.Label19.Text = "ملاحظات"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(263, 303)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(583, 22)
        Me.txtNotes.TabIndex = 6645
        '
        'btnPrintAll
        '
        Me.btnPrintAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnPrintAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrintAll.ForeColor = System.Drawing.Color.White
        Me.btnPrintAll.Image = My.Resources.Resources.barcode_product
        Me.btnPrintAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintAll.Location = New System.Drawing.Point(22, 303)
        Me.btnPrintAll.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnPrintAll.Name = "btnPrintAll"
        Me.btnPrintAll.Size = New System.Drawing.Size(169, 23)
        Me.btnPrintAll.TabIndex = 6628
        Me.btnPrintAll.Text = "طباعة الباركود للجميع"
        Me.btnPrintAll.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.hfBarcode)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtInvoiceNoSearch)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Controls.Add(Me.btnUpdate)
        Me.GroupBox1.Controls.Add(Me.btnNew)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1171, 64)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "معلومات البحث"
        '
        'hfBarcode
        '
        Me.hfBarcode.AutoSize = True
        Me.hfBarcode.Location = New System.Drawing.Point(739, 22)
        Me.hfBarcode.Name = "hfBarcode"
        Me.hfBarcode.Size = New System.Drawing.Size(0, 13)
        Me.hfBarcode.TabIndex = 6646
        Me.hfBarcode.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1102, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "رقم الفاتورة"
        '
        'txtInvoiceNoSearch
        '
        Me.txtInvoiceNoSearch.Location = New System.Drawing.Point(918, 24)
        Me.txtInvoiceNoSearch.Name = "txtInvoiceNoSearch"
        Me.txtInvoiceNoSearch.Size = New System.Drawing.Size(178, 22)
        Me.txtInvoiceNoSearch.TabIndex = 8
        Me.txtInvoiceNoSearch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtExtraWeight)
        Me.GroupBox8.Controls.Add(Me.cbExtraWeight)
        Me.GroupBox8.Controls.Add(Me.Label24)
        Me.GroupBox8.Location = New System.Drawing.Point(444, 2)
        Me.GroupBox8.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox8.Size = New System.Drawing.Size(300, 57)
        Me.GroupBox8.TabIndex = 6645
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "معلومات الوزن الزائد"
        Me.GroupBox8.Visible = False
        '
        'txtExtraWeight
        '
        Me.txtExtraWeight.Enabled = False
        Me.txtExtraWeight.Location = New System.Drawing.Point(43, 22)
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
        Me.cbExtraWeight.Location = New System.Drawing.Point(208, 25)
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
        Me.Label24.Location = New System.Drawing.Point(133, 25)
        Me.Label24.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(36, 13)
        Me.Label24.TabIndex = 6621
        Me.Label24.Text = "القيمة"
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnSearch.ForeColor = System.Drawing.Color.White
        Me.btnSearch.Image = My.Resources.Resources.magnifying_glass2
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.Location = New System.Drawing.Point(795, 22)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(109, 23)
        Me.btnSearch.TabIndex = 9
        Me.btnSearch.Text = "بحث"
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.ForeColor = System.Drawing.Color.White
        Me.btnAdd.Image = My.Resources.Resources.addition1
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.Location = New System.Drawing.Point(208, 21)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(92, 23)
        Me.btnAdd.TabIndex = 10
        Me.btnAdd.Text = "اضافة"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'btnUpdate
        '
        Me.btnUpdate.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdate.ForeColor = System.Drawing.Color.White
        Me.btnUpdate.Image = My.Resources.Resources.edit_button
        Me.btnUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdate.Location = New System.Drawing.Point(115, 21)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(87, 23)
        Me.btnUpdate.TabIndex = 6628
        Me.btnUpdate.Text = "تعديل"
        Me.btnUpdate.UseVisualStyleBackColor = False
        Me.btnUpdate.Visible = False
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.ForeColor = System.Drawing.Color.White
        Me.btnNew.Image = My.Resources.Resources.eraser
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNew.Location = New System.Drawing.Point(11, 22)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(91, 23)
        Me.btnNew.TabIndex = 6629
        Me.btnNew.Text = "جديد"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.btnSearchForClient)
        Me.GroupBox7.Controls.Add(Me.txtCustomerName)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Controls.Add(Me.txtCustomerNo)
        Me.GroupBox7.Controls.Add(Me.cbIgnoreCustomerName)
        Me.GroupBox7.Controls.Add(Me.txtCustomerName2)
        Me.GroupBox7.Location = New System.Drawing.Point(796, 100)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(393, 81)
        Me.GroupBox7.TabIndex = 6644
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "معلومات الزبون"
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
        Me.btnSearchForClient.Location = New System.Drawing.Point(17, 17)
        Me.btnSearchForClient.Name = "btnSearchForClient"
        Me.btnSearchForClient.Size = New System.Drawing.Size(33, 25)
        Me.btnSearchForClient.TabIndex = 6620
        Me.btnSearchForClient.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearchForClient.UseVisualStyleBackColor = False
        '
        'txtCustomerName
        '
        Me.txtCustomerName.Location = New System.Drawing.Point(61, 20)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(210, 22)
        Me.txtCustomerName.TabIndex = 30
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(340, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(36, 13)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "الزبون"
        '
        'txtCustomerNo
        '
        Me.txtCustomerNo.Location = New System.Drawing.Point(277, 21)
        Me.txtCustomerNo.Name = "txtCustomerNo"
        Me.txtCustomerNo.Size = New System.Drawing.Size(56, 22)
        Me.txtCustomerNo.TabIndex = 6625
        '
        'cbIgnoreCustomerName
        '
        Me.cbIgnoreCustomerName.AutoSize = True
        Me.cbIgnoreCustomerName.Location = New System.Drawing.Point(306, 52)
        Me.cbIgnoreCustomerName.Name = "cbIgnoreCustomerName"
        Me.cbIgnoreCustomerName.Size = New System.Drawing.Size(61, 17)
        Me.cbIgnoreCustomerName.TabIndex = 6630
        Me.cbIgnoreCustomerName.Text = "اسم اخر"
        Me.cbIgnoreCustomerName.UseVisualStyleBackColor = True
        '
        'txtCustomerName2
        '
        Me.txtCustomerName2.Enabled = False
        Me.txtCustomerName2.Location = New System.Drawing.Point(61, 49)
        Me.txtCustomerName2.Name = "txtCustomerName2"
        Me.txtCustomerName2.Size = New System.Drawing.Size(236, 22)
        Me.txtCustomerName2.TabIndex = 6631
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(167, 178)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(36, 13)
        Me.Label16.TabIndex = 6643
        Me.Label16.Text = "القيمة"
        '
        'txtInvoiceTotal4
        '
        Me.txtInvoiceTotal4.Location = New System.Drawing.Point(56, 176)
        Me.txtInvoiceTotal4.Name = "txtInvoiceTotal4"
        Me.txtInvoiceTotal4.Size = New System.Drawing.Size(100, 22)
        Me.txtInvoiceTotal4.TabIndex = 6642
        Me.txtInvoiceTotal4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(333, 179)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(71, 13)
        Me.Label17.TabIndex = 6641
        Me.Label17.Text = "رقم الفاتورة 4"
        '
        'txtInvoiceNo4
        '
        Me.txtInvoiceNo4.Location = New System.Drawing.Point(218, 176)
        Me.txtInvoiceNo4.Name = "txtInvoiceNo4"
        Me.txtInvoiceNo4.Size = New System.Drawing.Size(100, 22)
        Me.txtInvoiceNo4.TabIndex = 6640
        Me.txtInvoiceNo4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(167, 141)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(36, 13)
        Me.Label14.TabIndex = 6639
        Me.Label14.Text = "القيمة"
        '
        'txtInvoiceTotal3
        '
        Me.txtInvoiceTotal3.Location = New System.Drawing.Point(56, 139)
        Me.txtInvoiceTotal3.Name = "txtInvoiceTotal3"
        Me.txtInvoiceTotal3.Size = New System.Drawing.Size(100, 22)
        Me.txtInvoiceTotal3.TabIndex = 6638
        Me.txtInvoiceTotal3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(333, 142)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(71, 13)
        Me.Label15.TabIndex = 6637
        Me.Label15.Text = "رقم الفاتورة 3"
        '
        'txtInvoiceNo3
        '
        Me.txtInvoiceNo3.Location = New System.Drawing.Point(218, 139)
        Me.txtInvoiceNo3.Name = "txtInvoiceNo3"
        Me.txtInvoiceNo3.Size = New System.Drawing.Size(100, 22)
        Me.txtInvoiceNo3.TabIndex = 6636
        Me.txtInvoiceNo3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(167, 105)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 6635
        Me.Label1.Text = "القيمة"
        '
        'txtInvoiceTotal2
        '
        Me.txtInvoiceTotal2.Location = New System.Drawing.Point(56, 103)
        Me.txtInvoiceTotal2.Name = "txtInvoiceTotal2"
        Me.txtInvoiceTotal2.Size = New System.Drawing.Size(100, 22)
        Me.txtInvoiceTotal2.TabIndex = 6634
        Me.txtInvoiceTotal2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(333, 106)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 13)
        Me.Label13.TabIndex = 6633
        Me.Label13.Text = "رقم الفاتورة 2"
        '
        'txtInvoiceNo2
        '
        Me.txtInvoiceNo2.Location = New System.Drawing.Point(218, 103)
        Me.txtInvoiceNo2.Name = "txtInvoiceNo2"
        Me.txtInvoiceNo2.Size = New System.Drawing.Size(100, 22)
        Me.txtInvoiceNo2.TabIndex = 6632
        Me.txtInvoiceNo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPieces
        '
        Me.txtPieces.Location = New System.Drawing.Point(442, 149)
        Me.txtPieces.Name = "txtPieces"
        Me.txtPieces.Size = New System.Drawing.Size(100, 22)
        Me.txtPieces.TabIndex = 20
        Me.txtPieces.Text = "1"
        Me.txtPieces.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(553, 153)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = " الطرود"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.cbCollecting)
        Me.GroupBox6.Controls.Add(Me.txtCollectingAmount)
        Me.GroupBox6.Location = New System.Drawing.Point(456, 205)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(171, 78)
        Me.GroupBox6.TabIndex = 29
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "معلومات التحصيل على الفاتورة"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(120, 51)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(36, 13)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "القيمة"
        '
        'cbCollecting
        '
        Me.cbCollecting.AutoSize = True
        Me.cbCollecting.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbCollecting.Location = New System.Drawing.Point(103, 25)
        Me.cbCollecting.Name = "cbCollecting"
        Me.cbCollecting.Size = New System.Drawing.Size(58, 17)
        Me.cbCollecting.TabIndex = 24
        Me.cbCollecting.Text = "تحصيل"
        Me.cbCollecting.UseVisualStyleBackColor = True
        '
        'txtCollectingAmount
        '
        Me.txtCollectingAmount.Enabled = False
        Me.txtCollectingAmount.Location = New System.Drawing.Point(6, 48)
        Me.txtCollectingAmount.Name = "txtCollectingAmount"
        Me.txtCollectingAmount.Size = New System.Drawing.Size(100, 22)
        Me.txtCollectingAmount.TabIndex = 25
        Me.txtCollectingAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cbFragile)
        Me.GroupBox5.Controls.Add(Me.cbRefund)
        Me.GroupBox5.Controls.Add(Me.cbStamp)
        Me.GroupBox5.Controls.Add(Me.cbAdwyehMorsdeh)
        Me.GroupBox5.Controls.Add(Me.cbOnline)
        Me.GroupBox5.Controls.Add(Me.cbReceipt)
        Me.GroupBox5.Controls.Add(Me.cbStand)
        Me.GroupBox5.Controls.Add(Me.cbRefrigerant)
        Me.GroupBox5.Location = New System.Drawing.Point(18, 205)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(429, 78)
        Me.GroupBox5.TabIndex = 28
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "معلومات اضافية"
        '
        'cbFragile
        '
        Me.cbFragile.AutoSize = True
        Me.cbFragile.Location = New System.Drawing.Point(11, 43)
        Me.cbFragile.Name = "cbFragile"
        Me.cbFragile.Size = New System.Drawing.Size(76, 17)
        Me.cbFragile.TabIndex = 7
        Me.cbFragile.Text = "قابل للكسر"
        Me.cbFragile.UseVisualStyleBackColor = True
        '
        'cbRefund
        '
        Me.cbRefund.AutoSize = True
        Me.cbRefund.Location = New System.Drawing.Point(34, 19)
        Me.cbRefund.Name = "cbRefund"
        Me.cbRefund.Size = New System.Drawing.Size(52, 17)
        Me.cbRefund.TabIndex = 6
        Me.cbRefund.Text = "مرتجع"
        Me.cbRefund.UseVisualStyleBackColor = True
        '
        'cbStamp
        '
        Me.cbStamp.AutoSize = True
        Me.cbStamp.Location = New System.Drawing.Point(290, 44)
        Me.cbStamp.Name = "cbStamp"
        Me.cbStamp.Size = New System.Drawing.Size(98, 17)
        Me.cbStamp.TabIndex = 5
        Me.cbStamp.Text = "ختم معبر العقبة"
        Me.cbStamp.UseVisualStyleBackColor = True
        '
        'cbAdwyehMorsdeh
        '
        Me.cbAdwyehMorsdeh.AutoSize = True
        Me.cbAdwyehMorsdeh.Location = New System.Drawing.Point(191, 42)
        Me.cbAdwyehMorsdeh.Name = "cbAdwyehMorsdeh"
        Me.cbAdwyehMorsdeh.Size = New System.Drawing.Size(88, 17)
        Me.cbAdwyehMorsdeh.TabIndex = 4
        Me.cbAdwyehMorsdeh.Text = "ادوية مرصده"
        Me.cbAdwyehMorsdeh.UseVisualStyleBackColor = True
        '
        'cbOnline
        '
        Me.cbOnline.AutoSize = True
        Me.cbOnline.Location = New System.Drawing.Point(110, 19)
        Me.cbOnline.Name = "cbOnline"
        Me.cbOnline.Size = New System.Drawing.Size(63, 17)
        Me.cbOnline.TabIndex = 3
        Me.cbOnline.Text = "اون لاين"
        Me.cbOnline.UseVisualStyleBackColor = True
        '
        'cbReceipt
        '
        Me.cbReceipt.AutoSize = True
        Me.cbReceipt.Location = New System.Drawing.Point(205, 18)
        Me.cbReceipt.Name = "cbReceipt"
        Me.cbReceipt.Size = New System.Drawing.Size(73, 17)
        Me.cbReceipt.TabIndex = 2
        Me.cbReceipt.Text = "سند قبض"
        Me.cbReceipt.UseVisualStyleBackColor = True
        '
        'cbStand
        '
        Me.cbStand.AutoSize = True
        Me.cbStand.Location = New System.Drawing.Point(117, 45)
        Me.cbStand.Name = "cbStand"
        Me.cbStand.Size = New System.Drawing.Size(52, 17)
        Me.cbStand.TabIndex = 1
        Me.cbStand.Text = "ستاند"
        Me.cbStand.UseVisualStyleBackColor = True
        '
        'cbRefrigerant
        '
        Me.cbRefrigerant.AutoSize = True
        Me.cbRefrigerant.Location = New System.Drawing.Point(339, 18)
        Me.cbRefrigerant.Name = "cbRefrigerant"
        Me.cbRefrigerant.Size = New System.Drawing.Size(46, 17)
        Me.cbRefrigerant.TabIndex = 0
        Me.cbRefrigerant.Text = "مبرد"
        Me.cbRefrigerant.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lsbCustomers)
        Me.GroupBox4.Controls.Add(Me.dtpChequeDate)
        Me.GroupBox4.Controls.Add(Me.btnCompute)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.txtDaysCount)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.cbCheque)
        Me.GroupBox4.Controls.Add(Me.txtChequeAmount)
        Me.GroupBox4.Location = New System.Drawing.Point(633, 205)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(375, 78)
        Me.GroupBox4.TabIndex = 27
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "معلومات الشيك"
        '
        'lsbCustomers
        '
        Me.lsbCustomers.DisplayMember = "CarBodyNo"
        Me.lsbCustomers.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.lsbCustomers.FormattingEnabled = True
        Me.lsbCustomers.ItemHeight = 18
        Me.lsbCustomers.Location = New System.Drawing.Point(216, -58)
        Me.lsbCustomers.Name = "lsbCustomers"
        Me.lsbCustomers.Size = New System.Drawing.Size(210, 148)
        Me.lsbCustomers.TabIndex = 6647
        Me.lsbCustomers.ValueMember = "ID"
        Me.lsbCustomers.Visible = False
        '
        'dtpChequeDate
        '
        Me.dtpChequeDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpChequeDate.CustomFormat = "dd\MM\yyyy"
        Me.dtpChequeDate.Enabled = False
        Me.dtpChequeDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpChequeDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpChequeDate.Location = New System.Drawing.Point(14, 46)
        Me.dtpChequeDate.Name = "dtpChequeDate"
        Me.dtpChequeDate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.dtpChequeDate.Size = New System.Drawing.Size(131, 21)
        Me.dtpChequeDate.TabIndex = 6629
        '
        'btnCompute
        '
        Me.btnCompute.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnCompute.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCompute.ForeColor = System.Drawing.Color.White
        Me.btnCompute.Image = My.Resources.Resources.balance_sheet
        Me.btnCompute.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCompute.Location = New System.Drawing.Point(14, 16)
        Me.btnCompute.Name = "btnCompute"
        Me.btnCompute.Size = New System.Drawing.Size(93, 23)
        Me.btnCompute.TabIndex = 31
        Me.btnCompute.Text = "احتساب"
        Me.btnCompute.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(233, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "عدد الايام"
        '
        'txtDaysCount
        '
        Me.txtDaysCount.Enabled = False
        Me.txtDaysCount.Location = New System.Drawing.Point(116, 17)
        Me.txtDaysCount.Name = "txtDaysCount"
        Me.txtDaysCount.Size = New System.Drawing.Size(111, 22)
        Me.txtDaysCount.TabIndex = 29
        Me.txtDaysCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(151, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 13)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "التاريخ"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(322, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 13)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "القيمة"
        '
        'cbCheque
        '
        Me.cbCheque.AutoSize = True
        Me.cbCheque.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbCheque.Location = New System.Drawing.Point(303, 19)
        Me.cbCheque.Name = "cbCheque"
        Me.cbCheque.Size = New System.Drawing.Size(48, 17)
        Me.cbCheque.TabIndex = 24
        Me.cbCheque.Text = "شيك"
        Me.cbCheque.UseVisualStyleBackColor = True
        '
        'txtChequeAmount
        '
        Me.txtChequeAmount.Enabled = False
        Me.txtChequeAmount.Location = New System.Drawing.Point(216, 46)
        Me.txtChequeAmount.Name = "txtChequeAmount"
        Me.txtChequeAmount.Size = New System.Drawing.Size(100, 22)
        Me.txtChequeAmount.TabIndex = 25
        Me.txtChequeAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.cbCash)
        Me.GroupBox3.Controls.Add(Me.txtCashAmount)
        Me.GroupBox3.Location = New System.Drawing.Point(1017, 205)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(172, 78)
        Me.GroupBox3.TabIndex = 26
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "معلومات الكاش"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(134, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 13)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "القيمة"
        '
        'cbCash
        '
        Me.cbCash.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbCash.AutoSize = True
        Me.cbCash.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cbCash.Location = New System.Drawing.Point(117, 21)
        Me.cbCash.Name = "cbCash"
        Me.cbCash.Size = New System.Drawing.Size(48, 17)
        Me.cbCash.TabIndex = 24
        Me.cbCash.Text = "كاش"
        Me.cbCash.UseVisualStyleBackColor = True
        '
        'txtCashAmount
        '
        Me.txtCashAmount.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtCashAmount.Enabled = False
        Me.txtCashAmount.Location = New System.Drawing.Point(16, 44)
        Me.txtCashAmount.Name = "txtCashAmount"
        Me.txtCashAmount.Size = New System.Drawing.Size(104, 22)
        Me.txtCashAmount.TabIndex = 25
        Me.txtCashAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(553, 114)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "القيمة"
        '
        'txtInvoiceTotal
        '
        Me.txtInvoiceTotal.Location = New System.Drawing.Point(442, 112)
        Me.txtInvoiceTotal.Name = "txtInvoiceTotal"
        Me.txtInvoiceTotal.Size = New System.Drawing.Size(100, 22)
        Me.txtInvoiceTotal.TabIndex = 18
        Me.txtInvoiceTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(719, 153)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "تاريخ الفاتورة"
        '
        'txtInvoiceDate
        '
        Me.txtInvoiceDate.Enabled = False
        Me.txtInvoiceDate.Location = New System.Drawing.Point(604, 149)
        Me.txtInvoiceDate.Name = "txtInvoiceDate"
        Me.txtInvoiceDate.Size = New System.Drawing.Size(100, 22)
        Me.txtInvoiceDate.TabIndex = 16
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(719, 115)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "رقم الفاتورة 1"
        '
        'txtInvoiceNo
        '
        Me.txtInvoiceNo.Location = New System.Drawing.Point(604, 112)
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        Me.txtInvoiceNo.Size = New System.Drawing.Size(100, 22)
        Me.txtInvoiceNo.TabIndex = 14
        '
        'txtClientName
        '
        Me.txtClientName.Location = New System.Drawing.Point(883, 17)
        Me.txtClientName.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtClientName.Name = "txtClientName"
        Me.txtClientName.ReadOnly = True
        Me.txtClientName.Size = New System.Drawing.Size(251, 22)
        Me.txtClientName.TabIndex = 16
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(1140, 23)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 13)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "العميل"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnPrintManifest)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.dgvData)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1241, 745)
        Me.Panel2.TabIndex = 1
        '
        'btnPrintManifest
        '
        Me.btnPrintManifest.Location = New System.Drawing.Point(61, 603)
        Me.btnPrintManifest.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnPrintManifest.Name = "btnPrintManifest"
        Me.btnPrintManifest.Size = New System.Drawing.Size(96, 23)
        Me.btnPrintManifest.TabIndex = 6630
        Me.btnPrintManifest.Text = "طباعة مانفيست"
        Me.btnPrintManifest.UseVisualStyleBackColor = True
        Me.btnPrintManifest.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Panel3.Controls.Add(Me.lblManifestNo)
        Me.Panel3.Controls.Add(Me.txtClientName)
        Me.Panel3.Controls.Add(Me.btnExport)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.btnExcel)
        Me.Panel3.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Panel3.Location = New System.Drawing.Point(12, 691)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1208, 50)
        Me.Panel3.TabIndex = 2
        '
        'lblManifestNo
        '
        Me.lblManifestNo.AutoSize = True
        Me.lblManifestNo.Location = New System.Drawing.Point(662, 17)
        Me.lblManifestNo.Name = "lblManifestNo"
        Me.lblManifestNo.Size = New System.Drawing.Size(70, 13)
        Me.lblManifestNo.TabIndex = 6628
        Me.lblManifestNo.Text = "Manifest No"
        Me.lblManifestNo.Visible = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnExport.ForeColor = System.Drawing.Color.White
        Me.btnExport.Image = My.Resources.Resources.delivery_box
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.Location = New System.Drawing.Point(14, 13)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(245, 23)
        Me.btnExport.TabIndex = 11
        Me.btnExport.Text = "اغلاق و تصدير و طباعة المانفيست"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnExcel
        '
        Me.btnExcel.BackColor = System.Drawing.SystemColors.Highlight
        Me.btnExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExcel.ForeColor = System.Drawing.Color.White
        Me.btnExcel.Image = My.Resources.Resources.excel
        Me.btnExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExcel.Location = New System.Drawing.Point(281, 13)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(256, 23)
        Me.btnExcel.TabIndex = 6627
        Me.btnExcel.Text = "تصدير و اغلاق المانفيست بوساطة اكسل"
        Me.btnExcel.UseVisualStyleBackColor = False
        '
        'dgvData
        '
        Me.dgvData.AllowUserToAddRows = False
        Me.dgvData.AllowUserToDeleteRows = False
        Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColID, Me.colSNo, Me.colInvoiceNo, Me.colClientName, Me.colInvoiceDate, Me.colBarcode, Me.colPiecesCount, Me.colCash, Me.colCheque, Me.Column15, Me.colSelect, Me.colDelete})
        Me.dgvData.Location = New System.Drawing.Point(14, 362)
        Me.dgvData.Name = "dgvData"
        Me.dgvData.ReadOnly = True
        Me.dgvData.Size = New System.Drawing.Size(1206, 323)
        Me.dgvData.TabIndex = 0
        '
        'ColID
        '
        Me.ColID.DataPropertyName = "ID"
        Me.ColID.HeaderText = "ColID"
        Me.ColID.Name = "ColID"
        Me.ColID.ReadOnly = True
        Me.ColID.Visible = False
        '
        'colSNo
        '
        Me.colSNo.HeaderText = "التسلسل"
        Me.colSNo.Name = "colSNo"
        Me.colSNo.ReadOnly = True
        Me.colSNo.Width = 60
        '
        'colInvoiceNo
        '
        Me.colInvoiceNo.DataPropertyName = "InvoiceNo"
        Me.colInvoiceNo.HeaderText = "رقم الفاتورة"
        Me.colInvoiceNo.Name = "colInvoiceNo"
        Me.colInvoiceNo.ReadOnly = True
        Me.colInvoiceNo.Width = 90
        '
        'colClientName
        '
        Me.colClientName.DataPropertyName = "CustomerName"
        Me.colClientName.HeaderText = "اسم الزبون"
        Me.colClientName.Name = "colClientName"
        Me.colClientName.ReadOnly = True
        Me.colClientName.Width = 150
        '
        'colInvoiceDate
        '
        Me.colInvoiceDate.DataPropertyName = "InvoiceDate"
        Me.colInvoiceDate.HeaderText = "تاريخ الفاتورة"
        Me.colInvoiceDate.Name = "colInvoiceDate"
        Me.colInvoiceDate.ReadOnly = True
        '
        'colBarcode
        '
        Me.colBarcode.DataPropertyName = "Barcode"
        Me.colBarcode.HeaderText = "الباركود"
        Me.colBarcode.Name = "colBarcode"
        Me.colBarcode.ReadOnly = True
        Me.colBarcode.Width = 120
        '
        'colPiecesCount
        '
        Me.colPiecesCount.DataPropertyName = "Pieces"
        Me.colPiecesCount.HeaderText = "عدد الطرود"
        Me.colPiecesCount.Name = "colPiecesCount"
        Me.colPiecesCount.ReadOnly = True
        Me.colPiecesCount.Width = 90
        '
        'colCash
        '
        Me.colCash.DataPropertyName = "CashVal"
        Me.colCash.HeaderText = "كاش"
        Me.colCash.Name = "colCash"
        Me.colCash.ReadOnly = True
        '
        'colCheque
        '
        Me.colCheque.DataPropertyName = "ChequeVal"
        Me.colCheque.HeaderText = "شيك"
        Me.colCheque.Name = "colCheque"
        Me.colCheque.ReadOnly = True
        '
        'Column15
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        Me.Column15.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Column15.HeaderText = ""
        Me.Column15.Name = "Column15"
        Me.Column15.ReadOnly = True
        Me.Column15.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column15.Text = "طباعة"
        Me.Column15.ToolTipText = "طباعة"
        Me.Column15.UseColumnTextForButtonValue = True
        '
        'colSelect
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        Me.colSelect.DefaultCellStyle = DataGridViewCellStyle2
        Me.colSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colSelect.HeaderText = ""
        Me.colSelect.Name = "colSelect"
        Me.colSelect.ReadOnly = True
        Me.colSelect.Text = "اختر"
        Me.colSelect.ToolTipText = "اختر"
        Me.colSelect.UseColumnTextForButtonValue = True
        '
        'colDelete
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        Me.colDelete.DefaultCellStyle = DataGridViewCellStyle3
        Me.colDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colDelete.HeaderText = ""
        Me.colDelete.Name = "colDelete"
        Me.colDelete.ReadOnly = True
        Me.colDelete.Text = "حذف"
        Me.colDelete.ToolTipText = "حذف"
        Me.colDelete.UseColumnTextForButtonValue = True
        '
        'frmEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1241, 745)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEntry"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ادخال مانفيست"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
