Partial Class frmRepairOrder
	Inherits frmStandard
	Friend WithEvents Labor_AssemblyCode As FWControls.FWTextBox
	Friend WithEvents Labor_Status As FWControls.FWTextBox
    Friend WithEvents Labor_UnitID As FWControls.FWTextBox
    Friend WithEvents Labor_RONumber As FWControls.FWNumber
	Friend WithEvents Labor_RepairCode As FWControls.FWTextBox
	Friend WithEvents Parts_InsideRepair As FWControls.FWCheckBox
	Friend WithEvents Parts_AssemblyCode As FWControls.FWTextBox
	Friend WithEvents Parts_Status As FWControls.FWTextBox
	Friend WithEvents Parts_UnitID As FWControls.FWTextBox
	Friend WithEvents Parts_RONumber As FWControls.FWNumber
	Friend WithEvents Parts_RepairCode As FWControls.FWTextBox
	Friend WithEvents lblWarrantyMessage As System.Windows.Forms.Label
	Friend WithEvents lblComponentWarranty As System.Windows.Forms.Label
	Friend WithEvents Label45 As System.Windows.Forms.Label
	Friend WithEvents Label49 As System.Windows.Forms.Label
	Friend WithEvents Label55 As System.Windows.Forms.Label
	Friend WithEvents Label56 As System.Windows.Forms.Label
	Friend WithEvents chkLaborTaxable As FWControls.FWCheckBox
	Friend WithEvents Label57 As System.Windows.Forms.Label
	Friend WithEvents txtUserName As FWControls.FWTextBox
	Friend WithEvents btnDefaultRONote As System.Windows.Forms.Button
	Friend WithEvents txtDateCreated As FWControls.FWTextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents txtDownTime As FWControls.FWTextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents numQuantity As FWControls.FWNumber
    Friend WithEvents numMarkUp As FWControls.FWNumber
    Friend WithEvents lblMarkUp As System.Windows.Forms.Label
End Class
