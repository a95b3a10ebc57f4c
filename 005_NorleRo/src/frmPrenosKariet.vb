' Shows and switches the AUTUPLOAD database parameter, which marks data for transfer at the next
' communication. Init applies the language settings and shows the current state. Setting writes
' the flag from PriznakAutUpload, clearing writes "0", and both then read the parameter back to
' refresh the label.
Option Compare Text

Public Class frmPrenosKariet
    Inherits System.Windows.Forms.Form

    Public Function Init() As Boolean
        Main.[Global].JazykovaVerzia(Me)
        ZistiStav()
        Return True
    End Function

    Private Sub cmdNastav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNastav.Click
        Dim Rec As String
        Rec = CGlobalFrm.PriznakAutUpload()
        CGlobalFrm.WriteDBParamOznam("AUTUPLOAD", Rec)
        ZistiStav()
    End Sub

    Private Sub cmdZrusit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click
        CGlobalFrm.WriteDBParamOznam("AUTUPLOAD", "0")
        ZistiStav()
    End Sub

    Private Sub ZistiStav()
        Dim Rec As String = Nothing
        Main.GlobalLib.ReadDBParam("AUTUPLOAD", Rec, False, False)
        ' A Nothing value compares equal to "" in Visual Basic, so a missing parameter also counts
        ' as not set.
        If Rec = "0" Or Rec = "" Then
            lblStav.Text = "Nenastavený príznak pre prenos"
        Else
            lblStav.Text = "Prenos pri najbližšej komunikácii"

        End If
    End Sub
End Class
