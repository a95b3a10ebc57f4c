Partial Class frmParamDF
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdDirImportSAP As System.Windows.Forms.Button
    Friend WithEvents eDirImportSAP As System.Windows.Forms.TextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label

    Friend WithEvents chkCamIPlogNP As System.Windows.Forms.CheckBox
    Friend WithEvents chkCamDeletePhotoArch As System.Windows.Forms.CheckBox

    Friend WithEvents cmdDirZalPF As System.Windows.Forms.Button
    Friend WithEvents txtFileBackupPF As System.Windows.Forms.TextBox
    Friend WithEvents lblFileBackupPF As System.Windows.Forms.Label

    Friend WithEvents eDirImportSAPpri As System.Windows.Forms.TextBox
    Friend WithEvents Label64 As System.Windows.Forms.Label

    Friend WithEvents chkTSSyncTime As System.Windows.Forms.CheckBox

    Friend WithEvents Label31 As System.Windows.Forms.Label

End Class
