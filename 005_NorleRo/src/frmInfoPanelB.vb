''' <summary>
''' Info-panel kiosk of /INFOPANEL5 and /INFOPANEL5E: frmInfoPanel whose card opens frmDochZamIP5.
''' With ModEnter (5E) the reader ends each card with Enter; without it a card is its first six
''' characters, as frmDochZamIP5 reads them, and an unfinished one is dropped after three seconds.
''' </summary>
Public Class frmInfoPanelB
    Inherits frmInfoPanel

    Private mModEnter As Boolean
    Private WithEvents TimerVstup As New System.Windows.Forms.Timer With {.Interval = 3000}

    Public Sub New()
        MyBase.New()
        Me.Name = "frmInfoPanelB"
    End Sub

    Public Overloads Function Init(ByVal Typ As Integer, ByVal ModEnter As Boolean) As Boolean
        mModEnter = ModEnter
        ' Typ 1 is this panel's only kind; frmInfoPanel's own types are 1 to 4, so it moves past them.
        Return MyBase.Init(Typ + 4)
    End Function

    Protected Overrides Sub PoZnaku()
        If mModEnter Then Exit Sub
        TimerVstup.Stop()
        If Len(mPamat) >= 6 Then
            Dim Karta As String = mPamat
            mPamat = ""
            ZobrazDochadzku(Karta)
        Else
            TimerVstup.Start()
        End If
    End Sub

    Private Sub TimerVstup_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerVstup.Tick
        TimerVstup.Stop()
        mPamat = ""
    End Sub

    Protected Overrides Sub ZobrazDochadzkuB(ByVal OsCislo As String, ByVal Karta As String)
        Dim f As New frmDochZamIP5
        f.OsCislo = OsCislo
        f.CisloKartyInfoPanel = Karta
        f.ModEnter = mModEnter
        If f.Init() Then f.ShowDialog(Me)
    End Sub

End Class
