' Declares the labor date, time, rate and total fields, the buttons and the helper objects of a
' repair order form built on frmStandard, using WithEvents so this class can bind their events
' with Handles.
Partial Public Class frmRepairOrder
    Inherits frmStandard

#Region "Windows Form Designer generated code "
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents d_LaborDate As FWControls.FWDate
    Friend WithEvents numLaborTime As FWControls.FWNumber
    Friend WithEvents numLaborRate As FWControls.FWNumber
    Friend WithEvents numLaborTotal As FWControls.FWNumber
    Friend WithEvents btnLaborVendor As System.Windows.Forms.Button
    Friend WithEvents btnRepairCodes As System.Windows.Forms.Button
    ''' <summary>
    ''' Unlike the Friend controls, the header table object is Private, so only this class can reach
    ''' it.
    ''' </summary>
    Private WithEvents clsHeader As GarroRo.clsROHeaderTable
    Friend WithEvents panelButtons As System.Windows.Forms.Panel
    Friend WithEvents btnPartInfo As System.Windows.Forms.Button
#End Region

    Private clsROCommon As GarroRo.clsROCommon
    Private clsInvCommon As GarroRo.clsInventoryCommonCommands

    Private components As System.ComponentModel.IContainer
End Class
