Option Strict On
Option Explicit On

Imports System.Math
Imports System.Data.SqlClient

Partial Public Class frmUnitMasterTable
    Inherits TordaNo.frmStandard

    ''' <summary>
    ''' Shared across the partial form files: startup sets its connection and assigns it to
    ''' objTable, and the save copies the fields into it and writes them in one transaction.
    ''' </summary>
    Private WithEvents clsTable As New GarroRo.clsUnitMasterTable
    Private components As System.ComponentModel.IContainer

    Private Sub frmUnitMasterTable_SpecialFunction() Handles Me.SpecialFunction
        Using frmNew As New frmChangeUnitID
        ' Unit ID 1 is refused and the form returns to browse mode; any other unit opens the
        ' dialog modally, working on this same clsTable.
        If clsTable.fldIntUnitID = 1 Then
            MessageBox.Show("You can not change the system constant UNKNOWN code.", "DrabeDex VB.Net", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Me.FormMode = eFormMode.BrowseMode
            Exit Sub
        Else
            frmNew.TableClass = Me.clsTable
            frmNew.ShowDialog()
            Exit Sub
        End If
        End Using
    End Sub
End Class
