' Copies closed-period summary values from a source DataRow into an export row under PAM column
' names, converting each value to a string. Two settings flags decide whether extra columns are
' filled. A checkbox handler stores the chosen period mode in the shared settings.
#Region "Imports"
Imports CalriTro
#End Region

Partial Public Class frmExportPAM
    Inherits System.Windows.Forms.Form

#Region "Sprcovanie udajov"
    ''' <summary>
    ''' drN is filled column by column. Using &amp; "" turns each value into a string, so a DBNull
    ''' source becomes an empty string instead of raising an error.
    ''' </summary>
    Private Sub CopyZdrojSumCielSumRozsUzav(ByVal dr As DataRow, ByRef drN As DataRow)
        drN("OsCislo") = dr("OsCislo") & ""
        drN("PAMFond") = dr("FondUzav") & ""
        drN("PAMOdpracovane") = dr("OdpracUzav") & ""
        drN("PAMNocnyPrip") = dr("PrNocUzav") & ""
        drN("PAMPopolPrip") = dr("PrPopUzav") & ""
        drN("PAMOdprCezSv") = dr("Pol1Uzav") & ""
        drN("PAMOdpracSv") = dr("SvUzav") & ""
        drN("PAMOdpracSvPp") = dr("SvPpUzav") & ""
        drN("PAMOdpracPp") = dr("PpUzav") & ""
        ' Unlike its neighbours, this overtime value is passed through HMTime.VratZapCasUzavBrowse
        ' rather than copied as text.
        drN("PAMNadcasUzav") = HMTime.VratZapCasUzavBrowse(dr("NadcasUzav") & "", False)
        drN("PAMNadcasPrepl") = dr("NadcasPreplatUzav") & ""
        drN("PAMNeodpSv") = dr("NahrSvSumUzav") & ""
        drN("PAMOdpracSo") = dr("OdpracSoUzav") & ""
        drN("PAMOdpracNe") = dr("OdpracNeUzav") & ""
        drN("PAMNadcasPracDni") = dr("Pol3Uzav") & ""
        drN("PAMNadcasSv") = dr("NadcasSvUzav") & ""
        drN("PAMNadcasPp") = dr("NadcasPpUzav") & ""
        drN("PAMNadcasSvPp2") = dr("Pol5Uzav") & ""
        drN("PAMNadcasNe") = dr("NadcasNeUzav") & ""
        drN("PAMNadcasSo") = dr("Pol4Uzav") & ""

        drN("PAMNadcasAktMes") = dr("Pol7Uzav") & ""

        drN("PAMMzSv") = dr("MzSvUzav") & ""

        drN("PAMMzPp") = dr("MzPpUzav") & ""


        ' When this flag is off, the Saturday and Sunday columns of drN are left untouched.
        If Main.GlobalLib.Nastavenia.DB_Rok2018 Then
            drN("PAMMzSo") = dr("MzSoUzav") & ""
            drN("PAMMzNe") = dr("MzNeUzav") & ""
        End If

        If Main.GlobalLib.Nastavenia.DB_RozsUzav3 = True Then
            ' These source columns lack the Uzav suffix. The three values are converted to
            ' seconds, summed and then turned back into a time string.
            Dim lPracDni As Integer = HMTime.StringToSek(dr("NadcasPreplat2") & "") + HMTime.StringToSek(dr("NadcasPreplat5") & "") + HMTime.StringToSek(dr("NadcasPreplat4") & "")
            drN("PAMNadcPreplPracDni") = HMTime.SekToString(lPracDni)
            drN("PAMNadcPreplPrPok") = dr("NadcasPreplat3") & ""
        End If
    End Sub

#End Region

    Private Sub chkCasInt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCasInt.CheckedChanged
        ' Stores "1" when checked and "0" otherwise.
        If chkCasInt.Checked Then
            Main.GlobalLib.Nastavenia.PAMObdobie = "1"
        Else
            Main.GlobalLib.Nastavenia.PAMObdobie = "0"
        End If
    End Sub

End Class
