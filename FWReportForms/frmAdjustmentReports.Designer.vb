Option Strict Off
Option Explicit On

Partial Class frmAdjustmentReports
    Inherits frmRptStandard

    'The constructor
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents chkIncludeDescription As FWControls.FWCheckBox
    Friend WithEvents lookFirst As FWControls.FWLookUp
    Friend WithEvents lookLast As FWControls.FWLookUp
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbFilter As FWControls.FWComboBox
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lookFirst = New FWControls.FWLookUp
        Me.lookLast = New FWControls.FWLookUp
        Me.lblFirstCode = New System.Windows.Forms.Label
        Me.lblLastCode = New System.Windows.Forms.Label
        Me.chkIncludeDescription = New FWControls.FWCheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbFilter = New FWControls.FWComboBox
        Me.SuspendLayout()
        '
        'lookFirst
        '
        Me.lookFirst.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirst.Filter = ""
        Me.lookFirst.Location = New System.Drawing.Point(136, 20)
        Me.lookFirst.Name = "lookFirst"
        Me.lookFirst.PrimaryKey = 1
        Me.lookFirst.SecurityID = 0
        Me.lookFirst.Size = New System.Drawing.Size(116, 20)
        Me.lookFirst.SortOrder = ""
        Me.lookFirst.SystemID = 0
        Me.lookFirst.TabIndex = 1
        Me.lookFirst.TableName = ""
        Me.lookFirst.Text = ""
        '
        'lookLast
        '
        Me.lookLast.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLast.Filter = ""
        Me.lookLast.Location = New System.Drawing.Point(136, 52)
        Me.lookLast.Name = "lookLast"
        Me.lookLast.PrimaryKey = 1
        Me.lookLast.SecurityID = 0
        Me.lookLast.Size = New System.Drawing.Size(116, 20)
        Me.lookLast.SortOrder = ""
        Me.lookLast.SystemID = 0
        Me.lookLast.TabIndex = 3
        Me.lookLast.TableName = ""
        Me.lookLast.Text = ""
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(32, 24)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 16)
        Me.lblFirstCode.TabIndex = 0
        Me.lblFirstCode.Text = "First Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(32, 56)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 16)
        Me.lblLastCode.TabIndex = 2
        Me.lblLastCode.Text = "Last Code:"
        '
        'chkIncludeDescription
        '
        Me.chkIncludeDescription.Location = New System.Drawing.Point(136, 116)
        Me.chkIncludeDescription.Name = "chkIncludeDescription"
        Me.chkIncludeDescription.Size = New System.Drawing.Size(48, 20)
        Me.chkIncludeDescription.TabIndex = 7
        Me.chkIncludeDescription.Text = "Yes"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(32, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Include Description:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Filter:"
        '
        'cmbFilter
        '
        Me.cmbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilter.Location = New System.Drawing.Point(136, 84)
        Me.cmbFilter.Name = "cmbFilter"
        Me.cmbFilter.Size = New System.Drawing.Size(144, 21)
        Me.cmbFilter.TabIndex = 5
        '
        'frmAdjustmentReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(330, 191)
        Me.Controls.Add(Me.cmbFilter)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblLastCode)
        Me.Controls.Add(Me.lblFirstCode)
        Me.Controls.Add(Me.chkIncludeDescription)
        Me.Controls.Add(Me.lookLast)
        Me.Controls.Add(Me.lookFirst)
        Me.Name = "frmAdjustmentReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub

End Class
