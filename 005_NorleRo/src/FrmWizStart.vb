' Works as a checklist of setup steps: clicking a link label ticks its paired checkbox and then
' opens one editing form modally, so the checkboxes record which steps the user has opened. Most
' links give the child form the same combined mode flags and call Init with two empty strings. The
' settings and calendar-generation links call a parameterless Init instead. A dialog is shown only
' when its Init returns True.
Imports CalriTro
Imports SelvelioFunc
Imports ControlLib
Imports NorleRo.Main

Public Class frmWizStart

    Private Sub frmWizStart_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 is the only key handled here.
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        ' The help path goes through CStr, and the topic string picks one page inside that help
        ' file.
        Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmsprievodca.htm")
    End Sub


    Private Sub lblOrg_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblOrg.LinkClicked
        ' The checkbox is ticked before Init runs, so it stays ticked even if Init returns False
        ' and no dialog appears.
        chkOrg.cbChecked = True
        Dim frm As New frmOrgStrukt
        ' Or merges the two flags into one value, so the child form gets both modes at once; the
        ' other browse-form links repeat this combination.
        frm.ModFormulara = (eBrowseDetailMod.modEditacia Or eBrowseDetailMod.modFilterEnabled)
        If frm.Init("", "") Then
            ' ShowDialog blocks until the child closes and makes this form its owner, so only one
            ' child opens from here at a time.
            frm.ShowDialog(Me)
        End If
    End Sub

    Private Sub lblSviatky_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSviatky.LinkClicked
        chkSviatky.cbChecked = True
        Dim frm As New frmSviatky
        frm.ModFormulara = (eBrowseDetailMod.modEditacia Or eBrowseDetailMod.modFilterEnabled)
        If frm.Init("", "") Then
            frm.ShowDialog(Me)
        End If
    End Sub

    Private Sub lblNastav_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblNastav.LinkClicked
        chkNastav.cbChecked = True
        Dim frm As New frmNastavenia
        ' Unlike most links, this one sets no mode flags and calls Init without arguments.
        If frm.Init() Then
            frm.ShowDialog(Me)
        End If
    End Sub

    Private Sub lblSnimac_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSnimac.LinkClicked
        chkSnimac.cbChecked = True
        Dim frm As New frmSnimace
        frm.ModFormulara = (eBrowseDetailMod.modEditacia Or eBrowseDetailMod.modFilterEnabled)
        If frm.Init("", "") Then
            frm.ShowDialog(Me)
        End If
    End Sub

    Private Sub lblPrer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblPrer.LinkClicked
        chkPrer.cbChecked = True
        Dim frm As New frmPrerusenia
        frm.ModFormulara = (eBrowseDetailMod.modEditacia Or eBrowseDetailMod.modFilterEnabled)
        If frm.Init("", "") Then
            frm.ShowDialog(Me)
        End If
    End Sub

    Private Sub lblDoby_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblDoby.LinkClicked
        chkDoby.cbChecked = True
        Dim frm As New frmDoby
        frm.ModFormulara = (eBrowseDetailMod.modEditacia Or eBrowseDetailMod.modFilterEnabled)
        If frm.Init("", "") Then
            frm.ShowDialog(Me)
        End If
    End Sub

    Private Sub lblKal_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblKal.LinkClicked
        chkKal.cbChecked = True
        Dim frm As New frmKalendare
        frm.ModFormulara = (eBrowseDetailMod.modEditacia Or eBrowseDetailMod.modFilterEnabled)
        If frm.Init("", "") Then
            frm.ShowDialog(Me)
        End If
    End Sub

    Private Sub lblGenKal_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblGenKal.LinkClicked
        chkGenKal.cbChecked = True
        Dim frm As New frmKalGen
        ' Same pattern as the settings link: no mode flags and a parameterless Init.
        If frm.Init() Then
            frm.ShowDialog(Me)
        End If
    End Sub

    Private Sub lblZam_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblZam.LinkClicked
        chkZam.cbChecked = True
        Dim frm As New frmZamestnanci
        frm.ModFormulara = (eBrowseDetailMod.modEditacia Or eBrowseDetailMod.modFilterEnabled)
        If frm.Init("", "") Then
            frm.ShowDialog(Me)
        End If
    End Sub

    Private Sub frmWizStart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs once on Load, before the form is first shown.
        Main.Global.JazykovaVerzia(Me)
    End Sub

End Class
