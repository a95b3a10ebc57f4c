' Replaces the caller's last entry with the second entry when its interruption matches an item in
' the comma-separated setting.
Partial Public Class DochZam

#Region "Private Subs"

    ' skopíruje odchod/príchod
    Private Sub CopyVstupPrerZPredchDna(ByRef sPoslednyVstup As Vstup, ByVal sVstup2 As Vstup)
        ' An empty setting leaves the last entry unchanged.
        If Nastavenia.PrerZPredchDnaZ <> "" Then
            For Each sVysl As String In Split(Nastavenia.PrerZPredchDnaZ, ",")
                If sVysl = sVstup2.Prerusenie Then
                    ' ByRef, so the caller's own variable is overwritten.
                    sPoslednyVstup = sVstup2
                    Return
                End If
            Next
        End If
    End Sub


#End Region

End Class
