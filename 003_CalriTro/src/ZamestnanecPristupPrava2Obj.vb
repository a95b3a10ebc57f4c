''' <summary>
''' Splits a flag string into three one-character fields and joins them back, filling any missing
''' position with "0".
''' </summary>
Public Class ZamestnanecPristupPrava2Obj

    Public Rozsirene As String = ""
    Public EvidZamZakaz As String = ""
    Public EvidZamPP As String = ""

    ''' <summary>
    ''' Characters past the third are ignored, so "1101" is stored as "1", "1" and "0".
    ''' </summary>
    Public Sub CreateCisObj(ByVal PristupPrava2 As String)

        Rozsirene = "0"
        If PristupPrava2.Length > 0 Then
            Rozsirene = Mid(PristupPrava2, 1, 1)
        End If

        EvidZamZakaz = "0"
        If PristupPrava2.Length > 1 Then
            EvidZamZakaz = Mid(PristupPrava2, 2, 1)
        End If

        EvidZamPP = "0"
        If PristupPrava2.Length > 2 Then
            EvidZamPP = Mid(PristupPrava2, 3, 1)
        End If

    End Sub

    Public Function CreateRetazec() As String
        ' After CreateCisObj("1"), this returns "100".
        Return Rozsirene & EvidZamZakaz & EvidZamPP
    End Function

End Class
