<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTireInventoryReports
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lookFirstCode = New FWControls.FWLookUp
        Me.lookLastCode = New FWControls.FWLookUp
        Me.lblFirstCode = New System.Windows.Forms.Label
        Me.lblLastCode = New System.Windows.Forms.Label
        Me.lblSelectReport = New System.Windows.Forms.Label
        Me.cmbFilter = New FWControls.FWComboBox
        Me.lblSortOrder = New System.Windows.Forms.Label
        Me.cmbSortOrder = New FWControls.FWComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbTypeReport = New FWControls.FWComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbReportLevel = New FWControls.FWComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.dFirstDate = New FWControls.FWDate
        Me.Label2 = New System.Windows.Forms.Label
        Me.dLastDate = New FWControls.FWDate
        Me.SuspendLayout()
        '
        'lookFirstCode
        '
        Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCode.Filter = ""
        Me.lookFirstCode.Location = New System.Drawing.Point(108, 152)
        Me.lookFirstCode.Name = "lookFirstCode"
        Me.lookFirstCode.PrimaryKey = 1
        Me.lookFirstCode.Size = New System.Drawing.Size(124, 20)
        Me.lookFirstCode.SortOrder = ""
        Me.lookFirstCode.TabIndex = 9
        Me.lookFirstCode.TableName = ""
        Me.lookFirstCode.Text = ""
        '
        'lookLastCode
        '
        Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCode.Filter = ""
        Me.lookLastCode.Location = New System.Drawing.Point(108, 184)
        Me.lookLastCode.Name = "lookLastCode"
        Me.lookLastCode.PrimaryKey = 1
        Me.lookLastCode.Size = New System.Drawing.Size(124, 20)
        Me.lookLastCode.SortOrder = ""
        Me.lookLastCode.TabIndex = 11
        Me.lookLastCode.TableName = ""
        Me.lookLastCode.Text = ""
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(32, 156)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 13)
        Me.lblFirstCode.TabIndex = 8
        Me.lblFirstCode.Text = "First Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(32, 188)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 13)
        Me.lblLastCode.TabIndex = 10
        Me.lblLastCode.Text = "Last Code:"
        '
        'lblSelectReport
        '
        Me.lblSelectReport.AutoSize = True
        Me.lblSelectReport.Location = New System.Drawing.Point(32, 124)
        Me.lblSelectReport.Name = "lblSelectReport"
        Me.lblSelectReport.Size = New System.Drawing.Size(33, 13)
        Me.lblSelectReport.TabIndex = 6
        Me.lblSelectReport.Text = "Filter:"
        '
        'cmbFilter
        '
        Me.cmbFilter.Location = New System.Drawing.Point(108, 120)
        Me.cmbFilter.Name = "cmbFilter"
        Me.cmbFilter.Size = New System.Drawing.Size(216, 21)
        Me.cmbFilter.Sorted = True
        Me.cmbFilter.TabIndex = 7
        '
        'lblSortOrder
        '
        Me.lblSortOrder.AutoSize = True
        Me.lblSortOrder.Location = New System.Drawing.Point(32, 92)
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.Size = New System.Drawing.Size(60, 13)
        Me.lblSortOrder.TabIndex = 4
        Me.lblSortOrder.Text = "Sort Order:"
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.Location = New System.Drawing.Point(108, 88)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(216, 21)
        Me.cmbSortOrder.Sorted = True
        Me.cmbSortOrder.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Type Report:"
        '
        'cmbTypeReport
        '
        Me.cmbTypeReport.Location = New System.Drawing.Point(108, 24)
        Me.cmbTypeReport.Name = "cmbTypeReport"
        Me.cmbTypeReport.Size = New System.Drawing.Size(216, 21)
        Me.cmbTypeReport.Sorted = True
        Me.cmbTypeReport.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(32, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Report Level:"
        '
        'cmbReportLevel
        '
        Me.cmbReportLevel.Location = New System.Drawing.Point(108, 56)
        Me.cmbReportLevel.Name = "cmbReportLevel"
        Me.cmbReportLevel.Size = New System.Drawing.Size(216, 21)
        Me.cmbReportLevel.Sorted = True
        Me.cmbReportLevel.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 220)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "First Date:"
        '
        'dFirstDate
        '
        Me.dFirstDate.Location = New System.Drawing.Point(108, 216)
        Me.dFirstDate.Name = "dFirstDate"
        Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
        Me.dFirstDate.TabIndex = 13
        Me.dFirstDate.Text = "dFirstDate"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 252)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Last Date:"
        '
        'dLastDate
        '
        Me.dLastDate.Location = New System.Drawing.Point(108, 248)
        Me.dLastDate.Name = "dLastDate"
        Me.dLastDate.Size = New System.Drawing.Size(70, 20)
        Me.dLastDate.TabIndex = 15
        Me.dLastDate.Text = "dLastDate"
        '
        'frmTireInventoryReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(366, 291)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.dLastDate, Me.Label2, Me.dFirstDate, Me.Label1, Me.Label4, Me.cmbReportLevel, Me.Label3, Me.lblSortOrder, Me.lblSelectReport, Me.lblLastCode, Me.lblFirstCode, Me.cmbTypeReport, Me.cmbSortOrder, Me.cmbFilter, Me.lookLastCode, Me.lookFirstCode})
        Me.Name = "frmTireInventoryReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents lookFirstCode As FWControls.FWLookUp
    Friend WithEvents lookLastCode As FWControls.FWLookUp
    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents lblSelectReport As System.Windows.Forms.Label
    Friend WithEvents cmbSortOrder As FWControls.FWComboBox
    Friend WithEvents lblSortOrder As System.Windows.Forms.Label
    Friend WithEvents cmbFilter As FWControls.FWComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbTypeReport As FWControls.FWComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbReportLevel As FWControls.FWComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dFirstDate As FWControls.FWDate
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dLastDate As FWControls.FWDate
#End Region
End Class
