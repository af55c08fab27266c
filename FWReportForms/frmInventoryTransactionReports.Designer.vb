<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventoryTransactionReports
    Inherits FWReportForms.frmRptStandard

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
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
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.SuspendLayout()
        '
        'lookFirst
        '
        Me.lookFirst.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirst.Filter = ""
        Me.lookFirst.Location = New System.Drawing.Point(128, 84)
        Me.lookFirst.Name = "lookFirst"
        Me.lookFirst.PrimaryKey = 1
        Me.lookFirst.SecurityID = 0
        Me.lookFirst.Size = New System.Drawing.Size(206, 20)
        Me.lookFirst.SortOrder = ""
        Me.lookFirst.TabIndex = 7
        Me.lookFirst.TableName = ""
        Me.lookFirst.Text = ""
        '
        'lookLast
        '
        Me.lookLast.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLast.Filter = ""
        Me.lookLast.Location = New System.Drawing.Point(128, 116)
        Me.lookLast.Name = "lookLast"
        Me.lookLast.PrimaryKey = 1
        Me.lookLast.SecurityID = 0
        Me.lookLast.Size = New System.Drawing.Size(206, 20)
        Me.lookLast.SortOrder = ""
        Me.lookLast.TabIndex = 9
        Me.lookLast.TableName = ""
        Me.lookLast.Text = ""
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(20, 88)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 13)
        Me.lblFirstCode.TabIndex = 6
        Me.lblFirstCode.Text = "First Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(20, 120)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 13)
        Me.lblLastCode.TabIndex = 8
        Me.lblLastCode.Text = "Last Code:"
        '
        'lblSortOrder
        '
        Me.lblSortOrder.AutoSize = True
        Me.lblSortOrder.Location = New System.Drawing.Point(20, 56)
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.Size = New System.Drawing.Size(60, 13)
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
        Me.Label2.Size = New System.Drawing.Size(76, 13)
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
        Me.chkIncludeDescription.Location = New System.Drawing.Point(128, 212)
        Me.chkIncludeDescription.Name = "chkIncludeDescription"
        Me.chkIncludeDescription.Size = New System.Drawing.Size(44, 20)
        Me.chkIncludeDescription.TabIndex = 15
        Me.chkIncludeDescription.Text = "Yes"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 216)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Include Description:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(20, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Last Date:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(20, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "First Date:"
        '
        'dLastDate
        '
        Me.dLastDate.Location = New System.Drawing.Point(128, 180)
        Me.dLastDate.Name = "dLastDate"
        Me.dLastDate.Size = New System.Drawing.Size(70, 20)
        Me.dLastDate.TabIndex = 13
        Me.dLastDate.Text = "FwDate2"
        '
        'dFirstDate
        '
        Me.dFirstDate.Location = New System.Drawing.Point(128, 148)
        Me.dFirstDate.Name = "dFirstDate"
        Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
        Me.dFirstDate.TabIndex = 11
        Me.dFirstDate.Text = "FwDate1"
        '
        'frmInventoryTransactionReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(450, 267)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label6, Me.Label5, Me.dLastDate, Me.dFirstDate, Me.Label4, Me.Label2, Me.lblSortOrder, Me.lblLastCode, Me.lblFirstCode, Me.chkIncludeDescription, Me.cmbSelectReport, Me.cmbSortOrder, Me.lookLast, Me.lookFirst})
        Me.Name = "frmInventoryTransactionReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub

End Class
