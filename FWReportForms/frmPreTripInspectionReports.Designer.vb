<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreTripInspectionReports
    Inherits frmRptStandard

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

    Friend WithEvents lookFirstCode As FWControls.FWLookUp
    Friend WithEvents lookLastCode As FWControls.FWLookUp
    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents lblSelectReport As System.Windows.Forms.Label
    Friend WithEvents cmbSortOrder As FWControls.FWComboBox
    Friend WithEvents lblSortOrder As System.Windows.Forms.Label
    Friend WithEvents cmbFilter As FWControls.FWComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dFirstDate As FWControls.FWDate
    Friend WithEvents dLastDate As FWControls.FWDate
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lookFirstCode = New FWControls.FWLookUp
        Me.lookLastCode = New FWControls.FWLookUp
        Me.lblFirstCode = New System.Windows.Forms.Label
        Me.lblLastCode = New System.Windows.Forms.Label
        Me.lblSelectReport = New System.Windows.Forms.Label
        Me.cmbFilter = New FWControls.FWComboBox
        Me.lblSortOrder = New System.Windows.Forms.Label
        Me.cmbSortOrder = New FWControls.FWComboBox
        Me.dFirstDate = New FWControls.FWDate
        Me.dLastDate = New FWControls.FWDate
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lookFirstCode
        '
        Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCode.Filter = ""
        Me.lookFirstCode.Location = New System.Drawing.Point(104, 92)
        Me.lookFirstCode.Name = "lookFirstCode"
        Me.lookFirstCode.PrimaryKey = 1
        Me.lookFirstCode.Size = New System.Drawing.Size(124, 20)
        Me.lookFirstCode.SortOrder = ""
        Me.lookFirstCode.TabIndex = 5
        Me.lookFirstCode.TableName = ""
        Me.lookFirstCode.Text = ""
        '
        'lookLastCode
        '
        Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCode.Filter = ""
        Me.lookLastCode.Location = New System.Drawing.Point(104, 124)
        Me.lookLastCode.Name = "lookLastCode"
        Me.lookLastCode.PrimaryKey = 1
        Me.lookLastCode.Size = New System.Drawing.Size(124, 20)
        Me.lookLastCode.SortOrder = ""
        Me.lookLastCode.TabIndex = 7
        Me.lookLastCode.TableName = ""
        Me.lookLastCode.Text = ""
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(28, 96)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 13)
        Me.lblFirstCode.TabIndex = 4
        Me.lblFirstCode.Text = "First Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(28, 128)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 13)
        Me.lblLastCode.TabIndex = 6
        Me.lblLastCode.Text = "Last Code:"
        '
        'lblSelectReport
        '
        Me.lblSelectReport.AutoSize = True
        Me.lblSelectReport.Location = New System.Drawing.Point(28, 64)
        Me.lblSelectReport.Name = "lblSelectReport"
        Me.lblSelectReport.Size = New System.Drawing.Size(33, 13)
        Me.lblSelectReport.TabIndex = 2
        Me.lblSelectReport.Text = "Filter:"
        '
        'cmbFilter
        '
        Me.cmbFilter.Location = New System.Drawing.Point(104, 60)
        Me.cmbFilter.Name = "cmbFilter"
        Me.cmbFilter.Size = New System.Drawing.Size(216, 21)
        Me.cmbFilter.Sorted = True
        Me.cmbFilter.TabIndex = 3
        '
        'lblSortOrder
        '
        Me.lblSortOrder.AutoSize = True
        Me.lblSortOrder.Location = New System.Drawing.Point(28, 32)
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.Size = New System.Drawing.Size(60, 13)
        Me.lblSortOrder.TabIndex = 0
        Me.lblSortOrder.Text = "Sort Order:"
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.Location = New System.Drawing.Point(104, 28)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(216, 21)
        Me.cmbSortOrder.Sorted = True
        Me.cmbSortOrder.TabIndex = 1
        '
        'dFirstDate
        '
        Me.dFirstDate.Location = New System.Drawing.Point(104, 156)
        Me.dFirstDate.Name = "dFirstDate"
        Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
        Me.dFirstDate.TabIndex = 9
        Me.dFirstDate.Text = "dFirstDate"
        '
        'dLastDate
        '
        Me.dLastDate.Location = New System.Drawing.Point(104, 188)
        Me.dLastDate.Name = "dLastDate"
        Me.dLastDate.Size = New System.Drawing.Size(70, 20)
        Me.dLastDate.TabIndex = 11
        Me.dLastDate.Text = "FwDate2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "First Date:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 192)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Last Date:"
        '
        'frmPreTripInspectionReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(390, 251)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.Label1, Me.dLastDate, Me.dFirstDate, Me.lblSortOrder, Me.lblSelectReport, Me.lblLastCode, Me.lblFirstCode, Me.cmbSortOrder, Me.cmbFilter, Me.lookLastCode, Me.lookFirstCode})
        Me.Name = "frmPreTripInspectionReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub

End Class
