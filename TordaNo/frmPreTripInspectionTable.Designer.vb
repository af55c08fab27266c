<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPreTripInspectionTable
    Inherits TordaNo.frmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lookUnit As FWControls.FWLookUp
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lookEmployee As FWControls.FWLookUp
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dInspectionDate As FWControls.FWDate
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tInspectionTime As FWControls.FWTime
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkPassedInspection As FWControls.FWCheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtComments As FWControls.FWTextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lookUnit = New FWControls.FWLookUp
        Me.Label2 = New System.Windows.Forms.Label
        Me.lookEmployee = New FWControls.FWLookUp
        Me.Label3 = New System.Windows.Forms.Label
        Me.dInspectionDate = New FWControls.FWDate
        Me.Label4 = New System.Windows.Forms.Label
        Me.tInspectionTime = New FWControls.FWTime
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkPassedInspection = New FWControls.FWCheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtComments = New FWControls.FWTextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unit ID:"
        '
        'lookUnit
        '
        Me.lookUnit.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookUnit.Location = New System.Drawing.Point(124, 20)
        Me.lookUnit.Name = "lookUnit"
        Me.lookUnit.PrimaryKey = 1
        Me.lookUnit.Size = New System.Drawing.Size(104, 20)
        Me.lookUnit.TabIndex = 1
        Me.lookUnit.TableName = ""
        Me.lookUnit.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Employee Code:"
        '
        'lookEmployee
        '
        Me.lookEmployee.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookEmployee.Location = New System.Drawing.Point(124, 48)
        Me.lookEmployee.Name = "lookEmployee"
        Me.lookEmployee.PrimaryKey = 1
        Me.lookEmployee.Size = New System.Drawing.Size(208, 20)
        Me.lookEmployee.TabIndex = 3
        Me.lookEmployee.TableName = ""
        Me.lookEmployee.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Inspection Date:"
        '
        'dInspectionDate
        '
        Me.dInspectionDate.Location = New System.Drawing.Point(124, 76)
        Me.dInspectionDate.Name = "dInspectionDate"
        Me.dInspectionDate.Size = New System.Drawing.Size(70, 20)
        Me.dInspectionDate.TabIndex = 5
        Me.dInspectionDate.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Inspection Time:"
        '
        'tInspectionTime
        '
        Me.tInspectionTime.Location = New System.Drawing.Point(124, 104)
        Me.tInspectionTime.Name = "tInspectionTime"
        Me.tInspectionTime.Size = New System.Drawing.Size(60, 20)
        Me.tInspectionTime.TabIndex = 7
        Me.tInspectionTime.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Passed Inspection:"
        '
        'chkPassedInspection
        '
        Me.chkPassedInspection.Location = New System.Drawing.Point(124, 128)
        Me.chkPassedInspection.Name = "chkPassedInspection"
        Me.chkPassedInspection.Size = New System.Drawing.Size(48, 24)
        Me.chkPassedInspection.TabIndex = 9
        Me.chkPassedInspection.Text = "Yes"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Comments:"
        '
        'txtComments
        '
        Me.txtComments.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtComments.Enabled = False
        Me.txtComments.Location = New System.Drawing.Point(124, 160)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(352, 20)
        Me.txtComments.TabIndex = 11
        Me.txtComments.Text = ""
        Me.txtComments.TrimLength = 30
        '
        'frmPreTripInspectionTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(500, 196)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.lookUnit, Me.lookEmployee, Me.dInspectionDate, Me.tInspectionTime, Me.chkPassedInspection, Me.txtComments})
        Me.Name = "frmPreTripInspectionTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
