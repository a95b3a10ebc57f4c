' Edits the settings for export 28: a fixed-time flag with a before time and an after time, and a
' flexible-time flag with an over time. Init loads the saved "Export28" database parameter into
' the controls. Confirming builds a new Export28 from the controls, writes the same pipe-separated
' string back and closes with OK, so the caller should read Param28 only after an OK result.
Option Compare Text
Imports CalriTro
Imports CalriTro.HMTime

Public Class frmDochZamExp28
    Inherits AfrmOkZrusit

#Region "    Premenne    "
    Private WithEvents frmP As frmPrerusenia
#End Region

#Region "    Data    "
    ''' <summary>
    ''' Filled only on confirm. After Cancel it keeps its earlier value, which is Nothing if the
    ''' form was never confirmed.
    ''' </summary>
    Public Param28 As Export28
#End Region

#Region "    Init    "
    Public Function Init() As Boolean
        [Global].JazykovaVerzia(Me)

        Dim Param As String

        ' The parameter holds five pipe-separated fields in order: fixed flag, before time, after
        ' time, flexible flag, over time. A missing field, a flag other than "1" or a time of
        ' "00:00" leaves the control at its default, so shorter saved strings still load.
        GlobalLib.ReadDBParam("Export28", Param, False, False)
        If Param <> "" Then
            Dim Parts As String() = Split(Param, "|")
            If Parts.Length > 0 AndAlso Parts(0) = "1" Then chkPevna.Checked = True
            If Parts.Length > 1 AndAlso Parts(1) <> "00:00" Then ePevnaPred.TimeValue = StringToTime2(Parts(1))
            If Parts.Length > 2 AndAlso Parts(2) <> "00:00" Then ePevnaPo.TimeValue = StringToTime2(Parts(2))

            If Parts.Length > 3 AndAlso Parts(3) = "1" Then chkPruzna.Checked = True
            If Parts.Length > 4 AndAlso Parts(4) <> "00:00" Then ePruznaNad.TimeValue = StringToTime2(Parts(4))
        End If
    End Function
#End Region

#Region "    Buttons     "
    Private Sub frmDochZamExp28_OnZrusClick() Handles MyBase.OnZrusClick
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmDochZamExp28_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Param28 = New Export28
        Dim WParam As String = ""
        Param28.PevnaAno = chkPevna.Checked
        Dim WVal As String = "0"
        If chkPevna.Checked Then WVal = "1"
        WParam = WVal

        Param28.PevnaPred = ePevnaPred.TimeValue
        ' Zero or earlier times are stored as "00:00", which Init skips on reload, so they come
        ' back as the control's default.
        If ePevnaPred.TimeValue > #12:00:00 AM# Then
            WVal = FormatHHMM(ePevnaPred.TimeValue)
        Else : WVal = "00:00"
        End If
        WParam &= "|" & WVal

        Param28.PevnaPo = ePevnaPo.TimeValue
        If ePevnaPo.TimeValue > #12:00:00 AM# Then
            WVal = FormatHHMM(ePevnaPo.TimeValue)
        Else : WVal = "00:00"
        End If
        WParam &= "|" & WVal

        Param28.PruznaAno = chkPruzna.Checked
        WVal = "0"
        If chkPruzna.Checked Then WVal = "1"
        WParam &= "|" & WVal

        Param28.PruznaNad = ePruznaNad.TimeValue
        If ePruznaNad.TimeValue > #12:00:00 AM# Then
            WVal = FormatHHMM(ePruznaNad.TimeValue)
        Else : WVal = "00:00"
        End If
        WParam &= "|" & WVal

        ' With both boxes unchecked and all times zero, the saved string is
        ' "0|00:00|00:00|0|00:00".
        CGlobalFrm.WriteDBParamOznam("Export28", WParam)

        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

#End Region

#Region "   Ostatne    "
    Private Sub frmDochZamExp28_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmDochZamExp28.htm")
    End Sub
#End Region

    Private Sub chkPevna_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPevna.CheckedChanged

    End Sub
End Class
