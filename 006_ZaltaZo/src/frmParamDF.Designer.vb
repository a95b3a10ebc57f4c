Partial Class frmParamDF
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdZrusit As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrdit As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFileBackup As System.Windows.Forms.TextBox
    Friend WithEvents txtFileInfo As System.Windows.Forms.TextBox
    Friend WithEvents txtInterval As System.Windows.Forms.TextBox
    Friend WithEvents cmdDirZal As System.Windows.Forms.Button
    Friend WithEvents cmdDirInfo As System.Windows.Forms.Button
    Friend WithEvents cdlOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cdlSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents txtDeleteLast As System.Windows.Forms.TextBox
    Friend WithEvents lblDeleteLast As System.Windows.Forms.Label
    Friend WithEvents opUploadPer As System.Windows.Forms.RadioButton
    Friend WithEvents opUploadMan As System.Windows.Forms.RadioButton
    Friend WithEvents lblInterval As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents eCasUpload As netTimeBox
    Friend WithEvents eCasZL As netTimeBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents eMesZL As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents eDenZL As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents eCasLZ As netTimeBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents eDenLZ As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents eMesLZ As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents eFileSVYDO As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmdFileSVYDO As System.Windows.Forms.Button
    Friend WithEvents opBilancTyz As System.Windows.Forms.RadioButton
    Friend WithEvents opBilancMes As System.Windows.Forms.RadioButton
    Friend WithEvents opBilancNo As System.Windows.Forms.RadioButton
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents opBilancTyzAD As System.Windows.Forms.RadioButton
    Friend WithEvents opBilancMesAD As System.Windows.Forms.RadioButton
    Friend WithEvents chkWaitAutDown As System.Windows.Forms.CheckBox
    Friend WithEvents TabDown As System.Windows.Forms.TabPage
    Friend WithEvents TabUp As System.Windows.Forms.TabPage
    Friend WithEvents TabCD As System.Windows.Forms.TabPage
    Friend WithEvents TabZL As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkExitNoDiag As System.Windows.Forms.CheckBox
    Friend WithEvents opComPhant32 As System.Windows.Forms.RadioButton
    Friend WithEvents opComFantom As System.Windows.Forms.RadioButton
    Friend WithEvents eShutdownApp As netTimeBox
    Friend WithEvents lblShutdownApp As System.Windows.Forms.Label
    Friend WithEvents eCasPokCD As netTimeBox
    Friend WithEvents eCasPokracCDxxx As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ePrerMailOd As netTimeBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ePrerMailDo As netTimeBox
    Friend WithEvents ePrerMailMail As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkPrerMailSN As System.Windows.Forms.CheckBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
