Option Strict On
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCustomerCodeReports
	Inherits frmRptStandard

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
	Friend WithEvents lblLastCompany As System.Windows.Forms.Label
	Friend WithEvents lblFirstCompany As System.Windows.Forms.Label
	Friend WithEvents lookLastCompany As FWRptControls.FWLookUp
	Friend WithEvents lookFirstCompany As FWRptControls.FWLookUp
    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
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
        Me.lblLastCompany = New System.Windows.Forms.Label()
        Me.lblFirstCompany = New System.Windows.Forms.Label()
        Me.lookLastCompany = New FWRptControls.FWLookUp()
        Me.lookFirstCompany = New FWRptControls.FWLookUp()
        Me.SuspendLayout()
        '
        'lblSelectReport
        '
        Me.lblSelectReport.AutoSize = True
        Me.lblSelectReport.Location = New System.Drawing.Point(52, 40)
        Me.lblSelectReport.Name = "lblSelectReport"
        Me.lblSelectReport.Size = New System.Drawing.Size(71, 16)
        Me.lblSelectReport.TabIndex = 0
        Me.lblSelectReport.Text = "Report Level:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(52, 168)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
        Me.lblLastCode.TabIndex = 8
        Me.lblLastCode.Text = "Last Code:"
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(52, 136)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
        Me.lblFirstCode.TabIndex = 6
        Me.lblFirstCode.Text = "First Code:"
        '
        'cmbReportLevel
        '
        Me.cmbReportLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportLevel.Location = New System.Drawing.Point(136, 36)
        Me.cmbReportLevel.Name = "cmbReportLevel"
        Me.cmbReportLevel.Size = New System.Drawing.Size(206, 21)
        Me.cmbReportLevel.Sorted = True
        Me.cmbReportLevel.TabIndex = 1
        '
        'lookLastCode
        '
        Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCode.Filter = ""
        Me.lookLastCode.Location = New System.Drawing.Point(136, 164)
        Me.lookLastCode.Name = "lookLastCode"
        Me.lookLastCode.PrimaryKey = 1
        Me.lookLastCode.Size = New System.Drawing.Size(206, 20)
        Me.lookLastCode.SortOrder = ""
        Me.lookLastCode.TabIndex = 9
        Me.lookLastCode.TableName = ""
        Me.lookLastCode.Text = ""
        '
        'lookFirstCode
        '
        Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCode.Filter = ""
        Me.lookFirstCode.Location = New System.Drawing.Point(136, 132)
        Me.lookFirstCode.Name = "lookFirstCode"
        Me.lookFirstCode.PrimaryKey = 1
        Me.lookFirstCode.Size = New System.Drawing.Size(206, 20)
        Me.lookFirstCode.SortOrder = ""
        Me.lookFirstCode.TabIndex = 7
        Me.lookFirstCode.TableName = ""
        Me.lookFirstCode.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(52, 200)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Active Only:"
        '
        'chkActiveOnly
        '
        Me.chkActiveOnly.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkActiveOnly.Location = New System.Drawing.Point(136, 196)
        Me.chkActiveOnly.Name = "chkActiveOnly"
        Me.chkActiveOnly.Size = New System.Drawing.Size(48, 20)
        Me.chkActiveOnly.TabIndex = 11
        Me.chkActiveOnly.Text = "Yes"
        '
        'lblLastCompany
        '
        Me.lblLastCompany.AutoSize = True
        Me.lblLastCompany.Location = New System.Drawing.Point(52, 104)
        Me.lblLastCompany.Name = "lblLastCompany"
        Me.lblLastCompany.Size = New System.Drawing.Size(80, 16)
        Me.lblLastCompany.TabIndex = 4
        Me.lblLastCompany.Text = "Last Company:"
        '
        'lblFirstCompany
        '
        Me.lblFirstCompany.AutoSize = True
        Me.lblFirstCompany.Location = New System.Drawing.Point(52, 72)
        Me.lblFirstCompany.Name = "lblFirstCompany"
        Me.lblFirstCompany.Size = New System.Drawing.Size(81, 16)
        Me.lblFirstCompany.TabIndex = 2
        Me.lblFirstCompany.Text = "First Company:"
        '
        'lookLastCompany
        '
        Me.lookLastCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCompany.Filter = ""
        Me.lookLastCompany.Location = New System.Drawing.Point(136, 100)
        Me.lookLastCompany.Name = "lookLastCompany"
        Me.lookLastCompany.PrimaryKey = 1
        Me.lookLastCompany.Size = New System.Drawing.Size(206, 20)
        Me.lookLastCompany.SortOrder = ""
        Me.lookLastCompany.TabIndex = 5
        Me.lookLastCompany.TableName = ""
        Me.lookLastCompany.Text = ""
        '
        'lookFirstCompany
        '
        Me.lookFirstCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCompany.Filter = ""
        Me.lookFirstCompany.Location = New System.Drawing.Point(136, 68)
        Me.lookFirstCompany.Name = "lookFirstCompany"
        Me.lookFirstCompany.PrimaryKey = 1
        Me.lookFirstCompany.Size = New System.Drawing.Size(206, 20)
        Me.lookFirstCompany.SortOrder = ""
        Me.lookFirstCompany.TabIndex = 3
        Me.lookFirstCompany.TableName = ""
        Me.lookFirstCompany.Text = ""
        '
        'frmCustomerCodeReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(410, 291)
        Me.Controls.Add(Me.lblLastCompany)
        Me.Controls.Add(Me.lblFirstCompany)
        Me.Controls.Add(Me.lookLastCompany)
        Me.Controls.Add(Me.lookFirstCompany)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkActiveOnly)
        Me.Controls.Add(Me.lblSelectReport)
        Me.Controls.Add(Me.lblLastCode)
        Me.Controls.Add(Me.lblFirstCode)
        Me.Controls.Add(Me.cmbReportLevel)
        Me.Controls.Add(Me.lookLastCode)
        Me.Controls.Add(Me.lookFirstCode)
        Me.Name = "frmCustomerCodeReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub

End Class
