''' <summary>
''' Strana ZaltaZo ku kniznici komunikacneho programu Phantom (Fantom.dll, ComApp "D"): odovzda
''' jej prikazovy subor (.cmd); vysledok necha kniznica v trans.rep alebo v subore chyby.
''' </summary>
Public Class CommDll

    Public Function ExecCmd(ByVal CmdSubor As String, ByVal Parametre As String) As Integer
        Return Fantom.Phantom.ExecCmd(CmdSubor, Parametre)
    End Function

    Public Function Verzia() As String
        Return Fantom.Phantom.Verzia()
    End Function

End Class
