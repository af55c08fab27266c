<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmHoseCodeTable
    Inherits TordaNo.frmStandard

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lookTankCode As FWControls.FWLookUp
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numHoseNo As FWControls.FWNumber

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lookTankCode = New FWControls.FWLookUp
        Me.Label2 = New System.Windows.Forms.Label
        Me.numHoseNo = New FWControls.FWNumber
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tank Code:"
        '
        'lookTankCode
        '
        Me.lookTankCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookTankCode.Location = New System.Drawing.Point(104, 20)
        Me.lookTankCode.Name = "lookTankCode"
        Me.lookTankCode.PrimaryKey = 1
        Me.lookTankCode.Size = New System.Drawing.Size(208, 20)
        Me.lookTankCode.TabIndex = 1
        Me.lookTankCode.TableName = ""
        Me.lookTankCode.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Hose No:"
        '
        'numHoseNo
        '
        Me.numHoseNo.Decimals = 0
        Me.numHoseNo.Location = New System.Drawing.Point(104, 48)
        Me.numHoseNo.Max = CType(999999999, Long)
        Me.numHoseNo.Min = CType(0, Long)
        Me.numHoseNo.Name = "numHoseNo"
        Me.numHoseNo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.numHoseNo.Size = New System.Drawing.Size(60, 20)
        Me.numHoseNo.TabIndex = 3
        Me.numHoseNo.Text = "0"
        Me.numHoseNo.TypeNumber = eTypeNumber.eInteger
        Me.numHoseNo.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'frmHoseCodeTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(338, 91)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.Label1, Me.numHoseNo, Me.lookTankCode})
        Me.Name = "frmHoseCodeTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
