' Implements the repair order form's commands for four levels of records: the order header, its
' repair-code detail lines, each line's parts, and each line's labor or vendor entries. Each level
' is driven through its own data object (clsHeader, clsDetail, clsParts, clsLabor, clsVendor),
' which exposes field properties, a binding manager tied to a grid, and record operations. The
' form-wide FormMode is the shared state: new and edit commands set AddMode or EditMode, undo and
' delete return to BrowseMode, and new commands first validate and save any pending add or edit.
' Deletes attach one SqlTransaction to every data object, so inventory transactions written
' through clsInvCommon and the row removals commit together. For parts of inside repairs, those
' inventory transactions carry the negated repair quantity.
Partial Public Class frmRepairOrder
    Inherits frmStandard

#Region " Command Procedures "

    ''' <summary>
    ''' Discards the pending header changes and returns the form to browsing. The Repair Codes
    ''' button and menu item are enabled only while at least one header record remains after the
    ''' undo.
    ''' </summary>
    Private Sub HeaderUndoCommand()

        Try
            Me.Cursor = Cursors.WaitCursor

            Me.Focus()

            '  Undo the record.
            clsHeader.UndoRecord()

            '  Save current mode of form
            FormMode = eFormMode.BrowseMode

            ' With zero header records there is no order to attach detail lines to, so both ways
            ' into the repair codes are disabled. With one or more, both are enabled.
            If clsHeader.RecordCount > 0 Then
                btnRepairCodes.Enabled = True
                mnuRepairCodes.Enabled = True
            Else
                btnRepairCodes.Enabled = False
                mnuRepairCodes.Enabled = False
            End If

            Me.Cursor = Cursors.Default


        Catch eSQL As SqlClient.SqlException

            ' SQL errors and other errors are reported through separate properties of the shared
            ' error dialog, so the dialog can present each kind differently. The command then ends
            ' without rethrowing.
            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the current repair order with all of its lines. First, for every inside-repair line,
    ''' it writes an inventory transaction for each inventory part. Then it removes the related
    ''' records and the header itself, all inside one transaction. If the operator declines, the
    ''' Exit Sub still passes through Finally, where sqlTrans is still Nothing and is not disposed.
    ''' </summary>
    Private Sub HeaderDeleteCommand()

        Dim lngCount As Integer
        Dim i As Integer
        Dim sqlTrans As SqlClient.SqlTransaction

        Try

            'Confirm delete choice with operator
            If MessageBox.Show("Do you want to delete the current record?", "Warning Message", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub

            '  Change the cursor
            Me.Cursor = Cursors.WaitCursor

            'Begin a transaction
            sqlTrans = SQLConnection.BeginTransaction

            'Attach the sqlTrans to the transaction object associated with each command for each object
            clsDetail.Transaction = sqlTrans
            clsHeader.Transaction = sqlTrans
            clsInvCommon.Transaction = sqlTrans
            clsROCommon.Transaction = sqlTrans
            clsParts.Transaction = sqlTrans

            ' Detail lines are loaded by the current header ID, so the loop below sees only this
            ' order's lines.
            clsDetail.Criteria = clsHeader.fldIntROHeaderID.ToString
            clsDetail.LoadRecordSet(eLookType.eBrowse)

            ' Each pass reads the current detail row and then advances it. A RecordCount of 3
            ' gives three passes, and a count of 0 skips the loop entirely.
            For lngCount = 1 To clsDetail.RecordCount

                ' Only inside repairs have their parts checked against inventory. For other lines,
                ' the parts are removed later with the related records, without any inventory
                ' transaction.
                If clsDetail.fldB_InsideRepair Then
                    clsParts.Criteria = clsDetail.fldIntRODetailID.ToString
                    clsParts.LoadRecordSet(eLookType.eBrowse)
                    ' This runs the same read-then-advance pattern over the parts loaded for this
                    ' detail line. Only rows flagged as inventory parts produce a transaction.
                    For i = 1 To clsParts.RecordCount
                        If clsParts.fldB_InventoryPart Then

                            'Using Inventory Common... Create a transaction record and update the inventory
                            clsInvCommon.SelectInventoryByID(clsParts.fldIntInventoryID)
                            ' Each inventory transaction is tagged with the source "REPAIR ORDER",
                            ' and the header ID is stored in the PO number field so it can be
                            ' traced back to this order.
                            clsInvCommon.fldStrSource = "REPAIR ORDER"
                            clsInvCommon.fldStrPONumber = clsHeader.fldIntROHeaderID.ToString
                            clsInvCommon.fldStrUserName = UserName
                            ' The employee and vendor IDs are written as the fixed value 1 rather
                            ' than taken from the order.
                            clsInvCommon.fldIntEmployeeID = 1
                            clsInvCommon.fldIntVendorID = 1
                            ' Cost, tax and freight are read from the part entry controls on the
                            ' form, not from fields of the clsParts row.
                            clsInvCommon.fldSngTranCost = numPartCost.Value
                            clsInvCommon.fldSngTranTax = numPartTax.Value
                            clsInvCommon.fldSngTranFreight = numPartFreight.Value
                            ' The transaction quantity is the part's repair quantity negated. For
                            ' example, a part used with quantity 2.5 is written as -2.5 before
                            ' UpdateInventory runs.
                            clsInvCommon.fldSngTranQty = -clsParts.fldSngROQty
                            clsInvCommon.InsertTransaction()
                            clsInvCommon.UpdateInventory()

                        End If

                        ' Advancing must happen on every pass, including passes for non-inventory
                        ' parts; otherwise the same row would be read again.
                        clsParts.MoveNextRec()
                    Next

                End If

                clsDetail.MoveNextRec()

            Next

            ' Child records are removed before the header row, while the header ID is still
            ' readable from the current record.
            clsHeader.DeleteRelatedRecords(clsHeader.fldIntROHeaderID)

            'Delete the current record and update the bindings.
            clsHeader.DeleteRecord()


            '  Save current mode of form
            FormMode = eFormMode.BrowseMode

            ' The delete can leave the set empty. The button state is recomputed from the
            ' remaining count, just as after an undo.
            If clsHeader.RecordCount > 0 Then
                btnRepairCodes.Enabled = True
                mnuRepairCodes.Enabled = True
            Else
                btnRepairCodes.Enabled = False
                mnuRepairCodes.Enabled = False
            End If

            Me.Cursor = Cursors.Default


            'Commit the transaction... no exceptions were thrown
            sqlTrans.Commit()


        Catch eSQL As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            ' The transaction is disposed on every exit path. sqlTrans stays Nothing when the
            ' operator declines or when an error happens before BeginTransaction.
            If sqlTrans IsNot Nothing Then sqlTrans.Dispose()
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' This and the next three navigation commands only move the header data object's position. Any
    ''' bound controls follow that position.
    ''' </summary>
    Private Sub HeaderMoveFirst()

        Try

            '  Call the move method of the table object.
            clsHeader.MoveFirstRec()


        Catch eSQL As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            ' The cursor is reset here even though these move commands never set the wait cursor
            ' themselves.
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    Private Sub HeaderMovePrevious()

        Try

            '  Call the move method of the table object.
            clsHeader.MovePreviousRec()


        Catch eSQL As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    Private Sub HeaderMoveNext()

        Try

            '  Call the move method of the table object.
            clsHeader.MoveNextRec()


        Catch eSQL As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    Private Sub HeaderMoveLast()

        Try

            ' move to the last record
            clsHeader.MoveLastRec()


        Catch eSQL As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Starts a new repair-code line. A pending add or edit is validated and saved first. If
    ''' validation fails, the method exits without adding a line, and Finally restores the cursor.
    ''' </summary>
    Private Sub DetailNewCommand()

        Try

            '  Change the cursor
            Me.Cursor = Cursors.WaitCursor

            ' Or evaluates both comparisons here, which is harmless because neither has side
            ' effects.
            If FormMode = eFormMode.AddMode Or FormMode = eFormMode.EditMode Then
                '  Update the current record.
                If Me.Validate = False Then Exit Sub
                ' A new line is inserted below only if FormMode is BrowseMode at this point, so
                ' this path relies on SaveDetail leaving the form in that mode.
                SaveDetail()
            End If

            ' Opening a new line sets AddMode, so a second call saves this line before it starts
            ' another.
            If FormMode = eFormMode.BrowseMode Then
                '  Insert a record.
                clsDetail.NewRecord()

                '  Save current mode of form
                FormMode = eFormMode.AddMode

            End If

            'Prepopulate the location
            lookRepairLocation.PrimaryKey = lookLocation.PrimaryKey
            ' The repair location is copied from the order's location, both the key and the
            ' displayed text, so the lookup shows a consistent value. This copy runs whether or
            ' not a new line was inserted.
            lookRepairLocation.Text = lookLocation.Text

            '  Enable the other tabs
            btnLaborVendor.Enabled = True
            ' The labor/vendor and part commands stay enabled from here on, because a detail line
            ' now exists for them to attach to.
            mnuLaborVendor.Enabled = True

            btnPartInfo.Enabled = True
            mnuPartInfo.Enabled = True

            lblCheckTireModule.Visible = False


        Catch eSQL As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' The binding manager is moved to the grid's selected row before EditRecord, so the edit
    ''' applies to the row the operator sees selected rather than to a stale position.
    ''' </summary>
    Private Sub DetailEditCommand()

        Try

            '  Change the cursor
            Me.Cursor = Cursors.WaitCursor

            '  Make the Current row the one to edit
            clsDetail.BindMgr.Position = dgRepairCodes.CurrentRowIndex

            '  Start editing the record
            clsDetail.EditRecord()

            '  Save current mode of form
            FormMode = eFormMode.EditMode


        Catch eSQL As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' This has no Try block. It saves only when form validation passes, and any exception from
    ''' SaveDetail goes to the caller.
    ''' </summary>
    Private Sub DetailSaveCommand()

        If Me.Validate = False Then Exit Sub
        SaveDetail()

    End Sub

    ''' <summary>
    ''' Discards pending changes to the current detail line and returns the form to browsing.
    ''' </summary>
    Private Sub DetailUndoCommand()

        Try

            '  Change the cursor
            Me.Cursor = Cursors.WaitCursor

            '  UNDO the record.
            clsDetail.UndoRecord()

            '  Save current mode of form
            FormMode = eFormMode.BrowseMode


        Catch eSQL As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the repair-code line selected in the grid, together with its related records. For
    ''' inside repairs, each inventory part first gets an inventory transaction. Unlike the header
    ''' delete, any error here rolls the transaction back.
    ''' </summary>
    Private Sub DetailDeleteCommand()

        Dim lngCount As Integer
        Dim sqlTrans As SqlClient.SqlTransaction
        Try

            'Confirm delete choice with operator
            If MessageBox.Show("Do you want to delete the current record?", "Warning Message", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                '  Change the cursor
                Me.Cursor = Cursors.WaitCursor

                'Begin a transaction
                sqlTrans = SQLConnection.BeginTransaction

                'Attach the sqlTrans to the transaction object associated with each command for each object
                clsDetail.Transaction = sqlTrans
                clsHeader.Transaction = sqlTrans
                clsInvCommon.Transaction = sqlTrans
                clsROCommon.Transaction = sqlTrans
                clsParts.Transaction = sqlTrans

                ' The position is synced before the first field is read, so the inside-repair flag
                ' and the detail ID both come from the grid's selected line.
                clsDetail.BindMgr.Position = dgRepairCodes.CurrentRowIndex

                If clsDetail.fldB_InsideRepair Then
                    clsParts.Criteria = clsDetail.fldIntRODetailID.ToString
                    clsParts.LoadRecordSet(eLookType.eBrowse)
                    ' The loop reads the current part and then advances. With no parts loaded it
                    ' does nothing, and the line is simply deleted.
                    For lngCount = 1 To clsParts.RecordCount
                        If clsParts.fldB_InventoryPart Then

                            'Using Inventory Common... Create a transaction record and update the inventory
                            clsInvCommon.SelectInventoryByID(clsParts.fldIntInventoryID)
                            clsInvCommon.fldStrSource = "REPAIR ORDER"
                            ' The header ID is recorded here, so the inventory transaction points
                            ' at the order the line belonged to.
                            clsInvCommon.fldStrPONumber = clsHeader.fldIntROHeaderID.ToString
                            clsInvCommon.fldStrUserName = UserName
                            clsInvCommon.fldIntEmployeeID = 1
                            clsInvCommon.fldIntVendorID = 1
                            clsInvCommon.fldSngTranCost = numPartCost.Value
                            clsInvCommon.fldSngTranTax = numPartTax.Value
                            clsInvCommon.fldSngTranFreight = numPartFreight.Value
                            ' This is the same negation as in the header delete: a quantity of 4
                            ' on the line becomes -4 in the inventory transaction.
                            clsInvCommon.fldSngTranQty = -clsParts.fldSngROQty
                            clsInvCommon.InsertTransaction()
                            clsInvCommon.UpdateInventory()

                        End If

                        clsParts.MoveNextRec()

                    Next

                End If
                'Delete relational records in child table
                clsDetail.BindMgr.Position = dgRepairCodes.CurrentRowIndex

                ' Child records of the line are removed before the line itself, using the ID read
                ' after the position was synced again just above.
                clsDetail.DeleteRelatedRecords(clsDetail.fldIntRODetailID)
                clsDetail.DeleteRecord()

                'Commit the transaction... no exceptions were thrown
                sqlTrans.Commit()

            End If

            '  Save current mode of form
            FormMode = eFormMode.BrowseMode

            ' The delete moves the bind manager's position, so the grid selection is synced to it.
            ' The same sync runs when the operator declines. With no line left there is no row to
            ' select (Mono's grid fails on one).
            If clsDetail.RecordCount > 0 Then dgRepairCodes.CurrentRowIndex = clsDetail.BindMgr.Position

        Catch eSQL As SqlClient.SqlException

            ' Rollback undoes the inventory transactions and any deletes already done, so a
            ' failure leaves the line and its stock figures unchanged.
            If sqlTrans IsNot Nothing Then sqlTrans.Rollback()

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            If sqlTrans IsNot Nothing Then sqlTrans.Rollback()

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            ' The transaction is disposed whether the delete committed, rolled back or was
            ' declined; in the last case sqlTrans is Nothing.
            If sqlTrans IsNot Nothing Then sqlTrans.Dispose()
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Starts a new part on the current line. Unlike the new detail command, it inserts a record
    ''' unconditionally after saving any pending add or edit.
    ''' </summary>
    Private Sub PartNewCommand()

        Try

            '  Change the cursor
            Me.Cursor = Cursors.WaitCursor

            ' A failed validation exits here, before any new part row is created.
            If FormMode = eFormMode.AddMode Or FormMode = eFormMode.EditMode Then
                '  Update the current record.
                If Me.Validate = False Then Exit Sub
                SavePart()
            End If

            '  Insert a record.
            clsParts.NewRecord()

            ' The markup field is prefilled with the customer's parts markup, formatted as text.
            numMarkUp.Text = clsROCommon.fldSngCustomerPartsMarkup.ToString

            '  Save current mode of form
            FormMode = eFormMode.AddMode


        Catch eSQL As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' The part binding manager is moved to the row selected in dgParts, so EditRecord acts on the
    ''' row the operator chose.
    ''' </summary>
    Private Sub PartEditCommand()

        Try

            '  Change the cursor
            Me.Cursor = Cursors.WaitCursor

            '  Make the Current row the one to edit
            clsParts.BindMgr.Position = dgParts.CurrentRowIndex

            '  Start editing the record
            clsParts.EditRecord()

            '  Save current mode of form
            FormMode = eFormMode.EditMode


        Catch eSQL As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' This has no Try block. It validates the form and saves the part, and any exception from
    ''' SavePart goes to the caller.
    ''' </summary>
    Private Sub PartSaveCommand()

        If Me.Validate = False Then Exit Sub
        SavePart()

    End Sub

    ''' <summary>
    ''' Discards pending changes to the current part and returns the form to browsing.
    ''' </summary>
    Private Sub PartUndoCommand()

        Try

            '  Change the cursor
            Me.Cursor = Cursors.WaitCursor

            '  UNDO the record.
            clsParts.UndoRecord()

            '  Save current mode of form
            FormMode = eFormMode.BrowseMode


        Catch eSQL As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the part selected in dgParts. It records the part description, writes an inventory
    ''' transaction when needed, removes the part and re-saves the detail and header rows, all in
    ''' one transaction.
    ''' </summary>
    Private Sub PartDeleteCommand()

        Dim lngCount As Integer
        Dim sqlTrans As SqlClient.SqlTransaction

        Try

            ' Validation runs before the confirmation prompt. If it fails, the operator is never
            ' asked, and nothing changes.
            If Me.Validate = False Then Exit Sub

            'Confirm delete choice with operator
            If MessageBox.Show("Do you want to delete the current record?", "Warning Message", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then


                '  Change the cursor
                Me.Cursor = Cursors.WaitCursor

                ' The position is synced first, so CalculatePartTotal and all the field reads
                ' below use the selected part.
                clsParts.BindMgr.Position = dgParts.CurrentRowIndex

                'Recalculate repair total
                CalculatePartTotal(False)

                'Begin a transaction
                sqlTrans = SQLConnection.BeginTransaction

                'Attach the sqlTrans to the transaction object associated with each command for each object
                clsDetail.Transaction = sqlTrans
                clsHeader.Transaction = sqlTrans
                clsInvCommon.Transaction = sqlTrans
                clsROCommon.Transaction = sqlTrans
                clsParts.Transaction = sqlTrans

                ' The description text and part-code key currently in the entry controls are
                ' passed to the inventory object, inside the same transaction as the delete.
                clsInvCommon.UpdatePartDescription(txtPartDescription.Text, lookPartCode.PrimaryKey)
                ' An inventory transaction is written only when the line is an inside repair and
                ' the part is an inventory part. And evaluates both flags here.
                If clsDetail.fldB_InsideRepair And clsParts.fldB_InventoryPart Then
                    clsInvCommon.SelectInventoryByID(clsParts.fldIntInventoryID)
                    clsInvCommon.fldStrSource = "REPAIR ORDER"
                    clsInvCommon.fldStrPONumber = clsHeader.fldIntROHeaderID.ToString
                    clsInvCommon.fldStrUserName = UserName
                    clsInvCommon.fldIntEmployeeID = 1
                    clsInvCommon.fldIntVendorID = 1
                    clsInvCommon.fldSngTranCost = numPartCost.Value
                    clsInvCommon.fldSngTranTax = numPartTax.Value
                    clsInvCommon.fldSngTranFreight = numPartFreight.Value
                    ' The removed part's repair quantity is negated. For example, a quantity of 1
                    ' becomes -1.
                    clsInvCommon.fldSngTranQty = -clsParts.fldSngROQty
                    clsInvCommon.InsertTransaction()
                    clsInvCommon.UpdateInventory()
                End If

                'Delete the current record and update the bindings.
                clsParts.SetCommands()
                ' SetCommands is called immediately before DeleteRecord, while clsParts already
                ' holds the shared transaction.
                clsParts.DeleteRecord()

                ' The detail and header rows are saved after the part is removed and inside the
                ' same transaction, so they commit or roll back together with the delete.
                clsDetail.SaveRecord()
                clsHeader.SaveRecord()

                'Commit the transaction... no exceptions were thrown
                sqlTrans.Commit()

            End If

            '  Save current mode of form
            FormMode = eFormMode.BrowseMode

            ' Syncs the grid selection to the part row the bind manager moved to, if one is left.
            If clsParts.RecordCount > 0 Then dgParts.CurrentRowIndex = clsParts.BindMgr.Position

        Catch eSQL As SqlClient.SqlException

            ' Rollback also undoes the description update and the inventory transaction written
            ' before the failure.
            If sqlTrans IsNot Nothing Then sqlTrans.Rollback()

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            If sqlTrans IsNot Nothing Then sqlTrans.Rollback()

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            If sqlTrans IsNot Nothing Then sqlTrans.Dispose()
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Starts a new labor or vendor entry. The current detail line's inside-repair flag decides
    ''' which data object is used: inside repairs use clsLabor, and all other lines use clsVendor.
    ''' </summary>
    Private Sub LaborNewCommand()

        Try

            '  Change the cursor
            Me.Cursor = Cursors.WaitCursor


            If FormMode = eFormMode.AddMode Or FormMode = eFormMode.EditMode Then
                '  Update the current record.
                If Me.Validate = False Then Exit Sub

                ' When the line is an inside repair, SaveLabor runs and the jump skips SaveVendor.
                ' In every other case only SaveVendor runs.
                Select Case clsDetail.fldB_InsideRepair
                    Case True
                        SaveLabor()
                        GoTo Puked
                End Select
                SaveVendor()
Puked:
            End If

            ' A new record is created only if the form is in BrowseMode after the save, mirroring
            ' the new detail command.
            If FormMode = eFormMode.BrowseMode Then
                '  Insert a record.
                Select Case clsDetail.fldB_InsideRepair
                    Case False
                        clsVendor.NewRecord()
                    Case True
                        clsLabor.NewRecord()
                        ' New labor entries start with the customer's labor rate. New vendor
                        ' entries get no default.
                        numLaborRate.Text = clsROCommon.fldSngCustomerLaborRate.ToString
                End Select


                '  Save current mode of form
                FormMode = eFormMode.AddMode
            End If

        Catch eSQL As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Both kinds of entry share the dgLaborVendor grid, so the inside-repair flag decides which
    ''' binding manager follows the selected row and which record goes into edit.
    ''' </summary>
    Private Sub LaborEditCommand()

        Try

            '  Change the cursor
            Me.Cursor = Cursors.WaitCursor

            Select Case clsDetail.fldB_InsideRepair
                Case False
                    '  Make the Current row the one to edit
                    clsVendor.BindMgr.Position = dgLaborVendor.CurrentRowIndex

                    '  Start editing the record
                    clsVendor.EditRecord()
                Case True
                    '  Make the Current row the one to edit
                    clsLabor.BindMgr.Position = dgLaborVendor.CurrentRowIndex

                    '  Start editing the record
                    clsLabor.EditRecord()
            End Select

            '  Save current mode of form
            FormMode = eFormMode.EditMode


        Catch eSQL As SqlClient.SqlException

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SQLError = eSQL
            frmErr.ShowDialog()


        Catch eSys As Exception

            Dim frmErr As New FWShared.frmDisplayError

            frmErr.SystemError = eSys
            frmErr.ShowDialog()


        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

#End Region

End Class
