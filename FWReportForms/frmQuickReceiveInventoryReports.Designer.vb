<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuickReceiveInventoryReports
    Inherits FWReportForms.frmRptStandard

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkIncludeDescription As FWControls.FWCheckBox
    Friend WithEvents lookFirst As FWControls.FWLookUp
    Friend WithEvents lookLast As FWControls.FWLookUp
    Friend WithEvents lblSortOrder As System.Windows.Forms.Label
    Friend WithEvents lblSelectReport As System.Windows.Forms.Label
    Friend WithEvents cmbSortOrder As FWControls.FWComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dLastDate As FWControls.FWDate
    Friend WithEvents dFirstDate As FWControls.FWDate
    Friend WithEvents cmbSelectRpt As FWControls.FWComboBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lookFirst = New FWControls.FWLookUp
        Me.lookLast = New FWControls.FWLookUp
        Me.lblFirstCode = New System.Windows.Forms.Label
        Me.lblLastCode = New System.Windows.Forms.Label
        Me.chkIncludeDescription = New FWControls.FWCheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblSortOrder = New System.Windows.Forms.Label
        Me.lblSelectReport = New System.Windows.Forms.Label
        Me.cmbSortOrder = New FWControls.FWComboBox
        Me.cmbSelectRpt = New FWControls.FWComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dLastDate = New FWControls.FWDate
        Me.dFirstDate = New FWControls.FWDate
        Me.SuspendLayout()
        '
        'lookFirst
        '
        Me.lookFirst.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirst.Filter = ""
        Me.lookFirst.Location = New System.Drawing.Point(160, 92)
        Me.lookFirst.Name = "lookFirst"
        Me.lookFirst.PrimaryKey = 1
        Me.lookFirst.SecurityID = 0
        Me.lookFirst.Size = New System.Drawing.Size(140, 20)
        Me.lookFirst.SortOrder = ""
        Me.lookFirst.SystemID = 0
        Me.lookFirst.TabIndex = 5
        Me.lookFirst.TableName = ""
        Me.lookFirst.Text = ""
        '
        'lookLast
        '
        Me.lookLast.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLast.Filter = ""
        Me.lookLast.Location = New System.Drawing.Point(160, 124)
        Me.lookLast.Name = "lookLast"
        Me.lookLast.PrimaryKey = 1
        Me.lookLast.SecurityID = 0
        Me.lookLast.Size = New System.Drawing.Size(140, 20)
        Me.lookLast.SortOrder = ""
        Me.lookLast.SystemID = 0
        Me.lookLast.TabIndex = 7
        Me.lookLast.TableName = ""
        Me.lookLast.Text = ""
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(52, 96)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
        Me.lblFirstCode.TabIndex = 4
        Me.lblFirstCode.Text = "First Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(52, 128)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
        Me.lblLastCode.TabIndex = 6
        Me.lblLastCode.Text = "Last Code:"
        '
        'chkIncludeDescription
        '
        Me.chkIncludeDescription.Location = New System.Drawing.Point(160, 220)
        Me.chkIncludeDescription.Name = "chkIncludeDescription"
        Me.chkIncludeDescription.Size = New System.Drawing.Size(52, 20)
        Me.chkIncludeDescription.TabIndex = 13
        Me.chkIncludeDescription.Text = "Yes"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(52, 224)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Include Description:"
        '
        'lblSortOrder
        '
        Me.lblSortOrder.AutoSize = True
        Me.lblSortOrder.Location = New System.Drawing.Point(52, 64)
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
        Me.lblSortOrder.TabIndex = 2
        Me.lblSortOrder.Text = "Sort Order:"
        '
        'lblSelectReport
        '
        Me.lblSelectReport.AutoSize = True
        Me.lblSelectReport.Location = New System.Drawing.Point(52, 32)
        Me.lblSelectReport.Name = "lblSelectReport"
        Me.lblSelectReport.Size = New System.Drawing.Size(76, 16)
        Me.lblSelectReport.TabIndex = 0
        Me.lblSelectReport.Text = "Select Report:"
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSortOrder.Location = New System.Drawing.Point(160, 60)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(208, 21)
        Me.cmbSortOrder.Sorted = True
        Me.cmbSortOrder.TabIndex = 3
        '
        'cmbSelectRpt
        '
        Me.cmbSelectRpt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectRpt.Location = New System.Drawing.Point(160, 28)
        Me.cmbSelectRpt.Name = "cmbSelectRpt"
        Me.cmbSelectRpt.Size = New System.Drawing.Size(208, 21)
        Me.cmbSelectRpt.Sorted = True
        Me.cmbSelectRpt.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(52, 192)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Last Date:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(52, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "First Date:"
        '
        'dLastDate
        '
        Me.dLastDate.Location = New System.Drawing.Point(160, 188)
        Me.dLastDate.Name = "dLastDate"
        Me.dLastDate.Size = New System.Drawing.Size(70, 20)
        Me.dLastDate.TabIndex = 11
        Me.dLastDate.Text = "FwDate2"
        '
        'dFirstDate
        '
        Me.dFirstDate.Location = New System.Drawing.Point(160, 156)
        Me.dFirstDate.Name = "dFirstDate"
        Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
        Me.dFirstDate.TabIndex = 9
        Me.dFirstDate.Text = ""
        '
        'frmQuickReceiveInventoryReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(462, 295)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dLastDate)
        Me.Controls.Add(Me.dFirstDate)
        Me.Controls.Add(Me.lblSortOrder)
        Me.Controls.Add(Me.lblSelectReport)
        Me.Controls.Add(Me.cmbSortOrder)
        Me.Controls.Add(Me.cmbSelectRpt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblLastCode)
        Me.Controls.Add(Me.lblFirstCode)
        Me.Controls.Add(Me.chkIncludeDescription)
        Me.Controls.Add(Me.lookLast)
        Me.Controls.Add(Me.lookFirst)
        Me.Name = "frmQuickReceiveInventoryReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub

End Class
