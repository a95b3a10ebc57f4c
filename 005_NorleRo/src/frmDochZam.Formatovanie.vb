' Formatting callbacks for a grid of per-day records, plus owner-drawing for the employee combo
' box. The brush callbacks take the whole row (CelyObjekt), the cell value and the column's
' MappingName, and report colours only through the ByRef BrushF (text) and brushB (background)
' arguments. Each one acts only when MappingName names its own column, so several can share one
' column set. The text callbacks take the row and value, return the display text and may set
' imgIndex. Option Compare Text makes every string comparison below ignore case, so codes such as
' "R" and "r", or "PP" and "pp", match alike.
Option Compare Text

Imports CalriTro

Partial Public Class frmDochZam
    Inherits Form

#Region "Premenne"

#Region "Pomocne premenne"

#End Region

#End Region

#Region "Formatacia Grid Style"

    Private Function FormatujBezKalendara(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        ' An empty calendar code takes priority: only the text colour changes, and KorDoba is not
        ' checked. Otherwise KorDoba values 1 to 4 each pick their own background brush, and any
        ' other value leaves both brushes as they were.
        If MappingName = "DobaPreDen" Then
            Dim Den As String = CelyObjekt("KodKal") & ""
            Dim KorDoba As String = CelyObjekt("KorDoba") & ""
            Dim DobaNaden As String = CelyObjekt("DobaPreDen") & ""
            If Den = "" Then
                BrushF = Main.GlobalLib.gBrushBezKalendara
            ElseIf KorDoba = "1" Then
                brushB = Main.GlobalLib.gBrushKorekciaDoby
            ElseIf KorDoba = "2" Then
                brushB = Main.GlobalLib.gBrushKorekciaDobyAut
            ElseIf KorDoba = "3" Then
                brushB = Main.GlobalLib.gBrushKorekciaDobyAutNulFond
            ElseIf KorDoba = "4" Then
                brushB = Main.GlobalLib.gBrushKorekciaDobyAutStdDobaKal
            End If
        End If
    End Function

    Private Function FormatujFondFarba(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "Fond" Then
            ' The fund column is greyed only when the FondPocetPdSv setting is "1".
            If Main.GlobalLib.Nastavenia.FondPocetPdSv = "1" Then
                BrushF = Brushes.DarkGray
            End If
        End If
    End Function

    Private Function FormatujDennaNocna(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        ' The image index is reset to -1 first, so it stays -1 when the row is missing or
        ' NocnaDoba is not "1".
        imgIndex = -1
        If Not CelyObjekt Is Nothing Then
            Dim NocnaDoba As String = CelyObjekt("NocnaDoba") & ""
            If NocnaDoba = "1" Then
                imgIndex = 0
            End If
        End If

        If o Is DBNull.Value Then Return ""
        ' When the setting is on and the row's KodPovDoba differs from DobaPreDen, that code is
        ' shown beside the value. For example, o = "X" with KodPovDoba "D1" gives "X (D1)". An
        ' empty o gives " -       (D1)", and an empty KodPovDoba gives "X ( - )". When the two
        ' codes match, o is returned unchanged.
        If Main.GlobalLib.Nastavenia.ZobrazPovDoba = "1" Then
            Dim KodPov As String = CelyObjekt("KodPovDoba") & ""
            Dim DobaPreDen As String = CelyObjekt("DobaPreDen") & ""
            If Not KodPov = DobaPreDen Then
                If o = "" Then
                    Return " -       (" & CelyObjekt("KodPovDoba") & ")"
                ElseIf KodPov = "" Then
                    Return o & " ( - )"
                Else
                    Return o & " (" & CelyObjekt("KodPovDoba") & ")"
                End If
            Else
                Return o
            End If
        Else
            Return o
        End If
    End Function

    Private Function FormatujOdchylkuTyzdDoch(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "PMTD" Then
            ' Only the first character is checked, so any value that starts with "-" counts as
            ' negative and gets the text brush.
            If Mid(CelyObjekt("PMTD") & "", 1, 1) = "-" Then
                BrushF = Main.GlobalLib.gBrushBezKalendara
            End If
        End If
    End Function

    Private Function FormatujNadcasTyzdDoch(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "NadcasT" Then
            Dim sCas As String = CelyObjekt("NadcasT") & ""
            ' A leading "-" takes the negative brush. Otherwise the value is converted with
            ' HMTime.StringToSek, and only a result above zero turns the text green. A zero value
            ' keeps the existing brush.
            If Mid(sCas, 1, 1) = "-" Then
                BrushF = Main.GlobalLib.gBrushBezKalendara
            Else
                If HMTime.StringToSek(sCas) > 0 Then
                    BrushF = Brushes.Green
                End If
            End If
        End If
    End Function

    Private Function FormatujOdchylku(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "PM" Then
            ' A non-empty Tolerancia wins over everything else: it sets a yellow background and
            ' skips both sign checks, so the text brush is left unchanged.
            If CelyObjekt("Tolerancia") & "" <> "" Then
                brushB = Brushes.Yellow
            ElseIf Mid(CelyObjekt("PM") & "", 1, 1) = "-" Then
                BrushF = Main.GlobalLib.gBrushBezKalendara
            Else
                If HMTime.StringToSek(CelyObjekt("PM") & "") > 0 Then
                    BrushF = Brushes.Green
                End If
            End If

        End If
    End Function

    Private Function FormatujOdchylkuSumarPrehlad(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "RozdielSum" Then
            ' This uses the same sign rule as the weekly columns, applied to RozdielSum.
            If Mid(CelyObjekt("RozdielSum") & "", 1, 1) = "-" Then
                BrushF = Main.GlobalLib.gBrushBezKalendara
            Else
                If HMTime.StringToSek(CelyObjekt("RozdielSum") & "") > 0 Then
                    BrushF = Brushes.Green
                End If
            End If

        End If
    End Function

    Private Function FormatujManualPrer(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "ManualEvidPrer" Then
            ' The text brush changes only when the cell holds exactly "!".
            If CelyObjekt("ManualEvidPrer") & "" = "!" Then
                BrushF = Main.GlobalLib.gBrushBezKalendara
            End If
        End If
    End Function

    Private Function FormatujPriznakKor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        ' This sets the text brush whatever MappingName is and whatever the cell holds.
        BrushF = Main.GlobalLib.gBrushBezKalendara
    End Function

    Private Function FormatujPoznamka(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "Poznamka" Then
            ' This is the reverse of the ManualEvidPrer test: every value except "!" gets the
            ' brush, including an empty one.
            If CelyObjekt("Poznamka") & "" <> "!" Then
                BrushF = Main.GlobalLib.gBrushBezKalendara
            End If
        End If
    End Function

    Private Function FormatujNadcas(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "NadcasDenny" Then
            Dim sKodDoby As String = CelyObjekt("DobaPreDen") & ""
            Dim typDoby As String
            ' The colour depends on the day's time-type record, fetched by mDochZam.VratDobu. If
            ' the code is empty, the lookup fails or no record comes back, the brushes are left as
            ' they were.
            If sKodDoby <> "" Then
                Dim objDoba As New Doba
                If mDochZam.VratDobu(sKodDoby, objDoba) Then
                    If Not objDoba Is Nothing Then
                        typDoby = objDoba.TypDoba
                        ' For type "R", the text is black when HMTime.JeCasKorekcia accepts the
                        ' overtime value, or when the VyhNadcasAkVypnKD0 setting is "1" and
                        ' KorDoba is "1". In every other "R" case it is grey. Types "P" and "K"
                        ' are always black, and other types change nothing.
                        If typDoby = "R" Then
                            Dim sCasNadcas As String = CelyObjekt("NadcasDenny") & ""
                            Dim sKorDoba As String = CelyObjekt("KorDoba") & ""
                            If HMTime.JeCasKorekcia(sCasNadcas) Then
                                BrushF = Main.GlobalLib.gBrushNadcasBlack
                            ElseIf Main.GlobalLib.Nastavenia.VyhNadcasAkVypnKD0 = "1" And sKorDoba = "1" Then
                                BrushF = Main.GlobalLib.gBrushNadcasBlack
                            Else
                                BrushF = Main.GlobalLib.gBrushNadcasGray
                            End If
                        ElseIf typDoby = "P" Or typDoby = "K" Then
                            BrushF = Main.GlobalLib.gBrushNadcasBlack
                        End If
                    End If
                End If
            End If
        End If
    End Function

    Private Function FormatujFond(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        imgIndex = -1
        If Not o Is DBNull.Value Then
            Dim sCas As String = CStr(o)
            Dim k As String = ""
            ' A leading "*" is removed before parsing and comes back as a " K" suffix. For
            ' example, "*08:00" is parsed from "08:00", put back into text through the HMTime
            ' round trip, and returned with " K" on the end.
            If Mid(sCas, 1, 1) = "*" Then
                k = " K"
                sCas = Mid(sCas, 2)
            End If
            sCas = HMTime.HMTimeToString(HMTime.StringToHMTime(sCas)) & k
            ' Only values without the marker are blanked when they amount to zero seconds, so a
            ' marked zero still appears with its " K".
            If k = "" AndAlso HMTime.StringToSek(sCas) = 0 Then
                Return ""
            Else
                Return sCas
            End If
        End If
    End Function

    Private Function FormatujTypPripl(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not o Is DBNull.Value Then
            Dim TypPripl As String = CStr(o)
            ' Known codes map to labels passed through PrelozTextSlovnik. Any other code,
            ' including an empty one, gets the "no allowance" label.
            If TypPripl = "PP" Then Return Main.GlobalLib.PrelozTextSlovnik("Popol. príplatok", "")
            If TypPripl = "NO" Then Return Main.GlobalLib.PrelozTextSlovnik("Nočný príplatok", "")
            If TypPripl = "N" Then Return Main.GlobalLib.PrelozTextSlovnik("Pružná (kĺzavá) doba", "")
            If TypPripl = "NE" Then Return Main.GlobalLib.PrelozTextSlovnik("Nadčas v nedeľu", "")
            Return Main.GlobalLib.PrelozTextSlovnik("Bez príplatku", "")
        End If
    End Function
    Private Function FormatujHMTime(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not o Is DBNull.Value Then
            Dim sCas As String = CStr(o)
            If sCas = "" Then Return ""
            ' When HMTime.JeCasCislo accepts the value, its first character is dropped and the
            ' rest is returned without time parsing. Otherwise the same "*" to " K" handling as
            ' the fund column applies.
            If HMTime.JeCasCislo(sCas) Then
                sCas = Mid(sCas, 2)
                Return sCas
            Else
                Dim k As String = ""
                If Mid(sCas, 1, 1) = "*" Then
                    k = " K"
                    sCas = Mid(sCas, 2)
                End If
                sCas = HMTime.HMTimeToString(HMTime.StringToHMTime(sCas)) & k
                Return sCas
            End If
        Else
            Return ""
        End If
    End Function

    Private Function FormatujStrListky(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not o Is DBNull.Value Then
            Dim sCas As String = CStr(o)
            If sCas = "" Then Return ""
            Dim k As String = ""
            ' Unlike the time formatters, this does no parsing: "*12" simply becomes "12 K".
            If Mid(sCas, 1, 1) = "*" Then
                k = " K"
                sCas = Mid(sCas, 2)
            End If
            sCas += k
            Return sCas
        Else
            Return ""
        End If
    End Function

    Private Function FormatujHMTimeSek(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not o Is DBNull.Value Then
            Dim sCas As String = CStr(o)
            If sCas = "" Then Return ""
            If HMTime.JeCasCislo(sCas) Then
                sCas = Mid(sCas, 2)
                Return sCas
            Else
                Dim k As String = ""
                If Mid(sCas, 1, 1) = "*" Then
                    k = " K"
                    sCas = Mid(sCas, 2)
                End If
                ' This is the same path as FormatujHMTime, but it goes through HMTimeSek, so the
                ' text keeps its seconds part.
                sCas = HMTimeSek.HMTimeSekToStringSek(HMTimeSek.StringSekToHMTimeSek(sCas)) & k
                Return sCas
            End If
        Else
            Return ""
        End If
    End Function

    Private Function FormatujHMTimeBezK(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not o Is DBNull.Value Then
            Dim sCas As String = CStr(o)
            If sCas = "" Then Return ""
            If HMTime.JeCasCislo(sCas) Then
                sCas = Mid(sCas, 2)
                Return sCas
            Else
                ' The "*" marker is removed and no " K" is added, so a marked value looks the same
                ' as an unmarked one.
                If Mid(sCas, 1, 1) = "*" Then
                    sCas = Mid(sCas, 2)
                End If
                sCas = HMTime.HMTimeToString(HMTime.StringToHMTime(sCas))
                Return sCas
            End If
        Else
            Return ""
        End If
    End Function

    Private Function FormatujPozn(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not o Is DBNull.Value Then
            Dim sPozn As String = CStr(o)
            ' Any non-empty note shows as a single "P", not as the note text.
            If sPozn = "" Then Return ""
            Return "P"
        Else
            Return ""
        End If
    End Function

    Private Function FormatujHS(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        ' A DBNull value leaves imgIndex as the caller passed it. Only a non-null value sets it,
        ' to 1 when non-empty and to -1 when empty.
        If Not o Is DBNull.Value Then
            Dim sPozn As String = CStr(o)
            If sPozn = "" Then
                imgIndex = -1
            Else
                imgIndex = 1
            End If
        End If
    End Function

    Private Function FormatujNadcasNula(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not o Is DBNull.Value Then
            Dim sCasT As String = CStr(o)
            ' The "00:00" test runs before the marker is removed, so "*00:00" is not blanked and
            ' is shown in its formatted form with " K".
            If sCasT = "00:00" Then Return ""
            If sCasT = "" Then Return ""
            Dim k As String = ""
            If Mid(sCasT, 1, 1) = "*" Then
                k = " K"
                sCasT = Mid(sCasT, 2)
            End If
            sCasT = HMTime.HMTimeToString(HMTime.StringToHMTime(sCasT)) & k
            Return sCasT
        Else
            Return ""
        End If
    End Function
#End Region


#Region "Procedury zobrazenia"

    Private Sub cboZam_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cboZam.DrawItem
        Dim c As Object = CType(sender, ComboBox)
        If Not c Is Nothing Then

            Dim ObsahujeChybu As Boolean = False

            Dim KodChyby() As DataRow
            Dim vyslKod As String = ""
            ' The error table is searched only when it has rows, the list holds more than one
            ' employee and a real item is being drawn. The filter leaves out the listed Chyba
            ' codes, so those codes never make an entry red.
            If (mTableChyby.Rows.Count > 0 AndAlso aZam.Count > 1 AndAlso e.Index <> -1) Then
                vyslKod = "(Chyba<>'0' AND Chyba<>'12' AND Chyba<>'10' AND Chyba<>'13' AND Chyba<>'14')"
                ' Apostrophes in OsCislo are doubled so the value stays a valid literal inside the
                ' DataTable.Select filter.
                KodChyby = mTableChyby.Select("OsCislo='" & Replace(c.Items(e.Index).OsCislo, "'", "''") & "' AND " & vyslKod)
                If KodChyby.Length > 0 Then
                    ObsahujeChybu = True
                End If
            End If

            If ObsahujeChybu Then
                e.DrawBackground()
                ' Red is painted over the standard background. Selected items then use the
                ' highlight text colour so they can still be read.
                e.Graphics.FillRectangle(Brushes.Red, e.Bounds)
                Dim myForeBrush As Brush
                If (e.State And DrawItemState.Selected) > 0 Then
                    myForeBrush = SystemBrushes.HighlightText
                Else
                    myForeBrush = SystemBrushes.ControlText
                End If
                If e.Index <> -1 Then
                    e.Graphics.DrawString(c.Items(e.Index).PriezMeno, c.Font, myForeBrush, e.Bounds)
                End If
            Else
                e.DrawBackground()
                If e.Index <> -1 Then
                    e.Graphics.DrawString(c.Items(e.Index).PriezMeno, c.Font, SystemBrushes.ControlText, e.Bounds)
                End If
            End If

            ' The focus rectangle is drawn last, on top of whichever background was painted.
            If (e.State And DrawItemState.Focus) <> 0 Then
                e.DrawFocusRectangle()
            End If
        End If
    End Sub

    Private Sub cboZam_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboZam.SelectedIndexChanged
        ' mZobrazDoch gates this handler, so changing the selection while the flag is off does not
        ' reload anything. The attendance view is rebuilt before NastavPristupovePrava runs.
        If mZobrazDoch Then
            ZobrazDochZam()
            NastavPristupovePrava()
        End If
    End Sub
#End Region

End Class
