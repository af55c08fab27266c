Imports Xunit

''' <summary>Rules of the shared libraries (001 FWShared, 010 FWRptShared) that every job rests on.</summary>
Public Class SharedTests

    <Fact>
    Public Sub AKeyOfTheWrongLayoutIsRefusedAndBlanked()
        ' This key does not have the layout ValidateKey checks for.
        Dim clsKey As New FWShared.clsIniFile
        clsKey.SoftwareKey = "NOT-A-VALID-KEY"
        ' Refusing the key also empties SoftwareKey and leaves HasInventory False.
        Assert.False(clsKey.ValidateKey("NORBEVAN.EXE"))
        Assert.Equal(Space(0), clsKey.SoftwareKey)
        Assert.False(clsKey.HasInventory)
    End Sub

    <Fact>
    Public Sub TheSettingsFileKeepsAFolderAsItIsWritten()
        Dim clsSettings As New FWShared.clsIniFile
        ' The test writes the real settings file, so the current value is kept here and written
        ' back in Finally.
        Dim strKept As String = clsSettings.FuelFileLocation
        Try
            clsSettings.FuelFileLocation = "/tmp/Pump Files/"
            clsSettings.WriteINI()
            ' A new instance reads the file again, so this checks that a folder with a space and a
            ' trailing slash survives a write and a read unchanged.
            Assert.Equal("/tmp/Pump Files/", New FWShared.clsIniFile().FuelFileLocation)
        Finally
            clsSettings.FuelFileLocation = strKept
            clsSettings.WriteINI()
        End Try
    End Sub

    <Fact>
    Public Sub TheErrorWindowShowsTheMessageOfTheError()
        Dim frmError As New FWShared.frmDisplayError
        ' Setting SystemError fills the window's controls even though the window is never shown.
        frmError.SystemError = New InvalidOperationException("Unit code is required")
        Dim strShown As String = String.Join(" ", (From c As Control In AllControls(frmError) Select c.Text).ToArray())
        Assert.Contains("Unit code is required", strShown)
    End Sub

    <Fact>
    Public Sub OKOnTheErrorWindowGivesTheWindowBehindItBack()
        Dim frmOwner As New Form
        frmOwner.Show()
        Dim frmError As New FWShared.frmDisplayError
        frmError.ErrorText = "Unit code is required"
        Dim tmrClick As New Timer With {.Interval = 300}
        AddHandler tmrClick.Tick, Sub()
                                      ' The timer stops first so OK is clicked only once. The tick
                                      ' runs inside ShowDialog's message loop.
                                      tmrClick.Stop()
                                      CType(AllControls(frmError).Single(Function(c) c.Name = "btnOK"), Button).PerformClick()
                                  End Sub
        tmrClick.Start()
        frmError.ShowDialog(frmOwner)
        ' The owner is disabled while the dialog is up and must be enabled again once OK closes
        ' it.
        Assert.True(frmOwner.Enabled)
        frmOwner.Close()
    End Sub

    ''' <summary>
    ''' Walks depth first, putting each child before its own children. The parent itself is not in
    ''' the list.
    ''' </summary>
    Friend Shared Function AllControls(ByVal ctlParent As Control) As List(Of Control)
        Dim colAll As New List(Of Control)
        For Each ctlChild As Control In ctlParent.Controls
            colAll.Add(ctlChild)
            colAll.AddRange(AllControls(ctlChild))
        Next
        Return colAll
    End Function
End Class
