<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvoiceReports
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

    Friend WithEvents lblFirstCode As System.Windows.Forms.Label
    Friend WithEvents lblLastCode As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkIncludeDescription As FWControls.FWCheckBox
    Friend WithEvents lookFirst As FWControls.FWLookUp
    Friend WithEvents lookLast As FWControls.FWLookUp
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lookFirst = New FWControls.FWLookUp()
        Me.lookLast = New FWControls.FWLookUp()
        Me.lblFirstCode = New System.Windows.Forms.Label()
        Me.lblLastCode = New System.Windows.Forms.Label()
        Me.chkIncludeDescription = New FWControls.FWCheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lookFirst
        '
        Me.lookFirst.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookFirst.Location = New System.Drawing.Point(132, 20)
        Me.lookFirst.Name = "lookFirst"
        Me.lookFirst.PrimaryKey = 1
        Me.lookFirst.Size = New System.Drawing.Size(140, 20)
        Me.lookFirst.TabIndex = 7
        Me.lookFirst.TableName = ""
        Me.lookFirst.Text = ""
        '
        'lookLast
        '
        Me.lookLast.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookLast.Location = New System.Drawing.Point(132, 52)
        Me.lookLast.Name = "lookLast"
        Me.lookLast.PrimaryKey = 1
        Me.lookLast.Size = New System.Drawing.Size(140, 20)
        Me.lookLast.TabIndex = 9
        Me.lookLast.TableName = ""
        Me.lookLast.Text = ""
        '
        'lblFirstCode
        '
        Me.lblFirstCode.AutoSize = True
        Me.lblFirstCode.Location = New System.Drawing.Point(24, 24)
        Me.lblFirstCode.Name = "lblFirstCode"
        Me.lblFirstCode.Size = New System.Drawing.Size(59, 13)
        Me.lblFirstCode.TabIndex = 6
        Me.lblFirstCode.Text = "First Code:"
        '
        'lblLastCode
        '
        Me.lblLastCode.AutoSize = True
        Me.lblLastCode.Location = New System.Drawing.Point(24, 56)
        Me.lblLastCode.Name = "lblLastCode"
        Me.lblLastCode.Size = New System.Drawing.Size(59, 13)
        Me.lblLastCode.TabIndex = 8
        Me.lblLastCode.Text = "Last Code:"
        '
        'chkIncludeDescription
        '
        Me.chkIncludeDescription.Location = New System.Drawing.Point(132, 84)
        Me.chkIncludeDescription.Name = "chkIncludeDescription"
        Me.chkIncludeDescription.Size = New System.Drawing.Size(52, 20)
        Me.chkIncludeDescription.TabIndex = 11
        Me.chkIncludeDescription.Text = "Yes"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Include Description:"
        '
        'frmInvoiceReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(310, 139)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.lblLastCode, Me.lblFirstCode, Me.chkIncludeDescription, Me.lookLast, Me.lookFirst})
        Me.Name = "frmInvoiceReports"
        Me.Tag = "frmReport"
        Me.ResumeLayout(False)

    End Sub

End Class
