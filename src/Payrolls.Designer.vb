<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Payrolls
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents CloseBtn As System.Windows.Forms.Button
	Public WithEvents SaveBtn As System.Windows.Forms.Button
	Public WithEvents AddNewBtn As System.Windows.Forms.Button
	Public WithEvents payrollName As System.Windows.Forms.TextBox
	Public WithEvents HMRCOfficeName As System.Windows.Forms.TextBox
	Public WithEvents TaxRef As System.Windows.Forms.TextBox
	Public WithEvents SenderPassword As System.Windows.Forms.TextBox
	Public WithEvents SenderID As System.Windows.Forms.TextBox
	Public WithEvents ContactFore2 As System.Windows.Forms.TextBox
	Public WithEvents ContactSur As System.Windows.Forms.TextBox
	Public WithEvents ContactFore1 As System.Windows.Forms.TextBox
	Public WithEvents ContactTtl As System.Windows.Forms.TextBox
	Public WithEvents contactTelNo As System.Windows.Forms.TextBox
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents gbContact As System.Windows.Forms.GroupBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents gbPayrollDetails As System.Windows.Forms.GroupBox
	Public WithEvents _lvPayrolls_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvPayrolls_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents lvPayrolls As System.Windows.Forms.ListView
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Payrolls))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CloseBtn = New System.Windows.Forms.Button
        Me.SaveBtn = New System.Windows.Forms.Button
        Me.AddNewBtn = New System.Windows.Forms.Button
        Me.gbPayrollDetails = New System.Windows.Forms.GroupBox
        Me.gbAppLevy = New System.Windows.Forms.GroupBox
        Me.lblALConCompLA = New System.Windows.Forms.Label
        Me.ALConCompLA = New System.Windows.Forms.TextBox
        Me.chkNotReqAL = New System.Windows.Forms.CheckBox
        Me.chkSmallEmpStatRecRate = New System.Windows.Forms.CheckBox
        Me.currTaxYearEndDate = New System.Windows.Forms.TextBox
        Me.lblcurrTaxYearEndDate = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.HMRCOfficeNo = New System.Windows.Forms.TextBox
        Me.HMRCOfficeRef = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.empPostcode = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.empName = New System.Windows.Forms.TextBox
        Me.empAddress1 = New System.Windows.Forms.TextBox
        Me.empAddress2 = New System.Windows.Forms.TextBox
        Me.empAddress3 = New System.Windows.Forms.TextBox
        Me.empAddress4 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.defDate = New System.Windows.Forms.TextBox
        Me.lbldefDate = New System.Windows.Forms.Label
        Me.SelfAssUnTaxRef = New System.Windows.Forms.TextBox
        Me.CorpTaxRef = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.senderType = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.payrollName = New System.Windows.Forms.TextBox
        Me.HMRCOfficeName = New System.Windows.Forms.TextBox
        Me.TaxRef = New System.Windows.Forms.TextBox
        Me.SenderPassword = New System.Windows.Forms.TextBox
        Me.SenderID = New System.Windows.Forms.TextBox
        Me.gbContact = New System.Windows.Forms.GroupBox
        Me.ContactFore2 = New System.Windows.Forms.TextBox
        Me.ContactSur = New System.Windows.Forms.TextBox
        Me.ContactFore1 = New System.Windows.Forms.TextBox
        Me.ContactTtl = New System.Windows.Forms.TextBox
        Me.contactTelNo = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Ceased = New System.Windows.Forms.CheckBox
        Me.lblDSC = New System.Windows.Forms.Label
        Me.DateCeased = New System.Windows.Forms.TextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.lvPayrolls = New System.Windows.Forms.ListView
        Me._lvPayrolls_ColumnHeader_1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me._lvPayrolls_ColumnHeader_2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.chkECS = New System.Windows.Forms.CheckBox
        Me.Find = New System.Windows.Forms.Button
        Me.findPName = New System.Windows.Forms.TextBox
        Me.findPRef = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.DeleteBtn = New System.Windows.Forms.Button
        Me.ImportPRBtn = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.gbPayrollDetails.SuspendLayout()
        Me.gbAppLevy.SuspendLayout()
        Me.gbContact.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseBtn
        '
        Me.CloseBtn.BackColor = System.Drawing.SystemColors.Control
        Me.CloseBtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.CloseBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CloseBtn.Location = New System.Drawing.Point(716, 526)
        Me.CloseBtn.Name = "CloseBtn"
        Me.CloseBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CloseBtn.Size = New System.Drawing.Size(79, 25)
        Me.CloseBtn.TabIndex = 5
        Me.CloseBtn.Text = "Close"
        Me.CloseBtn.UseVisualStyleBackColor = False
        '
        'SaveBtn
        '
        Me.SaveBtn.BackColor = System.Drawing.SystemColors.Control
        Me.SaveBtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.SaveBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SaveBtn.Location = New System.Drawing.Point(546, 526)
        Me.SaveBtn.Name = "SaveBtn"
        Me.SaveBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SaveBtn.Size = New System.Drawing.Size(79, 25)
        Me.SaveBtn.TabIndex = 3
        Me.SaveBtn.Text = "Save"
        Me.SaveBtn.UseVisualStyleBackColor = False
        '
        'AddNewBtn
        '
        Me.AddNewBtn.BackColor = System.Drawing.SystemColors.Control
        Me.AddNewBtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddNewBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AddNewBtn.Location = New System.Drawing.Point(442, 16)
        Me.AddNewBtn.Name = "AddNewBtn"
        Me.AddNewBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AddNewBtn.Size = New System.Drawing.Size(79, 25)
        Me.AddNewBtn.TabIndex = 7
        Me.AddNewBtn.Text = "Add New"
        Me.AddNewBtn.UseVisualStyleBackColor = False
        '
        'gbPayrollDetails
        '
        Me.gbPayrollDetails.BackColor = System.Drawing.SystemColors.Control
        Me.gbPayrollDetails.Controls.Add(Me.gbAppLevy)
        Me.gbPayrollDetails.Controls.Add(Me.currTaxYearEndDate)
        Me.gbPayrollDetails.Controls.Add(Me.lblcurrTaxYearEndDate)
        Me.gbPayrollDetails.Controls.Add(Me.Label20)
        Me.gbPayrollDetails.Controls.Add(Me.Label3)
        Me.gbPayrollDetails.Controls.Add(Me.HMRCOfficeNo)
        Me.gbPayrollDetails.Controls.Add(Me.HMRCOfficeRef)
        Me.gbPayrollDetails.Controls.Add(Me.Label4)
        Me.gbPayrollDetails.Controls.Add(Me.Label21)
        Me.gbPayrollDetails.Controls.Add(Me.empPostcode)
        Me.gbPayrollDetails.Controls.Add(Me.Label10)
        Me.gbPayrollDetails.Controls.Add(Me.empName)
        Me.gbPayrollDetails.Controls.Add(Me.empAddress1)
        Me.gbPayrollDetails.Controls.Add(Me.empAddress2)
        Me.gbPayrollDetails.Controls.Add(Me.empAddress3)
        Me.gbPayrollDetails.Controls.Add(Me.empAddress4)
        Me.gbPayrollDetails.Controls.Add(Me.Label18)
        Me.gbPayrollDetails.Controls.Add(Me.Label19)
        Me.gbPayrollDetails.Controls.Add(Me.defDate)
        Me.gbPayrollDetails.Controls.Add(Me.lbldefDate)
        Me.gbPayrollDetails.Controls.Add(Me.SelfAssUnTaxRef)
        Me.gbPayrollDetails.Controls.Add(Me.CorpTaxRef)
        Me.gbPayrollDetails.Controls.Add(Me.Label16)
        Me.gbPayrollDetails.Controls.Add(Me.Label17)
        Me.gbPayrollDetails.Controls.Add(Me.senderType)
        Me.gbPayrollDetails.Controls.Add(Me.Label6)
        Me.gbPayrollDetails.Controls.Add(Me.payrollName)
        Me.gbPayrollDetails.Controls.Add(Me.HMRCOfficeName)
        Me.gbPayrollDetails.Controls.Add(Me.TaxRef)
        Me.gbPayrollDetails.Controls.Add(Me.SenderPassword)
        Me.gbPayrollDetails.Controls.Add(Me.SenderID)
        Me.gbPayrollDetails.Controls.Add(Me.gbContact)
        Me.gbPayrollDetails.Controls.Add(Me.Label1)
        Me.gbPayrollDetails.Controls.Add(Me.Label2)
        Me.gbPayrollDetails.Controls.Add(Me.Label5)
        Me.gbPayrollDetails.Controls.Add(Me.Label7)
        Me.gbPayrollDetails.Controls.Add(Me.Label8)
        Me.gbPayrollDetails.Controls.Add(Me.Ceased)
        Me.gbPayrollDetails.Controls.Add(Me.lblDSC)
        Me.gbPayrollDetails.Controls.Add(Me.DateCeased)
        Me.gbPayrollDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbPayrollDetails.Location = New System.Drawing.Point(10, 118)
        Me.gbPayrollDetails.Name = "gbPayrollDetails"
        Me.gbPayrollDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbPayrollDetails.Size = New System.Drawing.Size(785, 402)
        Me.gbPayrollDetails.TabIndex = 1
        Me.gbPayrollDetails.TabStop = False
        Me.gbPayrollDetails.Text = " Payroll Details "
        '
        'gbAppLevy
        '
        Me.gbAppLevy.Controls.Add(Me.lblALConCompLA)
        Me.gbAppLevy.Controls.Add(Me.ALConCompLA)
        Me.gbAppLevy.Controls.Add(Me.chkNotReqAL)
        Me.gbAppLevy.Controls.Add(Me.chkSmallEmpStatRecRate)
        Me.gbAppLevy.Location = New System.Drawing.Point(370, 299)
        Me.gbAppLevy.Name = "gbAppLevy"
        Me.gbAppLevy.Size = New System.Drawing.Size(409, 97)
        Me.gbAppLevy.TabIndex = 39
        Me.gbAppLevy.TabStop = False
        Me.gbAppLevy.Visible = False
        '
        'lblALConCompLA
        '
        Me.lblALConCompLA.AutoSize = True
        Me.lblALConCompLA.BackColor = System.Drawing.SystemColors.Control
        Me.lblALConCompLA.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblALConCompLA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblALConCompLA.Location = New System.Drawing.Point(6, 40)
        Me.lblALConCompLA.Name = "lblALConCompLA"
        Me.lblALConCompLA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblALConCompLA.Size = New System.Drawing.Size(283, 13)
        Me.lblALConCompLA.TabIndex = 1
        Me.lblALConCompLA.Text = "Apprenticeship Levy Connected Company Levy Allowance"
        Me.lblALConCompLA.Visible = False
        '
        'ALConCompLA
        '
        Me.ALConCompLA.AcceptsReturn = True
        Me.ALConCompLA.BackColor = System.Drawing.SystemColors.Window
        Me.ALConCompLA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ALConCompLA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ALConCompLA.Location = New System.Drawing.Point(306, 37)
        Me.ALConCompLA.MaxLength = 10
        Me.ALConCompLA.Name = "ALConCompLA"
        Me.ALConCompLA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ALConCompLA.Size = New System.Drawing.Size(95, 20)
        Me.ALConCompLA.TabIndex = 2
        Me.ALConCompLA.Visible = False
        '
        'chkNotReqAL
        '
        Me.chkNotReqAL.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNotReqAL.Location = New System.Drawing.Point(6, 14)
        Me.chkNotReqAL.Name = "chkNotReqAL"
        Me.chkNotReqAL.Size = New System.Drawing.Size(314, 17)
        Me.chkNotReqAL.TabIndex = 0
        Me.chkNotReqAL.Text = "Not required to report Apprenticeship Levy"
        Me.chkNotReqAL.UseVisualStyleBackColor = True
        Me.chkNotReqAL.Visible = False
        '
        'chkSmallEmpStatRecRate
        '
        Me.chkSmallEmpStatRecRate.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSmallEmpStatRecRate.Location = New System.Drawing.Point(6, 63)
        Me.chkSmallEmpStatRecRate.Name = "chkSmallEmpStatRecRate"
        Me.chkSmallEmpStatRecRate.Size = New System.Drawing.Size(314, 32)
        Me.chkSmallEmpStatRecRate.TabIndex = 40
        Me.chkSmallEmpStatRecRate.Text = "Small employer statutory payment recovery rate " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(total class 1 NICs for previous tax year le" & _
            "ss than £45,000)"
        Me.chkSmallEmpStatRecRate.UseVisualStyleBackColor = True
        Me.chkSmallEmpStatRecRate.Visible = False
        '
        'currTaxYearEndDate
        '
        Me.currTaxYearEndDate.AcceptsReturn = True
        Me.currTaxYearEndDate.BackColor = System.Drawing.SystemColors.Window
        Me.currTaxYearEndDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.currTaxYearEndDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.currTaxYearEndDate.Location = New System.Drawing.Point(144, 352)
        Me.currTaxYearEndDate.MaxLength = 10
        Me.currTaxYearEndDate.Name = "currTaxYearEndDate"
        Me.currTaxYearEndDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.currTaxYearEndDate.Size = New System.Drawing.Size(105, 20)
        Me.currTaxYearEndDate.TabIndex = 28
        '
        'lblcurrTaxYearEndDate
        '
        Me.lblcurrTaxYearEndDate.AutoSize = True
        Me.lblcurrTaxYearEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblcurrTaxYearEndDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblcurrTaxYearEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblcurrTaxYearEndDate.Location = New System.Drawing.Point(8, 354)
        Me.lblcurrTaxYearEndDate.Name = "lblcurrTaxYearEndDate"
        Me.lblcurrTaxYearEndDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblcurrTaxYearEndDate.Size = New System.Drawing.Size(135, 13)
        Me.lblcurrTaxYearEndDate.TabIndex = 27
        Me.lblcurrTaxYearEndDate.Text = "Current Tax Year End Date"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(219, 67)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(81, 12)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "Reference number"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(207, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(12, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "/"
        '
        'HMRCOfficeNo
        '
        Me.HMRCOfficeNo.AcceptsReturn = True
        Me.HMRCOfficeNo.BackColor = System.Drawing.SystemColors.Window
        Me.HMRCOfficeNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HMRCOfficeNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HMRCOfficeNo.Location = New System.Drawing.Point(144, 81)
        Me.HMRCOfficeNo.MaxLength = 3
        Me.HMRCOfficeNo.Name = "HMRCOfficeNo"
        Me.HMRCOfficeNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HMRCOfficeNo.Size = New System.Drawing.Size(61, 20)
        Me.HMRCOfficeNo.TabIndex = 7
        '
        'HMRCOfficeRef
        '
        Me.HMRCOfficeRef.AcceptsReturn = True
        Me.HMRCOfficeRef.BackColor = System.Drawing.SystemColors.Window
        Me.HMRCOfficeRef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HMRCOfficeRef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HMRCOfficeRef.Location = New System.Drawing.Point(221, 82)
        Me.HMRCOfficeRef.MaxLength = 10
        Me.HMRCOfficeRef.Name = "HMRCOfficeRef"
        Me.HMRCOfficeRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HMRCOfficeRef.Size = New System.Drawing.Size(105, 20)
        Me.HMRCOfficeRef.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(142, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(63, 12)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Office number"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(8, 79)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(137, 17)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Employer PAYE reference"
        '
        'empPostcode
        '
        Me.empPostcode.AcceptsReturn = True
        Me.empPostcode.BackColor = System.Drawing.SystemColors.Window
        Me.empPostcode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.empPostcode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.empPostcode.Location = New System.Drawing.Point(490, 277)
        Me.empPostcode.MaxLength = 10
        Me.empPostcode.Name = "empPostcode"
        Me.empPostcode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.empPostcode.Size = New System.Drawing.Size(108, 20)
        Me.empPostcode.TabIndex = 38
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(376, 280)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(98, 13)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "Employer Postcode"
        '
        'empName
        '
        Me.empName.AcceptsReturn = True
        Me.empName.BackColor = System.Drawing.SystemColors.Window
        Me.empName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.empName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.empName.Location = New System.Drawing.Point(490, 137)
        Me.empName.MaxLength = 50
        Me.empName.Name = "empName"
        Me.empName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.empName.Size = New System.Drawing.Size(281, 20)
        Me.empName.TabIndex = 31
        '
        'empAddress1
        '
        Me.empAddress1.AcceptsReturn = True
        Me.empAddress1.BackColor = System.Drawing.SystemColors.Window
        Me.empAddress1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.empAddress1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.empAddress1.Location = New System.Drawing.Point(490, 165)
        Me.empAddress1.MaxLength = 50
        Me.empAddress1.Name = "empAddress1"
        Me.empAddress1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.empAddress1.Size = New System.Drawing.Size(281, 20)
        Me.empAddress1.TabIndex = 33
        '
        'empAddress2
        '
        Me.empAddress2.AcceptsReturn = True
        Me.empAddress2.BackColor = System.Drawing.SystemColors.Window
        Me.empAddress2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.empAddress2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.empAddress2.Location = New System.Drawing.Point(490, 193)
        Me.empAddress2.MaxLength = 50
        Me.empAddress2.Name = "empAddress2"
        Me.empAddress2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.empAddress2.Size = New System.Drawing.Size(281, 20)
        Me.empAddress2.TabIndex = 34
        '
        'empAddress3
        '
        Me.empAddress3.AcceptsReturn = True
        Me.empAddress3.BackColor = System.Drawing.SystemColors.Window
        Me.empAddress3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.empAddress3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.empAddress3.Location = New System.Drawing.Point(490, 221)
        Me.empAddress3.MaxLength = 50
        Me.empAddress3.Name = "empAddress3"
        Me.empAddress3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.empAddress3.Size = New System.Drawing.Size(281, 20)
        Me.empAddress3.TabIndex = 35
        '
        'empAddress4
        '
        Me.empAddress4.AcceptsReturn = True
        Me.empAddress4.BackColor = System.Drawing.SystemColors.Window
        Me.empAddress4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.empAddress4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.empAddress4.Location = New System.Drawing.Point(490, 249)
        Me.empAddress4.MaxLength = 50
        Me.empAddress4.Name = "empAddress4"
        Me.empAddress4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.empAddress4.Size = New System.Drawing.Size(281, 20)
        Me.empAddress4.TabIndex = 36
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(376, 140)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(81, 13)
        Me.Label18.TabIndex = 30
        Me.Label18.Text = "Employer Name"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(376, 168)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(91, 13)
        Me.Label19.TabIndex = 32
        Me.Label19.Text = "Employer Address"
        '
        'defDate
        '
        Me.defDate.AcceptsReturn = True
        Me.defDate.BackColor = System.Drawing.SystemColors.Window
        Me.defDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.defDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.defDate.Location = New System.Drawing.Point(144, 325)
        Me.defDate.MaxLength = 10
        Me.defDate.Name = "defDate"
        Me.defDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.defDate.Size = New System.Drawing.Size(105, 20)
        Me.defDate.TabIndex = 26
        '
        'lbldefDate
        '
        Me.lbldefDate.AutoSize = True
        Me.lbldefDate.BackColor = System.Drawing.SystemColors.Control
        Me.lbldefDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldefDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbldefDate.Location = New System.Drawing.Point(8, 328)
        Me.lbldefDate.Name = "lbldefDate"
        Me.lbldefDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbldefDate.Size = New System.Drawing.Size(101, 13)
        Me.lbldefDate.TabIndex = 25
        Me.lbldefDate.Text = "Current Payroll Date"
        '
        'SelfAssUnTaxRef
        '
        Me.SelfAssUnTaxRef.AcceptsReturn = True
        Me.SelfAssUnTaxRef.BackColor = System.Drawing.SystemColors.Window
        Me.SelfAssUnTaxRef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SelfAssUnTaxRef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SelfAssUnTaxRef.Location = New System.Drawing.Point(144, 137)
        Me.SelfAssUnTaxRef.MaxLength = 10
        Me.SelfAssUnTaxRef.Name = "SelfAssUnTaxRef"
        Me.SelfAssUnTaxRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SelfAssUnTaxRef.Size = New System.Drawing.Size(153, 20)
        Me.SelfAssUnTaxRef.TabIndex = 13
        '
        'CorpTaxRef
        '
        Me.CorpTaxRef.AcceptsReturn = True
        Me.CorpTaxRef.BackColor = System.Drawing.SystemColors.Window
        Me.CorpTaxRef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CorpTaxRef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CorpTaxRef.Location = New System.Drawing.Point(144, 169)
        Me.CorpTaxRef.MaxLength = 10
        Me.CorpTaxRef.Name = "CorpTaxRef"
        Me.CorpTaxRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CorpTaxRef.Size = New System.Drawing.Size(153, 20)
        Me.CorpTaxRef.TabIndex = 15
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(8, 134)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(137, 26)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Self Assessment Unique Tax Reference"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(8, 172)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(137, 12)
        Me.Label17.TabIndex = 14
        Me.Label17.Text = "Corporation Tax Reference"
        '
        'senderType
        '
        Me.senderType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.senderType.FormattingEnabled = True
        Me.senderType.Location = New System.Drawing.Point(144, 193)
        Me.senderType.Name = "senderType"
        Me.senderType.Size = New System.Drawing.Size(225, 21)
        Me.senderType.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 196)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(105, 17)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Sender Type"
        '
        'payrollName
        '
        Me.payrollName.AcceptsReturn = True
        Me.payrollName.BackColor = System.Drawing.SystemColors.Window
        Me.payrollName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.payrollName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.payrollName.Location = New System.Drawing.Point(144, 16)
        Me.payrollName.MaxLength = 50
        Me.payrollName.Name = "payrollName"
        Me.payrollName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.payrollName.Size = New System.Drawing.Size(225, 20)
        Me.payrollName.TabIndex = 1
        '
        'HMRCOfficeName
        '
        Me.HMRCOfficeName.AcceptsReturn = True
        Me.HMRCOfficeName.BackColor = System.Drawing.SystemColors.Window
        Me.HMRCOfficeName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HMRCOfficeName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HMRCOfficeName.Location = New System.Drawing.Point(144, 42)
        Me.HMRCOfficeName.MaxLength = 50
        Me.HMRCOfficeName.Name = "HMRCOfficeName"
        Me.HMRCOfficeName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HMRCOfficeName.Size = New System.Drawing.Size(225, 20)
        Me.HMRCOfficeName.TabIndex = 3
        '
        'TaxRef
        '
        Me.TaxRef.AcceptsReturn = True
        Me.TaxRef.BackColor = System.Drawing.SystemColors.Window
        Me.TaxRef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TaxRef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TaxRef.Location = New System.Drawing.Point(144, 107)
        Me.TaxRef.MaxLength = 50
        Me.TaxRef.Name = "TaxRef"
        Me.TaxRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TaxRef.Size = New System.Drawing.Size(153, 20)
        Me.TaxRef.TabIndex = 11
        '
        'SenderPassword
        '
        Me.SenderPassword.AcceptsReturn = True
        Me.SenderPassword.BackColor = System.Drawing.SystemColors.Window
        Me.SenderPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SenderPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SenderPassword.Location = New System.Drawing.Point(144, 246)
        Me.SenderPassword.MaxLength = 128
        Me.SenderPassword.Name = "SenderPassword"
        Me.SenderPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SenderPassword.Size = New System.Drawing.Size(153, 20)
        Me.SenderPassword.TabIndex = 21
        '
        'SenderID
        '
        Me.SenderID.AcceptsReturn = True
        Me.SenderID.BackColor = System.Drawing.SystemColors.Window
        Me.SenderID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SenderID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SenderID.Location = New System.Drawing.Point(144, 220)
        Me.SenderID.MaxLength = 20
        Me.SenderID.Name = "SenderID"
        Me.SenderID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SenderID.Size = New System.Drawing.Size(153, 20)
        Me.SenderID.TabIndex = 19
        '
        'gbContact
        '
        Me.gbContact.BackColor = System.Drawing.SystemColors.Control
        Me.gbContact.Controls.Add(Me.ContactFore2)
        Me.gbContact.Controls.Add(Me.ContactSur)
        Me.gbContact.Controls.Add(Me.ContactFore1)
        Me.gbContact.Controls.Add(Me.ContactTtl)
        Me.gbContact.Controls.Add(Me.contactTelNo)
        Me.gbContact.Controls.Add(Me.Label11)
        Me.gbContact.Controls.Add(Me.Label12)
        Me.gbContact.Controls.Add(Me.Label13)
        Me.gbContact.Controls.Add(Me.Label14)
        Me.gbContact.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbContact.Location = New System.Drawing.Point(379, 7)
        Me.gbContact.Name = "gbContact"
        Me.gbContact.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbContact.Size = New System.Drawing.Size(400, 124)
        Me.gbContact.TabIndex = 29
        Me.gbContact.TabStop = False
        Me.gbContact.Text = " Contact "
        '
        'ContactFore2
        '
        Me.ContactFore2.AcceptsReturn = True
        Me.ContactFore2.BackColor = System.Drawing.SystemColors.Window
        Me.ContactFore2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ContactFore2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ContactFore2.Location = New System.Drawing.Point(255, 39)
        Me.ContactFore2.MaxLength = 35
        Me.ContactFore2.Name = "ContactFore2"
        Me.ContactFore2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ContactFore2.Size = New System.Drawing.Size(137, 20)
        Me.ContactFore2.TabIndex = 4
        '
        'ContactSur
        '
        Me.ContactSur.AcceptsReturn = True
        Me.ContactSur.BackColor = System.Drawing.SystemColors.Window
        Me.ContactSur.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ContactSur.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ContactSur.Location = New System.Drawing.Point(111, 65)
        Me.ContactSur.MaxLength = 35
        Me.ContactSur.Name = "ContactSur"
        Me.ContactSur.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ContactSur.Size = New System.Drawing.Size(281, 20)
        Me.ContactSur.TabIndex = 6
        '
        'ContactFore1
        '
        Me.ContactFore1.AcceptsReturn = True
        Me.ContactFore1.BackColor = System.Drawing.SystemColors.Window
        Me.ContactFore1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ContactFore1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ContactFore1.Location = New System.Drawing.Point(111, 39)
        Me.ContactFore1.MaxLength = 35
        Me.ContactFore1.Name = "ContactFore1"
        Me.ContactFore1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ContactFore1.Size = New System.Drawing.Size(137, 20)
        Me.ContactFore1.TabIndex = 3
        '
        'ContactTtl
        '
        Me.ContactTtl.AcceptsReturn = True
        Me.ContactTtl.BackColor = System.Drawing.SystemColors.Window
        Me.ContactTtl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ContactTtl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ContactTtl.Location = New System.Drawing.Point(111, 16)
        Me.ContactTtl.MaxLength = 4
        Me.ContactTtl.Name = "ContactTtl"
        Me.ContactTtl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ContactTtl.Size = New System.Drawing.Size(49, 20)
        Me.ContactTtl.TabIndex = 1
        '
        'contactTelNo
        '
        Me.contactTelNo.AcceptsReturn = True
        Me.contactTelNo.BackColor = System.Drawing.SystemColors.Window
        Me.contactTelNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.contactTelNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.contactTelNo.Location = New System.Drawing.Point(111, 91)
        Me.contactTelNo.MaxLength = 35
        Me.contactTelNo.Name = "contactTelNo"
        Me.contactTelNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.contactTelNo.Size = New System.Drawing.Size(281, 20)
        Me.contactTelNo.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 67)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(81, 17)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Surname"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 41)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(81, 17)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Forenames"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(81, 17)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Title"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 93)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(121, 17)
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "Telephone Number"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(105, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Payroll Name"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(105, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "HMRC Office Name"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(130, 28)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Employer Accounts Office Reference"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 223)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(105, 17)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Sender ID"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 249)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(105, 17)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Sender Password"
        '
        'Ceased
        '
        Me.Ceased.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Ceased.Location = New System.Drawing.Point(7, 275)
        Me.Ceased.Name = "Ceased"
        Me.Ceased.Size = New System.Drawing.Size(151, 17)
        Me.Ceased.TabIndex = 22
        Me.Ceased.Text = "Scheme Ceased"
        Me.Ceased.UseVisualStyleBackColor = True
        '
        'lblDSC
        '
        Me.lblDSC.AutoSize = True
        Me.lblDSC.BackColor = System.Drawing.SystemColors.Control
        Me.lblDSC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDSC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDSC.Location = New System.Drawing.Point(8, 302)
        Me.lblDSC.Name = "lblDSC"
        Me.lblDSC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDSC.Size = New System.Drawing.Size(111, 13)
        Me.lblDSC.TabIndex = 23
        Me.lblDSC.Text = "Date Scheme Ceased"
        '
        'DateCeased
        '
        Me.DateCeased.AcceptsReturn = True
        Me.DateCeased.BackColor = System.Drawing.SystemColors.Window
        Me.DateCeased.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DateCeased.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DateCeased.Location = New System.Drawing.Point(144, 299)
        Me.DateCeased.MaxLength = 10
        Me.DateCeased.Name = "DateCeased"
        Me.DateCeased.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DateCeased.Size = New System.Drawing.Size(105, 20)
        Me.DateCeased.TabIndex = 24
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.lvPayrolls)
        Me.Frame1.Controls.Add(Me.AddNewBtn)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(10, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(524, 104)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = " Payroll List "
        '
        'lvPayrolls
        '
        Me.lvPayrolls.BackColor = System.Drawing.SystemColors.Window
        Me.lvPayrolls.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lvPayrolls_ColumnHeader_1, Me._lvPayrolls_ColumnHeader_2})
        Me.lvPayrolls.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvPayrolls.FullRowSelect = True
        Me.lvPayrolls.GridLines = True
        Me.lvPayrolls.HideSelection = False
        Me.lvPayrolls.Location = New System.Drawing.Point(11, 16)
        Me.lvPayrolls.MultiSelect = False
        Me.lvPayrolls.Name = "lvPayrolls"
        Me.lvPayrolls.Size = New System.Drawing.Size(425, 81)
        Me.lvPayrolls.TabIndex = 6
        Me.lvPayrolls.UseCompatibleStateImageBehavior = False
        Me.lvPayrolls.View = System.Windows.Forms.View.Details
        '
        '_lvPayrolls_ColumnHeader_1
        '
        Me._lvPayrolls_ColumnHeader_1.Text = "Name"
        Me._lvPayrolls_ColumnHeader_1.Width = 320
        '
        '_lvPayrolls_ColumnHeader_2
        '
        Me._lvPayrolls_ColumnHeader_2.Text = "PAYE Ref"
        Me._lvPayrolls_ColumnHeader_2.Width = 75
        '
        'chkECS
        '
        Me.chkECS.AutoSize = True
        Me.chkECS.Location = New System.Drawing.Point(12, 68)
        Me.chkECS.Name = "chkECS"
        Me.chkECS.Size = New System.Drawing.Size(145, 17)
        Me.chkECS.TabIndex = 4
        Me.chkECS.Text = "Exclude Ceased Scheme"
        Me.chkECS.UseVisualStyleBackColor = True
        '
        'Find
        '
        Me.Find.BackColor = System.Drawing.SystemColors.Control
        Me.Find.Cursor = System.Windows.Forms.Cursors.Default
        Me.Find.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Find.Location = New System.Drawing.Point(173, 63)
        Me.Find.Name = "Find"
        Me.Find.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Find.Size = New System.Drawing.Size(79, 25)
        Me.Find.TabIndex = 5
        Me.Find.Text = "Find"
        Me.Find.UseVisualStyleBackColor = False
        '
        'findPName
        '
        Me.findPName.AcceptsReturn = True
        Me.findPName.BackColor = System.Drawing.SystemColors.Window
        Me.findPName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.findPName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.findPName.Location = New System.Drawing.Point(84, 16)
        Me.findPName.MaxLength = 50
        Me.findPName.Name = "findPName"
        Me.findPName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.findPName.Size = New System.Drawing.Size(168, 20)
        Me.findPName.TabIndex = 1
        '
        'findPRef
        '
        Me.findPRef.AcceptsReturn = True
        Me.findPRef.BackColor = System.Drawing.SystemColors.Window
        Me.findPRef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.findPRef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.findPRef.Location = New System.Drawing.Point(84, 42)
        Me.findPRef.MaxLength = 50
        Me.findPRef.Name = "findPRef"
        Me.findPRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.findPRef.Size = New System.Drawing.Size(168, 20)
        Me.findPRef.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(9, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(69, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Payroll Name"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(9, 44)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(55, 13)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "PAYE Ref"
        '
        'DeleteBtn
        '
        Me.DeleteBtn.BackColor = System.Drawing.SystemColors.Control
        Me.DeleteBtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.DeleteBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DeleteBtn.Location = New System.Drawing.Point(631, 526)
        Me.DeleteBtn.Name = "DeleteBtn"
        Me.DeleteBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DeleteBtn.Size = New System.Drawing.Size(79, 25)
        Me.DeleteBtn.TabIndex = 4
        Me.DeleteBtn.Text = "Delete"
        Me.DeleteBtn.UseVisualStyleBackColor = False
        '
        'ImportPRBtn
        '
        Me.ImportPRBtn.BackColor = System.Drawing.SystemColors.Control
        Me.ImportPRBtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImportPRBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ImportPRBtn.Location = New System.Drawing.Point(14, 526)
        Me.ImportPRBtn.Name = "ImportPRBtn"
        Me.ImportPRBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ImportPRBtn.Size = New System.Drawing.Size(105, 25)
        Me.ImportPRBtn.TabIndex = 2
        Me.ImportPRBtn.Text = "Import Payrolls"
        Me.ImportPRBtn.UseVisualStyleBackColor = False
        Me.ImportPRBtn.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkECS)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Find)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.findPName)
        Me.GroupBox2.Controls.Add(Me.findPRef)
        Me.GroupBox2.Location = New System.Drawing.Point(537, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(258, 104)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter List"
        '
        'Payrolls
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(807, 557)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ImportPRBtn)
        Me.Controls.Add(Me.DeleteBtn)
        Me.Controls.Add(Me.CloseBtn)
        Me.Controls.Add(Me.SaveBtn)
        Me.Controls.Add(Me.gbPayrollDetails)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(18, 83)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Payrolls"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   Payrolls"
        Me.gbPayrollDetails.ResumeLayout(False)
        Me.gbPayrollDetails.PerformLayout()
        Me.gbAppLevy.ResumeLayout(False)
        Me.gbAppLevy.PerformLayout()
        Me.gbContact.ResumeLayout(False)
        Me.gbContact.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

	End Sub
    Friend WithEvents senderType As System.Windows.Forms.ComboBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents SelfAssUnTaxRef As System.Windows.Forms.TextBox
    Public WithEvents CorpTaxRef As System.Windows.Forms.TextBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents DeleteBtn As System.Windows.Forms.Button
    Public WithEvents defDate As System.Windows.Forms.TextBox
    Public WithEvents lbldefDate As System.Windows.Forms.Label
    Public WithEvents empPostcode As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents empName As System.Windows.Forms.TextBox
    Public WithEvents empAddress1 As System.Windows.Forms.TextBox
    Public WithEvents empAddress2 As System.Windows.Forms.TextBox
    Public WithEvents empAddress3 As System.Windows.Forms.TextBox
    Public WithEvents empAddress4 As System.Windows.Forms.TextBox
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents HMRCOfficeNo As System.Windows.Forms.TextBox
    Public WithEvents HMRCOfficeRef As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents currTaxYearEndDate As System.Windows.Forms.TextBox
    Public WithEvents lblcurrTaxYearEndDate As System.Windows.Forms.Label
    Public WithEvents ImportPRBtn As System.Windows.Forms.Button
    Public WithEvents findPName As System.Windows.Forms.TextBox
    Public WithEvents findPRef As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Find As System.Windows.Forms.Button
    Friend WithEvents chkECS As System.Windows.Forms.CheckBox
    Public WithEvents DateCeased As System.Windows.Forms.TextBox
    Public WithEvents lblDSC As System.Windows.Forms.Label
    Friend WithEvents Ceased As System.Windows.Forms.CheckBox
    Public WithEvents ALConCompLA As System.Windows.Forms.TextBox
    Public WithEvents lblALConCompLA As System.Windows.Forms.Label
    Friend WithEvents chkNotReqAL As System.Windows.Forms.CheckBox
    Friend WithEvents gbAppLevy As System.Windows.Forms.GroupBox
    Friend WithEvents chkSmallEmpStatRecRate As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
#End Region 
End Class
