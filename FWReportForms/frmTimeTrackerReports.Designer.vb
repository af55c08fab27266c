Partial Class frmTimeTrackerReports
	Inherits frmRptStandard

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	''' <summary>
	''' The lookups get their table only at runtime, from the sort-order handler. Typed input is
	''' forced to upper case.
	''' </summary>
	Friend WithEvents lookFirstCode As FWControls.FWLookUp
	Friend WithEvents lookLastCode As FWControls.FWLookUp
	Friend WithEvents lblFirstCode As System.Windows.Forms.Label
	Friend WithEvents lblLastCode As System.Windows.Forms.Label
	Friend WithEvents lblSelectReport As System.Windows.Forms.Label
	''' <summary>
	''' Sorted is set True here, but the code turns it off before filling each list.
	''' </summary>
	Friend WithEvents cmbSortOrder As FWControls.FWComboBox
	Friend WithEvents lblSortOrder As System.Windows.Forms.Label
	Friend WithEvents cmbReportLevel As FWControls.FWComboBox
	''' <summary>
	''' The placeholder text is replaced when the form loads.
	''' </summary>
	Friend WithEvents dFirstDate As FWControls.FWDate
	Friend WithEvents dLastDate As FWControls.FWDate
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents cmbTypeReport As FWControls.FWComboBox
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.lookFirstCode = New FWControls.FWLookUp()
        Me.lookLastCode = New FWControls.FWLookUp()
        Me.lblFirstCode = New System.Windows.Forms.Label()
        Me.lblLastCode = New System.Windows.Forms.Label()
        Me.lblSelectReport = New System.Windows.Forms.Label()
        Me.cmbReportLevel = New FWControls.FWComboBox()
        Me.lblSortOrder = New System.Windows.Forms.Label()
        Me.cmbSortOrder = New FWControls.FWComboBox()
        Me.dFirstDate = New FWControls.FWDate()
        Me.dLastDate = New FWControls.FWDate()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbTypeReport = New FWControls.FWComboBox()
        Me.SuspendLayout()
        '
        'lookFirstCode
        '
        Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCode.Filter = ""
        Me.lookFirstCode.Location = New System.Drawing.Point(124, 116)
        Me.lookFirstCode.Name = "lookFirstCode"
        Me.lookFirstCode.PrimaryKey = 1
        Me.lookFirstCode.Size = New System.Drawing.Size(208, 20)
        Me.lookFirstCode.SortOrder = ""
        Me.lookFirstCode.TabIndex = 7
        Me.lookFirstCode.TableName = ""
        Me.lookFirstCode.Text = ""
        '
        'lookLastCode
        '
        Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCode.Filter = ""
        Me.lookLastCode.Location = New System.Drawing.Point(124, 144)
        Me.lookLastCode.Name = "lookLastCode"
        Me.lookLastCode.PrimaryKey = 1
        Me.lookLastCode.Size = New System.Drawing.Size(208, 20)
        Me.lookLastCode.SortOrder = ""
        Me.lookLastCode.TabIndex = 9
        Me.lookLastCode.TableName = ""
        Me.lookLastCode.Text = ""
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(48, 120)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 13)
        Me.lblFirstCode.TabIndex = 6
        Me.lblFirstCode.Text = "First Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(48, 148)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 13)
        Me.lblLastCode.TabIndex = 8
        Me.lblLastCode.Text = "Last Code:"
        '
        'lblSelectReport
        '
        Me.lblSelectReport.AutoSize = True
        Me.lblSelectReport.Location = New System.Drawing.Point(48, 56)
        Me.lblSelectReport.Name = "lblSelectReport"
        Me.lblSelectReport.Size = New System.Drawing.Size(71, 13)
        Me.lblSelectReport.TabIndex = 2
        Me.lblSelectReport.Text = "Report Level:"
        '
        'cmbReportLevel
        '
        Me.cmbReportLevel.Location = New System.Drawing.Point(124, 52)
        Me.cmbReportLevel.Name = "cmbReportLevel"
        Me.cmbReportLevel.Size = New System.Drawing.Size(208, 21)
        Me.cmbReportLevel.Sorted = True
        Me.cmbReportLevel.TabIndex = 3
        '
        'lblSortOrder
        '
        Me.lblSortOrder.AutoSize = True
        Me.lblSortOrder.Location = New System.Drawing.Point(48, 88)
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.Size = New System.Drawing.Size(60, 13)
        Me.lblSortOrder.TabIndex = 4
        Me.lblSortOrder.Text = "Sort Order:"
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.Location = New System.Drawing.Point(124, 84)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(208, 21)
        Me.cmbSortOrder.Sorted = True
        Me.cmbSortOrder.TabIndex = 5
        '
        'dFirstDate
        '
        Me.dFirstDate.Location = New System.Drawing.Point(124, 172)
        Me.dFirstDate.Name = "dFirstDate"
        Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
        Me.dFirstDate.TabIndex = 11
        Me.dFirstDate.Text = "FwDate1"
        '
        'dLastDate
        '
        Me.dLastDate.Location = New System.Drawing.Point(124, 200)
        Me.dLastDate.Name = "dLastDate"
        Me.dLastDate.Size = New System.Drawing.Size(70, 20)
        Me.dLastDate.TabIndex = 13
        Me.dLastDate.Text = "FwDate2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(48, 176)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "First Date:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(48, 204)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Last Date:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(48, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Select Report:"
        '
        'cmbTypeReport
        '
        Me.cmbTypeReport.Location = New System.Drawing.Point(124, 20)
        Me.cmbTypeReport.Name = "cmbTypeReport"
        Me.cmbTypeReport.Size = New System.Drawing.Size(308, 21)
        Me.cmbTypeReport.Sorted = True
        Me.cmbTypeReport.TabIndex = 1
        '
        'frmTimeTrackerReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(482, 267)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.Label2, Me.Label1, Me.lblSortOrder, Me.lblSelectReport, Me.lblLastCode, Me.lblFirstCode, Me.cmbTypeReport, Me.dLastDate, Me.dFirstDate, Me.cmbSortOrder, Me.cmbReportLevel, Me.lookLastCode, Me.lookFirstCode})
        Me.Name = "frmTimeTrackerReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

	End Sub
End Class
