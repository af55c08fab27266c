<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmployeeLicenseTable
    Inherits TordaNo.frmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dExpires As FWControls.FWDate
    Friend WithEvents dIssued As FWControls.FWDate
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lookTaxCode As FWControls.FWLookUp
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lookLicenseTypeCode As FWControls.FWLookUp
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lookEmployeeCode As FWControls.FWLookUp
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtComments As FWControls.FWTextBox
    Friend WithEvents txtLicenseNumber As FWControls.FWTextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.dExpires = New FWControls.FWDate
        Me.dIssued = New FWControls.FWDate
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtLicenseNumber = New FWControls.FWTextBox
        Me.lookTaxCode = New FWControls.FWLookUp
        Me.Label3 = New System.Windows.Forms.Label
        Me.lookLicenseTypeCode = New FWControls.FWLookUp
        Me.Label2 = New System.Windows.Forms.Label
        Me.lookEmployeeCode = New FWControls.FWLookUp
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtComments = New FWControls.FWTextBox
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(32, 164)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Date Expires:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(32, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Date Issued:"
        '
        'dExpires
        '
        Me.dExpires.Location = New System.Drawing.Point(140, 160)
        Me.dExpires.Name = "dExpires"
        Me.dExpires.Size = New System.Drawing.Size(70, 20)
        Me.dExpires.TabIndex = 11
        Me.dExpires.Text = ""
        '
        'dIssued
        '
        Me.dIssued.Location = New System.Drawing.Point(140, 132)
        Me.dIssued.Name = "dIssued"
        Me.dIssued.Size = New System.Drawing.Size(70, 20)
        Me.dIssued.TabIndex = 9
        Me.dIssued.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(32, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Number:"
        '
        'txtLicenseNumber
        '
        Me.txtLicenseNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLicenseNumber.Enabled = False
        Me.txtLicenseNumber.Location = New System.Drawing.Point(140, 104)
        Me.txtLicenseNumber.Name = "txtLicenseNumber"
        Me.txtLicenseNumber.Size = New System.Drawing.Size(208, 20)
        Me.txtLicenseNumber.TabIndex = 7
        Me.txtLicenseNumber.Text = ""
        Me.txtLicenseNumber.TrimLength = 30
        '
        'lookTaxCode
        '
        Me.lookTaxCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTaxCode.Filter = ""
        Me.lookTaxCode.Location = New System.Drawing.Point(140, 76)
        Me.lookTaxCode.Name = "lookTaxCode"
        Me.lookTaxCode.PrimaryKey = 1
        Me.lookTaxCode.SecurityID = 0
        Me.lookTaxCode.Size = New System.Drawing.Size(208, 20)
        Me.lookTaxCode.SortOrder = ""
        Me.lookTaxCode.TabIndex = 5
        Me.lookTaxCode.TableName = ""
        Me.lookTaxCode.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Tax Code:"
        '
        'lookLicenseTypeCode
        '
        Me.lookLicenseTypeCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLicenseTypeCode.Filter = ""
        Me.lookLicenseTypeCode.Location = New System.Drawing.Point(140, 48)
        Me.lookLicenseTypeCode.Name = "lookLicenseTypeCode"
        Me.lookLicenseTypeCode.PrimaryKey = 1
        Me.lookLicenseTypeCode.SecurityID = 0
        Me.lookLicenseTypeCode.Size = New System.Drawing.Size(208, 20)
        Me.lookLicenseTypeCode.SortOrder = ""
        Me.lookLicenseTypeCode.TabIndex = 3
        Me.lookLicenseTypeCode.TableName = ""
        Me.lookLicenseTypeCode.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "License Type Code:"
        '
        'lookEmployeeCode
        '
        Me.lookEmployeeCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookEmployeeCode.Filter = ""
        Me.lookEmployeeCode.Location = New System.Drawing.Point(140, 20)
        Me.lookEmployeeCode.Name = "lookEmployeeCode"
        Me.lookEmployeeCode.PrimaryKey = 1
        Me.lookEmployeeCode.SecurityID = 0
        Me.lookEmployeeCode.Size = New System.Drawing.Size(208, 20)
        Me.lookEmployeeCode.SortOrder = ""
        Me.lookEmployeeCode.TabIndex = 1
        Me.lookEmployeeCode.TableName = ""
        Me.lookEmployeeCode.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(32, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Employee Code:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 192)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Comments:"
        '
        'txtComments
        '
        Me.txtComments.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtComments.Enabled = False
        Me.txtComments.Location = New System.Drawing.Point(140, 188)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(344, 52)
        Me.txtComments.TabIndex = 13
        Me.txtComments.Text = ""
        Me.txtComments.TrimLength = 30
        '
        'frmEmployeeLicenseTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(518, 267)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label7, Me.Label6, Me.Label5, Me.Label3, Me.Label2, Me.Label4, Me.Label1, Me.dExpires, Me.dIssued, Me.txtLicenseNumber, Me.lookTaxCode, Me.lookLicenseTypeCode, Me.lookEmployeeCode, Me.txtComments})
        Me.Name = "frmEmployeeLicenseTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
