Partial Class frmUnitLicenseTable
    Inherits TordaNo.frmStandard
#Region "Designer Code"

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

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNotes As FWControls.FWNotes
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents numAmount As FWControls.FWNumber
    Friend WithEvents dExpirationDate As FWControls.FWDate
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lookLicenseTypeCode As FWControls.FWLookUp
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lookTaxCode As FWControls.FWLookUp
    Friend WithEvents lookUnitID As FWControls.FWLookUp
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkActiveUnit As FWControls.FWCheckBox
    Friend WithEvents txtLicenseNumber As FWControls.FWTextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLicenseNumber = New FWControls.FWTextBox()
        Me.txtNotes = New FWControls.FWNotes()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.numAmount = New FWControls.FWNumber()
        Me.dExpirationDate = New FWControls.FWDate()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lookLicenseTypeCode = New FWControls.FWLookUp()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lookTaxCode = New FWControls.FWLookUp()
        Me.lookUnitID = New FWControls.FWLookUp()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkActiveUnit = New FWControls.FWCheckBox()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "License Number:"
        '
        'txtLicenseNumber
        '
        Me.txtLicenseNumber.Location = New System.Drawing.Point(132, 96)
        Me.txtLicenseNumber.Name = "txtLicenseNumber"
        Me.txtLicenseNumber.Size = New System.Drawing.Size(116, 20)
        Me.txtLicenseNumber.TabIndex = 9
        Me.txtLicenseNumber.Text = ""
        Me.txtLicenseNumber.TrimLength = 30
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(28, 188)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(464, 116)
        Me.txtNotes.TabIndex = 14
        Me.txtNotes.Text = ""
        Me.txtNotes.TrimLength = 0
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(28, 156)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 13)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Amount:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(28, 128)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(85, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Expiration Date:"
        '
        'numAmount
        '
        Me.numAmount.Decimals = 0
        Me.numAmount.Location = New System.Drawing.Point(132, 152)
        Me.numAmount.Max = CType(999999999, Long)
        Me.numAmount.Min = CType(-999999999, Long)
        Me.numAmount.Name = "numAmount"
        Me.numAmount.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numAmount.Size = New System.Drawing.Size(72, 20)
        Me.numAmount.TabIndex = 13
        Me.numAmount.Text = "$0"
        Me.numAmount.TypeNumber = eTypeNumber.eCurrency
        Me.numAmount.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'dExpirationDate
        '
        Me.dExpirationDate.Location = New System.Drawing.Point(132, 124)
        Me.dExpirationDate.Name = "dExpirationDate"
        Me.dExpirationDate.Size = New System.Drawing.Size(70, 20)
        Me.dExpirationDate.TabIndex = 11
        Me.dExpirationDate.Text = ""
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(28, 72)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(105, 13)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "License Type Code:"
        '
        'lookLicenseTypeCode
        '
        Me.lookLicenseTypeCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLicenseTypeCode.Filter = ""
        Me.lookLicenseTypeCode.Location = New System.Drawing.Point(132, 68)
        Me.lookLicenseTypeCode.Name = "lookLicenseTypeCode"
        Me.lookLicenseTypeCode.PrimaryKey = 1
        Me.lookLicenseTypeCode.SecurityID = 0
        Me.lookLicenseTypeCode.Size = New System.Drawing.Size(208, 20)
        Me.lookLicenseTypeCode.SortOrder = ""
        Me.lookLicenseTypeCode.TabIndex = 7
        Me.lookLicenseTypeCode.TableName = ""
        Me.lookLicenseTypeCode.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Tax Code:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unit ID:"
        '
        'lookTaxCode
        '
        Me.lookTaxCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTaxCode.Filter = ""
        Me.lookTaxCode.Location = New System.Drawing.Point(132, 40)
        Me.lookTaxCode.Name = "lookTaxCode"
        Me.lookTaxCode.PrimaryKey = 1
        Me.lookTaxCode.SecurityID = 0
        Me.lookTaxCode.Size = New System.Drawing.Size(208, 20)
        Me.lookTaxCode.SortOrder = ""
        Me.lookTaxCode.TabIndex = 5
        Me.lookTaxCode.TableName = ""
        Me.lookTaxCode.Text = ""
        '
        'lookUnitID
        '
        Me.lookUnitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookUnitID.Filter = ""
        Me.lookUnitID.Location = New System.Drawing.Point(132, 12)
        Me.lookUnitID.Name = "lookUnitID"
        Me.lookUnitID.PrimaryKey = 1
        Me.lookUnitID.SecurityID = 0
        Me.lookUnitID.Size = New System.Drawing.Size(104, 20)
        Me.lookUnitID.SortOrder = ""
        Me.lookUnitID.TabIndex = 1
        Me.lookUnitID.TableName = ""
        Me.lookUnitID.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(324, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Active Unit:"
        '
        'chkActiveUnit
        '
        Me.chkActiveUnit.Location = New System.Drawing.Point(392, 12)
        Me.chkActiveUnit.Name = "chkActiveUnit"
        Me.chkActiveUnit.Size = New System.Drawing.Size(48, 24)
        Me.chkActiveUnit.TabIndex = 3
        Me.chkActiveUnit.Text = "Yes"
        '
        'frmUnitLicenseTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(506, 319)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.Label3, Me.Label14, Me.Label13, Me.Label21, Me.Label2, Me.Label1, Me.chkActiveUnit, Me.txtLicenseNumber, Me.txtNotes, Me.numAmount, Me.dExpirationDate, Me.lookLicenseTypeCode, Me.lookTaxCode, Me.lookUnitID})
        Me.Name = "frmUnitLicenseTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
