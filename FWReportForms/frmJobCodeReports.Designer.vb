Partial Class frmJobCodeReports

#Region "Windows Form Designer generated code"

#Region "Dispose"

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Windows Form Designer generated code"
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblSelectReport As System.Windows.Forms.Label
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents cmbReportLevel As FWControls.FWComboBox
    Friend WithEvents lookLastCode As FWControls.FWLookUp
    Friend WithEvents lookFirstCode As FWControls.FWLookUp
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkActiveOnly As FWControls.FWCheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSortOrder As FWControls.FWComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblSelectReport = New System.Windows.Forms.Label
        Me.lblLastCode = New System.Windows.Forms.Label
        Me.lblFirstCode = New System.Windows.Forms.Label
        Me.cmbReportLevel = New FWControls.FWComboBox
        Me.lookLastCode = New FWControls.FWLookUp
        Me.lookFirstCode = New FWControls.FWLookUp
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkActiveOnly = New FWControls.FWCheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbSortOrder = New FWControls.FWComboBox
        Me.SuspendLayout()
        '
        'lblSelectReport
        '
        Me.lblSelectReport.AutoSize = True
        Me.lblSelectReport.Location = New System.Drawing.Point(32, 20)
        Me.lblSelectReport.Name = "lblSelectReport"
        Me.lblSelectReport.Size = New System.Drawing.Size(71, 13)
        Me.lblSelectReport.TabIndex = 0
        Me.lblSelectReport.Text = "Report Level:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(32, 116)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 13)
        Me.lblLastCode.TabIndex = 6
        Me.lblLastCode.Text = "Last Code:"
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(32, 84)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 13)
        Me.lblFirstCode.TabIndex = 4
        Me.lblFirstCode.Text = "First Code:"
        '
        'cmbReportLevel
        '
        Me.cmbReportLevel.Location = New System.Drawing.Point(108, 16)
        Me.cmbReportLevel.Name = "cmbReportLevel"
        Me.cmbReportLevel.Size = New System.Drawing.Size(206, 21)
        Me.cmbReportLevel.Sorted = True
        Me.cmbReportLevel.TabIndex = 1
        '
        'lookLastCode
        '
        Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCode.Filter = ""
        Me.lookLastCode.Location = New System.Drawing.Point(108, 112)
        Me.lookLastCode.Name = "lookLastCode"
        Me.lookLastCode.PrimaryKey = 1
        Me.lookLastCode.Size = New System.Drawing.Size(206, 20)
        Me.lookLastCode.SortOrder = ""
        Me.lookLastCode.TabIndex = 7
        Me.lookLastCode.TableName = ""
        Me.lookLastCode.Text = ""
        '
        'lookFirstCode
        '
        Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCode.Filter = ""
        Me.lookFirstCode.Location = New System.Drawing.Point(108, 80)
        Me.lookFirstCode.Name = "lookFirstCode"
        Me.lookFirstCode.PrimaryKey = 1
        Me.lookFirstCode.Size = New System.Drawing.Size(206, 20)
        Me.lookFirstCode.SortOrder = ""
        Me.lookFirstCode.TabIndex = 5
        Me.lookFirstCode.TableName = ""
        Me.lookFirstCode.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(32, 148)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Active Only:"
        '
        'chkActiveOnly
        '
        Me.chkActiveOnly.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkActiveOnly.Location = New System.Drawing.Point(108, 144)
        Me.chkActiveOnly.Name = "chkActiveOnly"
        Me.chkActiveOnly.Size = New System.Drawing.Size(48, 20)
        Me.chkActiveOnly.TabIndex = 9
        Me.chkActiveOnly.Text = "Yes"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Sort Order:"
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.Location = New System.Drawing.Point(108, 48)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(206, 21)
        Me.cmbSortOrder.Sorted = True
        Me.cmbSortOrder.TabIndex = 3
        '
        'frmJobCodeReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(350, 199)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.cmbSortOrder, Me.Label3, Me.lblSelectReport, Me.lblLastCode, Me.lblFirstCode, Me.chkActiveOnly, Me.cmbReportLevel, Me.lookLastCode, Me.lookFirstCode})
        Me.Name = "frmJobCodeReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub

#End Region

#End Region

End Class
