<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTimeTrackerTable
    Inherits frmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lookEmployeeCode As FWControls.FWLookUp
    Friend WithEvents lookReasonCode As FWControls.FWLookUp
    Friend WithEvents txtNotes As FWControls.FWNotes
    Friend WithEvents dTrackDate As FWControls.FWDate
    Friend WithEvents numSngTrackTime As FWControls.FWNumber

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.numSngTrackTime = New FWControls.FWNumber
        Me.lookEmployeeCode = New FWControls.FWLookUp
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.dTrackDate = New FWControls.FWDate
        Me.lookReasonCode = New FWControls.FWLookUp
        Me.txtNotes = New FWControls.FWNotes
        Me.SuspendLayout()
        '
        'numSngTrackTime
        '
        Me.numSngTrackTime.Decimals = 0
        Me.numSngTrackTime.Location = New System.Drawing.Point(116, 104)
        Me.numSngTrackTime.Max = 999999999
        Me.numSngTrackTime.Min = -999999999
        Me.numSngTrackTime.Name = "numSngTrackTime"
        Me.numSngTrackTime.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numSngTrackTime.Size = New System.Drawing.Size(72, 20)
        Me.numSngTrackTime.TabIndex = 7
        Me.numSngTrackTime.Text = "$0"
        Me.numSngTrackTime.TypeNumber = eTypeNumber.eInteger
        Me.numSngTrackTime.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'lookEmployeeCode
        '
        Me.lookEmployeeCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookEmployeeCode.Filter = ""
        Me.lookEmployeeCode.Location = New System.Drawing.Point(116, 20)
        Me.lookEmployeeCode.Name = "lookEmployeeCode"
        Me.lookEmployeeCode.PrimaryKey = 1
        Me.lookEmployeeCode.Size = New System.Drawing.Size(208, 20)
        Me.lookEmployeeCode.SortOrder = ""
        Me.lookEmployeeCode.TabIndex = 1
        Me.lookEmployeeCode.TableName = ""
        Me.lookEmployeeCode.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "TrackTime:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(28, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Notes:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(28, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Employee Code:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Beginning Date:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Reason Code:"
        '
        'dTrackDate
        '
        Me.dTrackDate.Location = New System.Drawing.Point(116, 48)
        Me.dTrackDate.Name = "dTrackDate"
        Me.dTrackDate.Size = New System.Drawing.Size(70, 20)
        Me.dTrackDate.TabIndex = 3
        Me.dTrackDate.Text = "FwDate1"
        '
        'lookReasonCode
        '
        Me.lookReasonCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookReasonCode.Filter = ""
        Me.lookReasonCode.Location = New System.Drawing.Point(116, 76)
        Me.lookReasonCode.Name = "lookReasonCode"
        Me.lookReasonCode.PrimaryKey = 1
        Me.lookReasonCode.Size = New System.Drawing.Size(208, 20)
        Me.lookReasonCode.SortOrder = ""
        Me.lookReasonCode.TabIndex = 5
        Me.lookReasonCode.TableName = ""
        Me.lookReasonCode.Text = ""
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(116, 132)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(420, 84)
        Me.txtNotes.TabIndex = 9
        Me.txtNotes.Text = ""
        Me.txtNotes.TrimLength = 0
        '
        'frmTimeTrackerTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(558, 231)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtNotes, Me.lookReasonCode, Me.dTrackDate, Me.Label3, Me.Label1, Me.Label2, Me.Label6, Me.Label4, Me.numSngTrackTime, Me.lookEmployeeCode})
        Me.Name = "frmTimeTrackerTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
