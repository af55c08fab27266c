Partial Public Class frmPartUsageReports
    Inherits frmRptStandard

    Friend WithEvents lookFirstCode As FWControls.FWLookUp
    Friend WithEvents lookLastCode As FWControls.FWLookUp
    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents lblSelectReport As System.Windows.Forms.Label
    Friend WithEvents cmbSortOrder As FWControls.FWComboBox
    Friend WithEvents lblSortOrder As System.Windows.Forms.Label
    Friend WithEvents cmbReportLevel As FWControls.FWComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dFirstDate As FWControls.FWDate
    Friend WithEvents dLastDate As FWControls.FWDate
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkInventoryOnly As FWControls.FWCheckBox
    Private components As System.ComponentModel.IContainer

    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lookFirstCode = New FWControls.FWLookUp
        Me.lookLastCode = New FWControls.FWLookUp
        Me.lblFirstCode = New System.Windows.Forms.Label
        Me.lblLastCode = New System.Windows.Forms.Label
        Me.lblSelectReport = New System.Windows.Forms.Label
        Me.cmbReportLevel = New FWControls.FWComboBox
        Me.lblSortOrder = New System.Windows.Forms.Label
        Me.cmbSortOrder = New FWControls.FWComboBox
        Me.dFirstDate = New FWControls.FWDate
        Me.dLastDate = New FWControls.FWDate
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkInventoryOnly = New FWControls.FWCheckBox
        Me.SuspendLayout()
        '
        'lookFirstCode
        '
        Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCode.Filter = ""
        Me.lookFirstCode.Location = New System.Drawing.Point(116, 80)
        Me.lookFirstCode.Name = "lookFirstCode"
        Me.lookFirstCode.PrimaryKey = 1
        Me.lookFirstCode.SecurityID = 0
        Me.lookFirstCode.Size = New System.Drawing.Size(408, 20)
        Me.lookFirstCode.SortOrder = ""
        Me.lookFirstCode.SystemID = 0
        Me.lookFirstCode.TabIndex = 7
        Me.lookFirstCode.TableName = ""
        Me.lookFirstCode.Text = ""
        '
        'lookLastCode
        '
        Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCode.Filter = ""
        Me.lookLastCode.Location = New System.Drawing.Point(116, 108)
        Me.lookLastCode.Name = "lookLastCode"
        Me.lookLastCode.PrimaryKey = 1
        Me.lookLastCode.SecurityID = 0
        Me.lookLastCode.Size = New System.Drawing.Size(408, 20)
        Me.lookLastCode.SortOrder = ""
        Me.lookLastCode.SystemID = 0
        Me.lookLastCode.TabIndex = 9
        Me.lookLastCode.TableName = ""
        Me.lookLastCode.Text = ""
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(40, 84)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
        Me.lblFirstCode.TabIndex = 6
        Me.lblFirstCode.Text = "First Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(40, 112)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
        Me.lblLastCode.TabIndex = 8
        Me.lblLastCode.Text = "Last Code:"
        '
        'lblSelectReport
        '
        Me.lblSelectReport.AutoSize = True
        Me.lblSelectReport.Location = New System.Drawing.Point(40, 20)
        Me.lblSelectReport.Name = "lblSelectReport"
        Me.lblSelectReport.Size = New System.Drawing.Size(71, 16)
        Me.lblSelectReport.TabIndex = 2
        Me.lblSelectReport.Text = "Report Level:"
        '
        'cmbReportLevel
        '
        Me.cmbReportLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportLevel.Location = New System.Drawing.Point(116, 16)
        Me.cmbReportLevel.Name = "cmbReportLevel"
        Me.cmbReportLevel.Size = New System.Drawing.Size(208, 21)
        Me.cmbReportLevel.Sorted = True
        Me.cmbReportLevel.TabIndex = 3
        '
        'lblSortOrder
        '
        Me.lblSortOrder.AutoSize = True
        Me.lblSortOrder.Location = New System.Drawing.Point(40, 52)
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
        Me.lblSortOrder.TabIndex = 4
        Me.lblSortOrder.Text = "Sort Order:"
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSortOrder.Location = New System.Drawing.Point(116, 48)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(208, 21)
        Me.cmbSortOrder.Sorted = True
        Me.cmbSortOrder.TabIndex = 5
        '
        'dFirstDate
        '
        Me.dFirstDate.Location = New System.Drawing.Point(116, 136)
        Me.dFirstDate.Name = "dFirstDate"
        Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
        Me.dFirstDate.TabIndex = 15
        Me.dFirstDate.Text = ""
        '
        'dLastDate
        '
        Me.dLastDate.Location = New System.Drawing.Point(116, 164)
        Me.dLastDate.Name = "dLastDate"
        Me.dLastDate.Size = New System.Drawing.Size(70, 20)
        Me.dLastDate.TabIndex = 17
        Me.dLastDate.Text = "FwDate2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "First Date:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, 168)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Last Date:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(40, 196)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 32)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Inventory Parts Only:"
        '
        'chkInventoryOnly
        '
        Me.chkInventoryOnly.Location = New System.Drawing.Point(116, 196)
        Me.chkInventoryOnly.Name = "chkInventoryOnly"
        Me.chkInventoryOnly.Size = New System.Drawing.Size(60, 24)
        Me.chkInventoryOnly.TabIndex = 19
        Me.chkInventoryOnly.Text = "Yes"
        '
        'frmPartUsageReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(546, 259)
        Me.Controls.Add(Me.chkInventoryOnly)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSortOrder)
        Me.Controls.Add(Me.lblSelectReport)
        Me.Controls.Add(Me.lblLastCode)
        Me.Controls.Add(Me.lblFirstCode)
        Me.Controls.Add(Me.dLastDate)
        Me.Controls.Add(Me.dFirstDate)
        Me.Controls.Add(Me.cmbSortOrder)
        Me.Controls.Add(Me.cmbReportLevel)
        Me.Controls.Add(Me.lookLastCode)
        Me.Controls.Add(Me.lookFirstCode)
        Me.Name = "frmPartUsageReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub

End Class
