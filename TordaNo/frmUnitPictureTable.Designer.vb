Partial Class frmUnitPictureTable
    Inherits TordaNo.frmStandard

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtFileName As FWControls.FWTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnPicPicture As System.Windows.Forms.Button
    Friend WithEvents picImage As System.Windows.Forms.PictureBox
    Friend WithEvents txtDescription As FWControls.FWTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lookAssemblyCode As FWControls.FWLookUp
    Friend WithEvents lookUnitID As FWControls.FWLookUp
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkActiveUnit As FWControls.FWCheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtFileName = New FWControls.FWTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnPicPicture = New System.Windows.Forms.Button()
        Me.picImage = New System.Windows.Forms.PictureBox()
        Me.txtDescription = New FWControls.FWTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lookAssemblyCode = New FWControls.FWLookUp()
        Me.lookUnitID = New FWControls.FWLookUp()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkActiveUnit = New FWControls.FWCheckBox()
        Me.SuspendLayout()
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(132, 104)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(372, 20)
        Me.txtFileName.TabIndex = 12
        Me.txtFileName.Text = ""
        Me.txtFileName.TrimLength = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(40, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "File Name:"
        '
        'btnPicPicture
        '
        Me.btnPicPicture.BackColor = System.Drawing.SystemColors.Control
        Me.btnPicPicture.Location = New System.Drawing.Point(416, 40)
        Me.btnPicPicture.Name = "btnPicPicture"
        Me.btnPicPicture.Size = New System.Drawing.Size(88, 20)
        Me.btnPicPicture.TabIndex = 6
        Me.btnPicPicture.TabStop = False
        Me.btnPicPicture.Text = "Pick Picture"
        '
        'picImage
        '
        Me.picImage.BackColor = System.Drawing.Color.White
        Me.picImage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picImage.Location = New System.Drawing.Point(16, 140)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(516, 228)
        Me.picImage.TabIndex = 19
        Me.picImage.TabStop = False
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(132, 72)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(372, 20)
        Me.txtDescription.TabIndex = 8
        Me.txtDescription.Text = ""
        Me.txtDescription.TrimLength = 30
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Description:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Assembly Code:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Unit ID:"
        '
        'lookAssemblyCode
        '
        Me.lookAssemblyCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookAssemblyCode.Filter = ""
        Me.lookAssemblyCode.Location = New System.Drawing.Point(132, 40)
        Me.lookAssemblyCode.Name = "lookAssemblyCode"
        Me.lookAssemblyCode.PrimaryKey = 1
        Me.lookAssemblyCode.SecurityID = 0
        Me.lookAssemblyCode.Size = New System.Drawing.Size(208, 20)
        Me.lookAssemblyCode.SortOrder = ""
        Me.lookAssemblyCode.SystemID = 0
        Me.lookAssemblyCode.TabIndex = 5
        Me.lookAssemblyCode.TableName = ""
        Me.lookAssemblyCode.Text = ""
        '
        'lookUnitID
        '
        Me.lookUnitID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lookUnitID.Filter = ""
        Me.lookUnitID.Location = New System.Drawing.Point(132, 12)
        Me.lookUnitID.Name = "lookUnitID"
        Me.lookUnitID.PrimaryKey = 1
        Me.lookUnitID.SecurityID = 0
        Me.lookUnitID.Size = New System.Drawing.Size(104, 20)
        Me.lookUnitID.SortOrder = ""
        Me.lookUnitID.SystemID = 0
        Me.lookUnitID.TabIndex = 1
        Me.lookUnitID.TableName = ""
        Me.lookUnitID.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(404, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 16)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Active Unit:"
        '
        'chkActiveUnit
        '
        Me.chkActiveUnit.Location = New System.Drawing.Point(472, 12)
        Me.chkActiveUnit.Name = "chkActiveUnit"
        Me.chkActiveUnit.Size = New System.Drawing.Size(48, 24)
        Me.chkActiveUnit.TabIndex = 3
        Me.chkActiveUnit.Text = "Yes"
        '
        'frmUnitPictureTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(552, 381)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lookAssemblyCode)
        Me.Controls.Add(Me.lookUnitID)
        Me.Controls.Add(Me.chkActiveUnit)
        Me.Controls.Add(Me.btnPicPicture)
        Me.Controls.Add(Me.picImage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Name = "frmUnitPictureTable"
        Me.Tag = "frmStandard"
        Me.ResumeLayout(False)

    End Sub

End Class
