' Sets up and fills the detail panel of a calendar editing form. NastavDetail runs first: it
' restricts the code field, adapts one label and position to the settings, initializes the grids
' and builds the rounding group caption. When the browse control reports a current row,
' netBrowseDetail1_OnShowDetail builds a Kalendar object from it, and VyplnDetail copies that
' object into the controls and loads the detail grids by calendar code. The plan and fund grids
' are both initialized and filled only when DB_RozsUzav is true, so these two checks must stay in
' step. Option Compare Text makes string comparisons case-insensitive, including the Select Case
' branches.
Option Compare Text

Imports CalriTro
Imports ControlLib
Imports NorleRo.CGlobalFrm
Imports Main.GlobalLib

Partial Public Class frmKalendare
    Inherits System.Windows.Forms.Form

    Private Sub NastavDetail()

        ' The calendar code may contain only ASCII letters, digits, hyphen and underscore, so
        ' spaces and accented letters cannot be typed.
        eKodKal.AcceptableChars = "0123456789abcdefghijklmnopqrstuvwzxyABCDEFGHIJKLMNOPQRSTUVWZXY-_"

        ' With FondZPracDoby "1" the duration field becomes a daily average, lines up with the
        ' date field and shows the info label. Any other value keeps the full-day interruption
        ' meaning at a fixed left position of 280.
        If Main.GlobalLib.Nastavenia.FondZPracDoby = "1" Then
            lblDlzkaCelodenne.Text = Main.GlobalLib.PrelozTextSlovnik("Denný priemer")
            eDlzkaCelodenne.Left = eDatPlatKalOd.Left
            lblInfoCD.Visible = True
        Else
            lblDlzkaCelodenne.Text = Main.GlobalLib.PrelozTextSlovnik("Dĺžka trvania celodenného prerušenia")
            eDlzkaCelodenne.Left = 280
            lblInfoCD.Visible = False
        End If

        Dim vNastMask As Collection
        NastavGridDobyKal(vNastMask)
        ' The grid opens in edit mode on mTableDobyKal with the collection passed through
        ' NastavGridDobyKal.
        gridDobyKal.Init(eBrowseDetailMod.modEditacia, mTableDobyKal, vNastMask)

        'ak sa pouziva rozsirene uzavierka
        If Main.GlobalLib.Nastavenia.DB_RozsUzav = True Then
            ' The plan and fund grids are initialized only under extended closing. VyplnDetail
            ' loads their data under the same condition.
            Dim vNastMaskKalPl As Collection
            NastavGridKalPlan(vNastMaskKalPl)
            gridKalPlan.Init(eBrowseDetailMod.modEditacia, mTableKalPlan, vNastMaskKalPl)

            Dim vNastMaskF As Collection
            NastavGridKalFond(vNastMaskF)
            gridKalFond.Init(eBrowseDetailMod.modEditacia, mTableKalFond, vNastMaskF)
        End If

        ' Each rounding setting equal to "0" adds a translated noun. The first is preceded by a
        ' space and later ones by ", ". With all three "0" the caption becomes "Zaokrúhľovanie
        ' odpracovanej doby, nadčasov, príplatkov".
        Dim zaokrHlav As String = ""
        If Main.GlobalLib.Nastavenia.KalZaokNieOdpr = "0" Then
            If zaokrHlav <> "" Then
                zaokrHlav &= ", " & Main.GlobalLib.PrelozTextSlovnik("odpracovanej doby")
            Else
                zaokrHlav = " " & Main.GlobalLib.PrelozTextSlovnik("odpracovanej doby")
            End If
        End If
        If Main.GlobalLib.Nastavenia.KalZaokNieNadcas = "0" Then
            If zaokrHlav <> "" Then
                zaokrHlav &= ", " & Main.GlobalLib.PrelozTextSlovnik("nadčasov")
            Else
                zaokrHlav = " " & Main.GlobalLib.PrelozTextSlovnik("nadčasov")
            End If
        End If
        If Main.GlobalLib.Nastavenia.KalZaokNiePripl = "0" Then
            If zaokrHlav <> "" Then
                zaokrHlav &= ", " & Main.GlobalLib.PrelozTextSlovnik("príplatkov")
            Else
                zaokrHlav = " " & Main.GlobalLib.PrelozTextSlovnik("príplatkov")
            End If
        End If
        ' If no setting adds a noun, the whole rounding group is hidden instead of getting a
        ' caption.
        If zaokrHlav = "" Then
            grZaoDoch.Visible = False
        Else
            grZaoDoch.Text = Main.GlobalLib.PrelozTextSlovnik("Zaokrúhľovanie") & zaokrHlav
        End If

    End Sub

    Private Sub netBrowseDetail1_OnShowDetail(ByVal current As Object) Handles netBrowseDetail1.OnShowDetail
        ' With no current row the controls are cleared.
        If current IsNot Nothing Then
            Dim o As Kalendar = Nothing
            ' If the table has no rows, o stays Nothing and VyplnDetail returns without changing
            ' the controls.
            If mCisM.cisDataTable.Rows.Count > 0 Then
                ' If the object cannot be built from the row, the previously shown detail stays as
                ' it was.
                If FrmCreateCisObj(current.row, o, mCisM) = False Then
                    Exit Sub
                End If
            End If
            VyplnDetail(o)
        Else
            ClearDetail()
        End If
    End Sub

    Private Sub VyplnDetail(ByVal o As Kalendar)
        If o Is Nothing Then Exit Sub

        'hlavicka
        '--------------------
        eKodKal.tbText = o.KodKal
        eNazovKal.tbText = o.NazovKal
        ePoznamkaKal.tbText = o.PoznamkaKal
        eDatPlatKalOd.DateValue = o.DatPlatKalOd
        eDatPlatKalDo.DateValue = o.DatPlatKalDo
        eDlzkaCelodenne.TimeValue = o.DlzkaCelodenne

        'priorita kalendara a x den bez doby
        '-----------------------------------
        If o.PrioritaKalAN = True Then
            'priorita kalendara
            chkPrioritaKal.cbChecked = False

            ' The checkbox is inverted: checked means the plan has priority. The
            ' day-without-schedule option matters only under calendar priority; "2" selects
            ' overtime, "1" worked time, and any other value selects not worked.
            Select Case o.XDenBezDoby
                Case "2"
                    opXDenBezDobyNadcas.rbChecked = True
                Case "1"
                    opXDenBezDobyOdprac.rbChecked = True
                Case Else    '(0,"",Left(o.kodDochodku,2))
                    opXDenBezDobyNeodprac.rbChecked = True
            End Select
        Else
            'priorita planu
            chkPrioritaKal.cbChecked = True
            'defaultne nastavime na neodprac
            opXDenBezDobyNeodprac.rbChecked = True
        End If

        '# XMaterskaSkolka
        '# XRodOchrana
        '# XOstatnePrekazkyNaStrane, XOstatnePrekazkySV,
        '# XNemocPracovna
        'vsetky uvedene niesu nastavitelne pre kalendar

        'defaultna doba
        '---------------------
        eDefDoba.Clear()
        eDefDoba.tbText = o.XDefDoba

        'ziskaj nazov doby
        If eDefDoba.tbText <> "" Then
            ' Looks up the schedule by code in the DobaOp lookup to show its name next to the
            ' code. The code is placed inside quotes in the filter text.
            NacitanieZCiselnika(eDefDoba, "CalriTro.DobaOp", "dsDoba", "KodDoba =" & _
                                "'" & eDefDoba.tbText & "'", Nothing, "KodDoba", "NazovDoba", "", "", "", True, "")
        End If

        If o.XNepretrzitaPrev = "1" Then
            chkXNepretrzitaPrev.cbChecked = True
        Else
            chkXNepretrzitaPrev.cbChecked = False
        End If
        '# XNepretrzitaPrevOd
        '# XNepretrzitaPrevDo

        '# XPresDen

        'odpracovat aj mimo intervalu
        If o.XOdpracAjMimoIntervalu <> "" Then
            ' The value is stored as text and converted through HMTime. An empty value sets
            ' Nothing so that no earlier time remains.
            eOdpracAjMimoInt.TimeValue = HMTime.StringToTime(o.XOdpracAjMimoIntervalu)
        Else
            eOdpracAjMimoInt.TimeValue = Nothing
        End If

        ' One code drives two mutually exclusive checkboxes: "0" clears both, "1" checks only
        ' chkXNahrSv, and "2" checks only chkXDoplnOdpr. Any other value leaves both as they were.
        If o.XNahrSv = "0" Then
            chkXNahrSv.cbChecked = False
            chkXDoplnOdpr.cbChecked = False
        ElseIf o.XNahrSv = "1" Then
            chkXNahrSv.cbChecked = True
            chkXDoplnOdpr.cbChecked = False
        ElseIf o.XNahrSv = "2" Then
            chkXNahrSv.cbChecked = False
            chkXDoplnOdpr.cbChecked = True
        End If

        '# XNahradaOdprac

        eIntPred.Clear()
        ' Zero or negative interval values leave their fields blank, so blank and zero look the
        ' same on screen.
        If o.XIntPred > 0 Then
            eIntPred.Text = o.XIntPred
        End If

        eIntPredPosun.Clear()
        If o.XIntPredPosun > 0 Then
            eIntPredPosun.Text = o.XIntPredPosun
        End If

        chkIntPredPosunOdZacDoby.cbChecked = False
        If o.XIntPredPosun > 0 Then
            eIntPredPosun.Text = o.XIntPredPosun
        End If

        eIntZa.Clear()
        If o.XIntZa > 0 Then
            eIntZa.Text = o.XIntZa
        End If

        eIntZaPosun.Clear()
        If o.XIntZaPosun > 0 Then
            eIntZaPosun.Text = o.XIntZaPosun
        End If

        eTolZac.Clear()
        If o.XIntTolZac > 0 Then
            eTolZac.Text = o.XIntTolZac
        End If

        eTolKon.Clear()
        If o.XIntTolKon > 0 Then
            eTolKon.Text = o.XIntTolKon
        End If

        chkIntPredPosunOdZacDoby.cbChecked = False
        If o.XIntPredPosunOdZacDoby = "1" Then
            chkIntPredPosunOdZacDoby.cbChecked = True
        End If

        chkIntZaPosunOdKonDoby.cbChecked = False
        If o.XIntZaPosunOdKonDoby = "1" Then
            chkIntZaPosunOdKonDoby.cbChecked = True
        End If

        chkXPauzaOdprac.cbChecked = False
        If o.XPauzaOdprac = "1" Then
            chkXPauzaOdprac.cbChecked = True
        End If

        'vytlaciť neodpracovanú dobu v rámci akceptovateľného obmedzenia
        'xakceptneodprac = 0 - netlacit v ramci akceptovatelneho obmezenia
        '                x - tlacit v ramci akceptovatelneho obmezenia
        eXAkceptNeodprac.Clear()
        chkXAkceptNeodpracTlac.cbChecked = False
        ' The sign carries the print flag. -15 shows 15 with the print box checked, 15 shows 15
        ' unchecked, and 0 leaves the field empty.
        If o.XAkceptNeodprac <> 0 Then
            eXAkceptNeodprac.Text = Math.Abs(o.XAkceptNeodprac)
            If o.XAkceptNeodprac < 0 Then
                chkXAkceptNeodpracTlac.cbChecked = True
            End If
        End If

        '# XPresenaInt

        '---------------------------
        '### Zaokruhlovanie_doch ###
        '---------------------------

        Select Case o.OrezanieDoba
            ' Letter codes A to E map to rounding steps. "0" or empty means no rounding, and an
            ' unknown code selects no option.
            Case "0", ""
                opZaokNie.rbChecked = True
            Case "A"
                opZaok05.rbChecked = True
            Case "B"
                opZaok10.rbChecked = True
            Case "C"
                opZaok15.rbChecked = True
            Case "D"
                opZaok30.rbChecked = True
            Case "E"
                opZaok60.rbChecked = True
        End Select
        ' Fills the remaining rounding controls from the same object.
        VyplnZaokruhlovanieIO(o)

        cboZaokPrerus.SelectedValue = o.XZaokPrerus

        '---------------------------
        'detail zaznamy
        VyplnDobyKal(o.KodKal)
        'ak sa pouziva rozsirene uzavierka
        If Main.GlobalLib.Nastavenia.DB_RozsUzav = True Then
            ' The plan and fund rows load only when their grids were initialized in NastavDetail.
            VyplnKalPlan(o.KodKal)
            VyplnKalFond(o.KodKal)
        End If

    End Sub

End Class
