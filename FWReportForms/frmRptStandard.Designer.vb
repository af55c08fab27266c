#If TARGET_DB <> "INTERNATIONAL" Then
Partial Public Class frmRptStandard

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUndo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBrowse As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPreview As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpecial As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFirst As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrevious As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNext As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLast As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLoadSQL As System.Windows.Forms.MenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuNew = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuUndo = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.mnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.mnuBrowse = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.mnuPrint = New System.Windows.Forms.MenuItem
        Me.mnuPreview = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.mnuSpecial = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.mnuFirst = New System.Windows.Forms.MenuItem
        Me.mnuPrevious = New System.Windows.Forms.MenuItem
        Me.mnuNext = New System.Windows.Forms.MenuItem
        Me.mnuLast = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.mnuLoadSQL = New System.Windows.Forms.MenuItem
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnuEdit, Me.MenuItem5, Me.mnuSave, Me.mnuUndo, Me.MenuItem8, Me.mnuDelete, Me.MenuItem11, Me.mnuBrowse, Me.MenuItem13, Me.mnuPrint, Me.mnuPreview, Me.MenuItem16, Me.mnuSpecial, Me.MenuItem18, Me.mnuFirst, Me.mnuPrevious, Me.mnuNext, Me.mnuLast, Me.MenuItem23, Me.mnuLoadSQL})
        Me.mnuFile.MergeType = System.Windows.Forms.MenuMerge.Replace
        Me.mnuFile.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Enabled = False
        Me.mnuNew.Index = 0
        Me.mnuNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuNew.Text = "&New"
        '
        'mnuEdit
        '
        Me.mnuEdit.Enabled = False
        Me.mnuEdit.Index = 1
        Me.mnuEdit.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Me.mnuEdit.Text = "&Edit"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 2
        Me.MenuItem5.Text = "-"
        '
        'mnuSave
        '
        Me.mnuSave.Enabled = False
        Me.mnuSave.Index = 3
        Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave.Text = "&Save"
        '
        'mnuUndo
        '
        Me.mnuUndo.Enabled = False
        Me.mnuUndo.Index = 4
        Me.mnuUndo.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Me.mnuUndo.Text = "&Undo"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 5
        Me.MenuItem8.Text = "-"
        '
        'mnuDelete
        '
        Me.mnuDelete.Enabled = False
        Me.mnuDelete.Index = 6
        Me.mnuDelete.Shortcut = System.Windows.Forms.Shortcut.CtrlD
        Me.mnuDelete.Text = "&Delete"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 7
        Me.MenuItem11.Text = "-"
        '
        'mnuBrowse
        '
        Me.mnuBrowse.Enabled = False
        Me.mnuBrowse.Index = 8
        Me.mnuBrowse.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Me.mnuBrowse.Text = "&Browse"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 9
        Me.MenuItem13.Text = "-"
        '
        'mnuPrint
        '
        Me.mnuPrint.Enabled = False
        Me.mnuPrint.Index = 10
        Me.mnuPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuPrint.Text = "&Print"
        '
        'mnuPreview
        '
        Me.mnuPreview.Enabled = False
        Me.mnuPreview.Index = 11
        Me.mnuPreview.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftP
        Me.mnuPreview.Text = "&Preview"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 12
        Me.MenuItem16.Text = "-"
        '
        'mnuSpecial
        '
        Me.mnuSpecial.Enabled = False
        Me.mnuSpecial.Index = 13
        Me.mnuSpecial.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.mnuSpecial.Text = "&Special"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 14
        Me.MenuItem18.Text = "-"
        '
        'mnuFirst
        '
        Me.mnuFirst.Enabled = False
        Me.mnuFirst.Index = 15
        Me.mnuFirst.Text = "&First"
        '
        'mnuPrevious
        '
        Me.mnuPrevious.Enabled = False
        Me.mnuPrevious.Index = 16
        Me.mnuPrevious.Text = "&Previous"
        '
        'mnuNext
        '
        Me.mnuNext.Enabled = False
        Me.mnuNext.Index = 17
        Me.mnuNext.Text = "&Next"
        '
        'mnuLast
        '
        Me.mnuLast.Enabled = False
        Me.mnuLast.Index = 18
        Me.mnuLast.Text = "&Last"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 19
        Me.MenuItem23.Text = "-"
        '
        'mnuLoadSQL
        '
        Me.mnuLoadSQL.Enabled = False
        Me.mnuLoadSQL.Index = 20
        Me.mnuLoadSQL.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        Me.mnuLoadSQL.Text = "&Load SQL"
        '
        'frmRptStandard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(150, Byte), CType(170, Byte), CType(255, Byte))
        Me.ClientSize = New System.Drawing.Size(422, 167)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Menu = Me.mnuMain
        Me.MinimizeBox = False
        Me.Name = "frmRptStandard"

    End Sub

End Class
#End If
