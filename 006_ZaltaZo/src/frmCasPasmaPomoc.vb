''' <summary>
''' Modal help window whose label, filled by Init, lists the rules a terminal's time bands must
''' follow: 15 rows, the first starting at 00:01, the last ending at 23:59, and each starting a
''' minute after the previous one ends.
''' </summary>
Public Class frmCasPasmaPomoc

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub Init()
        Label1.Text = "Podmienky nastavenia časových pásiem:" & vbNewLine & vbNewLine & _
                      "   - vyplnenie všetkých 15 riadkov tabuľky" & vbNewLine & _
                      "   - 'Čas od' v prvom riadku musí byť 00:01" & vbNewLine & _
                      "   - 'Čas do' v poslednom riadku musí byť 23:59" & vbNewLine & _
                      "   - 'Čas od' je posunutý o jednu minútu voči hodnote 'Čas do' v predchádzajúcom riadku"
    End Sub

End Class
