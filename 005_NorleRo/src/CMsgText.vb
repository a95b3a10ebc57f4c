' Turns a message ID into user-facing text from the shared message dataset in GlobalLib.
' PrelozText does the lookup and picks the language. MessageWDS and TextMessage both call it
' first, then fill the [P1] to [P3] placeholders and tidy spacing and line breaks. MessageWDS
' shows the result in a dialog, while TextMessage returns it as a string.
Option Compare Text
Imports System.Data
Imports Main

Public Class CMsgText

    ''' <summary>
    ''' Returns the button the user pressed. Only type Q offers Yes and No; every other type shows a
    ''' single-button dialog.
    ''' </summary>
    Public Shared Function MessageWDS(ByVal CisloText As String, Optional ByVal P1 As String = "", Optional ByVal P2 As String = "", Optional ByVal P3 As String = "") As MsgBoxResult
        'vrati podla cisla text z DBgrmsg
        Dim typ As String
        Dim txt As String
        Dim btns As MsgBoxStyle
        PrelozText(CisloText, txt, typ)
        ' Type letters are trimmed and upper-cased before matching, so " q" works. An empty or
        ' unknown type falls to Critical.
        Select Case Trim(typ).ToUpper
            Case "Q"
                btns = MsgBoxStyle.Question Or MsgBoxStyle.YesNo
            Case "E"
                btns = MsgBoxStyle.Exclamation
            Case "I"
                btns = MsgBoxStyle.Information
            Case "C"
                btns = MsgBoxStyle.Critical
            Case Else
                btns = MsgBoxStyle.Critical
        End Select

        ' Each placeholder is replaced by its argument, which is an empty string when omitted.
        If InStr(txt, "[P1]", CompareMethod.Text) > 0 Then
            txt = Replace(txt, "[P1]", P1)
        End If
        If InStr(txt, "[P2]", CompareMethod.Text) > 0 Then
            txt = Replace(txt, "[P2]", P2)
        End If
        If InStr(txt, "[P3]", CompareMethod.Text) > 0 Then
            txt = Replace(txt, "[P3]", P3)
        End If
        ' Collapses doubled spaces left by an empty parameter: "Value [P1] saved" with P1 empty
        ' becomes "Value  saved" and then "Value saved". This is a single pass, so four spaces
        ' become two.
        txt = Replace(txt, "  ", " ")
        ' The literal /n in stored text marks a line break.
        txt = Replace(txt, "/n", ControlChars.NewLine)
        ' The current cursor is saved and restored so that a wait cursor set by the caller
        ' survives the modal dialog.
        Dim x As Cursor = Cursor.Current
        MessageWDS = MsgBox(txt, btns, "SVYDO")
        Cursor.Current = x
    End Function

    ''' <summary>
    ''' Delivers its result through the ByRef text and typ arguments, which are what callers read.
    ''' </summary>
    Public Shared Function PrelozText(ByVal ID As String, ByRef text As String, ByRef typ As String) As Boolean
        'prekladanie/ziskavanie textu pre oznam
        Dim ar() As DataRow
        Dim criteria As String
        Dim tmp As String
        ' Without a loaded message dataset, a fixed critical notice is returned in place of any
        ' lookup.
        If GlobalLib.dsSlovnikMsg Is Nothing Then
            text = "Chyba pri načítaní oznamov aplikácie, kontaktujte dodávateľa aplikácie."
            typ = "C"
            Exit Function
        End If
        ' Single quotes in the ID are doubled so the DataTable.Select filter stays valid, e.g. O'K
        ' becomes 'O''K'.
        criteria = "ID = '" & Replace(ID, "'", "''") & "'"
        ar = GlobalLib.dsSlovnikMsg.Tables(0).Select(criteria)
        ' Only the first matching row is used. TSK is the default text and is also kept in tmp;
        ' the CZ, NE and AN language settings swap in their own column.
        If ar.Length > 0 Then
            typ = ar(0)("TYP") & ""
            text = ar(0)("TSK") & ""
            tmp = ar(0)("TSK") & ""
            If GlobalLib.Nastavenia.Language = "CZ" Then
                text = ar(0)("TCZ") & ""
            ElseIf GlobalLib.Nastavenia.Language = "NE" Then
                text = ar(0)("TNE") & ""
            ElseIf GlobalLib.Nastavenia.Language = "AN" Then
                text = ar(0)("TAN") & ""
            End If
        End If
        ' An empty translation falls back to the TSK text.
        If text = "" Then
            text = tmp  'bez prekladu
        End If
        ' When no row matches, or the row has no text, text is still empty here, so a critical
        ' missing-message notice naming the ID is produced.
        If text = "" Then
            typ = "C"
            text = "Chýba oznam s číslom: " & ID & ", kontaktujte dodávateľa aplikácie."
        End If
    End Function
    ''' <summary>
    ''' Does the same lookup and substitution as MessageWDS but returns the text without a dialog;
    ''' the message type is ignored.
    ''' </summary>
    Public Shared Function TextMessage(ByVal CisloText As String, Optional ByVal P1 As String = "", Optional ByVal P2 As String = "", Optional ByVal P3 As String = "") As String
        'vrati podla cisla text z DBgrmsg
        Dim typ As String
        Dim txt As String
        PrelozText(CisloText, txt, typ)
        If InStr(txt, "[P1]", CompareMethod.Text) > 0 Then
            txt = Replace(txt, "[P1]", P1)
        End If
        If InStr(txt, "[P2]", CompareMethod.Text) > 0 Then
            txt = Replace(txt, "[P2]", P2)
        End If
        If InStr(txt, "[P3]", CompareMethod.Text) > 0 Then
            txt = Replace(txt, "[P3]", P3)
        End If
        txt = Replace(txt, "  ", " ")
        txt = Replace(txt, "/n", ControlChars.NewLine)
        Return txt
    End Function

End Class
