''' <summary>
''' Holds two shared string helpers. JeCasPolnoc tells whether an "h:m:s" string is exactly
''' midnight. VratNazovSuboru returns the text after the last backslash of a path.
''' </summary>
Public Class CGlobal
    Public Shared Function JeCasPolnoc(ByVal StrCAs As String) As Boolean
        If StrCAs <> "" Then
            Dim MyArr As String() = Split(StrCAs, ":")

            If MyArr.Length = 3 Then
                If IsNumeric(MyArr(0)) And IsNumeric(MyArr(1)) And IsNumeric(MyArr(2)) Then
                    ' Val compares numerically, so "00:0:000" counts as midnight. A two-part "0:0"
                    ' or a non-numeric part gives False, and so does Nothing, because it equals ""
                    ' in VB.
                    If Val(MyArr(0)) = 0 And Val(MyArr(1)) = 0 And Val(MyArr(2)) = 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Else
            Return False
        End If
    End Function

    Public Shared Function VratNazovSuboru(ByVal cesta As String) As String
        If cesta <> "" Then
            If InStr(cesta, "\") > 0 Then
                ' For example, "C:\dir\a.txt" gives "a.txt", and a path ending in "\" gives "".
                Return Mid(cesta, InStrRev(cesta, "\") + 1)
            Else
                Return cesta
            End If
        Else
            Return ""
        End If
    End Function

End Class
