<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPayrollTimeTable
    Inherits frmStandard

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lookEmployeeCode As FWControls.FWLookUp
    Friend WithEvents dBeginningDate As FWControls.FWDate
    Friend WithEvents dEndingDate As FWControls.FWDate
    Friend WithEvents txtComments As FWControls.FWTextBox
    Friend WithEvents numSngHours As FWControls.FWNumber

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.numSngHours = New FWControls.FWNumber
        Me.lookEmployeeCode = New FWControls.FWLookUp
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.dBeginningDate = New FWControls.FWDate
        Me.dEndingDate = New FWControls.FWDate
        Me.txtComments = New FWControls.FWTextBox
        Me.SuspendLayout()
        '
        'numSngHours
        '
        Me.numSngHours.Decimals = 0
        Me.numSngHours.Location = New System.Drawing.Point(116, 132)
        Me.numSngHours.Max = 999999999
        Me.numSngHours.Min = -999999999
        Me.numSngHours.Name = "numSngHours"
        Me.numSngHours.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numSngHours.Size = New System.Drawing.Size(72, 20)
        Me.numSngHours.TabIndex = 9
        Me.numSngHours.Text = "$0"
        Me.numSngHours.TypeNumber = eTypeNumber.eInteger
        Me.numSngHours.Value = New Decimal(New Integer() {0, 0, 0, 0})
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
        Me.Label2.Location = New System.Drawing.Point(28, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Hours:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(28, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Comments:"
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
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Ending Date:"
        '
        'dBeginningDate
        '
        Me.dBeginningDate.Location = New System.Drawing.Point(116, 48)
        Me.dBeginningDate.Name = "dBeginningDate"
        Me.dBeginningDate.Size = New System.Drawing.Size(70, 20)
        Me.dBeginningDate.TabIndex = 3
        Me.dBeginningDate.Text = "FwDate1"
        '
        'dEndingDate
        '
        Me.dEndingDate.Location = New System.Drawing.Point(116, 76)
        Me.dEndingDate.Name = "dEndingDate"
        Me.dEndingDate.Size = New System.Drawing.Size(70, 20)
        Me.dEndingDate.TabIndex = 5
        Me.dEndingDate.Text = "FwDate2"
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(116, 104)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(424, 20)
        Me.txtComments.TabIndex = 7
        Me.txtComments.Text = ""
        Me.txtComments.TrimLength = 30
        '
        'frmPayrollTimeTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(558, 195)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtComments, Me.dEndingDate, Me.dBeginningDate, Me.Label3, Me.Label1, Me.Label2, Me.Label6, Me.Label4, Me.numSngHours, Me.lookEmployeeCode})
        Me.Name = "frmPayrollTimeTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
