Option Explicit On

Partial Public Class frmInventoryMasterReports

#Region " Windows Form Designer generated code "
    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents lblSelectReport As System.Windows.Forms.Label
    Friend WithEvents cmbSortOrder As FWControls.FWComboBox
    Friend WithEvents lblSortOrder As System.Windows.Forms.Label
    Friend WithEvents cmbReportLevel As FWControls.FWComboBox
    Friend WithEvents lookFirstLocation As FWControls.FWLookUp
    Friend WithEvents lookLastLocation As FWControls.FWLookUp
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbSelectReport As FWControls.FWComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lookLastPart As FWControls.FWLookUp
    Friend WithEvents lookFirstPart As FWControls.FWLookUp
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkIncludeDescription As FWControls.FWCheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkIncludeZero As FWControls.FWCheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dFirstDate As FWControls.FWDate
    Friend WithEvents dLastDate As FWControls.FWDate
    Friend WithEvents numPercentInclude As FWControls.FWNumber
    Friend WithEvents Label8 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lookFirstLocation = New FWControls.FWLookUp()
        Me.lookLastLocation = New FWControls.FWLookUp()
        Me.lblFirstCode = New System.Windows.Forms.Label()
        Me.lblLastCode = New System.Windows.Forms.Label()
        Me.lblSelectReport = New System.Windows.Forms.Label()
        Me.cmbReportLevel = New FWControls.FWComboBox()
        Me.lblSortOrder = New System.Windows.Forms.Label()
        Me.cmbSortOrder = New FWControls.FWComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbSelectReport = New FWControls.FWComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lookLastPart = New FWControls.FWLookUp()
        Me.lookFirstPart = New FWControls.FWLookUp()
        Me.chkIncludeDescription = New FWControls.FWCheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkIncludeZero = New FWControls.FWCheckBox()
        Me.dFirstDate = New FWControls.FWDate()
        Me.dLastDate = New FWControls.FWDate()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.numPercentInclude = New FWControls.FWNumber()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lookFirstLocation
        '
        Me.lookFirstLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstLocation.Filter = ""
        Me.lookFirstLocation.Location = New System.Drawing.Point(124, 100)
        Me.lookFirstLocation.Name = "lookFirstLocation"
        Me.lookFirstLocation.PrimaryKey = 1
        Me.lookFirstLocation.SecurityID = 0
        Me.lookFirstLocation.Size = New System.Drawing.Size(206, 20)
        Me.lookFirstLocation.SortOrder = ""
        Me.lookFirstLocation.SystemID = 0
        Me.lookFirstLocation.TabIndex = 7
        Me.lookFirstLocation.TableName = ""
        Me.lookFirstLocation.Text = ""
        '
        'lookLastLocation
        '
        Me.lookLastLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastLocation.Filter = ""
        Me.lookLastLocation.Location = New System.Drawing.Point(124, 128)
        Me.lookLastLocation.Name = "lookLastLocation"
        Me.lookLastLocation.PrimaryKey = 1
        Me.lookLastLocation.SecurityID = 0
        Me.lookLastLocation.Size = New System.Drawing.Size(206, 20)
        Me.lookLastLocation.SortOrder = ""
        Me.lookLastLocation.SystemID = 0
        Me.lookLastLocation.TabIndex = 9
        Me.lookLastLocation.TableName = ""
        Me.lookLastLocation.Text = ""
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(16, 104)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(105, 16)
        Me.lblFirstCode.TabIndex = 6
        Me.lblFirstCode.Text = "First Location Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(16, 132)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(105, 16)
        Me.lblLastCode.TabIndex = 8
        Me.lblLastCode.Text = "Last Location Code:"
        '
        'lblSelectReport
        '
        Me.lblSelectReport.AutoSize = True
        Me.lblSelectReport.Location = New System.Drawing.Point(16, 48)
        Me.lblSelectReport.Name = "lblSelectReport"
        Me.lblSelectReport.Size = New System.Drawing.Size(71, 16)
        Me.lblSelectReport.TabIndex = 2
        Me.lblSelectReport.Text = "Report Level:"
        '
        'cmbReportLevel
        '
        Me.cmbReportLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReportLevel.Location = New System.Drawing.Point(124, 44)
        Me.cmbReportLevel.Name = "cmbReportLevel"
        Me.cmbReportLevel.Size = New System.Drawing.Size(152, 21)
        Me.cmbReportLevel.Sorted = True
        Me.cmbReportLevel.TabIndex = 3
        '
        'lblSortOrder
        '
        Me.lblSortOrder.AutoSize = True
        Me.lblSortOrder.Location = New System.Drawing.Point(16, 76)
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
        Me.lblSortOrder.TabIndex = 4
        Me.lblSortOrder.Text = "Sort Order:"
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSortOrder.Location = New System.Drawing.Point(124, 72)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(152, 21)
        Me.cmbSortOrder.Sorted = True
        Me.cmbSortOrder.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Select Report:"
        '
        'cmbSelectReport
        '
        Me.cmbSelectReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectReport.Location = New System.Drawing.Point(124, 16)
        Me.cmbSelectReport.Name = "cmbSelectReport"
        Me.cmbSelectReport.Size = New System.Drawing.Size(300, 21)
        Me.cmbSelectReport.Sorted = True
        Me.cmbSelectReport.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 188)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Last Part Code:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 160)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "First Part Code:"
        '
        'lookLastPart
        '
        Me.lookLastPart.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLastPart.Filter = ""
        Me.lookLastPart.Location = New System.Drawing.Point(124, 184)
        Me.lookLastPart.Name = "lookLastPart"
        Me.lookLastPart.PrimaryKey = 1
        Me.lookLastPart.SecurityID = 0
        Me.lookLastPart.Size = New System.Drawing.Size(412, 20)
        Me.lookLastPart.SortOrder = ""
        Me.lookLastPart.SystemID = 0
        Me.lookLastPart.TabIndex = 13
        Me.lookLastPart.TableName = ""
        Me.lookLastPart.Text = ""
        '
        'lookFirstPart
        '
        Me.lookFirstPart.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirstPart.Filter = ""
        Me.lookFirstPart.Location = New System.Drawing.Point(124, 156)
        Me.lookFirstPart.Name = "lookFirstPart"
        Me.lookFirstPart.PrimaryKey = 1
        Me.lookFirstPart.SecurityID = 0
        Me.lookFirstPart.Size = New System.Drawing.Size(412, 20)
        Me.lookFirstPart.SortOrder = ""
        Me.lookFirstPart.SystemID = 0
        Me.lookFirstPart.TabIndex = 11
        Me.lookFirstPart.TableName = ""
        Me.lookFirstPart.Text = ""
        '
        'chkIncludeDescription
        '
        Me.chkIncludeDescription.Location = New System.Drawing.Point(124, 296)
        Me.chkIncludeDescription.Name = "chkIncludeDescription"
        Me.chkIncludeDescription.Size = New System.Drawing.Size(48, 20)
        Me.chkIncludeDescription.TabIndex = 21
        Me.chkIncludeDescription.Text = "Yes"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 300)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Include Description:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 328)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 16)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Include Zero Qty:"
        '
        'chkIncludeZero
        '
        Me.chkIncludeZero.Location = New System.Drawing.Point(124, 324)
        Me.chkIncludeZero.Name = "chkIncludeZero"
        Me.chkIncludeZero.Size = New System.Drawing.Size(48, 20)
        Me.chkIncludeZero.TabIndex = 23
        Me.chkIncludeZero.Text = "Yes"
        '
        'dFirstDate
        '
        Me.dFirstDate.Location = New System.Drawing.Point(124, 212)
        Me.dFirstDate.Name = "dFirstDate"
        Me.dFirstDate.Size = New System.Drawing.Size(70, 20)
        Me.dFirstDate.TabIndex = 15
        Me.dFirstDate.Text = "FwDate1"
        '
        'dLastDate
        '
        Me.dLastDate.Location = New System.Drawing.Point(124, 240)
        Me.dLastDate.Name = "dLastDate"
        Me.dLastDate.Size = New System.Drawing.Size(70, 20)
        Me.dLastDate.TabIndex = 17
        Me.dLastDate.Text = "FwDate2"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 244)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Last Date:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 216)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "First Date:"
        '
        'numPercentInclude
        '
        Me.numPercentInclude.Decimals = 0
        Me.numPercentInclude.Location = New System.Drawing.Point(124, 268)
        Me.numPercentInclude.Max = 999999999
        Me.numPercentInclude.Min = -999999999
        Me.numPercentInclude.Name = "numPercentInclude"
        Me.numPercentInclude.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numPercentInclude.Size = New System.Drawing.Size(48, 20)
        Me.numPercentInclude.TabIndex = 19
        Me.numPercentInclude.Text = "$0"
        Me.numPercentInclude.TypeNumber = FWShared.eTypeNumber.eCurrency
        Me.numPercentInclude.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 272)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 16)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Include Percent:"
        '
        'frmInventoryMasterReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(562, 391)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.numPercentInclude)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.dLastDate)
        Me.Controls.Add(Me.dFirstDate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkIncludeZero)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkIncludeDescription)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblSortOrder)
        Me.Controls.Add(Me.lblSelectReport)
        Me.Controls.Add(Me.lblLastCode)
        Me.Controls.Add(Me.lblFirstCode)
        Me.Controls.Add(Me.lookLastPart)
        Me.Controls.Add(Me.lookFirstPart)
        Me.Controls.Add(Me.cmbSelectReport)
        Me.Controls.Add(Me.cmbSortOrder)
        Me.Controls.Add(Me.cmbReportLevel)
        Me.Controls.Add(Me.lookLastLocation)
        Me.Controls.Add(Me.lookFirstLocation)
        Me.Name = "frmInventoryMasterReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
