<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRepairOrderReports
    Inherits FWReportForms.frmRptStandard

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents cmbTypeReport As FWControls.FWComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents lookLast As FWControls.FWLookUp
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents lookFirst As FWControls.FWLookUp
    Friend WithEvents cmbReportLevel As FWControls.FWComboBox
    Friend WithEvents cmbSortOrder As FWControls.FWComboBox
    Friend WithEvents cmbFilter As FWControls.FWComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dFirstDate As FWControls.FWDate
    Friend WithEvents dLastDate As FWControls.FWDate
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbTypeReport = New FWControls.FWComboBox
        Me.cmbReportLevel = New FWControls.FWComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbSortOrder = New FWControls.FWComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblFirstCode = New System.Windows.Forms.Label
        Me.lookLast = New FWControls.FWLookUp
        Me.lblLastCode = New System.Windows.Forms.Label
        Me.lookFirst = New FWControls.FWLookUp
        Me.cmbFilter = New FWControls.FWComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.dFirstDate = New FWControls.FWDate
        Me.dLastDate = New FWControls.FWDate
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Type Report:"
        '
        'cmbTypeReport
        '
        Me.cmbTypeReport.Location = New System.Drawing.Point(108, 24)
        Me.cmbTypeReport.Name = "cmbTypeReport"
        Me.cmbTypeReport.Size = New System.Drawing.Size(320, 21)
        Me.cmbTypeReport.TabIndex = 1
        '
        'cmbReportLevel
        '
        Me.cmbReportLevel.Location = New System.Drawing.Point(108, 56)
        Me.cmbReportLevel.Name = "cmbReportLevel"
        Me.cmbReportLevel.Size = New System.Drawing.Size(320, 21)
        Me.cmbReportLevel.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(36, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Report Level:"
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.Location = New System.Drawing.Point(108, 88)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(320, 21)
        Me.cmbSortOrder.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Sort Order:"
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblFirstCode.Location = New System.Drawing.Point(36, 156)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 13)
        Me.lblFirstCode.TabIndex = 8
        Me.lblFirstCode.Text = "First Code:"
        '
        'lookLast
        '
        Me.lookLast.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLast.Filter = ""
        Me.lookLast.Location = New System.Drawing.Point(108, 184)
        Me.lookLast.Name = "lookLast"
        Me.lookLast.PrimaryKey = 1
        Me.lookLast.Size = New System.Drawing.Size(112, 20)
        Me.lookLast.TabIndex = 11
        Me.lookLast.TableName = ""
        Me.lookLast.Text = ""
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblLastCode.Location = New System.Drawing.Point(36, 188)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 13)
        Me.lblLastCode.TabIndex = 10
        Me.lblLastCode.Text = "Last Code:"
        '
        'lookFirst
        '
        Me.lookFirst.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirst.Filter = ""
        Me.lookFirst.Location = New System.Drawing.Point(108, 152)
        Me.lookFirst.Name = "lookFirst"
        Me.lookFirst.PrimaryKey = 1
        Me.lookFirst.Size = New System.Drawing.Size(112, 20)
        Me.lookFirst.TabIndex = 9
        Me.lookFirst.TableName = ""
        Me.lookFirst.Text = ""
        '
        'cmbFilter
        '
        Me.cmbFilter.Location = New System.Drawing.Point(108, 120)
        Me.cmbFilter.Name = "cmbFilter"
        Me.cmbFilter.Size = New System.Drawing.Size(320, 21)
        Me.cmbFilter.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(36, 124)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Filter:"
        '
        'dFirstDate
        '
        Me.dFirstDate.Location = New System.Drawing.Point(108, 216)
        Me.dFirstDate.Name = "dFirstDate"
        Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
        Me.dFirstDate.TabIndex = 13
        Me.dFirstDate.Text = "FwDate1"
        '
        'dLastDate
        '
        Me.dLastDate.Location = New System.Drawing.Point(108, 248)
        Me.dLastDate.Name = "dLastDate"
        Me.dLastDate.Size = New System.Drawing.Size(70, 20)
        Me.dLastDate.TabIndex = 15
        Me.dLastDate.Text = "FwDate2"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(36, 220)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "First Date:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(36, 252)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Last Date:"
        '
        'frmRepairOrderReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(478, 331)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label6, Me.Label5, Me.dLastDate, Me.dFirstDate, Me.cmbFilter, Me.Label4, Me.cmbSortOrder, Me.Label3, Me.cmbReportLevel, Me.Label2, Me.cmbTypeReport, Me.Label1, Me.lblLastCode, Me.lblFirstCode, Me.lookLast, Me.lookFirst})
        Me.Name = "frmRepairOrderReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub

End Class
