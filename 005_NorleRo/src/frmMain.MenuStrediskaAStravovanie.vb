' Menu handlers of the main form that open the attendance, job, meal-ordering and employee-record
' dialogs. Almost every handler follows one pattern. It creates the form, may set its mode flags
' or a starting period, calls Init, and calls ShowDialog with this form as owner only when Init
' returns True. A few handlers ignore Init's result or never call Init. Settings under
' Main.GlobalLib.Nastavenia decide which job form opens and whose meals can be ordered. Option
' Compare Text makes every string comparison in this file, such as the access-right codes,
' case-insensitive.
Option Compare Text
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports ControlLib
Imports CalriTro
Imports Main.GlobalFrm
Imports Main.CGlobalLibFrm
Imports Main.GlobalLib
Imports Svydo.pravoSvydo
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Dočasný prechod"

    ''' <summary>
    ''' Nastavenia.DB_Zak2 chooses between two job forms, frmZakazka2Cis and frmZakazka. Both
    ''' branches set the same mode and call Init with two empty strings, so a change to one branch
    ''' usually has to be repeated in the other. Setting the variable to Nothing after the modal
    ''' dialog closes only drops this local reference.
    ''' </summary>
    Private Sub mnuZakazky_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZakazky.Click

        '*****************************
        'ZAKÁZKY ... UI Sekcie        *
        '*****************************

        If Main.GlobalLib.Nastavenia.DB_Zak2 Then
            Dim frmZaklad As New frmZakazka2Cis
            ' ModFormulara combines two eBrowseDetailMod flags with Or: editing and an enabled
            ' filter. It is set before Init, as in every handler here that uses it.
            frmZaklad.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
            If frmZaklad.Init("", "") Then
                frmZaklad.ShowDialog(Me)
            End If
            frmZaklad = Nothing
        Else
            Dim frmZaklad As New frmZakazka
            frmZaklad.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
            If frmZaklad.Init("", "") Then
                frmZaklad.ShowDialog(Me)
            End If
            frmZaklad = Nothing
        End If

    End Sub

    Private Sub mnuDochHZM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDochHZM.Click

        Dim frm As New frmZamHZM()

        ' If Init returns False, nothing is shown and the handler simply ends.
        If frm.Init() Then
            frm.ShowDialog(Me)
        End If

    End Sub

    Private Sub mnuPSZamPreddef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPSZamPreddef.Click

        Dim frm As New frmPSZamPreddef()

        If frm.Init() Then
            frm.ShowDialog(Me)
        End If

    End Sub

    Private Sub mnuPSTypyZaz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPSTypyZaz.Click

        ' All four statements share one line. Init's return value is not checked here, so
        ' ShowDialog runs whatever Init returns.
        Dim frm As New frmPSTypyZaz : frm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled) : frm.Init("", "") : frm.ShowDialog(Me)

    End Sub

    Private Sub mnuPSZaznamy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPSZaznamy.Click

        ' As in the line above, ShowDialog follows Init unconditionally.
        Dim frm As New frmPSVstupPrerusenia : frm.Init() : frm.ShowDialog(Me)

    End Sub
    Private Sub mnuPlanCDSchval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlanCDSchval.Click

        Dim frmS As New frmVstupPrerusPlanSchval

        If frmS.Init() Then
            frmS.ShowDialog(Me)
        End If
        frmS = Nothing

    End Sub

    Private Sub mnuImportUzavNadcasPrenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportUzavNadcasPrenos.Click

        Dim frmUzavImport3 As New frmUzavImport3
        ' No Init call precedes ShowDialog, so the form opens in the state its constructor leaves
        ' it.
        frmUzavImport3.ShowDialog(Me)

    End Sub

    Private Sub mnuServisArchiv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#End Region 'Neskúmať

    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click

        Dim frmTmp As New frmUzavExportFilter2
        ' Any result of this Init call is not used; the filter dialog opens regardless.
        frmTmp.Init()
        frmTmp.ShowDialog(Me)

    End Sub

    Private Sub mnuSchvalElZiadosti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSchvalElZiadosti.Click


    End Sub
    Private Sub mnuElZiadosti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuElZiadosti.Click

    End Sub

    Private Sub mnuPrenosKariet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrenosKariet.Click

        Dim frmTmp As New frmPrenosKariet
        If frmTmp.Init() Then
            frmTmp.ShowDialog(Me)
        End If
        frmTmp = Nothing

    End Sub

    Private Sub mnuPopUzavExport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopUzavExport2.Click

        Dim frmPopObj As New frmDochZamAExp
        ' The period defaults to the start of the current year through the first day of the
        ' current month. In month 5 it runs from 1 January to 1 May; in January both ends are 1
        ' January.
        frmPopObj.ObdobieOd = DateSerial(Today.Year, 1, 1)
        frmPopObj.ObdobieDo = DateSerial(Today.Year, Today.Month, 1)
        frmPopObj.Init()
        frmPopObj.ShowDialog(Me)

    End Sub

    Private Sub mnuHSZVstupy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHSZVstupy.Click

        Dim frm As New frmVstupPreruseniaSZ
        If frm.Init() Then
            frm.ShowDialog(Me)
        End If
        frm = Nothing

    End Sub

    Private Sub mnuHSZVyhodnotenie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHSZVyhodnotenie.Click

        Dim frmF As New frmDochZamFilterZak
        If frmF.Init() Then
            frmF.ShowDialog(Me)
        End If
        frmF = Nothing
    End Sub

    Private Sub mnuHSZFormaty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHSZFormaty.Click

        Dim frmZakFormaty As New frmZakazkaFormaty : frmZakFormaty.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If frmZakFormaty.Init("", "") Then
            frmZakFormaty.ShowDialog(Me)
        End If
        frmZakFormaty = Nothing

    End Sub

    Private Sub mnuDochPrikazNadcas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDochPrikazNadcas.Click


        Dim frmTmp As New frmPrikazNadcasPrehlad
        ' Month and year are preset from today's date before Init runs.
        frmTmp.Mesiac = DateTime.Today.Month : frmTmp.Rok = DateTime.Today.Year
        If frmTmp.Init("", "") Then
            frmTmp.ShowDialog(Me)
        End If
        frmTmp = Nothing

    End Sub

    Private Sub mnuOSDruh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOSDruh.Click

        ' The list forms from here on repeat the same pattern: editing and filtering enabled, and
        ' Init called with two empty strings.
        Dim vFrm As New frmOSDruhStrava : vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then
            vFrm.ShowDialog(Me)
        End If
        vFrm = Nothing

    End Sub

    Private Sub mnuOSJedalnyListok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOSJedalnyListok.Click

        Dim vFrm As New frmOSJedalnyListok : vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then
            vFrm.ShowDialog(Me)
        End If
        vFrm = Nothing

    End Sub

    ''' <summary>
    ''' Decides whose meals are ordered, then opens the ordering form for that personal number. Any
    ''' handler exit before the form opens happens without a message, except the refusal for blocked
    ''' employees.
    ''' </summary>
    Private Sub mnuOSObjStravy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOSObjStravy.Click

        Dim zOS As String
        ' Access right "0" or "Z" (also "z" under Option Compare Text) uses the logged-in
        ' employee's own personal number without asking.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Or Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
            zOS = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

        ElseIf Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            ' A failed Init or a cancelled picker ends the handler, so zOS is read only after it
            ' has been assigned.
            Dim frmOsVyber As New frmZamestnanciVyber
            If frmOsVyber.Init() Then
                If frmOsVyber.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
                zOS = frmOsVyber.OsCislo
            Else
                Exit Sub
            End If
        ElseIf Main.GlobalLib.Nastavenia.NastaveniaOS.VedZmenaObj = "1" Then
            Dim frmOsVyber As New frmZamestnanciVyber
            If frmOsVyber.Init() Then
                If frmOsVyber.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
                zOS = frmOsVyber.OsCislo
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        Dim zZam As Zamestnanec
        ' NacitajZam fills zZam for the chosen number, and the next check reads
        ' zZam.ZaradenieObj.BezObjedStravy.
        Main.GlobalLib.NacitajZam(zOS, zZam)

        ' An employee flagged "1" is refused with a warning before the ordering form is even
        ' created.
        If zZam.ZaradenieObj.BezObjedStravy = "1" Then
            MsgBox("Zamestanec má zakázané objednávanie stravy.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim vFrm As New frmOSObjednavanie : vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        ' ModOpravaVydaj is set before Init, together with the mode flags. Init receives the
        ' personal number rather than the two empty strings the list forms get.
        vFrm.ModOpravaVydaj = True
        If vFrm.Init(zOS) Then
            vFrm.ShowDialog(Me)
        End If
        vFrm = Nothing

    End Sub

    Private Sub mnuOSNastavenia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOSNastavenia.Click

        Dim frm As New frmOSNastavenia()

        If frm.Init() Then
            frm.ShowDialog(Me)
        End If
        frm = Nothing

    End Sub

    Private Sub mnuOSPrehladObj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOSPrehladObj.Click

        Dim vFrm As New frmOSObjednavky : vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then
            vFrm.ShowDialog(Me)
        End If
        vFrm = Nothing

    End Sub
    Private Sub mnuOSAlergeny_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOSAlergeny.Click

        Dim vFrm As New frmOSAlergen : vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then
            vFrm.ShowDialog(Me)
        End If
        vFrm = Nothing

    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if it is attached to an event with
    ''' AddHandler.
    ''' </summary>
    Private Sub mnuOSUpravaVydaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim vFrm As New frmOSVydaje : vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then
            vFrm.ShowDialog(Me)
        End If
        vFrm = Nothing

    End Sub

    Private Sub mnuZamZarad1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZamZarad1.Click

        Dim vFrm As New frmZamZaradenie1 : vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then
            vFrm.ShowDialog(Me)
        End If
        vFrm = Nothing

    End Sub

    Private Sub mnuZamZarad2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZamZarad2.Click

        Dim vFrm As New frmZamZaradenie2 : vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then
            vFrm.ShowDialog(Me)
        End If
        vFrm = Nothing

    End Sub

    Private Sub mnuZamKateg1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZamKateg1.Click

        Dim vFrm As New frmZamKategoria1 : vFrm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If vFrm.Init("", "") Then
            vFrm.ShowDialog(Me)
        End If
        vFrm = Nothing

    End Sub

    ''' <summary>
    ''' Unlike the other handlers, this form is shown non-modally as an MDI child of the main form.
    ''' The handler returns at once and does not clear the reference.
    ''' </summary>
    Private Sub mnuDBUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDBUsers.Click
        Dim vFrm As New frmDBUsers
        If vFrm.Init() Then
            vFrm.MdiParent = Me : vFrm.Show()
        End If
    End Sub


    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Dim frm As New OpenFileDialog()

        If frm.ShowDialog() = DialogResult.OK Then

            Dim strFilePathIn As String = frm.FileName

            'Read  file and save it to byte array
            Dim fInfo As New System.IO.FileInfo(strFilePathIn)

            Dim intFileLenght As Integer = fInfo.Length

            ' The array holds exactly the file's length in bytes, with upper bound length - 1, so
            ' one Read call is asked for the whole file. For a 2048-byte file the indices run from
            ' 0 to 2047.
            Dim arrFoto(intFileLenght - 1) As Byte
            Dim fsInFile As New System.IO.FileStream(strFilePathIn, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            fsInFile.Read(arrFoto, 0, intFileLenght)
            fsInFile.Close()

            'save file to database
            Dim strQuery As String
            For i As Integer = 1 To 1000
                strQuery = "INSERT INTO dsZamFoto " & _
                "(data)" & _
                "   VALUES (@data) "

                Dim cmdInsert As New SqlCommand()

                ' The command uses the shared connection object DBConnMSS. This handler never
                ' opens or closes it, so it relies on the connection already being open.
                cmdInsert.Connection = Main.GlobalLib.DBConnection.DBConnMSS

                cmdInsert.CommandText = strQuery

                'add file to param
                cmdInsert.Parameters.Add("@data", arrFoto)

                ' The returned row count is stored but not checked; any SQL error propagates out
                ' of the handler.
                Dim iRow As Integer = cmdInsert.ExecuteNonQuery()
            Next i
            MsgBox("OK")
        End If

    End Sub

    Private Sub mnuSumPriplatky_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSumPriplatky.Click

        Dim frmInePriplCis As New frmInePriplCis : frmInePriplCis.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If frmInePriplCis.Init("", "") Then
            frmInePriplCis.ShowDialog(Me)
        End If
        frmInePriplCis = Nothing

    End Sub

    Private Sub mnuEvidIndPripl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEvidIndPripl.Click

        Dim Frm As New frmInePriplZamZoznam
        If Frm.Init() Then
            Frm.ShowDialog(Me)

        End If
        Frm = Nothing

    End Sub


    Private Sub mnuImportTrvaniaPreruseni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportTrvaniaPreruseni.Click

        Dim Frm As New frmImportTrvaniaPrerus

        ' As with the other import dialog above, no Init call is made before the form is shown.
        Frm.ShowDialog(Me)

    End Sub

    Private Sub mnuPolEvidZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPolEvidZam.Click
        Dim Frm As New frmZamInePolCis() : Frm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If Frm.Init("", "") Then
            Frm.ShowDialog(Me)

        End If
        Frm = Nothing

    End Sub
    Private Sub mnuZalEvidZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZalEvidZam.Click
        Dim Frm As New frmZamIneZalCis() : Frm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If Frm.Init("", "") Then
            Frm.ShowDialog(Me)

        End If
        Frm = Nothing

    End Sub
    Private Sub mnuTabEvidZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTabEvidZam.Click
        Dim Frm As New frmZamIneGriCis() : Frm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        If Frm.Init("", "") Then
            Frm.ShowDialog(Me)

        End If
        Frm = Nothing

    End Sub
    Private Sub mnuSkuEvidZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSkuEvidZam.Click
        Dim Frm As New frmZamIneSkupCis() : Frm.ModFormulara = (ControlLib.eBrowseDetailMod.modEditacia Or ControlLib.eBrowseDetailMod.modFilterEnabled)
        ' This Init takes a third argument, passed as False, unlike the two-argument calls of the
        ' neighbouring list forms.
        If Frm.Init("", "", False) Then
            Frm.ShowDialog(Me)

        End If
        Frm = Nothing

    End Sub
    Private Sub mnuHodnotenieZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHodnotenieZam.Click

        Dim frm As New frmZamEvidKartaHodnotenie()
        frm.Init()
        frm.ShowDialog(Me)

    End Sub
    Private Sub mnuEvidZamImport_POL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEvidZamImport_POL.Click

        Dim frm As New frmZamEvidKartaImport()
        ' One import form serves two menu items. The eTypImport value passed to Init (ePol here,
        ' eTab in the next handler) selects the kind of import.
        frm.Init(frmZamEvidKartaImport.eTypImport.ePol)
        frm.ShowDialog(Me)
    End Sub
    Private Sub mnuEvidZamImport_TAB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEvidZamImport_TAB.Click

        Dim frm As New frmZamEvidKartaImport()
        frm.Init(frmZamEvidKartaImport.eTypImport.eTab)
        frm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Asks for a month and year and leaves unless the period dialog returns OK. It then builds a
    ''' four-column table: division, personal number, name and a Decimal meal-day count. The table
    ''' goes to ExportTableToXLS with the ExportStrOlympTemplate.xls template and xls format.
    ''' </summary>
    Private Sub mnuOSExportOlymp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Mesiac/Rok
        Dim frmTmp As New frmObd()
        frmTmp.Mesiac = DateTime.Today.Month : frmTmp.Rok = DateTime.Today.Year
        If frmTmp.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        Dim mTableZam As New DataTable
        mTableZam.Columns.Add(New DataColumn("DIVIZIA", GetType(String)))
        mTableZam.Columns.Add(New DataColumn("OSCISLO", GetType(String)))
        mTableZam.Columns.Add(New DataColumn("PRIEZMENO", GetType(String)))

        mTableZam.Columns.Add(New DataColumn("ZR_STRAVNE_DNI", GetType(Decimal)))

        CGlobalFrm.ExportTableToXLS(Me, "str", mTableZam, 0, 4, Nothing, Nothing, Nothing, CGlobalFrm.TypExcel.xls, Nothing, "", True, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, "ExportStrOlympTemplate.xls", False, Nothing, "", Nothing, Nothing)


    End Sub


    ''' <summary>
    ''' Starts ZberHIK.exe from the application folder unless a process with that name is already
    ''' running, so the program is not launched twice.
    ''' </summary>
    Private Sub mnuHIKNastavenie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHIKNastavenie.Click

        Dim bExistujeProces As Boolean = False
        Try
            ' GetProcessesByName returns an empty array when no such process runs. In that case
            ' the loop body never executes and the flag stays False. The first element found sets
            ' the flag and ends the loop.
            Dim procesyZberHIK() As Process = Process.GetProcessesByName("ZberHIK")

            'ak existuje proces tak zrus opakovane spustenie
            For Each proc As Process In procesyZberHIK

                If proc Is Nothing Then
                    Exit For
                Else
                    bExistujeProces = True
                    Exit For
                End If

            Next

        Catch Ex As Exception
            ' If the process lookup itself throws, the error is shown but the flag stays False, so
            ' a launch is still attempted below.
            MsgBox("Pri zisťovaní spusteného procesu ZberHIK.exe došlo k chybe. (" & Ex.Message & ")", MsgBoxStyle.Exclamation)
        End Try

        If bExistujeProces Then
            MsgBox("Aplikácia ZberHIK.exe je už spustená. ", MsgBoxStyle.Information)
        Else

            Try
                Dim vProcess As New Process()
                ' The working directory and the executable path both come from
                ' Application.StartupPath, so the started program resolves relative paths from the
                ' same folder as this application.
                vProcess.StartInfo.WorkingDirectory = Application.StartupPath
                vProcess.StartInfo.FileName = Application.StartupPath + "\ZberHIK.exe"

                vProcess.Start()
            Catch ex As Exception
                ' The cursor is reset to the default before the error box appears; the error is
                ' reported without rethrowing.
                System.Windows.Forms.Cursor.Current = Cursors.Default
                MessageBox.Show("Pri spustení ZberHIK.exe došlo k chybe. (" & ex.Message & ")", "SVYDO", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    Private Sub mnuElZiadostiPrehlad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuElZiadostiPrehlad.Click

        Dim frm As New frmVstupElZiadostPrehlad
        ' PovVstup is set to Nothing before Init, and the overview opens only if Init succeeds.
        frm.PovVstup = Nothing
        If frm.Init() Then
            frm.ShowDialog(Me)
        End If
        frm = Nothing

    End Sub

    Private Sub mnuEvidIndPriplHromad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEvidIndPriplHromad.Click

        Dim FrmHrom As New frmInePriplHrom
        ' Init's result is not checked here, so the bulk form always opens.
        FrmHrom.Init()
        FrmHrom.ShowDialog(Me)


    End Sub
End Class
