' Shows a meal's description and the full allergen list in a dialog. Before showing it, callers
' set cisloJedla, datum and ObjDBconn. Load reads every allergen into one label. It then queries
' the menu rows for datum and has VratPopisJedla join the starter ("prA"), the chosen meal and the
' closing ("=") rows of that meal's diet type into a single text. With Option Compare Text, string
' comparisons in the file ignore case.
Option Compare Text

Imports CalriTro

Public Class frmOSDetailJedlaPopis
    Public cisloJedla As String
    Public datum As Date
    Public ObjDBconn As CalriTro.CDBConnection

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.Close()
    End Sub

    Private Sub frmOSDetailJedlaPopis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each control gets the configured font family but keeps its designer size and style.
        lblPopis.Font = New Font(Main.GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, lblPopis.Font.Size, lblPopis.Font.Style)
        Me.Label1.Font = New Font(Main.GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, Me.Label1.Font.Size, Me.Label1.Font.Style)
        Me.lblAlergenyZoznam.Font = New Font(Main.GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, lblAlergenyZoznam.Font.Size, lblAlergenyZoznam.Font.Style)
        Me.cmdZrus.Font = New Font(Main.GlobalLib.Nastavenia.NastaveniaOS.ObjedFontNazov, Me.cmdZrus.Font.Size, Me.cmdZrus.Font.Style)
        Dim Alergeny As New CalriTro.OSAlergenOp
        Alergeny.Init(ObjDBconn, False, "", "", False)
        Alergeny.LoadData()

        For Each row As DataRow In Alergeny.cisDataTable.Rows
            ' The line break goes in only before the second and later allergens, so the list has
            ' no trailing break.
            If lblAlergenyZoznam.Text <> "" Then
                lblAlergenyZoznam.Text &= Chr(13) + Chr(10)
            End If
            lblAlergenyZoznam.Text &= row("KodAlergen") & " - " & row("NazovAlergen")
        Next

        Dim JedalnyListok As New OSJedalnyListokOp
        JedalnyListok.Init(ObjDBconn, False, "", "", False)
        ' Filtering by date in the query leaves only that day's rows in the table, and
        ' VratPopisJedla narrows these further.
        JedalnyListok.WhereString = "DatumJL='" + CGlobalLibrary.MakeSQLDateFormat(datum) + "'"

        JedalnyListok.LoadData()

        ' When the day has no rows, lblPopis keeps its designer text.
        If JedalnyListok.cisDataTable.Rows.Count > 0 Then
            lblPopis.Text = VratPopisJedla(JedalnyListok.cisDataTable, datum, cisloJedla)
        End If

    End Sub

    Private Function VratPopisJedla(ByVal tJL As DataTable, ByVal Datum As Date, ByVal CisloJedla As String) As String
        Dim rows As DataRow()
        Dim sKodDruhStrava As String
        Dim sPopis As String

        ' podla CisloJedla treba zistit aky je druh stravy
        rows = tJL.Select("DatumJL='" + CStr(Datum) + "' AND CisloJedlaJL='" + CisloJedla + "'")
        ' With zero or several matches, sKodDruhStrava stays unset, and the filters below then
        ' compare KodDruhStrava with an empty string.
        If rows.Length = 1 Then
            sKodDruhStrava = rows(0)("KodDruhStrava")
        End If
        sPopis = ""

        'vytvori text popisu
        ' predjedlo
        rows = tJL.Select("DatumJL='" + CStr(Datum) + "' AND KodDruhStrava='" + sKodDruhStrava + "' AND " & _
            "CisloJedlaJL='" + "prA" + "'")
        If rows.Length > 0 Then
            ' Appending "" turns a DBNull value into an empty string before Trim.
            sPopis = Trim(rows(0)("PopisJL") & "") & ""
            If (rows(0)("Alergeny") & "") <> "" Then
                sPopis &= Chr(13) + Chr(10) + "(" & rows(0)("Alergeny") & ")"
            End If
            sPopis &= Chr(13) + Chr(10)
        End If

        ' hlavne jedlo
        rows = tJL.Select("DatumJL='" + CStr(Datum) + "' AND KodDruhStrava='" + sKodDruhStrava + "' AND " & _
            "CisloJedlaJL='" + CisloJedla + "'")
        If rows.Length > 0 Then
            ' The starter already ends with a break, so this extra one leaves a blank line. For
            ' example, "Soup" then "Goulash" with allergens "1,7" gives "Soup", a blank line,
            ' "Goulash", "(1,7)".
            If sPopis <> "" Then
                sPopis &= Chr(13) + Chr(10)
            End If
            sPopis &= rows(0)("PopisJL") & ""
            If (rows(0)("Alergeny") & "") <> "" Then
                sPopis &= Chr(13) + Chr(10) + "(" & rows(0)("Alergeny") & ")"
            End If
            sPopis &= Chr(13) + Chr(10)
        End If

        ' finale
        rows = tJL.Select("DatumJL='" + CStr(Datum) + "' AND KodDruhStrava='" + sKodDruhStrava + "' AND " & _
               "CisloJedlaJL='" + "=" + "'")
        If rows.Length > 0 Then
            ' The closing row follows the main meal's trailing break directly, and it gets no
            ' break of its own.
            sPopis &= rows(0)("PopisJL") & ""
            If (rows(0)("Alergeny") & "") <> "" Then
                sPopis &= Chr(13) + Chr(10) + "(" & rows(0)("Alergeny") & ")"
            End If
        End If

        Return sPopis

    End Function

    ''' <summary>
    ''' Puts the message in lblChyba and makes the error panel visible.
    ''' </summary>
    Private Sub ZobrazChyba(ByVal t As String)
        lblChyba.Text = t
        pnlChyba.Visible = True
    End Sub

End Class
