<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOperatingCostAnalysisReports : Inherits FWReportForms.frmRptStandard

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

    'Required by the FormEditor
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lookFirstCode As FWControls.FWLookUp
    Friend WithEvents lookLastCode As FWControls.FWLookUp
    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents cmbSortOrder As FWControls.FWComboBox
    Friend WithEvents lblSortOrder As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbTypeReport As FWControls.FWComboBox
    Friend WithEvents dFirstDate As FWControls.FWDate
    Friend WithEvents dLastDate As FWControls.FWDate
    'NOTE: The following procedure is required by the FormEditor
    'It can be modified using the FormEditor.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lookFirstCode = New FWControls.FWLookUp()
        Me.lookLastCode = New FWControls.FWLookUp()
        Me.lblFirstCode = New System.Windows.Forms.Label()
        Me.lblLastCode = New System.Windows.Forms.Label()
        Me.lblSortOrder = New System.Windows.Forms.Label()
        Me.cmbSortOrder = New FWControls.FWComboBox()
        Me.dFirstDate = New FWControls.FWDate()
        Me.dLastDate = New FWControls.FWDate()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbTypeReport = New FWControls.FWComboBox()
        Me.SuspendLayout()
        '
        'lookFirstCode
        '
        Me.lookFirstCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstCode.Filter = ""
        Me.lookFirstCode.Location = New System.Drawing.Point(128, 84)
        Me.lookFirstCode.Name = "lookFirstCode"
        Me.lookFirstCode.PrimaryKey = 1
        Me.lookFirstCode.SecurityID = 0
        Me.lookFirstCode.Size = New System.Drawing.Size(208, 20)
        Me.lookFirstCode.SortOrder = ""
        Me.lookFirstCode.SystemID = 0
        Me.lookFirstCode.TabIndex = 7
        Me.lookFirstCode.TableName = ""
        Me.lookFirstCode.Text = ""
        '
        'lookLastCode
        '
        Me.lookLastCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastCode.Filter = ""
        Me.lookLastCode.Location = New System.Drawing.Point(128, 112)
        Me.lookLastCode.Name = "lookLastCode"
        Me.lookLastCode.PrimaryKey = 1
        Me.lookLastCode.SecurityID = 0
        Me.lookLastCode.Size = New System.Drawing.Size(208, 20)
        Me.lookLastCode.SortOrder = ""
        Me.lookLastCode.SystemID = 0
        Me.lookLastCode.TabIndex = 9
        Me.lookLastCode.TableName = ""
        Me.lookLastCode.Text = ""
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(48, 88)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
        Me.lblFirstCode.TabIndex = 6
        Me.lblFirstCode.Text = "First Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(48, 116)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
        Me.lblLastCode.TabIndex = 8
        Me.lblLastCode.Text = "Last Code:"
        '
        'lblSortOrder
        '
        Me.lblSortOrder.AutoSize = True
        Me.lblSortOrder.Location = New System.Drawing.Point(48, 56)
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
        Me.lblSortOrder.TabIndex = 4
        Me.lblSortOrder.Text = "Sort Order:"
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSortOrder.Location = New System.Drawing.Point(128, 52)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(208, 21)
        Me.cmbSortOrder.Sorted = True
        Me.cmbSortOrder.TabIndex = 5
        '
        'dFirstDate
        '
        Me.dFirstDate.Location = New System.Drawing.Point(128, 136)
        Me.dFirstDate.Name = "dFirstDate"
        Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
        Me.dFirstDate.TabIndex = 11
        Me.dFirstDate.Text = ""
        '
        'dLastDate
        '
        Me.dLastDate.Location = New System.Drawing.Point(128, 164)
        Me.dLastDate.Name = "dLastDate"
        Me.dLastDate.Size = New System.Drawing.Size(70, 20)
        Me.dLastDate.TabIndex = 13
        Me.dLastDate.Text = "FwDate2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(48, 144)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "First Date:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(48, 172)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Last Date:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(48, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Select Report:"
        '
        'cmbTypeReport
        '
        Me.cmbTypeReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeReport.Location = New System.Drawing.Point(128, 20)
        Me.cmbTypeReport.Name = "cmbTypeReport"
        Me.cmbTypeReport.Size = New System.Drawing.Size(308, 21)
        Me.cmbTypeReport.Sorted = True
        Me.cmbTypeReport.TabIndex = 1
        '
        'frmOperatingCostAnalysisReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(474, 223)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSortOrder)
        Me.Controls.Add(Me.lblLastCode)
        Me.Controls.Add(Me.lblFirstCode)
        Me.Controls.Add(Me.cmbTypeReport)
        Me.Controls.Add(Me.dLastDate)
        Me.Controls.Add(Me.dFirstDate)
        Me.Controls.Add(Me.cmbSortOrder)
        Me.Controls.Add(Me.lookLastCode)
        Me.Controls.Add(Me.lookFirstCode)
        Me.Name = "frmOperatingCostAnalysisReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub
End Class
