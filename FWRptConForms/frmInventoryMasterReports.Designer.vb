Option Strict Off
Option Explicit On
Partial Class frmInventoryMasterReports
#Region "Windows Form Designer generated code "
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lookFirstLocation = New FWRptControls.FWLookUp()
        Me.lookLastLocation = New FWRptControls.FWLookUp()
        Me.lblFirstCode = New System.Windows.Forms.Label()
        Me.lblLastCode = New System.Windows.Forms.Label()
        Me.lblSelectReport = New System.Windows.Forms.Label()
        Me.cmbReportLevel = New FWRptControls.FWComboBox()
        Me.lblSortOrder = New System.Windows.Forms.Label()
        Me.cmbSortOrder = New FWRptControls.FWComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbSelectReport = New FWRptControls.FWComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lookLastPart = New FWRptControls.FWLookUp()
        Me.lookFirstPart = New FWRptControls.FWLookUp()
        Me.chkIncludeDescription = New FWRptControls.FWCheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblLastCompany = New System.Windows.Forms.Label()
        Me.lblFirstCompany = New System.Windows.Forms.Label()
        Me.lookLastCompany = New FWRptControls.FWLookUp()
        Me.lookFirstCompany = New FWRptControls.FWLookUp()
        Me.SuspendLayout()
        '
        'lookFirstLocation
        '
        Me.lookFirstLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstLocation.Filter = ""
        Me.lookFirstLocation.Location = New System.Drawing.Point(144, 160)
        Me.lookFirstLocation.Name = "lookFirstLocation"
        Me.lookFirstLocation.PrimaryKey = 1
        Me.lookFirstLocation.Size = New System.Drawing.Size(206, 20)
        Me.lookFirstLocation.SortOrder = ""
        Me.lookFirstLocation.TabIndex = 11
        Me.lookFirstLocation.TableName = ""
        Me.lookFirstLocation.Text = ""
        '
        'lookLastLocation
        '
        Me.lookLastLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastLocation.Filter = ""
        Me.lookLastLocation.Location = New System.Drawing.Point(144, 188)
        Me.lookLastLocation.Name = "lookLastLocation"
        Me.lookLastLocation.PrimaryKey = 1
        Me.lookLastLocation.Size = New System.Drawing.Size(206, 20)
        Me.lookLastLocation.SortOrder = ""
        Me.lookLastLocation.TabIndex = 13
        Me.lookLastLocation.TableName = ""
        Me.lookLastLocation.Text = ""
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(36, 164)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(105, 16)
        Me.lblFirstCode.TabIndex = 10
        Me.lblFirstCode.Text = "First Location Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(36, 192)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(105, 16)
        Me.lblLastCode.TabIndex = 12
        Me.lblLastCode.Text = "Last Location Code:"
        '
        'lblSelectReport
        '
        Me.lblSelectReport.AutoSize = True
        Me.lblSelectReport.Location = New System.Drawing.Point(36, 52)
        Me.lblSelectReport.Name = "lblSelectReport"
        Me.lblSelectReport.Size = New System.Drawing.Size(71, 16)
        Me.lblSelectReport.TabIndex = 2
        Me.lblSelectReport.Text = "Report Level:"
        '
        'cmbReportLevel
        '
        Me.cmbReportLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportLevel.Location = New System.Drawing.Point(144, 48)
        Me.cmbReportLevel.Name = "cmbReportLevel"
        Me.cmbReportLevel.Size = New System.Drawing.Size(152, 21)
        Me.cmbReportLevel.Sorted = True
        Me.cmbReportLevel.TabIndex = 3
        '
        'lblSortOrder
        '
        Me.lblSortOrder.AutoSize = True
        Me.lblSortOrder.Location = New System.Drawing.Point(36, 80)
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
        Me.lblSortOrder.TabIndex = 4
        Me.lblSortOrder.Text = "Sort Order:"
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSortOrder.Location = New System.Drawing.Point(144, 76)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(152, 21)
        Me.cmbSortOrder.Sorted = True
        Me.cmbSortOrder.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(36, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Select Report:"
        '
        'cmbSelectReport
        '
        Me.cmbSelectReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectReport.Location = New System.Drawing.Point(144, 20)
        Me.cmbSelectReport.Name = "cmbSelectReport"
        Me.cmbSelectReport.Size = New System.Drawing.Size(300, 21)
        Me.cmbSelectReport.Sorted = True
        Me.cmbSelectReport.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 248)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 16)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Last Part Code:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 220)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 16)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "First Part Code:"
        '
        'lookLastPart
        '
        Me.lookLastPart.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastPart.Filter = ""
        Me.lookLastPart.Location = New System.Drawing.Point(144, 244)
        Me.lookLastPart.Name = "lookLastPart"
        Me.lookLastPart.PrimaryKey = 1
        Me.lookLastPart.Size = New System.Drawing.Size(412, 20)
        Me.lookLastPart.SortOrder = ""
        Me.lookLastPart.TabIndex = 17
        Me.lookLastPart.TableName = ""
        Me.lookLastPart.Text = ""
        '
        'lookFirstPart
        '
        Me.lookFirstPart.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstPart.Filter = ""
        Me.lookFirstPart.Location = New System.Drawing.Point(144, 216)
        Me.lookFirstPart.Name = "lookFirstPart"
        Me.lookFirstPart.PrimaryKey = 1
        Me.lookFirstPart.Size = New System.Drawing.Size(412, 20)
        Me.lookFirstPart.SortOrder = ""
        Me.lookFirstPart.TabIndex = 15
        Me.lookFirstPart.TableName = ""
        Me.lookFirstPart.Text = ""
        '
        'chkIncludeDescription
        '
        Me.chkIncludeDescription.Location = New System.Drawing.Point(144, 272)
        Me.chkIncludeDescription.Name = "chkIncludeDescription"
        Me.chkIncludeDescription.Size = New System.Drawing.Size(48, 20)
        Me.chkIncludeDescription.TabIndex = 19
        Me.chkIncludeDescription.Text = "Yes"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(36, 276)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Include Description:"
        '
        'lblLastCompany
        '
        Me.lblLastCompany.AutoSize = True
        Me.lblLastCompany.Location = New System.Drawing.Point(36, 136)
        Me.lblLastCompany.Name = "lblLastCompany"
        Me.lblLastCompany.Size = New System.Drawing.Size(80, 16)
        Me.lblLastCompany.TabIndex = 8
        Me.lblLastCompany.Text = "Last Company:"
        '
        'lblFirstCompany
        '
        Me.lblFirstCompany.AutoSize = True
        Me.lblFirstCompany.Location = New System.Drawing.Point(36, 108)
        Me.lblFirstCompany.Name = "lblFirstCompany"
        Me.lblFirstCompany.Size = New System.Drawing.Size(81, 16)
        Me.lblFirstCompany.TabIndex = 6
        Me.lblFirstCompany.Text = "First Company:"
        '
        'lookLastCompany
        '
        Me.lookLastCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCompany.Filter = ""
        Me.lookLastCompany.Location = New System.Drawing.Point(144, 132)
        Me.lookLastCompany.Name = "lookLastCompany"
        Me.lookLastCompany.PrimaryKey = 1
        Me.lookLastCompany.Size = New System.Drawing.Size(206, 20)
        Me.lookLastCompany.SortOrder = ""
        Me.lookLastCompany.TabIndex = 9
        Me.lookLastCompany.TableName = ""
        Me.lookLastCompany.Text = ""
        '
        'lookFirstCompany
        '
        Me.lookFirstCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCompany.Filter = ""
        Me.lookFirstCompany.Location = New System.Drawing.Point(144, 104)
        Me.lookFirstCompany.Name = "lookFirstCompany"
        Me.lookFirstCompany.PrimaryKey = 1
        Me.lookFirstCompany.Size = New System.Drawing.Size(206, 20)
        Me.lookFirstCompany.SortOrder = ""
        Me.lookFirstCompany.TabIndex = 7
        Me.lookFirstCompany.TableName = ""
        Me.lookFirstCompany.Text = ""
        '
        'frmInventoryMasterReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(594, 335)
        Me.Controls.Add(Me.lblLastCompany)
        Me.Controls.Add(Me.lblFirstCompany)
        Me.Controls.Add(Me.lookLastCompany)
        Me.Controls.Add(Me.lookFirstCompany)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkIncludeDescription)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblSortOrder)
        Me.Controls.Add(Me.lblSelectReport)
        Me.Controls.Add(Me.lblLastCode)
        Me.Controls.Add(Me.lblFirstCode)
        Me.Controls.Add(Me.lookLastPart)
        Me.Controls.Add(Me.lookFirstPart)
        Me.Controls.Add(Me.cmbSelectReport)
        Me.Controls.Add(Me.cmbSortOrder)
        Me.Controls.Add(Me.cmbReportLevel)
        Me.Controls.Add(Me.lookLastLocation)
        Me.Controls.Add(Me.lookFirstLocation)
        Me.Name = "frmInventoryMasterReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents lblFirstCode As System.Windows.Forms.Label
	Friend WithEvents lblLastCode As System.Windows.Forms.Label
	Friend WithEvents lblSelectReport As System.Windows.Forms.Label
	Friend WithEvents cmbSortOrder As FWRptControls.FWComboBox
	Friend WithEvents lblSortOrder As System.Windows.Forms.Label
	Friend WithEvents cmbReportLevel As FWRptControls.FWComboBox
	Friend WithEvents lookFirstLocation As FWRptControls.FWLookUp
	Friend WithEvents lookLastLocation As FWRptControls.FWLookUp
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmbSelectReport As FWRptControls.FWComboBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents lookLastPart As FWRptControls.FWLookUp
	Friend WithEvents lookFirstPart As FWRptControls.FWLookUp
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents chkIncludeDescription As FWRptControls.FWCheckBox
	Friend WithEvents lblLastCompany As System.Windows.Forms.Label
	Friend WithEvents lblFirstCompany As System.Windows.Forms.Label
	Friend WithEvents lookLastCompany As FWRptControls.FWLookUp
	Friend WithEvents lookFirstCompany As FWRptControls.FWLookUp
#End Region 
End Class
