Imports System.Data.SqlClient

''' <summary>The steps a user takes on a form, shared by the form and job tests.</summary>
Friend Module FormSteps
    ''' <summary>Sets what frmMain.CreateForm sets on a standard screen, then shows it as an MDI child.</summary>
    Friend Function OpenForm(ByVal cn As SqlConnection, ByVal frm As TordaNo.frmStandard, ByVal strFormName As String, ByRef frmParent As Form, Optional ByVal bHasInventory As Boolean = False, Optional ByVal bHasTracker As Boolean = False) As TordaNo.frmStandard
        frmParent = New Form
        frmParent.IsMdiContainer = True
        frmParent.Show()
        frm.Name = strFormName
        frm.InitializeForm(cn, FWShared.conDefaultCompany)
        frm.SecurityID = 0
        frm.SystemID = 1
        frm.UserName = "TESTER"
        frm.ReadOnlyForm = False
        frm.HelpPath = Space(0)
        frm.HasInventory = bHasInventory
        frm.HasTracker = bHasTracker
        frm.BasicSystem = True
        frm.MdiParent = frmParent
        frm.Show()
        Return frm
    End Function

    Friend Function FindControl(ByVal ctlParent As Control, ByVal strName As String) As Control
        Return SharedTests.AllControls(ctlParent).Single(Function(c) c.Name = strName)
    End Function

    Friend Function Field(ByVal frm As Form, ByVal strName As String) As Control
        Return FindControl(frm, strName)
    End Function

    Friend Function Number(ByVal frm As Form, ByVal strName As String) As Decimal
        Return CType(Field(frm, strName), FWControls.FWNumber).Value
    End Function

    ''' <summary>Clicks the toolbar button whose Tag is the command, as a mouse click does.</summary>
    Friend Sub ClickToolbar(ByVal tbMain As FWControls.FWToolbar, ByVal strCommand As String)
        Dim miClick = GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        For Each tbBar As ToolBar In SharedTests.AllControls(tbMain).OfType(Of ToolBar)()
            For Each tbbButton As ToolBarButton In tbBar.Buttons
                If CStr(tbbButton.Tag) = strCommand Then
                    miClick.Invoke(tbBar, New Object() {New ToolBarButtonClickEventArgs(tbbButton)})
                    Return
                End If
            Next
        Next
        Throw New ArgumentException("No toolbar button for " & strCommand)
    End Sub

    ''' <summary>Types the criteria into the toolbar, in the sort order given, and loads the records (Load SQL).</summary>
    Friend Sub Find(ByVal tbMain As FWControls.FWToolbar, ByVal strCriteria As String, Optional ByVal strSortOrder As String = Nothing)
        If strSortOrder IsNot Nothing Then CType(FindControl(tbMain, "cmbSortOrder"), ComboBox).SelectedItem = strSortOrder
        FindControl(tbMain, "txtCriteria").Text = strCriteria
        CType(FindControl(tbMain, "btnLoadSQL"), Button).PerformClick()
    End Sub

    ''' <summary>Enters a code in a lookup as a user does: into the box, then on to the next field.</summary>
    Friend Sub Pick(ByVal frm As Form, ByVal strLookup As String, ByVal strCode As String)
        Dim lookCode As Control = Field(frm, strLookup)
        lookCode.Focus()
        lookCode.Text = strCode
        frm.SelectNextControl(lookCode, True, True, True, True)
    End Sub

    ''' <summary>Runs the steps; each window they show modally (a message, a question, an error) is
    ''' filled in by fillIn when given, then answered once with the first of the buttons named that
    ''' it has, or closed. Returns what the windows showed.</summary>
    Friend Function Answering(ByVal runSteps As Action, ByVal fillIn As Action(Of Form), ByVal ParamArray strButtons() As String) As String
        Using watch As New ModalWatch() With {.Answers = strButtons, .FillIn = fillIn}
            runSteps()
            Return watch.Shown
        End Using
    End Function

    Friend Function Answering(ByVal runSteps As Action, ByVal ParamArray strButtons() As String) As String
        Return Answering(runSteps, CType(Nothing, Action(Of Form)), strButtons)
    End Function

    Friend Function Answered(ByVal strButton As String, ByVal runSteps As Action) As String
        Return Answering(runSteps, strButton)
    End Function

    ''' <summary>Signs on through a program's sign-on window as a user does: the user name and each password
    ''' in turn, each with OK, as a user tries again after a refusal. Returns the window's result, or
    ''' Abort when it closed before the last password was tried.</summary>
    Friend Function SignOn(ByVal dlg As Form, ByVal strUserName As String, ByVal ParamArray strPasswords() As String) As DialogResult
        Dim intTries As Integer = 0
        Dim bClosing As Boolean = False
        AddHandler dlg.FormClosing, Sub() bClosing = True
        AddHandler dlg.Shown, Sub()
                                  For Each strPassword As String In strPasswords
                                      If bClosing Then Exit For
                                      intTries += 1
                                      Field(dlg, "txtUserName").Text = strUserName
                                      Field(dlg, "txtPassword").Text = strPassword
                                      CType(Field(dlg, "btnSignOn"), Button).PerformClick()
                                  Next
                                  If dlg.DialogResult = DialogResult.None Then dlg.DialogResult = DialogResult.Abort
                              End Sub
        Dim drResult As DialogResult = dlg.ShowDialog()
        Return If(intTries < strPasswords.Length, DialogResult.Abort, drResult)
    End Function
End Module
