<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTireFlatTable
    Inherits frmStandard

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lookLocation As FWControls.FWLookUp
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lookUnit As FWControls.FWLookUp
    Friend WithEvents txtFlatNote As FWControls.FWTextBox
    Friend WithEvents txtFlatInvoice As FWControls.FWTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents numFlatMiles As FWControls.FWNumber
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents numFlatCost As FWControls.FWNumber
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dFlatDate As FWControls.FWDate
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lookVendor As FWControls.FWLookUp
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lookTireCode As FWControls.FWLookUp
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
Me.Label3 = New System.Windows.Forms.Label
Me.lookLocation = New FWControls.FWLookUp
Me.Label1 = New System.Windows.Forms.Label
Me.lookUnit = New FWControls.FWLookUp
Me.txtFlatNote = New FWControls.FWTextBox
Me.txtFlatInvoice = New FWControls.FWTextBox
Me.Label14 = New System.Windows.Forms.Label
Me.Label12 = New System.Windows.Forms.Label
Me.numFlatMiles = New FWControls.FWNumber
Me.Label10 = New System.Windows.Forms.Label
Me.numFlatCost = New FWControls.FWNumber
Me.Label9 = New System.Windows.Forms.Label
Me.dFlatDate = New FWControls.FWDate
Me.Label8 = New System.Windows.Forms.Label
Me.Label4 = New System.Windows.Forms.Label
Me.lookVendor = New FWControls.FWLookUp
Me.Label2 = New System.Windows.Forms.Label
Me.lookTireCode = New FWControls.FWLookUp
Me.SuspendLayout()
'
'Label3
'
Me.Label3.AutoSize = True
Me.Label3.Location = New System.Drawing.Point(24, 76)
Me.Label3.Name = "Label3"
Me.Label3.Size = New System.Drawing.Size(80, 13)
Me.Label3.TabIndex = 4
Me.Label3.Text = "Location Code:"
'
'lookLocation
'
Me.lookLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
Me.lookLocation.Location = New System.Drawing.Point(104, 72)
Me.lookLocation.Name = "lookLocation"
Me.lookLocation.PrimaryKey = 1
Me.lookLocation.Size = New System.Drawing.Size(208, 20)
Me.lookLocation.TabIndex = 5
Me.lookLocation.TableName = ""
Me.lookLocation.Text = ""
'
'Label1
'
Me.Label1.AutoSize = True
Me.Label1.Location = New System.Drawing.Point(24, 48)
Me.Label1.Name = "Label1"
Me.Label1.Size = New System.Drawing.Size(42, 13)
Me.Label1.TabIndex = 2
Me.Label1.Text = "Unit ID:"
'
'lookUnit
'
Me.lookUnit.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
Me.lookUnit.Location = New System.Drawing.Point(104, 44)
Me.lookUnit.Name = "lookUnit"
Me.lookUnit.PrimaryKey = 1
Me.lookUnit.Size = New System.Drawing.Size(104, 20)
Me.lookUnit.TabIndex = 3
Me.lookUnit.TableName = ""
Me.lookUnit.Text = ""
'
'txtFlatNote
'
Me.txtFlatNote.Location = New System.Drawing.Point(104, 240)
Me.txtFlatNote.Name = "txtFlatNote"
Me.txtFlatNote.Size = New System.Drawing.Size(352, 20)
Me.txtFlatNote.TabIndex = 17
Me.txtFlatNote.Text = ""
Me.txtFlatNote.TrimLength = 30
'
'txtFlatInvoice
'
Me.txtFlatInvoice.Location = New System.Drawing.Point(104, 212)
Me.txtFlatInvoice.Name = "txtFlatInvoice"
Me.txtFlatInvoice.Size = New System.Drawing.Size(108, 20)
Me.txtFlatInvoice.TabIndex = 15
Me.txtFlatInvoice.Text = ""
Me.txtFlatInvoice.TrimLength = 30
'
'Label14
'
Me.Label14.AutoSize = True
Me.Label14.Location = New System.Drawing.Point(24, 244)
Me.Label14.Name = "Label14"
Me.Label14.Size = New System.Drawing.Size(37, 13)
Me.Label14.TabIndex = 16
Me.Label14.Text = "Notes:"
'
'Label12
'
Me.Label12.AutoSize = True
Me.Label12.Location = New System.Drawing.Point(24, 216)
Me.Label12.Name = "Label12"
Me.Label12.Size = New System.Drawing.Size(43, 13)
Me.Label12.TabIndex = 14
Me.Label12.Text = "Invoice:"
'
'numFlatMiles
'
Me.numFlatMiles.Decimals = 0
Me.numFlatMiles.Location = New System.Drawing.Point(104, 184)
Me.numFlatMiles.Max = 99999999
Me.numFlatMiles.Min = -99999999
Me.numFlatMiles.Name = "numFlatMiles"
Me.numFlatMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
Me.numFlatMiles.Size = New System.Drawing.Size(84, 20)
Me.numFlatMiles.TabIndex = 13
Me.numFlatMiles.Text = "0"
Me.numFlatMiles.TypeNumber = eTypeNumber.eDouble
Me.numFlatMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
'
'Label10
'
Me.Label10.AutoSize = True
Me.Label10.Location = New System.Drawing.Point(24, 188)
Me.Label10.Name = "Label10"
Me.Label10.Size = New System.Drawing.Size(34, 13)
Me.Label10.TabIndex = 12
Me.Label10.Text = "Miles:"
'
'numFlatCost
'
Me.numFlatCost.Decimals = 0
Me.numFlatCost.Location = New System.Drawing.Point(104, 156)
Me.numFlatCost.Max = 999999999
Me.numFlatCost.Min = -999999999
Me.numFlatCost.Name = "numFlatCost"
Me.numFlatCost.RightToLeft = System.Windows.Forms.RightToLeft.Yes
Me.numFlatCost.Size = New System.Drawing.Size(84, 20)
Me.numFlatCost.TabIndex = 11
Me.numFlatCost.Text = "0"
Me.numFlatCost.TypeNumber = eTypeNumber.eDouble
Me.numFlatCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
'
'Label9
'
Me.Label9.AutoSize = True
Me.Label9.Location = New System.Drawing.Point(24, 160)
Me.Label9.Name = "Label9"
Me.Label9.Size = New System.Drawing.Size(31, 13)
Me.Label9.TabIndex = 10
Me.Label9.Text = "Cost:"
'
'dFlatDate
'
Me.dFlatDate.Location = New System.Drawing.Point(104, 128)
Me.dFlatDate.Name = "dFlatDate"
Me.dFlatDate.Size = New System.Drawing.Size(70, 20)
Me.dFlatDate.TabIndex = 9
Me.dFlatDate.Text = "FwDate1"
'
'Label8
'
Me.Label8.AutoSize = True
Me.Label8.Location = New System.Drawing.Point(24, 132)
Me.Label8.Name = "Label8"
Me.Label8.Size = New System.Drawing.Size(53, 13)
Me.Label8.TabIndex = 8
Me.Label8.Text = "Flat Date:"
'
'Label4
'
Me.Label4.AutoSize = True
Me.Label4.Location = New System.Drawing.Point(24, 104)
Me.Label4.Name = "Label4"
Me.Label4.Size = New System.Drawing.Size(74, 13)
Me.Label4.TabIndex = 6
Me.Label4.Text = "Vendor Code:"
'
'lookVendor
'
Me.lookVendor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
Me.lookVendor.Location = New System.Drawing.Point(104, 100)
Me.lookVendor.Name = "lookVendor"
Me.lookVendor.PrimaryKey = 1
Me.lookVendor.Size = New System.Drawing.Size(208, 20)
Me.lookVendor.TabIndex = 7
Me.lookVendor.TableName = ""
Me.lookVendor.Text = ""
'
'Label2
'
Me.Label2.AutoSize = True
Me.Label2.Location = New System.Drawing.Point(24, 20)
Me.Label2.Name = "Label2"
Me.Label2.Size = New System.Drawing.Size(57, 13)
Me.Label2.TabIndex = 0
Me.Label2.Text = "Tire Code:"
'
'lookTireCode
'
Me.lookTireCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
Me.lookTireCode.Location = New System.Drawing.Point(104, 16)
Me.lookTireCode.Name = "lookTireCode"
Me.lookTireCode.PrimaryKey = 1
Me.lookTireCode.Size = New System.Drawing.Size(104, 20)
Me.lookTireCode.TabIndex = 1
Me.lookTireCode.TableName = ""
Me.lookTireCode.Text = ""
'
'frmTireFlatTable
'
Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
Me.ClientSize = New System.Drawing.Size(478, 283)
Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.lookLocation, Me.Label1, Me.lookUnit, Me.txtFlatNote, Me.txtFlatInvoice, Me.Label14, Me.Label12, Me.numFlatMiles, Me.Label10, Me.numFlatCost, Me.Label9, Me.dFlatDate, Me.Label8, Me.Label4, Me.lookVendor, Me.Label2, Me.lookTireCode})
Me.Name = "frmTireFlatTable"
Me.Tag = "frmStandard"
Me.ResumeLayout(False)

End Sub

End Class
