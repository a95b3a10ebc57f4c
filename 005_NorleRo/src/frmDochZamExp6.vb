' Edits the settings for export 6: a difference flag and a difference time. Init loads the saved
' "Export6" database parameter into the two controls. Confirming fills a new Export6, saves the
' same two-field string and closes with OK.
Option Compare Text
Imports CalriTro
Imports CalriTro.HMTime

Public Class frmDochZamExp6
    Inherits AfrmOkZrusit

#Region "    Premenne    "
#End Region

#Region "    Data    "
    ''' <summary>
    ''' Set only when confirmed, so the caller should read it after an OK result.
    ''' </summary>
    Public Param6 As Export6
#End Region

#Region "    Init    "
    Public Function Init() As Boolean
        [Global].JazykovaVerzia(Me)

        Dim Param As String

        ' The expected form is "flag|time". A missing field, a flag other than "1" or a time of
        ' "00:00" leaves the control unchanged.
        GlobalLib.ReadDBParam("Export6", Param, False, False)
        If Param <> "" Then
            Dim Parts As String() = Split(Param, "|")
            If Parts.Length > 0 AndAlso Parts(0) = "1" Then chkRozdiel.Checked = True
            If Parts.Length > 1 AndAlso Parts(1) <> "00:00" Then eRozdiel.TimeValue = StringToTime2(Parts(1))
        End If
    End Function
#End Region

#Region "    Buttons     "
    Private Sub frmDochZamExp6_OnZrusClick() Handles MyBase.OnZrusClick
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmDochZamExp6_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Param6 = New Export6
        Dim WParam As String = ""
        Param6.RozdielAno = chkRozdiel.Checked
        Dim WVal As String = "0"
        If chkRozdiel.Checked Then WVal = "1"
        WParam = WVal

        Param6.RozdielMenej = eRozdiel.TimeValue
        ' A zero time is saved as "00:00", so an unchecked box with no time gives "0|00:00".
        If eRozdiel.TimeValue > #12:00:00 AM# Then
            WVal = FormatHHMM(eRozdiel.TimeValue)
        Else : WVal = "00:00"
        End If
        WParam &= "|" & WVal

        CGlobalFrm.WriteDBParamOznam("Export6", WParam)

        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

#End Region

#Region "   Ostatne    "
    ''' <summary>
    ''' F1 opens this form's topic in the application help file.
    ''' </summary>
    Private Sub frmDochZamExp6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmDochZamExp6.htm")
    End Sub
#End Region

End Class
