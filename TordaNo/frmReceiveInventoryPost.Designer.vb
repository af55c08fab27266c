Partial Class frmReceiveInventoryPost
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lookTermsCode As FWControls.FWLookUp
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnPost As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dDueDate As FWControls.FWDate
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtVendorInvoice As FWControls.FWTextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lookTermsCode = New FWControls.FWLookUp()
        Me.dDueDate = New FWControls.FWDate()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnPost = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtVendorInvoice = New FWControls.FWTextBox()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Terms Code:"
        '
        'lookTermsCode
        '
        Me.lookTermsCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTermsCode.Filter = ""
        Me.lookTermsCode.Location = New System.Drawing.Point(120, 28)
        Me.lookTermsCode.Name = "lookTermsCode"
        Me.lookTermsCode.PrimaryKey = 1
        Me.lookTermsCode.SecurityID = 0
        Me.lookTermsCode.Size = New System.Drawing.Size(208, 20)
        Me.lookTermsCode.SortOrder = ""
        Me.lookTermsCode.SystemID = 0
        Me.lookTermsCode.TabIndex = 1
        Me.lookTermsCode.TableName = ""
        Me.lookTermsCode.Text = ""
        '
        'dDueDate
        '
        Me.dDueDate.Location = New System.Drawing.Point(120, 60)
        Me.dDueDate.Name = "dDueDate"
        Me.dDueDate.Size = New System.Drawing.Size(70, 20)
        Me.dDueDate.TabIndex = 3
        Me.dDueDate.Text = "FwDate1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Due Date:"
        '
        'btnPost
        '
        Me.btnPost.BackColor = System.Drawing.SystemColors.Control
        Me.btnPost.Location = New System.Drawing.Point(352, 20)
        Me.btnPost.Name = "btnPost"
        Me.btnPost.Size = New System.Drawing.Size(112, 28)
        Me.btnPost.TabIndex = 6
        Me.btnPost.Text = "Post Receipt - F5"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Location = New System.Drawing.Point(352, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(112, 28)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "&Cancel"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Vendor Invoice #:"
        '
        'txtVendorInvoice
        '
        Me.txtVendorInvoice.Location = New System.Drawing.Point(120, 92)
        Me.txtVendorInvoice.Name = "txtVendorInvoice"
        Me.txtVendorInvoice.Size = New System.Drawing.Size(184, 20)
        Me.txtVendorInvoice.TabIndex = 5
        Me.txtVendorInvoice.Text = ""
        Me.txtVendorInvoice.TrimLength = 30
        '
        'frmReceiveInventoryPost
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightSalmon
        Me.ClientSize = New System.Drawing.Size(478, 144)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtVendorInvoice)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dDueDate)
        Me.Controls.Add(Me.lookTermsCode)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPost)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = "frmReceiveInventoryPost"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Post Receipt of Inventory"
        Me.ResumeLayout(False)

    End Sub
End Class
