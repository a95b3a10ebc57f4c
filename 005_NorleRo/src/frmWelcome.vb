''' <summary>
''' Welcome dialog that, on load, sets its icon, passes itself to Main.Global.JazykovaVerzia, fills
''' its labels and starts cmdWiz blinking. cmdWiz stops the blinking and opens frmWizStart modally,
''' leaving this dialog open afterwards. cmdZrus closes it with DialogResult.OK, first saving
''' "NoShowWS" as "1" through WriteDBParamOznam only when chkNezobraz is checked.
''' </summary>
Public Class frmWelcome

    Private Sub frmWelcome_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain()
        Main.Global.JazykovaVerzia(Me)
        Me.lblWelcome.Text = Me.lblWelcome.Text + " SELVELIO"
        Me.Label1.Text = "Pre prvotné nastavenie dochádzkového systému SELVELIO Vám odporúčame zobraziť sprievodcu prvotným nastavením. Ak sprievodcu budete chcete použiť neskôr, zvoľte potom v hlavnom okne aplikácie položku menu Servis - Prvotné nastavenie dochádzkového systému"

        Me.cmdWiz.StartBlik()
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        If Me.chkNezobraz.Checked Then Call CGlobalFrm.WriteDBParamOznam("NoShowWS", "1")
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdWiz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWiz.Click
        Me.cmdWiz.StopBlik()
        Dim fWiz As New frmWizStart
        fWiz.ShowDialog(Me)
    End Sub
End Class
