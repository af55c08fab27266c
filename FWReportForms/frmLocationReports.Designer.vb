<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocationReports
    Inherits FWReportForms.frmRptStandard

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lookFirstCode As FWControls.FWLookUp
    Friend WithEvents lookLastCode As FWControls.FWLookUp
    Friend WithEvents cmbReportLevel As FWControls.FWComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblSelectReport As System.Windows.Forms.Label
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents chkActiveOnly As FWControls.FWCheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lookFirstCode = New FWControls.FWLookUp
        Me.lookLastCode = New FWControls.FWLookUp
        Me.lblFirstCode = New System.Windows.Forms.Label
        Me.lblLastCode = New System.Windows.Forms.Label
        Me.lblSelectReport = New System.Windows.Forms.Label
        Me.cmbReportLevel = New FWControls.FWComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkActiveOnly = New FWControls.FWCheckBox
        Me.SuspendLayout()
        '
        'lookFirstCode
        '
        Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCode.Location = New System.Drawing.Point(96, 48)
        Me.lookFirstCode.Name = "lookFirstCode"
        Me.lookFirstCode.PrimaryKey = 1
        Me.lookFirstCode.Size = New System.Drawing.Size(206, 20)
        Me.lookFirstCode.TabIndex = 3
        Me.lookFirstCode.TableName = ""
        Me.lookFirstCode.Text = ""
        '
        'lookLastCode
        '
        Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCode.Location = New System.Drawing.Point(96, 76)
        Me.lookLastCode.Name = "lookLastCode"
        Me.lookLastCode.PrimaryKey = 1
        Me.lookLastCode.Size = New System.Drawing.Size(206, 20)
        Me.lookLastCode.TabIndex = 5
        Me.lookLastCode.TableName = ""
        Me.lookLastCode.Text = ""
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(20, 52)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 13)
        Me.lblFirstCode.TabIndex = 2
        Me.lblFirstCode.Text = "First Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(20, 80)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 13)
        Me.lblLastCode.TabIndex = 4
        Me.lblLastCode.Text = "Last Code:"
        '
        'lblSelectReport
        '
        Me.lblSelectReport.AutoSize = True
        Me.lblSelectReport.Location = New System.Drawing.Point(20, 20)
        Me.lblSelectReport.Name = "lblSelectReport"
        Me.lblSelectReport.Size = New System.Drawing.Size(71, 13)
        Me.lblSelectReport.TabIndex = 0
        Me.lblSelectReport.Text = "Report Level:"
        '
        'cmbReportLevel
        '
        Me.cmbReportLevel.Location = New System.Drawing.Point(96, 16)
        Me.cmbReportLevel.Name = "cmbReportLevel"
        Me.cmbReportLevel.Size = New System.Drawing.Size(140, 21)
        Me.cmbReportLevel.Sorted = True
        Me.cmbReportLevel.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(20, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Active Only:"
        '
        'chkActiveOnly
        '
        Me.chkActiveOnly.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkActiveOnly.Location = New System.Drawing.Point(96, 104)
        Me.chkActiveOnly.Name = "chkActiveOnly"
        Me.chkActiveOnly.Size = New System.Drawing.Size(48, 20)
        Me.chkActiveOnly.TabIndex = 7
        Me.chkActiveOnly.Text = "Yes"
        '
        'frmLocationReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(334, 143)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.chkActiveOnly, Me.lblSelectReport, Me.lblLastCode, Me.lblFirstCode, Me.cmbReportLevel, Me.lookLastCode, Me.lookFirstCode})
        Me.Name = "frmLocationReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
