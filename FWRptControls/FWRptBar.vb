' Report toolbar whose print and preview buttons are switched on and off by the hosting form and
' whose clicks come back as a ButtonClick event carrying an eCommands value. Each enabled property
' keeps its flag, the button's Enabled state and its icon in step. Option Strict Off lets the
' button's Tag object be compared with strings.
Option Strict Off
Option Explicit On 

Public Class FWRptBar

#Region "Variable Declarations"
    Protected colSortOrders As New ArrayList
    Protected colFilters As New ArrayList
    Protected colTypeSearches As New ArrayList
    Private intTypeCriteria As Integer = 0
    Private intRecordCount As Integer = 0
    Private bReadOnlyForm As Boolean = False
    Private bDetailLevel As Boolean = False
    Private bPosted As Boolean = False
    Private intFormMode As Integer = 0
    Private strFormName As String = Space(0)
    Private bHasMultiCompany As Boolean = False
	Private bPrintButtonEnabled As Boolean = False
	Private bPreviewButtonEnabled As Boolean = False
#End Region

#Region "Events"
    Public Event TypeSearchChanged(ByVal strTypeSearch As String)
    Public Event FilterChanged(ByVal strFilter As String)
    Public Event ButtonClick(ByVal intCommand As Integer)
    Public Event MaxRecordsChanged(ByVal intMaxRecords As Integer)
    Public Event SortOrderChanged(ByVal strSortOrder As String)
#End Region

#Region "Manage Public Properties"
	
	''' <summary>
	''' Button 0 is print; image 0 shows it enabled and image 1 disabled. The flag starts False, but
	''' the button keeps its designer state until this property is set.
	''' </summary>
	Public Property PrintButtonEnabled() As Boolean
		Get
			PrintButtonEnabled = bPrintButtonEnabled
		End Get
		Set
			bPrintButtonEnabled = Value
			'Toolbar Object
			tbMain.Buttons(0).Enabled = Value
			If Value = True Then
				tbMain.Buttons(0).ImageIndex = 0
			Else
				tbMain.Buttons(0).ImageIndex = 1
			End If
		End Set
	End Property
	
	''' <summary>
	''' Button 1 is preview, using images 2 and 3 in the same way.
	''' </summary>
	Public Property PreviewButtonEnabled() As Boolean
		Get
			PreviewButtonEnabled = bPreviewButtonEnabled
		End Get
		Set
			bPreviewButtonEnabled = Value
			'Toolbar Object
			tbMain.Buttons(1).Enabled = Value
			If Value = True Then
				tbMain.Buttons(1).ImageIndex = 2
			Else
				tbMain.Buttons(1).ImageIndex = 3
			End If
		End Set
	End Property
	
	Private Sub tbMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbMain.ButtonClick
		Try
			'Toolbar Object
			Select Case e.Button.Tag
				Case "cmdPrint"
					RaiseEvent ButtonClick(eCommands.cmdPrint)
				Case "cmdPreview"
					RaiseEvent ButtonClick(eCommands.cmdPreview)
			End Select
		Catch ex1 As SqlClient.SqlException
            ' SQL errors go to the dialog's SQLError property and all other exceptions to
            ' SystemError, so a failing click handler never escapes the toolbar.
            Dim frmDErr As New FWRptShared.frmDisplayError
			frmDErr.SQLError = ex1
			frmDErr.ShowDialog()
		Catch ex As Exception
            Dim frmDErr As New FWRptShared.frmDisplayError
			frmDErr.SystemError = ex
			frmDErr.ShowDialog()
		End Try
    End Sub

    ''' <summary>
    ''' Only stored and returned here; the toolbar itself never reads it.
    ''' </summary>
    Public Property FormName() As String
        Get
            FormName = strFormName
        End Get
        Set(ByVal Value As String)
            strFormName = Value
        End Set
    End Property

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
