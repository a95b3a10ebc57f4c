''' <summary>
''' Lets the user pick one of three modes before saving. On confirm, a checked opPoslDen gives
''' poslednyden, otherwise a checked opNocne gives lennocne, otherwise vsetky; the result is stored
''' in Param and DialogResult becomes OK. Cancel sets DialogResult to Cancel and leaves Param
''' untouched.
''' </summary>
Public Class frmDochZamAutKorUlozParam
    Inherits NorleRo.AfrmOkZrusit

#Region " Windows Form Designer generated code "
#End Region

#Region " Premenne "
    Public Enum eTypUlozAutDoby
        vsetky = 1
        lennocne = 2
        poslednyden = 3
    End Enum
    Public Param As eTypUlozAutDoby
#End Region

#Region " Zrus "
    Private Sub frmDochZamAutKorUlozParam_OnZrusClick() Handles MyBase.OnZrusClick
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
#End Region

#Region " OK "
    Private Sub frmDochZamAutKorUlozParam_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick

        If opPoslDen.Checked Then
            Param = eTypUlozAutDoby.poslednyden
        ElseIf opNocne.Checked Then
            Param = eTypUlozAutDoby.lennocne
        Else
            Param = eTypUlozAutDoby.vsetky
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub
#End Region
End Class
