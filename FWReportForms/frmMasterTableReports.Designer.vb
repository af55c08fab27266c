Partial Class frmMasterTableReports
    Inherits FWReportForms.frmRptStandard

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents lookFirstCode As FWControls.FWLookUp
    Friend WithEvents lookLastCode As FWControls.FWLookUp
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkActiveOnly As FWControls.FWCheckBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblFirstCode = New System.Windows.Forms.Label()
        Me.lblLastCode = New System.Windows.Forms.Label()
        Me.lookFirstCode = New FWControls.FWLookUp()
        Me.lookLastCode = New FWControls.FWLookUp()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkActiveOnly = New FWControls.FWCheckBox()
        Me.SuspendLayout()
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(24, 24)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 13)
        Me.lblFirstCode.TabIndex = 0
        Me.lblFirstCode.Text = "First Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(24, 56)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 13)
        Me.lblLastCode.TabIndex = 2
        Me.lblLastCode.Text = "Last Code:"
        '
        'lookFirstCode
        '
        Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCode.Location = New System.Drawing.Point(92, 20)
        Me.lookFirstCode.Name = "lookFirstCode"
        Me.lookFirstCode.PrimaryKey = 1
        Me.lookFirstCode.Size = New System.Drawing.Size(206, 20)
        Me.lookFirstCode.TabIndex = 1
        Me.lookFirstCode.TableName = ""
        Me.lookFirstCode.Text = ""
        '
        'lookLastCode
        '
        Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCode.Location = New System.Drawing.Point(92, 52)
        Me.lookLastCode.Name = "lookLastCode"
        Me.lookLastCode.PrimaryKey = 1
        Me.lookLastCode.Size = New System.Drawing.Size(206, 20)
        Me.lookLastCode.TabIndex = 3
        Me.lookLastCode.TableName = ""
        Me.lookLastCode.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(24, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Active Only:"
        '
        'chkActiveOnly
        '
        Me.chkActiveOnly.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkActiveOnly.Location = New System.Drawing.Point(92, 84)
        Me.chkActiveOnly.Name = "chkActiveOnly"
        Me.chkActiveOnly.Size = New System.Drawing.Size(52, 12)
        Me.chkActiveOnly.TabIndex = 5
        Me.chkActiveOnly.Text = "Yes"
        '
        'frmMasterTableReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(322, 135)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.chkActiveOnly, Me.lookLastCode, Me.lookFirstCode, Me.lblLastCode, Me.lblFirstCode})
        Me.Name = "frmMasterTableReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub

End Class
