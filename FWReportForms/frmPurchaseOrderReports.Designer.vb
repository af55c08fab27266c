Partial Class frmPurchaseOrderReports

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

	Friend WithEvents lblFirstCode As System.Windows.Forms.Label
	Friend WithEvents lblLastCode As System.Windows.Forms.Label
	Friend WithEvents cmbSortOrder As FWControls.FWComboBox
	Friend WithEvents lblSortOrder As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmbSelectReport As FWControls.FWComboBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents chkIncludeDescription As FWControls.FWCheckBox

    Friend WithEvents lookFirst As FWControls.FWLookUp
    Friend WithEvents lookLast As FWControls.FWLookUp
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents dLastDate As FWControls.FWDate
	Friend WithEvents dFirstDate As FWControls.FWDate
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents cmbFilter As FWControls.FWComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
		Me.lookFirst = New FWControls.FWLookUp
		Me.lookLast = New FWControls.FWLookUp
		Me.lblFirstCode = New System.Windows.Forms.Label
		Me.lblLastCode = New System.Windows.Forms.Label
		Me.lblSortOrder = New System.Windows.Forms.Label
		Me.cmbSortOrder = New FWControls.FWComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.cmbSelectReport = New FWControls.FWComboBox
		Me.chkIncludeDescription = New FWControls.FWCheckBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.dLastDate = New FWControls.FWDate
		Me.dFirstDate = New FWControls.FWDate
		Me.Label1 = New System.Windows.Forms.Label
		Me.cmbFilter = New FWControls.FWComboBox
		Me.SuspendLayout()
		'
		'lookFirst
		'
		Me.lookFirst.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookFirst.Filter = ""
		Me.lookFirst.Location = New System.Drawing.Point(128, 116)
		Me.lookFirst.Name = "lookFirst"
		Me.lookFirst.PrimaryKey = 1
		Me.lookFirst.SecurityID = 0
		Me.lookFirst.Size = New System.Drawing.Size(206, 20)
		Me.lookFirst.SortOrder = ""
		Me.lookFirst.SystemID = 0
		Me.lookFirst.TabIndex = 7
		Me.lookFirst.TableName = ""
		Me.lookFirst.Text = ""
		'
		'lookLast
		'
		Me.lookLast.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.lookLast.Filter = ""
		Me.lookLast.Location = New System.Drawing.Point(128, 148)
		Me.lookLast.Name = "lookLast"
		Me.lookLast.PrimaryKey = 1
		Me.lookLast.SecurityID = 0
		Me.lookLast.Size = New System.Drawing.Size(206, 20)
		Me.lookLast.SortOrder = ""
		Me.lookLast.SystemID = 0
		Me.lookLast.TabIndex = 9
		Me.lookLast.TableName = ""
		Me.lookLast.Text = ""
		'
		'lblFirstCode
		'
		Me.lblFirstCode.AutoSize = True
		Me.lblFirstCode.Location = New System.Drawing.Point(20, 120)
		Me.lblFirstCode.Name = "lblFirstCode"
		Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
		Me.lblFirstCode.TabIndex = 6
		Me.lblFirstCode.Text = "First Code:"
		'
		'lblLastCode
		'
		Me.lblLastCode.AutoSize = True
		Me.lblLastCode.Location = New System.Drawing.Point(20, 152)
		Me.lblLastCode.Name = "lblLastCode"
		Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
		Me.lblLastCode.TabIndex = 8
		Me.lblLastCode.Text = "Last Code:"
		'
		'lblSortOrder
		'
		Me.lblSortOrder.AutoSize = True
		Me.lblSortOrder.Location = New System.Drawing.Point(20, 56)
		Me.lblSortOrder.Name = "lblSortOrder"
		Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
		Me.lblSortOrder.TabIndex = 2
		Me.lblSortOrder.Text = "Sort Order:"
		'
		'cmbSortOrder
		'
		Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSortOrder.Location = New System.Drawing.Point(128, 52)
		Me.cmbSortOrder.Name = "cmbSortOrder"
		Me.cmbSortOrder.Size = New System.Drawing.Size(150, 21)
		Me.cmbSortOrder.Sorted = True
		Me.cmbSortOrder.TabIndex = 3
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(20, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(76, 16)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "Select Report:"
		'
		'cmbSelectReport
		'
		Me.cmbSelectReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSelectReport.Location = New System.Drawing.Point(128, 20)
		Me.cmbSelectReport.Name = "cmbSelectReport"
		Me.cmbSelectReport.Size = New System.Drawing.Size(300, 21)
		Me.cmbSelectReport.Sorted = True
		Me.cmbSelectReport.TabIndex = 1
		'
		'chkIncludeDescription
		'
		Me.chkIncludeDescription.Location = New System.Drawing.Point(128, 244)
		Me.chkIncludeDescription.Name = "chkIncludeDescription"
		Me.chkIncludeDescription.Size = New System.Drawing.Size(44, 20)
		Me.chkIncludeDescription.TabIndex = 15
		Me.chkIncludeDescription.Text = "Yes"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(20, 248)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(104, 16)
		Me.Label4.TabIndex = 14
		Me.Label4.Text = "Include Description:"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label6.Location = New System.Drawing.Point(20, 216)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(56, 16)
		Me.Label6.TabIndex = 12
		Me.Label6.Text = "Last Date:"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Label5.Location = New System.Drawing.Point(20, 184)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(56, 16)
		Me.Label5.TabIndex = 10
		Me.Label5.Text = "First Date:"
		'
		'dLastDate
		'
		Me.dLastDate.Location = New System.Drawing.Point(128, 212)
		Me.dLastDate.Name = "dLastDate"
		Me.dLastDate.Size = New System.Drawing.Size(70, 20)
		Me.dLastDate.TabIndex = 13
		Me.dLastDate.Text = "FwDate2"
		'
		'dFirstDate
		'
		Me.dFirstDate.Location = New System.Drawing.Point(128, 180)
		Me.dFirstDate.Name = "dFirstDate"
		Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
		Me.dFirstDate.TabIndex = 11
		Me.dFirstDate.Text = "FwDate1"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(20, 88)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(33, 16)
		Me.Label1.TabIndex = 4
		Me.Label1.Text = "Filter:"
		'
		'cmbFilter
		'
		Me.cmbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbFilter.Location = New System.Drawing.Point(128, 84)
		Me.cmbFilter.Name = "cmbFilter"
		Me.cmbFilter.Size = New System.Drawing.Size(150, 21)
		Me.cmbFilter.Sorted = True
		Me.cmbFilter.TabIndex = 5
		'
		'frmPurchaseOrderReports
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(450, 303)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.cmbFilter)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.dLastDate)
		Me.Controls.Add(Me.dFirstDate)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.lblSortOrder)
		Me.Controls.Add(Me.lblLastCode)
		Me.Controls.Add(Me.lblFirstCode)
		Me.Controls.Add(Me.lookLast)
		Me.Controls.Add(Me.lookFirst)
		Me.Controls.Add(Me.chkIncludeDescription)
		Me.Controls.Add(Me.cmbSelectReport)
		Me.Controls.Add(Me.cmbSortOrder)
		Me.Name = "frmPurchaseOrderReports"
		Me.Tag = "frmReport"
		Me.ResumeLayout(False)

	End Sub
#End Region

End Class
