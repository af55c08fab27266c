Imports FWShared.SharedData
Imports System.Data.OleDb
Imports FWControls.modControls
Imports System.Data.SqlClient
Imports FWDataModule.SharedFunctions
Imports FWShared.Utility
Imports FWDataModule.Lookups
Imports NorbeVan.CommandNames
Imports NorbeVan.DocumentsEnum
Imports NorbeVan.DateControlToDateRange
Imports NorbeVan.DatesOptionsEnum
Imports FWDataModule
Imports System.Windows.Forms
Imports FWShared
Imports System.Drawing
Imports FWDataModule.FWTableNames
Imports FWDataModule.DataFields


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
