<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJobCodeReports
    Inherits FWRptConForms.frmRptStandard

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblSelectReport As System.Windows.Forms.Label
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents cmbReportLevel As FWRptControls.FWComboBox
    Friend WithEvents lookLastCode As FWRptControls.FWLookUp
    Friend WithEvents lookFirstCode As FWRptControls.FWLookUp
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkActiveOnly As FWRptControls.FWCheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSortOrder As FWRptControls.FWComboBox
    Friend WithEvents lblLastCompany As Label
    Friend WithEvents lblFirstCompany As Label
    Friend WithEvents lookLastCompany As FWRptControls.FWLookUp
    Friend WithEvents lookFirstCompany As FWRptControls.FWLookUp

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.lblSelectReport = New System.Windows.Forms.Label()
		Me.lblLastCode = New System.Windows.Forms.Label()
		Me.lblFirstCode = New System.Windows.Forms.Label()
		Me.cmbReportLevel = New FWRptControls.FWComboBox()
		Me.lookLastCode = New FWRptControls.FWLookUp()
		Me.lookFirstCode = New FWRptControls.FWLookUp()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.chkActiveOnly = New FWRptControls.FWCheckBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cmbSortOrder = New FWRptControls.FWComboBox()
        Me.lblLastCompany = New System.Windows.Forms.Label()
        Me.lblFirstCompany = New System.Windows.Forms.Label()
        Me.lookLastCompany = New FWRptControls.FWLookUp()
        Me.lookFirstCompany = New FWRptControls.FWLookUp()
        Me.SuspendLayout()
        'lblSelectReport
        '
        Me.lblSelectReport.AutoSize = True
        Me.lblSelectReport.Location = New System.Drawing.Point(32, 28)
        Me.lblSelectReport.Name = "lblSelectReport"
        Me.lblSelectReport.Size = New System.Drawing.Size(71, 16)
        Me.lblSelectReport.TabIndex = 0
        Me.lblSelectReport.Text = "Report Level:"
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(32, 176)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
        Me.lblLastCode.TabIndex = 10
        Me.lblLastCode.Text = "Last Code:"
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(32, 148)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
        Me.lblFirstCode.TabIndex = 8
        Me.lblFirstCode.Text = "First Code:"
        'cmbReportLevel
        '
        Me.cmbReportLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportLevel.Location = New System.Drawing.Point(116, 24)
        Me.cmbReportLevel.Name = "cmbReportLevel"
        Me.cmbReportLevel.Size = New System.Drawing.Size(206, 21)
        Me.cmbReportLevel.Sorted = True
        Me.cmbReportLevel.TabIndex = 1
        '
        'lookLastCode
        '
        Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCode.Filter = ""
        Me.lookLastCode.Location = New System.Drawing.Point(116, 172)
        Me.lookLastCode.Name = "lookLastCode"
        Me.lookLastCode.PrimaryKey = 1
        Me.lookLastCode.Size = New System.Drawing.Size(206, 20)
        Me.lookLastCode.SortOrder = ""
        Me.lookLastCode.TabIndex = 11
        Me.lookLastCode.TableName = ""
        Me.lookLastCode.Text = ""
        '
        'lookFirstCode
        '
        Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCode.Filter = ""
        Me.lookFirstCode.Location = New System.Drawing.Point(116, 144)
        Me.lookFirstCode.Name = "lookFirstCode"
        Me.lookFirstCode.PrimaryKey = 1
        Me.lookFirstCode.Size = New System.Drawing.Size(206, 20)
        Me.lookFirstCode.SortOrder = ""
        Me.lookFirstCode.TabIndex = 9
        Me.lookFirstCode.TableName = ""
        Me.lookFirstCode.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor =System.Drawing.Color.FromArgb(150, 170, 255)
        Me.Label3.Location = New System.Drawing.Point(32, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 16)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Active Only:"
        '
        'chkActiveOnly
        '
        Me.chkActiveOnly.BackColor =System.Drawing.Color.FromArgb(150, 170, 255)
        Me.chkActiveOnly.Location = New System.Drawing.Point(116, 204)
        Me.chkActiveOnly.Name = "chkActiveOnly"
        Me.chkActiveOnly.Size = New System.Drawing.Size(48, 20)
        Me.chkActiveOnly.TabIndex = 13
        Me.chkActiveOnly.Text = "Yes"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Sort Order:"
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSortOrder.Location = New System.Drawing.Point(116, 56)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(206, 21)
        Me.cmbSortOrder.Sorted = True
        Me.cmbSortOrder.TabIndex = 3
        '
        'lblLastCompany
        '
        Me.lblLastCompany.AutoSize = True
        Me.lblLastCompany.Location = New System.Drawing.Point(32, 120)
        Me.lblLastCompany.Name = "lblLastCompany"
        Me.lblLastCompany.Size = New System.Drawing.Size(80, 16)
        Me.lblLastCompany.TabIndex = 6
        Me.lblLastCompany.Text = "Last Company:"
        '
        'lblFirstCompany
        '
        Me.lblFirstCompany.AutoSize = True
        Me.lblFirstCompany.Location = New System.Drawing.Point(32, 92)
        Me.lblFirstCompany.Name = "lblFirstCompany"
        Me.lblFirstCompany.Size = New System.Drawing.Size(81, 16)
        Me.lblFirstCompany.TabIndex = 4
        Me.lblFirstCompany.Text = "First Company:"
        '
        'lookLastCompany
        '
        Me.lookLastCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCompany.Cursor = System.Windows.Forms.Cursors.Default
        Me.lookLastCompany.Filter = ""
        Me.lookLastCompany.Location = New System.Drawing.Point(116, 116)
        Me.lookLastCompany.Name = "lookLastCompany"
        Me.lookLastCompany.PrimaryKey = 1
        Me.lookLastCompany.Size = New System.Drawing.Size(206, 20)
        Me.lookLastCompany.SortOrder = ""
        Me.lookLastCompany.TabIndex = 7
        Me.lookLastCompany.TableName = ""
        Me.lookLastCompany.Text = ""
        '
        'lookFirstCompany
        '
        Me.lookFirstCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCompany.Filter = ""
        Me.lookFirstCompany.Location = New System.Drawing.Point(116, 88)
        Me.lookFirstCompany.Name = "lookFirstCompany"
        Me.lookFirstCompany.PrimaryKey = 1
        Me.lookFirstCompany.Size = New System.Drawing.Size(206, 20)
        Me.lookFirstCompany.SortOrder = ""
        Me.lookFirstCompany.TabIndex = 5
        Me.lookFirstCompany.TableName = ""
        Me.lookFirstCompany.Text = ""
        '
        'frmJobCodeReports
        '
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(370, 267)
        Me.Controls.Add(Me.lblLastCompany)
        Me.Controls.Add(Me.lblFirstCompany)
        Me.Controls.Add(Me.lookLastCompany)
        Me.Controls.Add(Me.lookFirstCompany)
        Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.lblSelectReport)
		Me.Controls.Add(Me.lblLastCode)
		Me.Controls.Add(Me.lblFirstCode)
		Me.Controls.Add(Me.lookLastCode)
		Me.Controls.Add(Me.lookFirstCode)
		Me.Controls.Add(Me.cmbSortOrder)
		Me.Controls.Add(Me.chkActiveOnly)
		Me.Controls.Add(Me.cmbReportLevel)
		Me.Name = "frmJobCodeReports"
		Me.Tag = "frmReport"
		Me.ResumeLayout(False)

End Sub

End Class
