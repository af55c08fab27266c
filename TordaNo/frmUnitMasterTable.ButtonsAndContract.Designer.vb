Partial Class frmUnitMasterTable
	Inherits frmStandard
#Region "Windows Form Designer generated code "
	Friend WithEvents btnParts As System.Windows.Forms.Button
	Friend WithEvents btnMeters As System.Windows.Forms.Button
	Friend WithEvents btnLicense As System.Windows.Forms.Button
	Friend WithEvents btnComponents As System.Windows.Forms.Button
	Friend WithEvents Label65 As System.Windows.Forms.Label
	Friend WithEvents lookContractNo As FWControls.FWLookUp
#End Region 
End Class
