Partial Class frmInvoiceReports

	#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	Friend WithEvents chkIncludeDescription As FWRptControls.FWCheckBox
	Friend WithEvents lookFirst As FWRptControls.FWLookUp
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents lookLast As FWRptControls.FWLookUp
	Friend WithEvents lblLastCompany As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents lblFirstCompany As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents lookLastCompany As FWRptControls.FWLookUp
	Friend WithEvents lookFirstCompany As FWRptControls.FWLookUp

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblLastCompany = New System.Windows.Forms.Label
        Me.lblFirstCompany = New System.Windows.Forms.Label
        Me.lookLastCompany = New FWRptControls.FWLookUp
        Me.lookFirstCompany = New FWRptControls.FWLookUp
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lookLast = New FWRptControls.FWLookUp
        Me.lookFirst = New FWRptControls.FWLookUp
        Me.chkIncludeDescription = New FWRptControls.FWCheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblLastCompany
        '
        Me.lblLastCompany.AutoSize = True
        Me.lblLastCompany.Location = New System.Drawing.Point(28, 60)
        Me.lblLastCompany.Name = "lblLastCompany"
        Me.lblLastCompany.Size = New System.Drawing.Size(80, 16)
        Me.lblLastCompany.TabIndex = 2
        Me.lblLastCompany.Text = "Last Company:"
        '
        'lblFirstCompany
        '
        Me.lblFirstCompany.AutoSize = True
        Me.lblFirstCompany.Location = New System.Drawing.Point(28, 28)
        Me.lblFirstCompany.Name = "lblFirstCompany"
        Me.lblFirstCompany.Size = New System.Drawing.Size(81, 16)
        Me.lblFirstCompany.TabIndex = 0
        Me.lblFirstCompany.Text = "First Company:"
        '
        'lookLastCompany
        '
        Me.lookLastCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCompany.Cursor = System.Windows.Forms.Cursors.Default
        Me.lookLastCompany.Filter = ""
        Me.lookLastCompany.Location = New System.Drawing.Point(136, 56)
        Me.lookLastCompany.Name = "lookLastCompany"
        Me.lookLastCompany.PrimaryKey = 1
        Me.lookLastCompany.Size = New System.Drawing.Size(206, 20)
        Me.lookLastCompany.SortOrder = ""
        Me.lookLastCompany.TabIndex = 3
        Me.lookLastCompany.TableName = ""
        Me.lookLastCompany.Text = ""
        '
        'lookFirstCompany
        '
        Me.lookFirstCompany.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCompany.Filter = ""
        Me.lookFirstCompany.Location = New System.Drawing.Point(136, 24)
        Me.lookFirstCompany.Name = "lookFirstCompany"
        Me.lookFirstCompany.PrimaryKey = 1
        Me.lookFirstCompany.Size = New System.Drawing.Size(206, 20)
        Me.lookFirstCompany.SortOrder = ""
        Me.lookFirstCompany.TabIndex = 1
        Me.lookFirstCompany.TableName = ""
        Me.lookFirstCompany.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 124)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Last Code:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(28, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "First Code:"
        '
        'lookLast
        '
        Me.lookLast.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLast.Filter = ""
        Me.lookLast.Location = New System.Drawing.Point(136, 120)
        Me.lookLast.Name = "lookLast"
        Me.lookLast.PrimaryKey = 1
        Me.lookLast.Size = New System.Drawing.Size(206, 20)
        Me.lookLast.SortOrder = ""
        Me.lookLast.TabIndex = 7
        Me.lookLast.TableName = ""
        Me.lookLast.Text = ""
        '
        'lookFirst
        '
        Me.lookFirst.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirst.Filter = ""
        Me.lookFirst.Location = New System.Drawing.Point(136, 88)
        Me.lookFirst.Name = "lookFirst"
        Me.lookFirst.PrimaryKey = 1
        Me.lookFirst.Size = New System.Drawing.Size(206, 20)
        Me.lookFirst.SortOrder = ""
        Me.lookFirst.TabIndex = 5
        Me.lookFirst.TableName = ""
        Me.lookFirst.Text = ""
        '
        'chkIncludeDescription
        '
        Me.chkIncludeDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkIncludeDescription.Location = New System.Drawing.Point(140, 152)
        Me.chkIncludeDescription.Name = "chkIncludeDescription"
        Me.chkIncludeDescription.Size = New System.Drawing.Size(52, 20)
        Me.chkIncludeDescription.TabIndex = 9
        Me.chkIncludeDescription.Text = "Yes"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(28, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Include Description:"
        '
        'frmInvoiceReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(414, 231)
        Me.Controls.Add(Me.lblLastCompany)
        Me.Controls.Add(Me.lblFirstCompany)
        Me.Controls.Add(Me.lookLastCompany)
        Me.Controls.Add(Me.lookFirstCompany)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lookLast)
        Me.Controls.Add(Me.lookFirst)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkIncludeDescription)
        Me.Name = "frmInvoiceReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub
	#End Region
End Class
