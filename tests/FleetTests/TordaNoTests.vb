Imports System.Data.SqlClient
Imports Xunit

''' <summary>
''' The data-entry forms of 013 TordaNo, opened the way NorbeVan's frmMain.CreateForm opens them and
''' driven through their own toolbar.
''' </summary>
Public Class TordaNoTests
    Implements IClassFixture(Of TestDatabase)

    Private ReadOnly cn As SqlConnection

    ''' <summary>
    ''' xUnit creates one TestDatabase for the whole class through IClassFixture and hands the same
    ''' instance to each test's constructor, so every test here works on the same connection.
    ''' </summary>
    Public Sub New(ByVal db As TestDatabase)
        cn = db.Connection
    End Sub

    <Fact>
    Public Sub TheToolbarTakesTheJobCodeTableFromBrowseToAddAndBack()
        ' OpenForm fills frmParent. The Finally closes it, so no window outlives the test even
        ' when an assertion fails.
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmJobCodeTable, "Job Code Table", frmParent)
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            ' The form opens in browse mode with Save disabled, because there is nothing to save
            ' until a record is added or edited.
            Assert.Equal(FWShared.eFormMode.BrowseMode, CType(frm.FormMode, FWShared.eFormMode))
            Assert.False(tbMain.SaveButtonEnabled)

            ' New switches the form to add mode. Save and Undo become available, and the key box
            ' txtJobCode opens so a new code can be typed.
            ClickToolbar(tbMain, "cmdNew")
            Assert.Equal(FWShared.eFormMode.AddMode, CType(frm.FormMode, FWShared.eFormMode))
            Assert.True(tbMain.SaveButtonEnabled)
            Assert.True(tbMain.UndoButtonEnabled)
            Assert.True(FindControl(frm, "txtJobCode").Enabled)

            ' Undo abandons the unsaved add and returns to browse mode. Save turns off again and
            ' New is offered once more.
            ClickToolbar(tbMain, "cmdUndo")
            Assert.Equal(FWShared.eFormMode.BrowseMode, CType(frm.FormMode, FWShared.eFormMode))
            Assert.False(tbMain.SaveButtonEnabled)
            Assert.True(tbMain.NewButtonEnabled)
        Finally
            frmParent.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EditingTheUnknownJobKeepsItsCodeLocked()
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmJobCodeTable, "Job Code Table", frmParent)
        Try
            Dim tbMain As FWControls.FWToolbar = frm.FormToolBar
            ' Loading through the toolbar's search button brings up the UNKNOWN job code, which is
            ' the record the edit below works on.
            CType(FindControl(tbMain, "btnLoadSQL"), Button).PerformClick()
            Assert.Equal("UNKNOWN", FindControl(frm, "txtJobCode").Text)

            ' In edit mode the code box of this record stays disabled while the other fields, such
            ' as txtAddress1, open up. This keeps the UNKNOWN row's key from being changed through
            ' the form.
            ClickToolbar(tbMain, "cmdEdit")
            Assert.Equal(FWShared.eFormMode.EditMode, CType(frm.FormMode, FWShared.eFormMode))
            Assert.False(FindControl(frm, "txtJobCode").Enabled)
            Assert.True(FindControl(frm, "txtAddress1").Enabled)
        Finally
            frmParent.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TheBrowseCommandListsTheRecordsInTheBrowseWindow()
        Dim frmParent As Form = Nothing
        Dim frm As TordaNo.frmStandard = OpenForm(cn, New TordaNo.frmJobCodeTable, "Job Code Table", frmParent)
        ' The watch records the modal windows that appear while it is in scope. Closed lists those
        ' that were closed, and Shown supplies the text used as the failure message.
        Using watch As New ModalWatch()
            Try
                CType(FindControl(frm.FormToolBar, "btnLoadSQL"), Button).PerformClick()
                ClickToolbar(frm.FormToolBar, "cmdBrowse")
            Finally
                ' The parent is closed inside the Using block, so the watch still sees every
                ' window up to the close. The count is checked only after that.
                frmParent.Close()
            End Try
            ' The browse window alone, with no error window before it.
            Assert.True(watch.Closed.Count = 1, watch.Shown)
            ' Once the count is known to be one, Closed(0) is that single window, and it must be
            ' the browse form itself.
            Assert.IsType(Of FWControls.frmBrowseForm)(watch.Closed(0))
        End Using
    End Sub

    <Fact>
    Public Sub ClosingARepairOrderPostsItsOdometerToTheUnit()
        ' The unit is saved first because the repair order header below refers to it by
        ' clsUnit.fldIntUnitID, which is read after SaveRecord.
        Dim clsUnit As New GarroRo.clsUnitMasterTable
        clsUnit.SQLConnection = cn
        clsUnit.SystemID = 1
        clsUnit.InitializeClass()
        clsUnit.LoadRecordSet(FWShared.eLookType.eBrowse)
        clsUnit.NewRecord()
        clsUnit.fldStrUnitCode = "TRUCK 7"
        clsUnit.fldIntEmployeeID = 1
        clsUnit.fldIntLocationID = 1
        clsUnit.fldIntCustomerID = 1
        clsUnit.SaveRecord()

        ' The repair order form's objects, set up as frmRepairOrder does, with one open order.
        Dim clsHeader As New GarroRo.clsROHeaderTable
        clsHeader.SQLConnection = cn
        clsHeader.SystemID = 1
        clsHeader.InitializeClass()
        clsHeader.LoadRecordSet(FWShared.eLookType.eBrowse)
        clsHeader.NewRecord()
        clsHeader.fldIntUnitID = clsUnit.fldIntUnitID
        clsHeader.fldStrStatus = "OPEN"
        clsHeader.fldIntEmployeeID = 1
        clsHeader.fldIntLocationID = 1
        clsHeader.fldIntDepartmentID = 1
        clsHeader.fldIntTaxID = 1
        ' This odometer of 1500 is the value expected to reach UnitMasterTable.LastOdometer once
        ' the order is closed.
        clsHeader.fldSngOdometer = 1500
        clsHeader.SaveRecord()
        ' clsCommon gets its connection, user and system but no record set; the close form is
        ' handed it alongside the header.
        Dim clsCommon As New GarroRo.clsROCommon
        clsCommon.SQLConnection = cn
        clsCommon.UserName = "TESTER"
        clsCommon.SystemID = 1
        clsCommon.InitializeClass()

        ' The close form receives its table objects through properties instead of loading its own.
        ' It therefore works on the very clsHeader object the assertions read afterwards.
        Dim frmClose As New TordaNo.frmROClose
        frmClose.UserName = "TESTER"
        frmClose.clsCommon = clsCommon
        frmClose.clsHeader = clsHeader
        frmClose.HelpPath = Space(0)
        frmClose.Show()
        ' Two hours typed into numHours come back as fldIntDownTime 120: 2 × 60 = 120.
        FindControl(frmClose, "numHours").Text = "2"
        CType(FindControl(frmClose, "btnCloseRO"), Button).PerformClick()

        ' After btnCloseRO the header object itself shows the close: status CLOSED, Posted set,
        ' and a completion date of today.
        Assert.Equal("CLOSED", clsHeader.fldStrStatus)
        Assert.True(clsHeader.Posted)
        Assert.Equal(Today, clsHeader.fldD_DateCompleted)
        Assert.Equal(120, clsHeader.fldIntDownTime)
        ' The odometer is read straight from the table rather than through clsUnit, so the check
        ' proves the close wrote it to the database.
        Dim cmd As New SqlCommand("SELECT LastOdometer FROM UnitMasterTable WHERE UnitID = @UnitID", cn)
        cmd.Parameters.AddWithValue("@UnitID", clsUnit.fldIntUnitID)
        ' The expected value is the Double 1500.0 because the scalar result is converted with CDbl
        ' before comparing.
        Assert.Equal(1500.0, CDbl(cmd.ExecuteScalar()))
    End Sub

End Class
