Partial Public Class frmImportContact
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnHelpPrefix As System.Windows.Forms.Button
    Friend WithEvents btnHelpText3 As System.Windows.Forms.Button
    Friend WithEvents btnHelpText2 As System.Windows.Forms.Button
    Friend WithEvents btnHelpText1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnHelpExcel3 As System.Windows.Forms.Button
    Friend WithEvents btnHelpExcel2 As System.Windows.Forms.Button
    Friend WithEvents btnHelpExcel1 As System.Windows.Forms.Button
    Friend WithEvents btnHelpAccess2 As System.Windows.Forms.Button
    Friend WithEvents btnHelpAccess1 As System.Windows.Forms.Button
    Friend WithEvents btnHelpAccess3 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents CtrImportCampo5 As garverix.ctrImportCampo
    Friend WithEvents CtrImportCampo4 As garverix.ctrImportCampo
    Friend WithEvents CtrImportCampo3 As garverix.ctrImportCampo
    Friend WithEvents CtrImportCampo2 As garverix.ctrImportCampo
    Friend WithEvents CtrImportCampo1 As garverix.ctrImportCampo
    Friend WithEvents CtrImportCampo7 As garverix.ctrImportCampo
    Friend WithEvents CtrImportCampo6 As garverix.ctrImportCampo
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbUpdate As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
