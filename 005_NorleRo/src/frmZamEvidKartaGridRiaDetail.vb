' Edits one row of an employee's grid of custom fields for the code KodZal, where the row's
' columns are field codes and, for notes, field codes with the suffix "#####". The caller sets
' KodZal, modFrm, UdajeRow, OsCislo and ZapisDoDB, then calls Init. Init builds a label, a value
' box and a note box for each field defined for the code, then fills them from UdajeRow in edit or
' view mode. On confirmation the period and every box go back into UdajeRow, formula fields are
' computed, and with ZapisDoDB each field is also stored in the database. Controls and columns are
' linked only through the generated control names, and Option Compare Text makes string
' comparisons case-insensitive.
Option Compare Text

Imports System.Data.SqlClient.SqlParameter
Imports NorleRo.CGlobalFrm
Imports CalriTro.Formularove_frmVýber
Imports System.Data.SqlClient
Imports CalriTro.Formularove_Tlač
Imports CalriTro.ZamestnanecEvidData
Imports System.Text.RegularExpressions

Public Class frmZamEvidKartaGridRiaDetail
    Inherits AfrmOkZrusit

    Public OsCislo As String
    Public KodZal As String
    Public UdajeRow As DataRow
    Public modFrm As eModFormulara
    ''' <summary>
    ''' When True, confirming also saves each field to the database, leaves OBDOBIEPORADIE untouched
    ''' and reads row columns from index 4 instead of 3; Init then locks the period.
    ''' </summary>
    Public ZapisDoDB As Boolean = False

    Public Function Init() As Boolean
        Dim d As New CalriTro.ZamIneZalCisOp
        d.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        d.WhereString = "ZamIneZalKod='" & Replace(KodZal, "'", "''") & "'"
        d.LoadData()
        ' Only a single matching code row supplies the period type; zero or several rows fall back
        ' to year-month.
        If d.cisDataTable.Rows.Count = 1 Then
            Dim typObdobia As String = d.cisDataTable.Rows(0).Item("ZamIneZalTypObd") & ""
            eObdobie.Init(typObdobia)
        Else
            eObdobie.Init(ControlLib.netObdobie.eTypObdobia.eRokMesiac)
        End If


        Dim r As New CalriTro.ZamIneGriCisOp
        r.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        Dim strSQL As String = "Select dsZamIneGriCis.* from dsZamIneGriCis left join dsZamIneZalCis on (dsZamIneGriCis.ZamIneZalKod =dsZamIneZalCis.ZamIneZalKod) "
        strSQL = strSQL & " WHERE dsZamIneGriCis.ZamIneZalKod='" & Replace(KodZal, "'", "''") & "'"
        strSQL = strSQL & " ORDER BY dsZamIneGriCis.ZamIneGriPor ASC"
        r.LoadData(strSQL)

        Dim l As Label
        Dim ed As TextBox
        Dim rd As DataRow
        ' Y position of the current field row; each row takes 52 pixels, the note box height plus
        ' a 4-pixel gap.
        Dim pos As Integer = 24
        Dim maxPos As Integer = 0
        For Each rd In r.cisDataTable.Rows
            l = New Label
            l.Text = rd("ZamIneGriText")
            l.AutoSize = True
            l.Location = New Point(10, pos)
            pnlInePol2.Controls.Add(l)
            ed = New TextBox
            With ed
                .Size = New Size(150, 20)
                .Location = New Point(150, pos - 3)
                ' The value box is named "e" + field code + "hodnota", e.g. "eA1hodnota", which is
                ' how both Init and the confirm handler find it from a column name.
                .Name = "e" & rd("ZamIneGriKod") & "hodnota"
                ' A field with a formula gets a read-only box whose Tag holds the formula; the
                ' confirm handler treats any box with a non-empty Tag as computed.
                If rd("ZamIneGriVzorec") & "" <> "" Then
                    .BackColor = SystemColors.Control
                    .Tag = rd("ZamIneGriVzorec")
                    ed.ReadOnly = True
                    ToolTip1.SetToolTip(ed, rd("ZamIneGriVzorec") & " " & rd("ZamIneGriPozn"))
                Else
                    ToolTip1.SetToolTip(ed, rd("ZamIneGriPozn") & "")
                End If
            End With
            pnlInePol2.Controls.Add(ed)

            'textova cast hodnot
            l = New Label
            l.Text = rd("ZamIneGriTextHodn") & ""
            l.Size = New Size(80, 20)
            l.Location = New Point(305, pos)
            pnlInePol2.Controls.Add(l)

            'poznamka
            ed = New TextBox
            With ed
                .Multiline = True
                .ScrollBars = ScrollBars.Vertical
                .Size = New Size(300, 48)
                .Location = New Point(390, pos - 3)
                .Name = "e" & rd("ZamIneGriKod") & "poznamka"
            End With
            ' Tracks the bottom edge of the lowest note box: for one field the note sits at Y 21,
            ' so maxPos is 73 and the panel becomes 83 pixels high.
            If ed.Location.Y + 52 > maxPos Then maxPos = ed.Location.Y + 52
            pnlInePol2.Controls.Add(ed)

            pos = pos + 52
        Next

        pnlInePol2.Height = maxPos + 10

        'naplnenie udajmi v pripade editacne/prehliadacieho formulara
        If modFrm = eModFormulara.modOprava Or modFrm = eModFormulara.modZobrazenie Then
            If Not UdajeRow Is Nothing Then
                eObdobie.SetObdobie(UdajeRow("OBDOBIE") & "")
                ' Only columns from index 3 on are matched to boxes.
                For i As Integer = 3 To UdajeRow.Table.Columns.Count - 1
                    ' A note column "A1#####" has the suffix cut off and is matched to the box
                    ' "eA1poznamka".
                    If Strings.Right(UdajeRow.Table.Columns(i).ColumnName, 5) = "#####" Then 'ide o poznamku
                        Dim ccEdt() As Control = Me.Controls.Find("e" & Mid(UdajeRow.Table.Columns(i).ColumnName, 1, Len(UdajeRow.Table.Columns(i).ColumnName) - 5) & "poznamka", True)
                        ' Columns without exactly one matching TextBox, for example a field no
                        ' longer defined for this code, are skipped.
                        If ccEdt.Length = 1 AndAlso TypeOf (ccEdt(0)) Is TextBox Then
                            Dim textPol As TextBox = ccEdt(0)
                            textPol.Text = UdajeRow(UdajeRow.Table.Columns(i).ColumnName) & ""
                            If modFrm = eModFormulara.modZobrazenie Then
                                textPol.Enabled = False
                            End If
                        End If
                    Else
                        Dim ccEdt() As Control = Me.Controls.Find("e" & UdajeRow.Table.Columns(i).ColumnName & "hodnota", True)
                        If ccEdt.Length = 1 AndAlso TypeOf (ccEdt(0)) Is TextBox Then
                            Dim textPol As TextBox = ccEdt(0)
                            textPol.Text = UdajeRow(UdajeRow.Table.Columns(i).ColumnName) & ""
                            If modFrm = eModFormulara.modZobrazenie Then
                                textPol.Enabled = False
                            End If
                        End If
                    End If
                Next
            End If

            ' Under Option Compare Text a STAV of "a" also enables the period; the view-mode and
            ' ZapisDoDB checks below can still disable it.
            If UdajeRow("STAV") = "A" Then
                eObdobie.Enabled = True
            Else
                eObdobie.Enabled = False
            End If
            If modFrm = eModFormulara.modZobrazenie Then
                eObdobie.Enabled = False
                ButtonOK.Enabled = False
            End If
            If ZapisDoDB Then
                eObdobie.Enabled = False
            End If
        End If
        Return True
    End Function

    Private Sub frmZamEvidKartaGridRiaDetail_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim msg As String = ""
        ' A failed period check sets pokracuj to False, which keeps the form open, and leaves
        ' UdajeRow unchanged.
        If Not eObdobie.Kontrola(msg) Then
            MsgBox(msg, MsgBoxStyle.Exclamation)
            pokracuj = False
            Return
        End If
        Dim obdPor As Date
        ' GetObdobie returns the period text and also fills obdPor with the date used for
        ' ordering.
        UdajeRow("OBDOBIE") = eObdobie.GetObdobie(obdPor)
        If Not ZapisDoDB Then UdajeRow("OBDOBIEPORADIE") = obdPor

        Dim ccEdt() As Control
        Dim i As Integer
        Dim startPol As Integer
        Dim textPol As TextBox
        Dim strPom As String
        If Not ZapisDoDB Then startPol = 3 Else startPol = 4
        For j As Integer = startPol To UdajeRow.Table.Columns.Count - 1
            If Strings.Right(UdajeRow.Table.Columns(j).ColumnName, 5) = "#####" Then 'ide o poznamku
                ccEdt = Me.Controls.Find("e" & Mid(UdajeRow.Table.Columns(j).ColumnName, 1, Len(UdajeRow.Table.Columns(j).ColumnName) - 5) & "poznamka", True)
                If ccEdt.Length = 1 AndAlso TypeOf (ccEdt(0)) Is TextBox Then
                    textPol = ccEdt(0)
                    UdajeRow(UdajeRow.Table.Columns(j).ColumnName) = textPol.Text
                End If
            Else
                ccEdt = Me.Controls.Find("e" & UdajeRow.Table.Columns(j).ColumnName & "hodnota", True)
                If ccEdt.Length = 1 AndAlso TypeOf (ccEdt(0)) Is TextBox Then
                    textPol = ccEdt(0)
                    ' A box with no Tag has Tag Nothing, which VB compares as equal to "", so
                    ' plain fields take the Else branch.
                    If textPol.Tag <> "" Then
                        'je to obsahuje pocitany vzorec, v textovej casti vyhodnot vzorec a daj to do DB
                        strPom = CType(textPol.Tag, String)
                        ' Only columns to the left of the formula column are substituted, and
                        ' those already hold this pass's new values because the loop runs in
                        ' column order; a formula naming a later column keeps that name
                        ' unreplaced.
                        For i = startPol To j - 1
                            Dim hodn As String = CType(UdajeRow(UdajeRow.Table.Columns(i).ColumnName), String)
                            ' The lookarounds match whole names only, so with A1 = "5" the formula
                            ' "A1*2+A10" becomes "5*2+A10". The lambda inserts the value
                            ' literally, so a "$" in it is not read as a substitution pattern.
                            strPom = Regex.Replace(strPom, "(?<!\w)" & Regex.Escape(UdajeRow.Table.Columns(i).ColumnName) & "(?!\w)", Function(m As Match) hodn, RegexOptions.IgnoreCase)
                        Next
                        ' If evaluation throws, the column is left empty rather than keeping its old value.
                        Try
                            Dim c As New SelvelioCalc.CalcEngine
                            UdajeRow(UdajeRow.Table.Columns(j).ColumnName) = c.Evaluate(strPom).ToString
                        Catch ex As Exception
                            UdajeRow(UdajeRow.Table.Columns(j).ColumnName) = ""
                        End Try
                    Else
                        'obyc hodnota tak ju vloz
                        UdajeRow(UdajeRow.Table.Columns(j).ColumnName) = textPol.Text
                    End If
                End If
            End If
        Next

        If ZapisDoDB Then
            'kvoli inicializacii a vypadku chyb robim update po jednom dokumentovi
            Dim zd As New CalriTro.ZamIneGriOp
            zd.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            Dim vysledok As Integer
            ' Each non-note column becomes its own record keyed by field code, OsCislo and period,
            ' and DeleteInsertRecordRiadok is called once per field.
            For j As Integer = startPol To UdajeRow.Table.Columns.Count - 1
                If Strings.Right(UdajeRow.Table.Columns(j).ColumnName, 5) <> "#####" Then
                    Dim z As New CalriTro.ZamIneGri
                    z.ZamIneGriKod = UdajeRow.Table.Columns(j).ColumnName
                    z.OsCislo = OsCislo
                    z.ZamIneGriObd = UdajeRow("OBDOBIE")
                    z.ZamIneGriDatumPoradie = obdPor
                    z.ZamIneGriHodnota1 = UdajeRow(UdajeRow.Table.Columns(j).ColumnName) & ""
                    ' The note comes from the matching "#####" column, so every saved field column
                    ' needs its note column in the row.
                    z.ZamIneGriPozn = UdajeRow(UdajeRow.Table.Columns(j).ColumnName & "#####") & ""
                    z.ZamIneGriEvidZam = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
                    z.ZamIneGriEvidDC = DateTime.Now
                    zd.DeleteInsertRecordRiadok(z, vysledok)
                End If
            Next
        End If
        ' Setting DialogResult closes a form shown with ShowDialog and reports OK to the caller,
        ' who then reads the updated UdajeRow.
        DialogResult = DialogResult.OK
    End Sub


End Class
