Partial Class frmBrowseForm
	Inherits System.Windows.Forms.Form

#Region " Windows form Designer generated code "

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents imgToolBar As System.Windows.Forms.ImageList
	Friend WithEvents panelSQL As System.Windows.Forms.Panel
	Friend WithEvents tbMove As System.Windows.Forms.ToolBar
	Friend WithEvents lblTypeSearch As System.Windows.Forms.Label
	Friend WithEvents lblFilter As System.Windows.Forms.Label
	Friend WithEvents lblSortOrder As System.Windows.Forms.Label
	Friend WithEvents txtMaxRecords As System.Windows.Forms.TextBox
	Friend WithEvents lbMaxRecords As System.Windows.Forms.Label
	Friend WithEvents txtCriteria As System.Windows.Forms.TextBox
	Friend WithEvents lbCriteria As System.Windows.Forms.Label
	Friend WithEvents btnLoadSQL As System.Windows.Forms.Button
	Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
	Friend WithEvents btnFirst As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnPrevious As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnNext As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnLast As System.Windows.Forms.ToolBarButton
	Friend WithEvents lblRecordCount As System.Windows.Forms.Label
	Friend WithEvents lbVerticleLine1 As System.Windows.Forms.Label
	Friend WithEvents lbVerticleLine2 As System.Windows.Forms.Label
	Friend WithEvents cmbSortOrder As System.Windows.Forms.ComboBox
	Friend WithEvents cmbFilter As System.Windows.Forms.ComboBox
	Friend WithEvents cmbTypeSearch As System.Windows.Forms.ComboBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBrowseForm))
		Me.imgToolBar = New System.Windows.Forms.ImageList(Me.components)
		Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
		Me.MenuItem1 = New System.Windows.Forms.MenuItem()
		Me.panelSQL = New System.Windows.Forms.Panel()
		Me.lbVerticleLine2 = New System.Windows.Forms.Label()
		Me.lbVerticleLine1 = New System.Windows.Forms.Label()
		Me.lblRecordCount = New System.Windows.Forms.Label()
		Me.lblTypeSearch = New System.Windows.Forms.Label()
		Me.lblFilter = New System.Windows.Forms.Label()
		Me.lblSortOrder = New System.Windows.Forms.Label()
		Me.txtMaxRecords = New System.Windows.Forms.TextBox()
		Me.lbMaxRecords = New System.Windows.Forms.Label()
		Me.txtCriteria = New System.Windows.Forms.TextBox()
		Me.lbCriteria = New System.Windows.Forms.Label()
		Me.btnLoadSQL = New System.Windows.Forms.Button()
		Me.tbMove = New System.Windows.Forms.ToolBar()
		Me.btnFirst = New System.Windows.Forms.ToolBarButton()
		Me.btnPrevious = New System.Windows.Forms.ToolBarButton()
		Me.btnNext = New System.Windows.Forms.ToolBarButton()
		Me.btnLast = New System.Windows.Forms.ToolBarButton()
		Me.DataGrid1 = New System.Windows.Forms.DataGrid()
		Me.cmbSortOrder = New System.Windows.Forms.ComboBox()
		Me.cmbFilter = New System.Windows.Forms.ComboBox()
		Me.cmbTypeSearch = New System.Windows.Forms.ComboBox()
		Me.panelSQL.SuspendLayout()
		CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'imgToolBar
		'
		Me.imgToolBar.ImageSize = New System.Drawing.Size(16, 16)
		Me.imgToolBar.ImageStream = CType(resources.GetObject("imgToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imgToolBar.TransparentColor = System.Drawing.Color.Empty
		'
		'ContextMenu1
		'
		Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
		'
		'MenuItem1
		'
		Me.MenuItem1.Index = 0
		Me.MenuItem1.Text = "Select Current Row"
		'
		'panelSQL
		'
		Me.panelSQL.BackColor = System.Drawing.SystemColors.Control
		Me.panelSQL.Controls.Add(Me.cmbTypeSearch)
		Me.panelSQL.Controls.Add(Me.cmbFilter)
		Me.panelSQL.Controls.Add(Me.cmbSortOrder)
		Me.panelSQL.Controls.Add(Me.lbVerticleLine2)
		Me.panelSQL.Controls.Add(Me.lbVerticleLine1)
		Me.panelSQL.Controls.Add(Me.lblRecordCount)
		Me.panelSQL.Controls.Add(Me.lblTypeSearch)
		Me.panelSQL.Controls.Add(Me.lblFilter)
		Me.panelSQL.Controls.Add(Me.lblSortOrder)
		Me.panelSQL.Controls.Add(Me.txtMaxRecords)
		Me.panelSQL.Controls.Add(Me.lbMaxRecords)
		Me.panelSQL.Controls.Add(Me.txtCriteria)
		Me.panelSQL.Controls.Add(Me.lbCriteria)
		Me.panelSQL.Controls.Add(Me.btnLoadSQL)
		Me.panelSQL.Controls.Add(Me.tbMove)
		Me.panelSQL.Dock = System.Windows.Forms.DockStyle.Top
		Me.panelSQL.Location = New System.Drawing.Point(0, 0)
		Me.panelSQL.Name = "panelSQL"
		Me.panelSQL.Size = New System.Drawing.Size(620, 68)
		Me.panelSQL.TabIndex = 0
		'
		'lbVerticleLine2
		'
		Me.lbVerticleLine2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lbVerticleLine2.Location = New System.Drawing.Point(0, 28)
		Me.lbVerticleLine2.Name = "lbVerticleLine2"
		Me.lbVerticleLine2.Size = New System.Drawing.Size(10000, 2)
		Me.lbVerticleLine2.TabIndex = 20
		'
		'lbVerticleLine1
		'
		Me.lbVerticleLine1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lbVerticleLine1.Location = New System.Drawing.Point(0, 0)
		Me.lbVerticleLine1.Name = "lbVerticleLine1"
		Me.lbVerticleLine1.Size = New System.Drawing.Size(10000, 2)
		Me.lbVerticleLine1.TabIndex = 19
		'
		'lblRecordCount
		'
		Me.lblRecordCount.BackColor = System.Drawing.SystemColors.Control
		Me.lblRecordCount.Location = New System.Drawing.Point(512, 12)
		Me.lblRecordCount.Name = "lblRecordCount"
		Me.lblRecordCount.Size = New System.Drawing.Size(96, 12)
		Me.lblRecordCount.TabIndex = 6
		Me.lblRecordCount.Text = "0 of 0"
		Me.lblRecordCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblTypeSearch
		'
		Me.lblTypeSearch.AutoSize = True
		Me.lblTypeSearch.Location = New System.Drawing.Point(404, 40)
		Me.lblTypeSearch.Name = "lblTypeSearch"
		Me.lblTypeSearch.Size = New System.Drawing.Size(71, 16)
		Me.lblTypeSearch.TabIndex = 11
		Me.lblTypeSearch.Text = "Type Search:"
		'
		'lblFilter
		'
		Me.lblFilter.AutoSize = True
		Me.lblFilter.Location = New System.Drawing.Point(220, 40)
		Me.lblFilter.Name = "lblFilter"
		Me.lblFilter.Size = New System.Drawing.Size(33, 16)
		Me.lblFilter.TabIndex = 9
		Me.lblFilter.Text = "Filter:"
		'
		'lblSortOrder
		'
		Me.lblSortOrder.AutoSize = True
		Me.lblSortOrder.Location = New System.Drawing.Point(8, 40)
		Me.lblSortOrder.Name = "lblSortOrder"
		Me.lblSortOrder.Size = New System.Drawing.Size(60, 16)
		Me.lblSortOrder.TabIndex = 7
		Me.lblSortOrder.Text = "Sort Order:"
		'
		'txtMaxRecords
		'
		Me.txtMaxRecords.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtMaxRecords.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtMaxRecords.Location = New System.Drawing.Point(236, 4)
		Me.txtMaxRecords.Name = "txtMaxRecords"
		Me.txtMaxRecords.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.txtMaxRecords.Size = New System.Drawing.Size(54, 20)
		Me.txtMaxRecords.TabIndex = 3
		Me.txtMaxRecords.TabStop = False
		Me.txtMaxRecords.Text = "0"
		'
		'lbMaxRecords
		'
		Me.lbMaxRecords.AutoSize = True
		Me.lbMaxRecords.Location = New System.Drawing.Point(156, 8)
		Me.lbMaxRecords.Name = "lbMaxRecords"
		Me.lbMaxRecords.Size = New System.Drawing.Size(77, 16)
		Me.lbMaxRecords.TabIndex = 2
		Me.lbMaxRecords.Text = "Max. Records:"
		'
		'txtCriteria
		'
		Me.txtCriteria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtCriteria.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtCriteria.Location = New System.Drawing.Point(52, 4)
		Me.txtCriteria.Name = "txtCriteria"
		Me.txtCriteria.Size = New System.Drawing.Size(88, 20)
		Me.txtCriteria.TabIndex = 1
		Me.txtCriteria.Text = ""
		'
		'lbCriteria
		'
		Me.lbCriteria.AutoSize = True
		Me.lbCriteria.Location = New System.Drawing.Point(8, 8)
		Me.lbCriteria.Name = "lbCriteria"
		Me.lbCriteria.Size = New System.Drawing.Size(44, 16)
		Me.lbCriteria.TabIndex = 0
		Me.lbCriteria.Text = "Criteria:"
		'
		'btnLoadSQL
		'
		Me.btnLoadSQL.BackColor = System.Drawing.SystemColors.Control
		Me.btnLoadSQL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnLoadSQL.Location = New System.Drawing.Point(304, 4)
		Me.btnLoadSQL.Name = "btnLoadSQL"
		Me.btnLoadSQL.Size = New System.Drawing.Size(76, 21)
		Me.btnLoadSQL.TabIndex = 4
		Me.btnLoadSQL.TabStop = False
		Me.btnLoadSQL.Text = "Load SQL"
		'
		'tbMove
		'
		Me.tbMove.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
		Me.tbMove.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnFirst, Me.btnPrevious, Me.btnNext, Me.btnLast})
		Me.tbMove.Divider = False
		Me.tbMove.Dock = System.Windows.Forms.DockStyle.None
		Me.tbMove.DropDownArrows = True
		Me.tbMove.ImageList = Me.imgToolBar
		Me.tbMove.Location = New System.Drawing.Point(400, 4)
		Me.tbMove.Name = "tbMove"
		Me.tbMove.ShowToolTips = True
		Me.tbMove.Size = New System.Drawing.Size(97, 26)
		Me.tbMove.TabIndex = 5
		Me.tbMove.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
		Me.tbMove.Wrappable = False
		'
		'btnFirst
		'
		Me.btnFirst.ImageIndex = 0
		Me.btnFirst.Tag = "cmdFirst"
		'
		'btnPrevious
		'
		Me.btnPrevious.ImageIndex = 1
		Me.btnPrevious.Tag = "cmdPrevious"
		'
		'btnNext
		'
		Me.btnNext.ImageIndex = 2
		Me.btnNext.Tag = "cmdNext"
		'
		'btnLast
		'
		Me.btnLast.ImageIndex = 3
		Me.btnLast.Tag = "cmdLast"
		'
		'DataGrid1
		'
		Me.DataGrid1.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.DataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
		Me.DataGrid1.BackgroundColor = System.Drawing.Color.LightGray
		Me.DataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.DataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
		Me.DataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
		Me.DataGrid1.ContextMenu = Me.ContextMenu1
		Me.DataGrid1.DataMember = ""
		Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.DataGrid1.FlatMode = True
		Me.DataGrid1.Font = New System.Drawing.Font("Tahoma", 8.0!)
		Me.DataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
		Me.DataGrid1.GridLineColor = System.Drawing.Color.Gainsboro
		Me.DataGrid1.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
		Me.DataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
		Me.DataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
		Me.DataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
		Me.DataGrid1.LinkColor = System.Drawing.Color.Teal
		Me.DataGrid1.Location = New System.Drawing.Point(0, 68)
		Me.DataGrid1.Name = "DataGrid1"
		Me.DataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
		Me.DataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
		Me.DataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
		Me.DataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
		Me.DataGrid1.Size = New System.Drawing.Size(620, 194)
		Me.DataGrid1.TabIndex = 1
		Me.DataGrid1.TabStop = False
		'
		'cmbSortOrder
		'
		Me.cmbSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSortOrder.Location = New System.Drawing.Point(72, 36)
		Me.cmbSortOrder.Name = "cmbSortOrder"
		Me.cmbSortOrder.Size = New System.Drawing.Size(132, 21)
		Me.cmbSortOrder.TabIndex = 8
		'
		'cmbFilter
		'
		Me.cmbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbFilter.Location = New System.Drawing.Point(256, 36)
		Me.cmbFilter.Name = "cmbFilter"
		Me.cmbFilter.Size = New System.Drawing.Size(132, 21)
		Me.cmbFilter.TabIndex = 10
		'
		'cmbTypeSearch
		'
		Me.cmbTypeSearch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbTypeSearch.Location = New System.Drawing.Point(476, 36)
		Me.cmbTypeSearch.Name = "cmbTypeSearch"
		Me.cmbTypeSearch.Size = New System.Drawing.Size(132, 21)
		Me.cmbTypeSearch.TabIndex = 12
		'
		'frmBrowseForm
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(620, 262)
		Me.Controls.Add(Me.DataGrid1)
		Me.Controls.Add(Me.panelSQL)
		Me.Location = New System.Drawing.Point(20, 300)
		Me.Name = "frmBrowseForm"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "DrabeDexVB.Net - Browse  Form"
		Me.TopMost = True
		Me.panelSQL.ResumeLayout(False)
		CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class
