Partial Public Class frmPartTable
    Inherits TordaNo.frmStandard

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents chkActive As FWControls.FWCheckBox
    Friend WithEvents txtDescription As FWControls.FWNotes
    Friend WithEvents numWarrantyHours As FWControls.FWNumber
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numWarrantyMiles As FWControls.FWNumber
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numWarrantyDays As FWControls.FWNumber
    Friend WithEvents lookCategoryCode As FWControls.FWLookUp
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPartCode As FWControls.FWTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkActive = New FWControls.FWCheckBox
        Me.txtDescription = New FWControls.FWNotes
        Me.numWarrantyHours = New FWControls.FWNumber
        Me.Label5 = New System.Windows.Forms.Label
        Me.numWarrantyMiles = New FWControls.FWNumber
        Me.Label3 = New System.Windows.Forms.Label
        Me.numWarrantyDays = New FWControls.FWNumber
        Me.lookCategoryCode = New FWControls.FWLookUp
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPartCode = New FWControls.FWTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(104, 44)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(52, 16)
        Me.chkActive.TabIndex = 3
        Me.chkActive.Text = "Yes"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(104, 104)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(416, 48)
        Me.txtDescription.TabIndex = 7
        Me.txtDescription.Text = ""
        Me.txtDescription.TrimLength = 0
        '
        'numWarrantyHours
        '
        Me.numWarrantyHours.Decimals = 0
        Me.numWarrantyHours.Location = New System.Drawing.Point(104, 220)
        Me.numWarrantyHours.Max = CType(999999999, Long)
        Me.numWarrantyHours.Min = CType(-999999999, Long)
        Me.numWarrantyHours.Name = "numWarrantyHours"
        Me.numWarrantyHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numWarrantyHours.Size = New System.Drawing.Size(72, 20)
        Me.numWarrantyHours.TabIndex = 13
        Me.numWarrantyHours.Text = "0"
        Me.numWarrantyHours.TypeNumber = eTypeNumber.eCurrency
        Me.numWarrantyHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 224)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Warranty Hours:"
        '
        'numWarrantyMiles
        '
        Me.numWarrantyMiles.Decimals = 0
        Me.numWarrantyMiles.Location = New System.Drawing.Point(104, 192)
        Me.numWarrantyMiles.Max = CType(999999999, Long)
        Me.numWarrantyMiles.Min = CType(-999999999, Long)
        Me.numWarrantyMiles.Name = "numWarrantyMiles"
        Me.numWarrantyMiles.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numWarrantyMiles.Size = New System.Drawing.Size(72, 20)
        Me.numWarrantyMiles.TabIndex = 11
        Me.numWarrantyMiles.Text = "0"
        Me.numWarrantyMiles.TypeNumber = eTypeNumber.eCurrency
        Me.numWarrantyMiles.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 196)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Warranty Miles:"
        '
        'numWarrantyDays
        '
        Me.numWarrantyDays.Decimals = 0
        Me.numWarrantyDays.Location = New System.Drawing.Point(104, 164)
        Me.numWarrantyDays.Max = CType(999999999, Long)
        Me.numWarrantyDays.Min = CType(-999999999, Long)
        Me.numWarrantyDays.Name = "numWarrantyDays"
        Me.numWarrantyDays.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numWarrantyDays.Size = New System.Drawing.Size(72, 20)
        Me.numWarrantyDays.TabIndex = 9
        Me.numWarrantyDays.Text = "0"
        Me.numWarrantyDays.TypeNumber = eTypeNumber.eCurrency
        Me.numWarrantyDays.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'lookCategoryCode
        '
        Me.lookCategoryCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookCategoryCode.Location = New System.Drawing.Point(104, 72)
        Me.lookCategoryCode.Name = "lookCategoryCode"
        Me.lookCategoryCode.PrimaryKey = 1
        Me.lookCategoryCode.Size = New System.Drawing.Size(208, 20)
        Me.lookCategoryCode.TabIndex = 5
        Me.lookCategoryCode.TableName = ""
        Me.lookCategoryCode.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 168)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Warranty Days:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Description:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Category Code:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Part Code:"
        '
        'txtPartCode
        '
        Me.txtPartCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtPartCode.Enabled = False
        Me.txtPartCode.Location = New System.Drawing.Point(104, 16)
        Me.txtPartCode.Name = "txtPartCode"
        Me.txtPartCode.Size = New System.Drawing.Size(416, 20)
        Me.txtPartCode.TabIndex = 1
        Me.txtPartCode.Text = ""
        Me.txtPartCode.TrimLength = 30
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Active:"
        '
        'frmPartTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(546, 267)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label7, Me.chkActive, Me.txtDescription, Me.numWarrantyHours, Me.Label5, Me.numWarrantyMiles, Me.Label3, Me.numWarrantyDays, Me.lookCategoryCode, Me.Label2, Me.Label6, Me.Label4, Me.Label1, Me.txtPartCode})
        Me.Name = "frmPartTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
