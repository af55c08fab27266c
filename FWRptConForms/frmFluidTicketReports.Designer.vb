<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFluidTicketReports
    Inherits frmRptStandard

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTypeReport As FWRptControls.FWComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents lookLast As FWRptControls.FWLookUp
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents lookFirst As FWRptControls.FWLookUp
    Friend WithEvents cmbReportLevel As FWRptControls.FWComboBox
    Friend WithEvents cmbSortOrder As FWRptControls.FWComboBox
    Friend WithEvents cmbFilter As FWRptControls.FWComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dFirstDate As FWRptControls.FWDate
    Friend WithEvents dLastDate As FWRptControls.FWDate
    Friend WithEvents lblLastCompany As System.Windows.Forms.Label
    Friend WithEvents lblFirstCompany As System.Windows.Forms.Label
    Friend WithEvents lookLastCompany As FWRptControls.FWLookUp
    Friend WithEvents lookFirstCompany As FWRptControls.FWLookUp
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbTypeReport = New FWRptControls.FWComboBox
        Me.cmbReportLevel = New FWRptControls.FWComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbSortOrder = New FWRptControls.FWComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblFirstCode = New System.Windows.Forms.Label
        Me.lookLast = New FWRptControls.FWLookUp
        Me.lblLastCode = New System.Windows.Forms.Label
        Me.lookFirst = New FWRptControls.FWLookUp
        Me.cmbFilter = New FWRptControls.FWComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.dFirstDate = New FWRptControls.FWDate
        Me.dLastDate = New FWRptControls.FWDate
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblLastCompany = New System.Windows.Forms.Label
        Me.lblFirstCompany = New System.Windows.Forms.Label
        Me.lookLastCompany = New FWRptControls.FWLookUp
        Me.lookFirstCompany = New FWRptControls.FWLookUp
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Type Report:"
        '
        'cmbTypeReport
        '
        Me.cmbTypeReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeReport.Location = New System.Drawing.Point(124, 24)
        Me.cmbTypeReport.Name = "cmbTypeReport"
        Me.cmbTypeReport.Size = New System.Drawing.Size(320, 21)
        Me.cmbTypeReport.TabIndex = 1
        '
        'cmbReportLevel
        '
        Me.cmbReportLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportLevel.Location = New System.Drawing.Point(124, 56)
        Me.cmbReportLevel.Name = "cmbReportLevel"
        Me.cmbReportLevel.Size = New System.Drawing.Size(320, 21)
        Me.cmbReportLevel.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Report Level:"
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSortOrder.Location = New System.Drawing.Point(124, 88)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(320, 21)
        Me.cmbSortOrder.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Sort Order:"
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblFirstCode.Location = New System.Drawing.Point(40, 220)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
        Me.lblFirstCode.TabIndex = 12
        Me.lblFirstCode.Text = "First Code:"
        '
        'lookLast
        '
        Me.lookLast.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLast.Filter = ""
        Me.lookLast.Location = New System.Drawing.Point(124, 248)
        Me.lookLast.Name = "lookLast"
        Me.lookLast.PrimaryKey = 1
        Me.lookLast.Size = New System.Drawing.Size(112, 20)
        Me.lookLast.SortOrder = ""
        Me.lookLast.TabIndex = 15
        Me.lookLast.TableName = ""
        Me.lookLast.Text = ""
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblLastCode.Location = New System.Drawing.Point(40, 252)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
        Me.lblLastCode.TabIndex = 14
        Me.lblLastCode.Text = "Last Code:"
        '
        'lookFirst
        '
        Me.lookFirst.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirst.Filter = ""
        Me.lookFirst.Location = New System.Drawing.Point(124, 216)
        Me.lookFirst.Name = "lookFirst"
        Me.lookFirst.PrimaryKey = 1
        Me.lookFirst.Size = New System.Drawing.Size(112, 20)
        Me.lookFirst.SortOrder = ""
        Me.lookFirst.TabIndex = 13
        Me.lookFirst.TableName = ""
        Me.lookFirst.Text = ""
        '
        'cmbFilter
        '
        Me.cmbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilter.Location = New System.Drawing.Point(124, 120)
        Me.cmbFilter.Name = "cmbFilter"
        Me.cmbFilter.Size = New System.Drawing.Size(320, 21)
        Me.cmbFilter.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(40, 124)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Filter:"
        '
        'dFirstDate
        '
        Me.dFirstDate.Location = New System.Drawing.Point(124, 280)
        Me.dFirstDate.Name = "dFirstDate"
        Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
        Me.dFirstDate.TabIndex = 17
        Me.dFirstDate.Text = "FwDate1"
        '
        'dLastDate
        '
        Me.dLastDate.Location = New System.Drawing.Point(124, 312)
        Me.dLastDate.Name = "dLastDate"
        Me.dLastDate.Size = New System.Drawing.Size(70, 20)
        Me.dLastDate.TabIndex = 19
        Me.dLastDate.Text = "FwDate2"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(40, 284)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "First Date:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(40, 316)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Last Date:"
        '
        'lblLastCompany
        '
        Me.lblLastCompany.AutoSize = True
        Me.lblLastCompany.Location = New System.Drawing.Point(40, 188)
        Me.lblLastCompany.Name = "lblLastCompany"
        Me.lblLastCompany.Size = New System.Drawing.Size(80, 16)
        Me.lblLastCompany.TabIndex = 10
        Me.lblLastCompany.Text = "Last Company:"
        '
        'lblFirstCompany
        '
        Me.lblFirstCompany.AutoSize = True
        Me.lblFirstCompany.Location = New System.Drawing.Point(40, 156)
        Me.lblFirstCompany.Name = "lblFirstCompany"
        Me.lblFirstCompany.Size = New System.Drawing.Size(81, 16)
        Me.lblFirstCompany.TabIndex = 8
        Me.lblFirstCompany.Text = "First Company:"
        '
        'lookLastCompany
        '
        Me.lookLastCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCompany.Filter = ""
        Me.lookLastCompany.Location = New System.Drawing.Point(124, 184)
        Me.lookLastCompany.Name = "lookLastCompany"
        Me.lookLastCompany.PrimaryKey = 1
        Me.lookLastCompany.Size = New System.Drawing.Size(206, 20)
        Me.lookLastCompany.SortOrder = ""
        Me.lookLastCompany.TabIndex = 11
        Me.lookLastCompany.TableName = ""
        Me.lookLastCompany.Text = ""
        '
        'lookFirstCompany
        '
        Me.lookFirstCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCompany.Filter = ""
        Me.lookFirstCompany.Location = New System.Drawing.Point(124, 152)
        Me.lookFirstCompany.Name = "lookFirstCompany"
        Me.lookFirstCompany.PrimaryKey = 1
        Me.lookFirstCompany.Size = New System.Drawing.Size(206, 20)
        Me.lookFirstCompany.SortOrder = ""
        Me.lookFirstCompany.TabIndex = 9
        Me.lookFirstCompany.TableName = ""
        Me.lookFirstCompany.Text = ""
        '
        'frmFluidTicketReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(478, 375)
        Me.Controls.Add(Me.lblLastCompany)
        Me.Controls.Add(Me.lblFirstCompany)
        Me.Controls.Add(Me.lookLastCompany)
        Me.Controls.Add(Me.lookFirstCompany)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblLastCode)
        Me.Controls.Add(Me.lblFirstCode)
        Me.Controls.Add(Me.dLastDate)
        Me.Controls.Add(Me.dFirstDate)
        Me.Controls.Add(Me.lookLast)
        Me.Controls.Add(Me.lookFirst)
        Me.Controls.Add(Me.cmbFilter)
        Me.Controls.Add(Me.cmbSortOrder)
        Me.Controls.Add(Me.cmbReportLevel)
        Me.Controls.Add(Me.cmbTypeReport)
        Me.Name = "frmFluidTicketReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub

End Class
