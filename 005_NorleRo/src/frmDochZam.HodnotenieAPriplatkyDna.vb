' Handles the attendance form's actions for the current employee. It saves or clears a monthly
' extra allowance value from the summary grid for the month of ObdobieOd. It runs offline
' recalculation and then shows the stored result, and it opens the evaluation dialog. It also
' opens a per-day allowance correction dialog, gated by access rights and an edit check, and
' afterwards reloads the corrections and refreshes the attendance. The handlers share
' mZamestnanec, ObdobieOd/ObdobieDo, the grids and the data objects mInePriplZam and mDochZam.
' Option Compare Text makes the string tests below case-insensitive.
Option Compare Text

Imports System.Windows.Forms

Imports CalriTro
Imports CalriTro.CGlobalLibrary
Imports ControlLib.netTimeBoxWC
Imports ControlLib

Partial Public Class frmDochZam
    Inherits System.Windows.Forms.Form

    'Hodnoty ktore sa vkladaju z forms

    Public Enum eModFrm
        ''' <summary>
        ''' The numbers are set explicitly and no member has the value 2, so code comparing these
        ''' values must keep these numbers.
        ''' </summary>
        online = 0
        offline = 1
        infopanel = 3
        bilancia = 4
    End Enum

    'Data pre vytvarania z tohto formu


#Region "Prem priiplatky"

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Dim drSum As DataRow
        Dim hodnota As String = ""

        If gridSumarnePriplatky.CurrentObject Is Nothing Then Exit Sub


        drSum = DirectCast(gridSumarnePriplatky.CurrentObject.Row, DataRow)

        If drSum Is Nothing Then Exit Sub

        ' Type "CA" (or "ca", given text comparison) takes its value from the time box; every
        ' other type uses the free text box.
        If drSum.Item("InePriplTyp") = "CA" Then
            hodnota = eHodnCas.TimeValueText
            ' A time box whose text is only the separator ":" is treated as an empty value.
            If Trim(hodnota) = ":" Then hodnota = ""
        Else
            hodnota = Trim(eHodnText.tbText)
        End If

        ' The value is written into the grid row first, so the summary grid shows it before the
        ' record is passed on.
        drSum.Item("InePriplHodn") = hodnota

        Cursor.Current = Cursors.WaitCursor
        With mInePriplZam
            Dim mInePriplZamData = New CalriTro.InePriplZam()
            mInePriplZamData.OsCislo = mZamestnanec.OsCislo
            mInePriplZamData.InePriplKod = drSum.Item("InePriplKod")
            ' The record's period comes only from ObdobieOd; ObdobieOd of 15.3. gives month 3 and
            ' that year, and ObdobieDo plays no part.
            mInePriplZamData.InePriplMesiac = ObdobieOd.Month
            mInePriplZamData.InePriplRok = ObdobieOd.Year
            mInePriplZamData.InePriplHodn = hodnota
            ' The logged-in user's number and the current time are stored alongside the value.
            mInePriplZamData.InePriplEvidOsCislo = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
            mInePriplZamData.InePriplEvidDC = Date.Now
            mInePriplZamData.InePriplPozn = ePozn.Text
            .InsertUpdateDeleteRecord(mInePriplZamData)
        End With

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        Dim drSum As DataRow

        If gridSumarnePriplatky.CurrentObject Is Nothing Then Exit Sub

        drSum = DirectCast(gridSumarnePriplatky.CurrentObject.Row, DataRow)

        If drSum Is Nothing Then Exit Sub


        ' Clearing the grid cell keeps the summary grid in step with the delete below.
        drSum.Item("InePriplHodn") = ""
        Cursor.Current = Cursors.WaitCursor
        With mInePriplZam
            Dim mInePriplZamData = New CalriTro.InePriplZam()
            ' Only the employee number, code, month and year are filled, the same four values
            ' cmdAdd sets for this record.
            mInePriplZamData.OsCislo = mZamestnanec.OsCislo
            mInePriplZamData.InePriplKod = drSum.Item("InePriplKod")
            mInePriplZamData.InePriplMesiac = ObdobieOd.Month
            mInePriplZamData.InePriplRok = ObdobieOd.Year
            .DeleteRecord(mInePriplZamData)
            mInePriplZamData = Nothing
        End With
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub eHodnText_OnTextBoxKeyDown(ByVal key As System.Windows.Forms.Keys) Handles eHodnText.OnTextBoxKeyDown
        If key = Keys.Enter Then
            ' Enter in the value box runs the same save path as the add button.
            cmdAdd.PerformClick()
        End If
    End Sub

#End Region

    Private Sub Button1_Click_3(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox(GlobalLib.VratVeduci(mZamestnanec.OsCislo))
    End Sub

    Private Sub cmdOfflineRefresh_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles cmdOfflineRefresh.MouseDown
        ' A right click only shows the stored offline result; any other button goes on to
        ' recalculate.
        If e.Button = MouseButtons.Right Then
            Dim frmShow As New frmDochZamOShow With {.OsCislo = mZamestnanec.OsCislo, .ObdobieOd = ObdobieOd, .ObdobieDo = ObdobieDo}
            frmShow.Init()
            frmShow.ShowDialog(Me)
            frmShow.Dispose()
            Exit Sub
        End If

        Dim krok As String = ""
        ' Offline recalculation requires the DB_Offline setting; without it the user is warned and
        ' nothing runs.
        If Not GlobalLib.Nastavenia.DB_Offline Then
            MsgBox("Verzia databázy nepodporuje offline spracovanie.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        CGlobalFrm.WriteTextToFile("OFFLINE FRM " & mZamestnanec.OsCislo & " " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))
        ' Any exception here is written to the log file and not rethrown, so the result dialog
        ' below still opens.
        Try
            Dim frmOffline As New frmDochZam0
            frmOffline.ObdobieOd = ObdobieOd
            frmOffline.ObdobieDo = ObdobieDo
            frmOffline.SpracovaniePodla = eSpracovaniePodla.eJedenZam
            frmOffline.Zam = mZamestnanec.OsCislo
            ' Recalculation for this one employee and period runs only when Init returns True.
            If frmOffline.Init("Offline spracovanie FRM " & mZamestnanec.OsCislo) Then
                frmOffline.SpracovanieOffline()
            End If
            frmOffline = Nothing
            GC.Collect()
        Catch ex As Exception
            CGlobalFrm.WriteTextToFile("OFFLINE FRM error (" & krok & ") " & ex.Message)
        End Try
        CGlobalFrm.WriteTextToFile("OFFLINE FRM end " & Format(Date.Now, "dd.MM.yyyy HH:mm:ss"))

        ' The result dialog opens whether or not the recalculation succeeded.
        Dim frmVysledok As New frmDochZamOShow With {.OsCislo = mZamestnanec.OsCislo, .ObdobieOd = ObdobieOd, .ObdobieDo = ObdobieDo}
        frmVysledok.Init()
        frmVysledok.ShowDialog(Me)
        frmVysledok.Dispose()
    End Sub

#Region "Rozhodnutie o hodnoteni"


    Private Sub cmdHodnotenie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHodnotenie.Click
        Dim viacHodnoteni As New frmZamEvidKartaHodnotenie
        ' The evaluation dialog is opened for the current employee, with ObdobieOd as its date.
        viacHodnoteni.Datum = ObdobieOd
        viacHodnoteni.OsCislo = mZamestnanec.OsCislo
        viacHodnoteni.Init()
        viacHodnoteni.ShowDialog(Me)
    End Sub

#End Region

#Region "Priplatky"
    Private Sub cmdPriplatky_Click(sender As Object, e As EventArgs) Handles cmdPriplatky.Click
        Dim row As Integer
        row = gridDennyPrehlad.GetPosition
        ' Only a non-negative grid position opens the per-day allowance dialog.
        If row >= 0 Then
            PriplatkyDna(row)
        End If
    End Sub

    Private Sub PriplatkyDna(row As Integer)
        Dim novyZam As New Zamestnanec
        Dim M5 As Boolean
        ' Rights codes "0", "1" and "5" always deny editing. Any other code asks
        ' PristupPravaVlozenieOprava about the employee selected in cboZam, and no selection
        ' denies.
        Select Case GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
            Case "0"
                M5 = False
            Case "1"
                M5 = False
            Case "5"
                M5 = False
            Case Else
                If cboZam.SelectedItem IsNot Nothing Then
                    M5 = CGlobalFrm.PristupPravaVlozenieOprava(CType(cboZam.SelectedItem, Zamestnanec).OsCislo, True)
                Else
                    M5 = False
                End If
        End Select

        If M5 = True Then
            ' The grid is moved to the requested row so that CurrentObject below refers to that
            ' day.
            gridDennyPrehlad.SetGridPosition(row)
            Dim frm As New frmKorekciePriplSpolDetail
            frm.drDP = CType(gridDennyPrehlad.CurrentObject.row, DataRow)
            Dim msg As String = ""     'vracia Doplnujuce nastavenie k pozvanej metode
            ' The day's date must pass KontrolaOpravyDochadzky; if it fails, the text it returns
            ' in msg is shown and the dialog is disposed without being opened.
            If Not GlobalLib.KontrolaOpravyDochadzky(gridDennyPrehlad.CurrentObject.row.item("datum"), Date.MinValue, msg) Then
                CMsgText.MessageWDS(msg, "", "", "")
                frm.Dispose()
                Exit Sub
            End If

            frm.KodOdpr = mStlpecPreOdprac   ' Teraz mame inu zamennu abecedu
            If frm.Init() Then
                ' Data is reloaded when the dialog returns OK, or when it sets ObnovDoch even
                ' though it was closed another way.
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Or frm.ObnovDoch Then
                    ' The corrections for the whole period are reloaded before RefreshDochadzkuZam
                    ' redraws the attendance. Allowance corrections are loaded only with
                    ' DB_KorPripl, and notes only with DB_RozsUzav.
                    mDochZam.NacitajPTKorekcieOdpr(ObdobieOd, ObdobieDo, lblOsCislo.Text, "", Nothing, Nothing, "", True)
                    If GlobalLib.Nastavenia.DB_KorPripl = True Then
                        mDochZam.NacitajPTKorekciePripl(ObdobieOd, ObdobieDo, lblOsCislo.Text, "", Nothing, Nothing, "", True)
                    End If
                    mDochZam.NacitajPTKorekciePrer(ObdobieOd, ObdobieDo, lblOsCislo.Text, "", Nothing, Nothing, "", True)
                    If GlobalLib.Nastavenia.DB_RozsUzav = True Then
                        mDochZam.NacitajPTPoznamky(ObdobieOd, ObdobieDo, lblOsCislo.Text, "", Nothing, Nothing, "", True)
                    End If
                    RefreshDochadzkuZam(ObdobieOd, ObdobieDo, mZamestnanec)
                End If
            End If
            frm.Dispose()
            frm = Nothing
        End If
    End Sub
#End Region

End Class
