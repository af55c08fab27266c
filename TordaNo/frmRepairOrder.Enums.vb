' Lists the panels the repair order form can make active: general information, repair codes, labor
' and parts.
#Region " Imports Statements "

Option Explicit On
Option Strict On

Imports FWShared.DateTimeFunctions
Imports FWShared.MathFunctions
Imports FWShared.StringFunctions
Imports FWShared.Utilities

Imports GarroRo.clsEnums
Imports FWReportClass.clsEnums
Imports FWShared.frmRevision.Enums

Imports System.Data.SqlClient

#End Region

Partial Public Class frmRepairOrder
	Inherits TordaNo.frmStandard

#Region " Private Enums "

	Private Enum eActivePanel
		GeneralInfo
		RepairCodes
		Labor
		Parts
	End Enum

#End Region

#Region " Private Methods "

#End Region

#Region " Public Methods "

#End Region

End Class
