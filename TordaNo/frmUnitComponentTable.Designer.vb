Partial Class frmUnitComponentTable

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSerialNumber As FWControls.FWTextBox
    Friend WithEvents txtNotes As FWControls.FWNotes
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents numWarrantyHours As FWControls.FWNumber
    Friend WithEvents numWarrantyMiles As FWControls.FWNumber
    Friend WithEvents dWarrantyDate As FWControls.FWDate
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lookAssemblyCode As FWControls.FWLookUp
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lookComponentCode As FWControls.FWLookUp
    Friend WithEvents lookUnitID As FWControls.FWLookUp
    Friend WithEvents chkActiveUnit As FWControls.FWCheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSerialNumber = New FWControls.FWTextBox
        Me.txtNotes = New FWControls.FWNotes
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.numWarrantyHours = New FWControls.FWNumber
        Me.numWarrantyMiles = New FWControls.FWNumber
        Me.dWarrantyDate = New FWControls.FWDate
        Me.Label21 = New System.Windows.Forms.Label
        Me.lookAssemblyCode = New FWControls.FWLookUp
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lookComponentCode = New FWControls.FWLookUp
        Me.lookUnitID = New FWControls.FWLookUp
        Me.chkActiveUnit = New FWControls.FWCheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Serial Number:"
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.Location = New System.Drawing.Point(116, 100)
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.Size = New System.Drawing.Size(104, 20)
        Me.txtSerialNumber.TabIndex = 9
        Me.txtSerialNumber.Text = ""
        Me.txtSerialNumber.TrimLength = 30
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(20, 192)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(476, 116)
        Me.txtNotes.TabIndex = 16
        Me.txtNotes.Text = ""
        Me.txtNotes.TrimLength = 0
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(292, 160)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(86, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Warranty Hours:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(20, 160)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(83, 13)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Warranty Miles:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(20, 132)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Warranty Date:"
        '
        'numWarrantyHours
        '
        Me.numWarrantyHours.Decimals = 0
        Me.numWarrantyHours.Location = New System.Drawing.Point(384, 156)
        Me.numWarrantyHours.Max = 999999999
        Me.numWarrantyHours.Min = -999999999
        Me.numWarrantyHours.Name = "numWarrantyHours"
        Me.numWarrantyHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numWarrantyHours.Size = New System.Drawing.Size(76, 20)
        Me.numWarrantyHours.TabIndex = 15
        Me.numWarrantyHours.Text = "0"
        Me.numWarrantyHours.TypeNumber = eTypeNumber.eDouble
        Me.numWarrantyHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numWarrantyMiles
        '
        Me.numWarrantyMiles.Decimals = 0
        Me.numWarrantyMiles.Location = New System.Drawing.Point(116, 156)
        Me.numWarrantyMiles.Max = 999999999
        Me.numWarrantyMiles.Min = -999999999
        Me.numWarrantyMiles.Name = "numWarrantyMiles"
        Me.numWarrantyMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numWarrantyMiles.Size = New System.Drawing.Size(76, 20)
        Me.numWarrantyMiles.TabIndex = 13
        Me.numWarrantyMiles.Text = "0"
        Me.numWarrantyMiles.TypeNumber = eTypeNumber.eDouble
        Me.numWarrantyMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'dWarrantyDate
        '
        Me.dWarrantyDate.Location = New System.Drawing.Point(116, 128)
        Me.dWarrantyDate.Name = "dWarrantyDate"
        Me.dWarrantyDate.Size = New System.Drawing.Size(70, 20)
        Me.dWarrantyDate.TabIndex = 11
        Me.dWarrantyDate.Text = ""
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(20, 76)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(87, 13)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Assembly Code:"
        '
        'lookAssemblyCode
        '
        Me.lookAssemblyCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookAssemblyCode.Location = New System.Drawing.Point(116, 72)
        Me.lookAssemblyCode.Name = "lookAssemblyCode"
        Me.lookAssemblyCode.PrimaryKey = 1
        Me.lookAssemblyCode.Size = New System.Drawing.Size(208, 20)
        Me.lookAssemblyCode.TabIndex = 7
        Me.lookAssemblyCode.TableName = ""
        Me.lookAssemblyCode.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Component Code:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unit ID:"
        '
        'lookComponentCode
        '
        Me.lookComponentCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookComponentCode.Location = New System.Drawing.Point(116, 44)
        Me.lookComponentCode.Name = "lookComponentCode"
        Me.lookComponentCode.PrimaryKey = 1
        Me.lookComponentCode.Size = New System.Drawing.Size(208, 20)
        Me.lookComponentCode.TabIndex = 5
        Me.lookComponentCode.TableName = ""
        Me.lookComponentCode.Text = ""
        '
        'lookUnitID
        '
        Me.lookUnitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookUnitID.Location = New System.Drawing.Point(116, 16)
        Me.lookUnitID.Name = "lookUnitID"
        Me.lookUnitID.PrimaryKey = 1
        Me.lookUnitID.Size = New System.Drawing.Size(104, 20)
        Me.lookUnitID.TabIndex = 1
        Me.lookUnitID.TableName = ""
        Me.lookUnitID.Text = ""
        '
        'chkActiveUnit
        '
        Me.chkActiveUnit.Location = New System.Drawing.Point(384, 16)
        Me.chkActiveUnit.Name = "chkActiveUnit"
        Me.chkActiveUnit.Size = New System.Drawing.Size(48, 24)
        Me.chkActiveUnit.TabIndex = 3
        Me.chkActiveUnit.Text = "Yes"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(292, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Active Unit:"
        '
        'frmUnitComponentTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(514, 327)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.chkActiveUnit, Me.Label3, Me.txtSerialNumber, Me.txtNotes, Me.Label15, Me.Label14, Me.Label13, Me.numWarrantyHours, Me.numWarrantyMiles, Me.dWarrantyDate, Me.Label21, Me.lookAssemblyCode, Me.Label2, Me.Label1, Me.lookComponentCode, Me.lookUnitID})
        Me.Name = "frmUnitComponentTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
