<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formview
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formview))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbDuplicateRecord = New System.Windows.Forms.CheckBox()
        Me.cbPhoneNumeric = New System.Windows.Forms.CheckBox()
        Me.txtRecordNo = New System.Windows.Forms.TextBox()
        Me.lblRecordNO = New System.Windows.Forms.Label()
        Me.cbState = New System.Windows.Forms.ComboBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtLname = New System.Windows.Forms.TextBox()
        Me.txtFname = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ExportProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.prevDownload = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblActualRecord = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnClearRecord = New System.Windows.Forms.Button()
        Me.lblCountryCode = New System.Windows.Forms.Label()
        Me.txtCountryCode = New System.Windows.Forms.TextBox()
        Me.rbIndex1 = New System.Windows.Forms.RadioButton()
        Me.rbIndex2 = New System.Windows.Forms.RadioButton()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnStopSearch = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnPause = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GroupBox1.Controls.Add(Me.cbDuplicateRecord)
        Me.GroupBox1.Controls.Add(Me.cbPhoneNumeric)
        Me.GroupBox1.Controls.Add(Me.txtRecordNo)
        Me.GroupBox1.Controls.Add(Me.lblRecordNO)
        Me.GroupBox1.Controls.Add(Me.cbState)
        Me.GroupBox1.Controls.Add(Me.txtCity)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Controls.Add(Me.txtLname)
        Me.GroupBox1.Controls.Add(Me.txtFname)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(179, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1034, 146)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search Criteria"
        '
        'cbDuplicateRecord
        '
        Me.cbDuplicateRecord.AutoSize = True
        Me.cbDuplicateRecord.Checked = True
        Me.cbDuplicateRecord.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbDuplicateRecord.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDuplicateRecord.Location = New System.Drawing.Point(586, 48)
        Me.cbDuplicateRecord.Name = "cbDuplicateRecord"
        Me.cbDuplicateRecord.Size = New System.Drawing.Size(207, 22)
        Me.cbDuplicateRecord.TabIndex = 7
        Me.cbDuplicateRecord.Text = "No duplicate Phone"
        Me.cbDuplicateRecord.UseVisualStyleBackColor = True
        '
        'cbPhoneNumeric
        '
        Me.cbPhoneNumeric.AutoSize = True
        Me.cbPhoneNumeric.Checked = True
        Me.cbPhoneNumeric.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbPhoneNumeric.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPhoneNumeric.Location = New System.Drawing.Point(586, 73)
        Me.cbPhoneNumeric.Name = "cbPhoneNumeric"
        Me.cbPhoneNumeric.Size = New System.Drawing.Size(207, 22)
        Me.cbPhoneNumeric.TabIndex = 6
        Me.cbPhoneNumeric.Text = "Phone only numeric"
        Me.cbPhoneNumeric.UseVisualStyleBackColor = True
        '
        'txtRecordNo
        '
        Me.txtRecordNo.Enabled = False
        Me.txtRecordNo.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRecordNo.Location = New System.Drawing.Point(586, 114)
        Me.txtRecordNo.MaxLength = 4
        Me.txtRecordNo.Name = "txtRecordNo"
        Me.txtRecordNo.Size = New System.Drawing.Size(51, 26)
        Me.txtRecordNo.TabIndex = 6
        Me.txtRecordNo.Text = "100"
        Me.txtRecordNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRecordNo.Visible = False
        '
        'lblRecordNO
        '
        Me.lblRecordNO.AutoSize = True
        Me.lblRecordNO.Enabled = False
        Me.lblRecordNO.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecordNO.Location = New System.Drawing.Point(583, 95)
        Me.lblRecordNO.Name = "lblRecordNO"
        Me.lblRecordNO.Size = New System.Drawing.Size(188, 18)
        Me.lblRecordNO.TabIndex = 11
        Me.lblRecordNO.Text = "Enter Record Limit"
        Me.lblRecordNO.Visible = False
        '
        'cbState
        '
        Me.cbState.BackColor = System.Drawing.Color.White
        Me.cbState.DropDownHeight = 200
        Me.cbState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbState.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbState.ForeColor = System.Drawing.Color.Black
        Me.cbState.FormattingEnabled = True
        Me.cbState.IntegralHeight = False
        Me.cbState.ItemHeight = 18
        Me.cbState.Location = New System.Drawing.Point(354, 93)
        Me.cbState.Name = "cbState"
        Me.cbState.Size = New System.Drawing.Size(209, 26)
        Me.cbState.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cbState, "SELECT STATE")
        '
        'txtCity
        '
        Me.txtCity.BackColor = System.Drawing.Color.White
        Me.txtCity.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.ForeColor = System.Drawing.Color.Black
        Me.txtCity.Location = New System.Drawing.Point(354, 48)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(209, 26)
        Me.txtCity.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCity, "ENTER CITY")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(346, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 18)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "*State:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(348, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 18)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "City:"
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.MintCream
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.ForeColor = System.Drawing.Color.Black
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSearch.ImageIndex = 13
        Me.btnSearch.ImageList = Me.ImageList1
        Me.btnSearch.Location = New System.Drawing.Point(800, 43)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(106, 52)
        Me.btnSearch.TabIndex = 4
        Me.btnSearch.Text = "SEARCH"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnSearch, "CLICK TO SEARCH")
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "txt.png")
        Me.ImageList1.Images.SetKeyName(1, "table_excel.png")
        Me.ImageList1.Images.SetKeyName(2, "clear.png")
        Me.ImageList1.Images.SetKeyName(3, "csv.png")
        Me.ImageList1.Images.SetKeyName(4, "excel.png")
        Me.ImageList1.Images.SetKeyName(5, "exit.png")
        Me.ImageList1.Images.SetKeyName(6, "player_pause.png")
        Me.ImageList1.Images.SetKeyName(7, "restart.png")
        Me.ImageList1.Images.SetKeyName(8, "help.png")
        Me.ImageList1.Images.SetKeyName(9, "start.png")
        Me.ImageList1.Images.SetKeyName(10, "stop.png")
        Me.ImageList1.Images.SetKeyName(11, "pause.png")
        Me.ImageList1.Images.SetKeyName(12, "stop.png")
        Me.ImageList1.Images.SetKeyName(13, "find.png")
        '
        'txtLname
        '
        Me.txtLname.BackColor = System.Drawing.Color.White
        Me.txtLname.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLname.ForeColor = System.Drawing.Color.Black
        Me.txtLname.Location = New System.Drawing.Point(98, 93)
        Me.txtLname.Name = "txtLname"
        Me.txtLname.Size = New System.Drawing.Size(199, 26)
        Me.txtLname.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtLname, "ENTER LAST NAME")
        '
        'txtFname
        '
        Me.txtFname.BackColor = System.Drawing.Color.White
        Me.txtFname.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFname.ForeColor = System.Drawing.Color.Black
        Me.txtFname.Location = New System.Drawing.Point(98, 48)
        Me.txtFname.Name = "txtFname"
        Me.txtFname.Size = New System.Drawing.Size(199, 26)
        Me.txtFname.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtFname, "ENTER FIRST NAME")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(89, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "*Last Name:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(94, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 18)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "First Name:"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.GhostWhite
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.GridColor = System.Drawing.Color.SeaGreen
        Me.DataGridView1.Location = New System.Drawing.Point(6, 19)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.Size = New System.Drawing.Size(1010, 475)
        Me.DataGridView1.TabIndex = 16
        Me.DataGridView1.Tag = ""
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.LightGray
        Me.StatusStrip1.BackgroundImage = Global.SyneTix.My.Resources.Resources.depBlue
        Me.StatusStrip1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status, Me.ExportProgressBar1, Me.prevDownload, Me.lblActualRecord, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 706)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(1249, 31)
        Me.StatusStrip1.TabIndex = 17
        '
        'status
        '
        Me.status.BackColor = System.Drawing.Color.Silver
        Me.status.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold)
        Me.status.ForeColor = System.Drawing.Color.Yellow
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(0, 26)
        '
        'ExportProgressBar1
        '
        Me.ExportProgressBar1.BackColor = System.Drawing.Color.Silver
        Me.ExportProgressBar1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExportProgressBar1.ForeColor = System.Drawing.Color.Yellow
        Me.ExportProgressBar1.Name = "ExportProgressBar1"
        Me.ExportProgressBar1.Size = New System.Drawing.Size(100, 25)
        '
        'prevDownload
        '
        Me.prevDownload.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold)
        Me.prevDownload.ForeColor = System.Drawing.Color.Yellow
        Me.prevDownload.Name = "prevDownload"
        Me.prevDownload.Size = New System.Drawing.Size(0, 26)
        '
        'lblActualRecord
        '
        Me.lblActualRecord.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold)
        Me.lblActualRecord.ForeColor = System.Drawing.Color.Yellow
        Me.lblActualRecord.Name = "lblActualRecord"
        Me.lblActualRecord.Size = New System.Drawing.Size(0, 26)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.LightGray
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.Yellow
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 26)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BackColor = System.Drawing.Color.LightGray
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.Yellow
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(0, 26)
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BackColor = System.Drawing.Color.LightGray
        Me.ToolStripStatusLabel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel3.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel3.ForeColor = System.Drawing.Color.Yellow
        Me.ToolStripStatusLabel3.Image = Global.SyneTix.My.Resources.Resources.calender
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(20, 26)
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.BackColor = System.Drawing.Color.LightGray
        Me.ToolStripStatusLabel4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel4.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel4.ForeColor = System.Drawing.Color.Yellow
        Me.ToolStripStatusLabel4.Image = Global.SyneTix.My.Resources.Resources.timer
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(20, 26)
        '
        'SaveFileDialog1
        '
        '
        'Panel1
        '
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnClearRecord)
        Me.Panel1.Controls.Add(Me.lblCountryCode)
        Me.Panel1.Controls.Add(Me.txtCountryCode)
        Me.Panel1.Controls.Add(Me.rbIndex1)
        Me.Panel1.Controls.Add(Me.rbIndex2)
        Me.Panel1.Controls.Add(Me.btnExport)
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(24, 164)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(132, 223)
        Me.Panel1.TabIndex = 5
        '
        'btnClearRecord
        '
        Me.btnClearRecord.BackColor = System.Drawing.Color.MintCream
        Me.btnClearRecord.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnClearRecord.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearRecord.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearRecord.ForeColor = System.Drawing.Color.Black
        Me.btnClearRecord.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClearRecord.ImageIndex = 2
        Me.btnClearRecord.ImageList = Me.ImageList1
        Me.btnClearRecord.Location = New System.Drawing.Point(6, 163)
        Me.btnClearRecord.Name = "btnClearRecord"
        Me.btnClearRecord.Size = New System.Drawing.Size(106, 52)
        Me.btnClearRecord.TabIndex = 10
        Me.btnClearRecord.Text = "CLEAN"
        Me.btnClearRecord.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnClearRecord, "CLICK TO CLEAN DATA")
        Me.btnClearRecord.UseVisualStyleBackColor = False
        '
        'lblCountryCode
        '
        Me.lblCountryCode.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountryCode.Location = New System.Drawing.Point(2, 118)
        Me.lblCountryCode.Name = "lblCountryCode"
        Me.lblCountryCode.Size = New System.Drawing.Size(83, 15)
        Me.lblCountryCode.TabIndex = 3
        Me.lblCountryCode.Text = "Country Code:"
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountryCode.ForeColor = System.Drawing.Color.Black
        Me.txtCountryCode.Location = New System.Drawing.Point(9, 136)
        Me.txtCountryCode.MaxLength = 3
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(98, 21)
        Me.txtCountryCode.TabIndex = 9
        Me.txtCountryCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rbIndex1
        '
        Me.rbIndex1.AutoSize = True
        Me.rbIndex1.Checked = True
        Me.rbIndex1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbIndex1.Location = New System.Drawing.Point(9, 75)
        Me.rbIndex1.Name = "rbIndex1"
        Me.rbIndex1.Size = New System.Drawing.Size(106, 22)
        Me.rbIndex1.TabIndex = 7
        Me.rbIndex1.TabStop = True
        Me.rbIndex1.Text = "To Excel"
        Me.rbIndex1.UseVisualStyleBackColor = True
        '
        'rbIndex2
        '
        Me.rbIndex2.AutoSize = True
        Me.rbIndex2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbIndex2.Location = New System.Drawing.Point(9, 96)
        Me.rbIndex2.Name = "rbIndex2"
        Me.rbIndex2.Size = New System.Drawing.Size(86, 22)
        Me.rbIndex2.TabIndex = 8
        Me.rbIndex2.TabStop = True
        Me.rbIndex2.Text = "To CSV"
        Me.rbIndex2.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnExport.BackColor = System.Drawing.Color.MintCream
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExport.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.ForeColor = System.Drawing.Color.Black
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExport.ImageIndex = 4
        Me.btnExport.ImageList = Me.ImageList1
        Me.btnExport.Location = New System.Drawing.Point(6, 19)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(106, 52)
        Me.btnExport.TabIndex = 6
        Me.btnExport.Text = "EXPORT"
        Me.btnExport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnExport, "CLICK TO EXPORT DATA")
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Image = Global.SyneTix.My.Resources.Resources.tele_logo
        Me.PictureBox1.Location = New System.Drawing.Point(17, 22)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(148, 117)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 30
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Tag = "USA"
        '
        'btnStopSearch
        '
        Me.btnStopSearch.BackColor = System.Drawing.Color.MintCream
        Me.btnStopSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStopSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnStopSearch.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStopSearch.ForeColor = System.Drawing.Color.Black
        Me.btnStopSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnStopSearch.ImageIndex = 10
        Me.btnStopSearch.ImageList = Me.ImageList1
        Me.btnStopSearch.Location = New System.Drawing.Point(30, 450)
        Me.btnStopSearch.Name = "btnStopSearch"
        Me.btnStopSearch.Size = New System.Drawing.Size(106, 52)
        Me.btnStopSearch.TabIndex = 12
        Me.btnStopSearch.Text = "STOP"
        Me.btnStopSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnStopSearch, "CLICK TO STOP ")
        Me.btnStopSearch.UseVisualStyleBackColor = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.MintCream
        Me.btnExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExit.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.Black
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExit.ImageIndex = 5
        Me.btnExit.ImageList = Me.ImageList1
        Me.btnExit.Location = New System.Drawing.Point(31, 566)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(106, 52)
        Me.btnExit.TabIndex = 14
        Me.btnExit.Text = "EXIT"
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnExit, "CLICK TO EXIT")
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.Color.MintCream
        Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Help
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHelp.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.Color.Black
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHelp.ImageIndex = 8
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(30, 392)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(106, 52)
        Me.btnHelp.TabIndex = 11
        Me.btnHelp.Text = "HELP"
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnHelp, "CLICK TO HELP")
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GroupBox2.Controls.Add(Me.DataGridView1)
        Me.GroupBox2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.White
        Me.GroupBox2.Location = New System.Drawing.Point(179, 164)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1034, 500)
        Me.GroupBox2.TabIndex = 32
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Searching Result"
        '
        'btnPause
        '
        Me.btnPause.BackColor = System.Drawing.Color.MintCream
        Me.btnPause.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPause.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPause.ForeColor = System.Drawing.Color.Black
        Me.btnPause.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPause.ImageIndex = 6
        Me.btnPause.ImageList = Me.ImageList1
        Me.btnPause.Location = New System.Drawing.Point(30, 508)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(106, 52)
        Me.btnPause.TabIndex = 13
        Me.btnPause.Text = "PAUSE"
        Me.btnPause.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnPause, "CLICK TO PAUSE")
        Me.btnPause.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.ForeColor = System.Drawing.Color.Black
        '
        'formview
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = Global.SyneTix.My.Resources.Resources.greenlight
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1249, 737)
        Me.Controls.Add(Me.btnPause)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnStopSearch)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "formview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "US Consumer AlvaRix Trial  Version  (www.vendor-shop.example)"
        Me.ToolTip1.SetToolTip(Me, "TRIAL VERSION")
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFname As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLname As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbState As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblRecordNO As System.Windows.Forms.Label
    Friend WithEvents txtRecordNo As System.Windows.Forms.TextBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cbPhoneNumeric As System.Windows.Forms.CheckBox
    Friend WithEvents cbDuplicateRecord As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnStopSearch As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnClearRecord As System.Windows.Forms.Button
    Friend WithEvents lblCountryCode As System.Windows.Forms.Label
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents rbIndex1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbIndex2 As System.Windows.Forms.RadioButton
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPause As System.Windows.Forms.Button
    Friend WithEvents status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ExportProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblActualRecord As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents prevDownload As System.Windows.Forms.ToolStripStatusLabel


End Class
