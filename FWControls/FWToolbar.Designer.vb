<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FWToolbar
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents tbMain As System.Windows.Forms.ToolBar
    Friend WithEvents btnNew As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnEdit As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSepEditSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnUndo As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSepUndoDelete As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnDelete As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSepDeleteBrowse As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnBrowse As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSepBrowsePrint As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnPrint As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnPreview As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSepPreviewSpecial As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnSpecial As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSepSpecial As System.Windows.Forms.ToolBarButton
	Friend WithEvents imgToolBar As System.Windows.Forms.ImageList
    Friend WithEvents lbVerticleLine2 As System.Windows.Forms.Label
    Friend WithEvents lbVerticleLine1 As System.Windows.Forms.Label
	Friend WithEvents lbCriteria As System.Windows.Forms.Label
	Protected WithEvents txtCriteria As System.Windows.Forms.TextBox
    Friend WithEvents lbMaxRecords As System.Windows.Forms.Label
    Protected WithEvents txtMaxRecords As System.Windows.Forms.TextBox
    Friend WithEvents tbMove As System.Windows.Forms.ToolBar
	Friend WithEvents btnFirst As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnPrevious As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnNext As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnLast As System.Windows.Forms.ToolBarButton
	Friend WithEvents lblRecordCount As System.Windows.Forms.Label
    Friend WithEvents lbVerticleLine3 As System.Windows.Forms.Label
    Friend WithEvents lbVerticleLine6 As System.Windows.Forms.Label
    Friend WithEvents lbVerticleLine5 As System.Windows.Forms.Label
    Friend WithEvents lbVerticleLine4 As System.Windows.Forms.Label
    Friend WithEvents lbHorizontalLine1 As System.Windows.Forms.Label
    Friend WithEvents lblTypeSearch As System.Windows.Forms.Label
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Protected WithEvents btnLoadSQL As System.Windows.Forms.Button
    Friend WithEvents lblSortOrder As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmbSortOrder As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFilter As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTypeSearch As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FWToolbar))
        Me.tbMain = New System.Windows.Forms.ToolBar
        Me.btnNew = New System.Windows.Forms.ToolBarButton
        Me.btnEdit = New System.Windows.Forms.ToolBarButton
        Me.btnSepEditSave = New System.Windows.Forms.ToolBarButton
        Me.btnSave = New System.Windows.Forms.ToolBarButton
        Me.btnUndo = New System.Windows.Forms.ToolBarButton
        Me.btnSepUndoDelete = New System.Windows.Forms.ToolBarButton
        Me.btnDelete = New System.Windows.Forms.ToolBarButton
        Me.btnSepDeleteBrowse = New System.Windows.Forms.ToolBarButton
        Me.btnBrowse = New System.Windows.Forms.ToolBarButton
        Me.btnSepBrowsePrint = New System.Windows.Forms.ToolBarButton
        Me.btnPrint = New System.Windows.Forms.ToolBarButton
        Me.btnPreview = New System.Windows.Forms.ToolBarButton
        Me.btnSepPreviewSpecial = New System.Windows.Forms.ToolBarButton
        Me.btnSpecial = New System.Windows.Forms.ToolBarButton
        Me.btnSepSpecial = New System.Windows.Forms.ToolBarButton
        Me.imgToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.lbVerticleLine2 = New System.Windows.Forms.Label
        Me.lbVerticleLine1 = New System.Windows.Forms.Label
        Me.lbCriteria = New System.Windows.Forms.Label
        Me.txtCriteria = New System.Windows.Forms.TextBox
        Me.lbMaxRecords = New System.Windows.Forms.Label
        Me.txtMaxRecords = New System.Windows.Forms.TextBox
        Me.tbMove = New System.Windows.Forms.ToolBar
        Me.btnFirst = New System.Windows.Forms.ToolBarButton
        Me.btnPrevious = New System.Windows.Forms.ToolBarButton
        Me.btnNext = New System.Windows.Forms.ToolBarButton
        Me.btnLast = New System.Windows.Forms.ToolBarButton
        Me.lblRecordCount = New System.Windows.Forms.Label
        Me.lbVerticleLine3 = New System.Windows.Forms.Label
        Me.lbVerticleLine6 = New System.Windows.Forms.Label
        Me.lbVerticleLine5 = New System.Windows.Forms.Label
        Me.lbVerticleLine4 = New System.Windows.Forms.Label
        Me.lbHorizontalLine1 = New System.Windows.Forms.Label
        Me.lblTypeSearch = New System.Windows.Forms.Label
        Me.lblFilter = New System.Windows.Forms.Label
        Me.btnLoadSQL = New System.Windows.Forms.Button
        Me.lblSortOrder = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.cmbSortOrder = New System.Windows.Forms.ComboBox
        Me.cmbFilter = New System.Windows.Forms.ComboBox
        Me.cmbTypeSearch = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'tbMain
        '
        Me.tbMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnNew, Me.btnEdit, Me.btnSepEditSave, Me.btnSave, Me.btnUndo, Me.btnSepUndoDelete, Me.btnDelete, Me.btnSepDeleteBrowse, Me.btnBrowse, Me.btnSepBrowsePrint, Me.btnPrint, Me.btnPreview, Me.btnSepPreviewSpecial, Me.btnSpecial, Me.btnSepSpecial})
        Me.tbMain.DropDownArrows = True
        Me.tbMain.ImageList = Me.imgToolBar
        Me.tbMain.Location = New System.Drawing.Point(0, 0)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.ShowToolTips = True
        Me.tbMain.Size = New System.Drawing.Size(836, 28)
        Me.tbMain.TabIndex = 2
        Me.tbMain.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'btnNew
        '
        Me.btnNew.Enabled = False
        Me.btnNew.ImageIndex = 1
        Me.btnNew.Tag = "cmdNew"
        Me.btnNew.ToolTipText = "Create a NEW record - CTRL + N."
        '
        'btnEdit
        '
        Me.btnEdit.Enabled = False
        Me.btnEdit.ImageIndex = 3
        Me.btnEdit.Tag = "cmdEdit"
        Me.btnEdit.ToolTipText = "EDIT the displayed record - CTRL + E."
        '
        'btnSepEditSave
        '
        Me.btnSepEditSave.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnSave
        '
        Me.btnSave.Enabled = False
        Me.btnSave.ImageIndex = 5
        Me.btnSave.Tag = "cmdSave"
        Me.btnSave.ToolTipText = "SAVE the changes to the record - CTRL + S."
        '
        'btnUndo
        '
        Me.btnUndo.Enabled = False
        Me.btnUndo.ImageIndex = 7
        Me.btnUndo.Tag = "cmdUndo"
        Me.btnUndo.ToolTipText = "UNDO the changes to the record - CTRL + U."
        '
        'btnSepUndoDelete
        '
        Me.btnSepUndoDelete.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.ImageIndex = 9
        Me.btnDelete.Tag = "cmdDelete"
        Me.btnDelete.ToolTipText = "DELETE the currently selected record - CTRL + X."
        '
        'btnSepDeleteBrowse
        '
        Me.btnSepDeleteBrowse.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnBrowse
        '
        Me.btnBrowse.Enabled = False
        Me.btnBrowse.ImageIndex = 33
        Me.btnBrowse.Tag = "cmdBrowse"
        Me.btnBrowse.ToolTipText = "BROWSE the selected records - CTRL + B"
        '
        'btnSepBrowsePrint
        '
        Me.btnSepBrowsePrint.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
        Me.btnPrint.ImageIndex = 15
        Me.btnPrint.Tag = "cmdPrint"
        Me.btnPrint.ToolTipText = "PRINT the report - CTRL + P."
        '
        'btnPreview
        '
        Me.btnPreview.Enabled = False
        Me.btnPreview.ImageIndex = 17
        Me.btnPreview.Tag = "cmdPreview"
        Me.btnPreview.ToolTipText = "PREVIEW the report - CTRL + V."
        '
        'btnSepPreviewSpecial
        '
        Me.btnSepPreviewSpecial.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnSpecial
        '
        Me.btnSpecial.Enabled = False
        Me.btnSpecial.ImageIndex = 19
        Me.btnSpecial.Tag = "cmdSpecial"
        Me.btnSpecial.ToolTipText = "The Special Button."
        '
        'btnSepSpecial
        '
        Me.btnSepSpecial.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'imgToolBar
        '
        Me.imgToolBar.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgToolBar.ImageStream = CType(resources.GetObject("imgToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgToolBar.TransparentColor = System.Drawing.Color.Empty
        '
        'lbVerticleLine2
        '
        Me.lbVerticleLine2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbVerticleLine2.Location = New System.Drawing.Point(528, 4)
        Me.lbVerticleLine2.Name = "lbVerticleLine2"
        Me.lbVerticleLine2.Size = New System.Drawing.Size(2, 19)
        Me.lbVerticleLine2.TabIndex = 25
        '
        'lbVerticleLine1
        '
        Me.lbVerticleLine1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbVerticleLine1.Location = New System.Drawing.Point(396, 4)
        Me.lbVerticleLine1.Name = "lbVerticleLine1"
        Me.lbVerticleLine1.Size = New System.Drawing.Size(2, 19)
        Me.lbVerticleLine1.TabIndex = 24
        '
        'lbCriteria
        '
        Me.lbCriteria.AutoSize = True
        Me.lbCriteria.Location = New System.Drawing.Point(248, 8)
        Me.lbCriteria.Name = "lbCriteria"
        Me.lbCriteria.Size = New System.Drawing.Size(44, 16)
        Me.lbCriteria.TabIndex = 18
        Me.lbCriteria.Text = "Criteria:"
        '
        'txtCriteria
        '
        Me.txtCriteria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCriteria.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCriteria.Enabled = False
        Me.txtCriteria.Location = New System.Drawing.Point(296, 4)
        Me.txtCriteria.Name = "txtCriteria"
        Me.txtCriteria.Size = New System.Drawing.Size(88, 20)
        Me.txtCriteria.TabIndex = 19
        Me.txtCriteria.Text = ""
        '
        'lbMaxRecords
        '
        Me.lbMaxRecords.AutoSize = True
        Me.lbMaxRecords.Location = New System.Drawing.Point(400, 8)
        Me.lbMaxRecords.Name = "lbMaxRecords"
        Me.lbMaxRecords.Size = New System.Drawing.Size(77, 16)
        Me.lbMaxRecords.TabIndex = 20
        Me.lbMaxRecords.Text = "Max. Records:"
        '
        'txtMaxRecords
        '
        Me.txtMaxRecords.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaxRecords.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtMaxRecords.Enabled = False
        Me.txtMaxRecords.Location = New System.Drawing.Point(480, 4)
        Me.txtMaxRecords.Name = "txtMaxRecords"
        Me.txtMaxRecords.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtMaxRecords.Size = New System.Drawing.Size(44, 20)
        Me.txtMaxRecords.TabIndex = 21
        Me.txtMaxRecords.TabStop = False
        Me.txtMaxRecords.Text = "0"
        '
        'tbMove
        '
        Me.tbMove.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbMove.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnFirst, Me.btnPrevious, Me.btnNext, Me.btnLast})
        Me.tbMove.Dock = System.Windows.Forms.DockStyle.None
        Me.tbMove.DropDownArrows = True
        Me.tbMove.ImageList = Me.imgToolBar
        Me.tbMove.Location = New System.Drawing.Point(536, 0)
        Me.tbMove.Name = "tbMove"
        Me.tbMove.ShowToolTips = True
        Me.tbMove.Size = New System.Drawing.Size(97, 28)
        Me.tbMove.TabIndex = 22
        Me.tbMove.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.tbMove.Wrappable = False
        '
        'btnFirst
        '
        Me.btnFirst.Enabled = False
        Me.btnFirst.ImageIndex = 21
        Me.btnFirst.Tag = "cmdFirst"
        '
        'btnPrevious
        '
        Me.btnPrevious.Enabled = False
        Me.btnPrevious.ImageIndex = 23
        Me.btnPrevious.Tag = "cmdPrevious"
        '
        'btnNext
        '
        Me.btnNext.Enabled = False
        Me.btnNext.ImageIndex = 25
        Me.btnNext.Tag = "cmdNext"
        '
        'btnLast
        '
        Me.btnLast.Enabled = False
        Me.btnLast.ImageIndex = 27
        Me.btnLast.Tag = "cmdLast"
        '
        'lblRecordCount
        '
        Me.lblRecordCount.BackColor = System.Drawing.SystemColors.Control
        Me.lblRecordCount.Location = New System.Drawing.Point(648, 8)
        Me.lblRecordCount.Name = "lblRecordCount"
        Me.lblRecordCount.Size = New System.Drawing.Size(88, 12)
        Me.lblRecordCount.TabIndex = 23
        Me.lblRecordCount.Text = "0 of 0"
        Me.lblRecordCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbVerticleLine3
        '
        Me.lbVerticleLine3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbVerticleLine3.Location = New System.Drawing.Point(640, 4)
        Me.lbVerticleLine3.Name = "lbVerticleLine3"
        Me.lbVerticleLine3.Size = New System.Drawing.Size(2, 19)
        Me.lbVerticleLine3.TabIndex = 26
        '
        'lbVerticleLine6
        '
        Me.lbVerticleLine6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbVerticleLine6.Location = New System.Drawing.Point(616, 32)
        Me.lbVerticleLine6.Name = "lbVerticleLine6"
        Me.lbVerticleLine6.Size = New System.Drawing.Size(2, 19)
        Me.lbVerticleLine6.TabIndex = 37
        '
        'lbVerticleLine5
        '
        Me.lbVerticleLine5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbVerticleLine5.Location = New System.Drawing.Point(396, 32)
        Me.lbVerticleLine5.Name = "lbVerticleLine5"
        Me.lbVerticleLine5.Size = New System.Drawing.Size(2, 19)
        Me.lbVerticleLine5.TabIndex = 36
        '
        'lbVerticleLine4
        '
        Me.lbVerticleLine4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbVerticleLine4.Location = New System.Drawing.Point(204, 32)
        Me.lbVerticleLine4.Name = "lbVerticleLine4"
        Me.lbVerticleLine4.Size = New System.Drawing.Size(2, 19)
        Me.lbVerticleLine4.TabIndex = 34
        '
        'lbHorizontalLine1
        '
        Me.lbHorizontalLine1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbHorizontalLine1.Location = New System.Drawing.Point(0, 28)
        Me.lbHorizontalLine1.Name = "lbHorizontalLine1"
        Me.lbHorizontalLine1.Size = New System.Drawing.Size(10000, 2)
        Me.lbHorizontalLine1.TabIndex = 35
        '
        'lblTypeSearch
        '
        Me.lblTypeSearch.AutoSize = True
        Me.lblTypeSearch.Location = New System.Drawing.Point(400, 36)
        Me.lblTypeSearch.Name = "lblTypeSearch"
        Me.lblTypeSearch.Size = New System.Drawing.Size(71, 16)
        Me.lblTypeSearch.TabIndex = 31
        Me.lblTypeSearch.Text = "Type Search:"
        '
        'lblFilter
        '
        Me.lblFilter.AutoSize = True
        Me.lblFilter.Location = New System.Drawing.Point(216, 36)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(33, 16)
        Me.lblFilter.TabIndex = 29
        Me.lblFilter.Text = "Filter:"
        '
        'btnLoadSQL
        '
        Me.btnLoadSQL.BackColor = System.Drawing.SystemColors.Control
        Me.btnLoadSQL.Enabled = False
        Me.btnLoadSQL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLoadSQL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoadSQL.ImageIndex = 30
        Me.btnLoadSQL.ImageList = Me.imgToolBar
        Me.btnLoadSQL.Location = New System.Drawing.Point(624, 32)
        Me.btnLoadSQL.Name = "btnLoadSQL"
        Me.btnLoadSQL.Size = New System.Drawing.Size(96, 21)
        Me.btnLoadSQL.TabIndex = 33
        Me.btnLoadSQL.TabStop = False
        Me.btnLoadSQL.Text = "Load SQL"
        Me.btnLoadSQL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSortOrder
        '
        Me.lblSortOrder.AutoSize = True
        Me.lblSortOrder.Location = New System.Drawing.Point(4, 36)
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
        Me.lblSortOrder.TabIndex = 27
        Me.lblSortOrder.Text = "Sort Order:"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.DataMember = ""
        '
        'cmbSortOrder
        '
        Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSortOrder.Enabled = False
        Me.cmbSortOrder.Location = New System.Drawing.Point(64, 32)
        Me.cmbSortOrder.Name = "cmbSortOrder"
        Me.cmbSortOrder.Size = New System.Drawing.Size(140, 21)
        Me.cmbSortOrder.TabIndex = 28
        '
        'cmbFilter
        '
        Me.cmbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilter.Enabled = False
        Me.cmbFilter.Location = New System.Drawing.Point(252, 32)
        Me.cmbFilter.Name = "cmbFilter"
        Me.cmbFilter.Size = New System.Drawing.Size(140, 21)
        Me.cmbFilter.TabIndex = 30
        '
        'cmbTypeSearch
        '
        Me.cmbTypeSearch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeSearch.Enabled = False
        Me.cmbTypeSearch.Location = New System.Drawing.Point(476, 32)
        Me.cmbTypeSearch.Name = "cmbTypeSearch"
        Me.cmbTypeSearch.Size = New System.Drawing.Size(140, 21)
        Me.cmbTypeSearch.TabIndex = 32
        '
        'FWToolbar
        '
        Me.Controls.Add(Me.cmbTypeSearch)
        Me.Controls.Add(Me.cmbFilter)
        Me.Controls.Add(Me.cmbSortOrder)
        Me.Controls.Add(Me.lbVerticleLine6)
        Me.Controls.Add(Me.lbVerticleLine5)
        Me.Controls.Add(Me.lbVerticleLine4)
        Me.Controls.Add(Me.lbHorizontalLine1)
        Me.Controls.Add(Me.lblTypeSearch)
        Me.Controls.Add(Me.lblFilter)
        Me.Controls.Add(Me.btnLoadSQL)
        Me.Controls.Add(Me.lblSortOrder)
        Me.Controls.Add(Me.lbVerticleLine2)
        Me.Controls.Add(Me.lbVerticleLine1)
        Me.Controls.Add(Me.lbCriteria)
        Me.Controls.Add(Me.txtCriteria)
        Me.Controls.Add(Me.lbMaxRecords)
        Me.Controls.Add(Me.txtMaxRecords)
        Me.Controls.Add(Me.tbMove)
        Me.Controls.Add(Me.lblRecordCount)
        Me.Controls.Add(Me.lbVerticleLine3)
        Me.Controls.Add(Me.tbMain)
        Me.Name = "FWToolbar"
        Me.Size = New System.Drawing.Size(836, 56)
        Me.ResumeLayout(False)

    End Sub

End Class
