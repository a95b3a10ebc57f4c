' Event handlers for the settings form: lookup fields, dependent checkboxes, file and folder
' pickers, and several editable grids. Lookup fields validate by passing their event arguments and
' a filter expression to VyberPrerusenie, VyberCDPreruseni or VyberOrg. Each grid uses a small
' detail dialog to add or edit one DataRow, then writes it into a DataTable. The PAM grids use the
' form's own m-tables, while the last three grids use tables on Main.GlobalLib.Nastavenia. After
' each add, edit or delete, the matching NastavTlacidlaBrowse method runs again, so the grid's
' edit and delete buttons are enabled only while the table has rows.
Option Compare Text

Imports CalriTro


Partial Public Class frmNastavenia
    Inherits AfrmOkZrusit


    Private Sub ePrerusNV_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusNV.OnDataValidating
        Dim strFilter As String

        ' Validation is skipped while the cancel button has focus, so moving to that button does
        ' not start the lookup.
        If cmdZrus.Focused Then Return
        ' The lookup for ePrerusNV is limited to rows with PrichodAN = 0 and CelodenneAN = 1 whose
        ' TypPrerus is '1' or '2'.
        strFilter = "PrichodAN = 0 AND CelodenneAN = 1 AND (TypPrerus ='1' OR TypPrerus ='2')"
        VyberPrerusenie(Me, ePrerusNV, text, popis, validate, focusTextBox, False, strFilter, True, Nothing)
    End Sub

    Private Sub opT1NaVysku_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opT1NaVysku.CheckedChanged
        ' The spacing combo is enabled exactly when opT1NaSirku is unchecked, even though the
        ' event comes from opT1NaVysku.
        cboT1MedzeraDP.Enabled = Not opT1NaSirku.Checked
    End Sub

    Private Sub eEmulatorZoznam1_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eEmulatorZoznam1.OnDataValidating
        ' An empty filter string is passed, so the lookup for these three emulator fields is not
        ' narrowed by any condition.
        VyberCDPreruseni(eEmulatorZoznam1, "", text, popis, validate, focusTextBox)
    End Sub

    Private Sub eEmulatorZoznam2_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eEmulatorZoznam2.OnDataValidating
        VyberCDPreruseni(eEmulatorZoznam2, "", text, popis, validate, focusTextBox)
    End Sub

    Private Sub eEmulatorZoznam3_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eEmulatorZoznam3.OnDataValidating
        VyberCDPreruseni(eEmulatorZoznam3, "", text, popis, validate, focusTextBox)
    End Sub

    Private Sub cmdT1Font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dlgFont As New System.Windows.Forms.FontDialog

        ' Apply, colour, effects and help are all switched off, so the dialog offers only font
        ' face, style and size.
        dlgFont.ShowApply = False
        dlgFont.ShowColor = False
        dlgFont.ShowEffects = False
        dlgFont.ShowHelp = False

        If dlgFont.ShowDialog(Me) = DialogResult.OK Then
            MsgBox(dlgFont.Font.Name)
            MsgBox(dlgFont.Font.Height)
        End If

    End Sub

    Private Sub ePrerusNV_OnTextBoxChanged() Handles ePrerusNV.OnTextBoxChanged
        ' Under Option Compare Text this is a text comparison. The three dependent checkboxes are
        ' usable only while a code is entered, and they keep their checked state when disabled.
        If ePrerusNV.Text = "" Then
            chkPrerusNVNevytZapN.Enabled = False
            chkPrerusNVZnizNadcKor.Enabled = False
            chkPrerusNVNieUzav.Enabled = False
        Else
            chkPrerusNVNevytZapN.Enabled = True
            chkPrerusNVZnizNadcKor.Enabled = True
            chkPrerusNVNieUzav.Enabled = True
        End If
    End Sub

    Private Sub gridNeexportPAM_OnVlozit() Handles gridNeexportPAM.OnVlozit
        ' The detail dialog is put into new-record mode and initialised before it is shown; both
        ' steps come before ShowDialog.
        Dim frm As New frmNastaveniaNeexpPAM
        Dim r As System.Data.DataRow
        Dim nasiel As Boolean

        frm.modform = CGlobalFrm.eModFormulara.modNovy
        frm.Init()

        If frm.ShowDialog(Me) = DialogResult.OK Then
            nasiel = False
            ' Under Option Compare Text, string codes are compared without regard to case, so
            ' "abc" and "ABC" count as the same organisation. The loop keeps going after a match;
            ' only the flag matters.
            For Each r In mTableNeexportPAM.Rows
                If r("KodOrg") = frm.KodOrg Then
                    nasiel = True
                End If
            Next
            ' If the organisation code already exists, the confirmed dialog is discarded silently
            ' and no row is added. This keeps KodOrg unique through this path.
            If Not nasiel Then
                r = mTableNeexportPAM.NewRow()
                r("KodOrg") = frm.KodOrg
                r("KodyPAM") = frm.ZoznamKodPAM
                mTableNeexportPAM.Rows.Add(r)
            End If
        End If

        ' Buttons are refreshed even when the dialog was cancelled, which leaves them matching the
        ' current row count.
        NastavTlacidlaBrowseNeexportPAM()
    End Sub

    Private Sub gridNeexportPAM_OnOpravit() Handles gridNeexportPAM.OnOpravit
        Dim frm As New frmNastaveniaNeexpPAM
        Dim r As System.Data.DataRow

        ' Editing requires both a selected grid row and a non-empty table; if either check fails,
        ' nothing happens and the buttons are not refreshed.
        If Not gridNeexportPAM.CurrentObject Is Nothing Then
            frm.modform = CGlobalFrm.eModFormulara.modOprava
            If mTableNeexportPAM.Rows.Count > 0 Then
                r = gridNeexportPAM.CurrentObject.Row
                frm.KodOrg = CStr(r("Kodorg"))
                ' Appending "" turns a DBNull KodyPAM into an empty string before it reaches the
                ' dialog.
                frm.ZoznamKodPAM = r("KodyPAM") & ""
                frm.Init()
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    ' Confirmed changes are written straight into the selected DataRow, so the
                    ' grid bound to the table shows them with no new row.
                    r("KodOrg") = frm.KodOrg
                    r("KodyPAM") = frm.ZoznamKodPAM
                End If
                NastavTlacidlaBrowseNeexportPAM()
            End If
        End If
    End Sub

    Private Sub gridNeexportPAM_OnOdstranit() Handles gridNeexportPAM.OnOdstranit
        If Not gridNeexportPAM.CurrentObject Is Nothing Then
            ' After the selected row is removed, the grid moves to the last remaining row. For
            ' example, if 3 rows become 2, the position is set to 1. If the table becomes empty,
            ' the position is set to 0.
            mTableNeexportPAM.Rows.Remove(gridNeexportPAM.CurrentObject.row)

            If mTableNeexportPAM.Rows.Count = 0 Then
                mTableNeexportPAM.Rows.Clear()
                gridNeexportPAM.SetGridPosition(CLng(0))
            Else
                gridNeexportPAM.SetGridPosition(CLng(mTableNeexportPAM.Rows.Count - 1))
            End If
        End If
        NastavTlacidlaBrowseNeexportPAM()
    End Sub

    Private Sub NastavTlacidlaBrowseNeexportPAM()
        ' Edit and delete are offered only while the table has at least one row; insert is left as
        ' it is.
        If mTableNeexportPAM.Rows.Count > 0 Then
            gridNeexportPAM.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
            gridNeexportPAM.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, True)
        Else
            gridNeexportPAM.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
            gridNeexportPAM.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
        End If
    End Sub


    Private Sub gridAthos_OnVlozit() Handles gridAthos.OnVlozit
        Dim frm As New frmNastaveniaAthosPAM
        Dim r As System.Data.DataRow
        Dim nasiel As Boolean

        frm.modform = CGlobalFrm.eModFormulara.modNovy
        frm.Init()

        If frm.ShowDialog(Me) = DialogResult.OK Then
            nasiel = False
            ' Duplicates are checked on KodPrerus, case-insensitively for strings under Option
            ' Compare Text. An existing code makes the new entry be dropped with no message.
            For Each r In mTableAthosPAM.Rows
                If r("KodPrerus") = frm.KodPrerus Then
                    nasiel = True
                End If
            Next
            If Not nasiel Then
                r = mTableAthosPAM.NewRow()
                r("KodPrerus") = frm.KodPrerus
                ' Koef is stored as the dialog returns it, and on edit it is read back with CDec.
                ' The column is therefore used as a decimal value.
                r("Koef") = frm.Koef
                mTableAthosPAM.Rows.Add(r)
            End If
        End If

        NastavTlacidlaBrowseAthosPAM()
    End Sub

    Private Sub gridAthos_OnOpravit() Handles gridAthos.OnOpravit
        Dim frm As New frmNastaveniaAthosPAM
        Dim r As System.Data.DataRow

        If Not gridAthos.CurrentObject Is Nothing Then
            frm.modform = CGlobalFrm.eModFormulara.modOprava
            If mTableAthosPAM.Rows.Count > 0 Then
                r = gridAthos.CurrentObject.Row
                frm.KodPrerus = CStr(r("KodPrerus"))
                ' The stored coefficient is converted with CDec before it is handed to the dialog
                ' for editing.
                frm.Koef = CDec(r("Koef"))
                frm.Init()
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    r("KodPrerus") = frm.KodPrerus
                    r("Koef") = frm.Koef
                End If
                NastavTlacidlaBrowseAthosPAM()
            End If
        End If
    End Sub

    Private Sub gridAthos_OnOdstranit() Handles gridAthos.OnOdstranit
        If Not gridAthos.CurrentObject Is Nothing Then
            mTableAthosPAM.Rows.Remove(gridAthos.CurrentObject.row)

            If mTableAthosPAM.Rows.Count = 0 Then
                mTableAthosPAM.Rows.Clear()
                gridAthos.SetGridPosition(CLng(0))
            Else
                gridAthos.SetGridPosition(CLng(mTableAthosPAM.Rows.Count - 1))
            End If
        End If
        NastavTlacidlaBrowseAthosPAM()
    End Sub

    Private Sub NastavTlacidlaBrowseAthosPAM()
        If mTableAthosPAM.Rows.Count > 0 Then
            gridAthos.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
            gridAthos.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, True)
        Else
            gridAthos.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
            gridAthos.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
        End If
    End Sub

    Private Sub gridPamNahrad_OnVlozit() Handles gridPamNahrad.OnVlozit
        Dim frm As New frmNastaveniaNahradPAM
        Dim r As System.Data.DataRow

        frm.modform = CGlobalFrm.eModFormulara.modNovy
        frm.Init()

        If frm.ShowDialog(Me) = DialogResult.OK Then
            ' Unlike the two grids above, each confirmed dialog here adds a new row with no scan
            ' of existing ones. Rows with identical PovKod and values can therefore coexist.
            r = mTableNahradPAM.NewRow()
            r("PovKod") = frm.PovKod
            r("Typ") = frm.Typ
            r("Hodnota") = frm.Hodnota
            r("NovyKod") = frm.NovyKod
            mTableNahradPAM.Rows.Add(r)
        End If

        NastavTlacidlaBrowsePamNahradPAM()
    End Sub

    Private Sub gridPamNahrad_OnOpravit() Handles gridPamNahrad.OnOpravit
        Dim frm As New frmNastaveniaNahradPAM
        Dim r As System.Data.DataRow

        If Not gridPamNahrad.CurrentObject Is Nothing Then
            frm.modform = CGlobalFrm.eModFormulara.modOprava
            If mTableNahradPAM.Rows.Count > 0 Then
                r = gridPamNahrad.CurrentObject.Row
                ' Each column is concatenated with "" before CStr, so a DBNull cell reaches the
                ' dialog as an empty string instead of failing the conversion.
                frm.PovKod = CStr(r("PovKod") & "")
                frm.Typ = CStr(r("Typ") & "")
                frm.Hodnota = CStr(r("Hodnota") & "")
                frm.NovyKod = CStr(r("NovyKod") & "")
                frm.Init()
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    r("PovKod") = frm.PovKod
                    r("Typ") = frm.Typ
                    r("Hodnota") = frm.Hodnota
                    r("NovyKod") = frm.NovyKod
                End If
                NastavTlacidlaBrowsePamNahradPAM()
            End If
        End If
    End Sub

    Private Sub gridPamNahrad_OnOdstranit() Handles gridPamNahrad.OnOdstranit
        If Not gridPamNahrad.CurrentObject Is Nothing Then
            ' Removal follows the same pattern as the other grids: the row is taken from the
            ' grid's current object, and the position then jumps to the last row or to 0.
            mTableNahradPAM.Rows.Remove(gridPamNahrad.CurrentObject.row)

            If mTableNahradPAM.Rows.Count = 0 Then
                mTableNahradPAM.Rows.Clear()
                gridPamNahrad.SetGridPosition(CLng(0))
            Else
                gridPamNahrad.SetGridPosition(CLng(mTableNahradPAM.Rows.Count - 1))
            End If
        End If
        NastavTlacidlaBrowsePamNahradPAM()
    End Sub

    Private Sub NastavTlacidlaBrowsePamNahradPAM()
        If mTableNahradPAM.Rows.Count > 0 Then
            gridPamNahrad.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
            gridPamNahrad.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, True)
        Else
            gridPamNahrad.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
            gridPamNahrad.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
        End If
    End Sub

    Private Sub gridElZiadPozn_OnVlozit() Handles gridElZiadPozn.OnVlozit
        Dim frm As New frmNastaveniaElZiadPozn
        Dim r As System.Data.DataRow

        frm.modform = CGlobalFrm.eModFormulara.modNovy
        frm.Init()

        If frm.ShowDialog(Me) = DialogResult.OK Then
            ' Any number of rows may share the same KodPrerus and IDPozn, because insertion here
            ' does no duplicate check.
            r = mTableElZiadPozn.NewRow()
            r("KodPrerus") = frm.KodPrerus
            r("IDPozn") = frm.IDPozn
            r("TextPozn") = frm.TextPozn
            mTableElZiadPozn.Rows.Add(r)
        End If

        NastavTlacidlaBrowseElZiadPozn()
    End Sub

    Private Sub gridElZiadPozn_OnOpravit() Handles gridElZiadPozn.OnOpravit
        Dim frm As New frmNastaveniaElZiadPozn
        Dim r As System.Data.DataRow

        If Not gridElZiadPozn.CurrentObject Is Nothing Then
            frm.modform = CGlobalFrm.eModFormulara.modOprava
            If mTableElZiadPozn.Rows.Count > 0 Then
                r = gridElZiadPozn.CurrentObject.Row
                ' The cells are passed through & "", so an empty database value becomes an empty
                ' string for the dialog.
                frm.KodPrerus = r("KodPrerus") & ""
                frm.IDPozn = r("IDPozn") & ""
                frm.TextPozn = r("TextPozn") & ""
                frm.Init()
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    r("KodPrerus") = frm.KodPrerus
                    r("IDPozn") = frm.IDPozn
                    r("TextPozn") = frm.TextPozn
                End If
                NastavTlacidlaBrowseElZiadPozn()
            End If
        End If
    End Sub

    Private Sub gridElZiadPozn_OnOdstranit() Handles gridElZiadPozn.OnOdstranit
        If Not gridElZiadPozn.CurrentObject Is Nothing Then
            mTableElZiadPozn.Rows.Remove(gridElZiadPozn.CurrentObject.row)

            If mTableElZiadPozn.Rows.Count = 0 Then
                mTableElZiadPozn.Rows.Clear()
                gridElZiadPozn.SetGridPosition(CLng(0))
            Else
                gridElZiadPozn.SetGridPosition(CLng(mTableElZiadPozn.Rows.Count - 1))
            End If
        End If
        NastavTlacidlaBrowseElZiadPozn()
    End Sub

    Private Sub NastavTlacidlaBrowseElZiadPozn()
        If mTableElZiadPozn.Rows.Count > 0 Then
            gridElZiadPozn.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
            gridElZiadPozn.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, True)
        Else
            gridElZiadPozn.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
            gridElZiadPozn.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOpravit, False)
        End If
    End Sub

    Private Sub chkRozdielPlanKalFond_CheckedChanged(sender As Object, e As EventArgs) Handles chkRozdielPlanKalFond.CheckedChanged
        ' The overtime checkbox depends on chkRozdielPlanKalFond. Unchecking the parent disables
        ' the child and also clears it, so no hidden checked state stays behind.
        chkNadcPlanKalFond.Enabled = chkRozdielPlanKalFond.Checked
        If Not chkNadcPlanKalFond.Enabled Then
            chkNadcPlanKalFond.Checked = False
        End If
    End Sub

    Private Sub cmdSablPrikNadcas_Click(sender As Object, e As EventArgs) Handles cmdSablPrikNadcas.Click
        Dim dlg As New OpenFileDialog
        ' CheckFileExists is off, so the user may type a path to a template file that does not
        ' exist yet. The chosen name is copied into eSablPrikNadcas only when the dialog returns
        ' OK.
        dlg.CheckFileExists = False
        dlg.Title = "Otvoriť"

        ' With DefaultExt set to xls, a name typed without an extension gets .xls added, because
        ' FileDialog adds extensions by default.
        dlg.DefaultExt = "xls"
        dlg.Filter = "Súbory MS Excel (*.xls)|*.xls|Všetky súbory (*.*)|*.*"
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            eSablPrikNadcas.Text = dlg.FileName
        End If
    End Sub

    Private Sub cmdDirPrikNadcas_Click(sender As Object, e As EventArgs) Handles cmdDirPrikNadcas.Click
        ' The form's shared DirDialog is reused here, so it may open on the folder it last
        ' selected.
        If DirDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            eDirPrikNadcas.Text = DirDialog.SelectedPath
        End If
    End Sub

    Private Sub chkVyhNadcasAkVypn_CheckedChanged(sender As Object, e As EventArgs) Handles chkVyhNadcasAkVypn.CheckedChanged
        ' chkVyhNadcasAkVypnKD0 is usable only while its parent is checked. When the parent is
        ' cleared, the child is disabled and also unchecked.
        If chkVyhNadcasAkVypn.Checked Then
            chkVyhNadcasAkVypnKD0.Enabled = True
        Else
            chkVyhNadcasAkVypnKD0.Enabled = False
            chkVyhNadcasAkVypnKD0.Checked = False
        End If
    End Sub

    Private Sub ePriplNavysMzdZvyh_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePriplNavysMzdZvyh.OnDataValidating
        Dim strFilter As String
        ' Only rows with PrichodAN = 0 and TypPrerus '2' are offered for this surcharge code.
        strFilter = "PrichodAN = 0 AND TypPrerus ='2'"
        VyberCDPreruseni(ePriplNavysMzdZvyh, strFilter, text, popis, validate, focusTextBox)
    End Sub

    Private Sub ePrerBezObm_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerBezObm.OnDataValidating
        Dim strFilter As String
        ' The filter allows PrichodAN = 0 together with TypPrerus '1' or '2'. This matches
        ' ePrerusNV's filter without the CelodenneAN condition.
        strFilter = "PrichodAN = 0 AND (TypPrerus ='1' OR TypPrerus ='2')"
        VyberCDPreruseni(ePrerBezObm, strFilter, text, popis, validate, focusTextBox)
    End Sub

    Private Sub ePrerDochVsetTerm_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerDochVsetTerm.OnDataValidating
        Dim strFilter As String
        VyberCDPreruseni(ePrerDochVsetTerm, strFilter, text, popis, validate, focusTextBox)
    End Sub

    Private Sub ePrerusPruzDF2min_OnTextBoxLeave() Handles ePrerusPruzDF2min.OnTextBoxLeave
        Dim str As String
        ' On leaving the field, the trimmed text is normalised: a blank stays blank, and
        ' non-numeric text is cleared.
        str = Trim(ePrerusPruzDF2min.tbText)

        If str <> "" Then
            If IsNumeric(str) Then
                ' A numeric entry becomes a non-negative whole number. For example, "-15" becomes
                ' "15". CInt rounds fractions to the nearest integer, with halves going to the
                ' even neighbour.
                str = Math.Abs(CInt(str)).ToString
            Else
                str = ""
            End If
        End If
        ' The normalised text is written back even when it did not change, so the control always
        ' shows the cleaned value.
        ePrerusPruzDF2min.tbText = str

    End Sub

    Private Sub eNezobOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eNezobOrg.OnDataValidating
        ' The three organisation fields call VyberOrg with an empty filter, differing only in
        ' which control is passed.
        VyberOrg(eNezobOrg, "", text, popis, validate, focusTextBox)
    End Sub

    Private Sub eNezobOrgPrit_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eNezobOrgPrit.OnDataValidating
        VyberOrg(eNezobOrgPrit, "", text, popis, validate, focusTextBox)
    End Sub

    Private Sub eNezobOrgDoch_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eNezobOrgDoch.OnDataValidating
        VyberOrg(eNezobOrgDoch, "", text, popis, validate, focusTextBox)
    End Sub

    Private Sub chkPovolElZiadosti_CheckedChanged(sender As Object, e As EventArgs) Handles chkPovolElZiadosti.CheckedChanged
        ' Electronic requests and chkPlanCD are kept mutually exclusive. Checking
        ' chkPovolElZiadosti clears and locks chkPlanCD, and unchecking it only unlocks chkPlanCD
        ' without restoring its previous state.
        If chkPovolElZiadosti.Checked Then
            chkPlanCD.Checked = False
            chkPlanCD.Enabled = False
        Else
            chkPlanCD.Enabled = True
        End If
    End Sub

    Private Sub eDennaDo2DnaZozPrer_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eDennaDo2DnaZozPrer.OnDataValidating
        Dim strFilter As String
        ' This lookup is narrowed to TypPrerus '1' with no PrichodAN condition.
        strFilter = "(TypPrerus ='1')"
        VyberCDPreruseni(eDennaDo2DnaZozPrer, strFilter, text, popis, validate, focusTextBox)
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles chkCasInLenOdprac.CheckedChanged

    End Sub

    Private Sub eDennaDo2DnaZozPrer_Load(sender As Object, e As EventArgs) Handles eDennaDo2DnaZozPrer.Load

    End Sub

    Private Sub ePrerusPrechod_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusPrechod.OnDataValidating
        Dim strFilter As String
        ' The transition code and the three fields below all use the same filter, offering only
        ' TypPrerus '3'.
        strFilter = "(TypPrerus ='3')"
        VyberCDPreruseni(ePrerusPrechod, strFilter, text, popis, validate, focusTextBox)
    End Sub

    Private Sub eStrLPr1KodPrer_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eStrLPr1KodPrer.OnDataValidating
        Dim strFilter As String
        strFilter = "(TypPrerus ='3')"
        VyberCDPreruseni(eStrLPr1KodPrer, strFilter, text, popis, validate, focusTextBox)
    End Sub

    Private Sub eStrLPr1KodPrer2_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eStrLPr1KodPrer2.OnDataValidating
        Dim strFilter As String
        strFilter = "(TypPrerus ='3')"
        VyberCDPreruseni(eStrLPr1KodPrer2, strFilter, text, popis, validate, focusTextBox)
    End Sub

    Private Sub ePrerusStrSys_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerusStrSys.OnDataValidating
        Dim strFilter As String
        strFilter = "(TypPrerus ='3')"
        VyberCDPreruseni(ePrerusStrSys, strFilter, text, popis, validate, focusTextBox)
    End Sub

    Private Sub eStrListkyOdprBezPrer_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eStrListkyOdprBezPrer.OnDataValidating
        Dim strFilter As String
        ' The filter needs PrichodAN = 0 and TypPrerus '1', and a PracDoba of '1' or '2'.
        strFilter = "PrichodAN = 0 AND TypPrerus ='1' AND (PracDoba ='1' OR PracDoba ='2')"
        VyberCDPreruseni(eStrListkyOdprBezPrer, strFilter, text, popis, validate, focusTextBox)
    End Sub


#Region "Integrovane prerusenia"
    Private Sub gridIntDoPrerus_OnVlozit() Handles gridIntDoPrerus.OnVlozit
        ' This dialog is shown with no mode setting and no Init call, unlike the PAM dialogs
        ' above.
        Dim frm As New frmNastaveniaIntPrer
        Dim r As System.Data.DataRow

        If frm.ShowDialog(Me) = DialogResult.OK Then
            ' The new row goes into IntDoPrerusTab on Main.GlobalLib.Nastavenia, not into a table
            ' owned by this form.
            r = Main.GlobalLib.Nastavenia.IntDoPrerusTab.NewRow()
            r("Prer1") = frm.Prer1
            r("Prer2") = frm.Prer2
            r("PrerVyh") = frm.PrerVyh
            Main.GlobalLib.Nastavenia.IntDoPrerusTab.Rows.Add(r)
        End If

        NastavTlacidlaBrowseIntDoPrerus()
    End Sub

    ''' <summary>
    ''' Only the delete button is toggled for this grid; it has no edit handler here.
    ''' </summary>
    Private Sub NastavTlacidlaBrowseIntDoPrerus()
        If Main.GlobalLib.Nastavenia.IntDoPrerusTab.Rows.Count > 0 Then
            gridIntDoPrerus.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        Else
            gridIntDoPrerus.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
        End If
    End Sub

    Private Sub gridIntDoPrerus_OnOdstranit() Handles gridIntDoPrerus.OnOdstranit
        If Not gridIntDoPrerus.CurrentObject Is Nothing Then
            ' The row is removed from the shared IntDoPrerusTab, and the grid then moves to the
            ' last row, or to 0 when the table is empty.
            Main.GlobalLib.Nastavenia.IntDoPrerusTab.Rows.Remove(gridIntDoPrerus.CurrentObject.row)

            If Main.GlobalLib.Nastavenia.IntDoPrerusTab.Rows.Count = 0 Then
                Main.GlobalLib.Nastavenia.IntDoPrerusTab.Rows.Clear()
                gridIntDoPrerus.SetGridPosition(CLng(0))
            Else
                gridIntDoPrerus.SetGridPosition(CLng(Main.GlobalLib.Nastavenia.IntDoPrerusTab.Rows.Count - 1))
            End If
        End If
        NastavTlacidlaBrowseIntDoPrerus()
    End Sub
#End Region

#Region "Specpripl"
    Private Sub gridSpecPripl_OnVlozit() Handles gridSpecPripl.OnVlozit
        Dim frm As New frmNastaveniaSpecPripl
        Dim r As System.Data.DataRow

        If frm.ShowDialog(Me) = DialogResult.OK Then
            ' Each confirmed dialog adds one row to the shared SpecPriplTab, holding the date,
            ' time range, interruption code and ZnizitMzZv flag from the dialog.
            r = Main.GlobalLib.Nastavenia.SpecPriplTab.NewRow()
            r("Datum") = frm.Datum
            r("CasOd") = frm.CasOd
            r("CasDo") = frm.CasDo
            r("Prerus") = frm.Prerus
            r("ZnizitMzZv") = frm.ZnizitMzZv
            Main.GlobalLib.Nastavenia.SpecPriplTab.Rows.Add(r)
        End If

        NastavTlacidlaBrowseSpecPripl()
    End Sub

    Private Sub NastavTlacidlaBrowseSpecPripl()
        ' As with the integrated interruptions, only delete is enabled or disabled, based on
        ' whether SpecPriplTab has rows.
        If Main.GlobalLib.Nastavenia.SpecPriplTab.Rows.Count > 0 Then
            gridSpecPripl.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        Else
            gridSpecPripl.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
        End If
    End Sub

    Private Sub gridSpecPripl_OnOdstranit() Handles gridSpecPripl.OnOdstranit
        If Not gridSpecPripl.CurrentObject Is Nothing Then
            ' After removal, the position moves to the new last row. For example, with 4 rows,
            ' deleting one sets the position to 3 − 1 = 2.
            Main.GlobalLib.Nastavenia.SpecPriplTab.Rows.Remove(gridSpecPripl.CurrentObject.row)

            If Main.GlobalLib.Nastavenia.SpecPriplTab.Rows.Count = 0 Then
                Main.GlobalLib.Nastavenia.SpecPriplTab.Rows.Clear()
                gridSpecPripl.SetGridPosition(CLng(0))
            Else
                gridSpecPripl.SetGridPosition(CLng(Main.GlobalLib.Nastavenia.SpecPriplTab.Rows.Count - 1))
            End If
        End If
        NastavTlacidlaBrowseSpecPripl()
    End Sub

#End Region

#Region "Korekcia dochodockeho obdobia pripl"

    Private Sub gridKorDobaPripl_OnVlozit() Handles gridKorDobaPripl.OnVlozit
        Dim frm As New frmNastaveniaKorDobaPripl
        Dim r As System.Data.DataRow

        If frm.ShowDialog(Me) = DialogResult.OK Then
            ' The confirmed dialog's KodDoba, Prerus, MzPp and MzSv values become one new row of
            ' the shared KorDobaPriplTab.
            r = Main.GlobalLib.Nastavenia.KorDobaPriplTab.NewRow()
            r("KodDoba") = frm.KodDoba
            r("Prerus") = frm.Prerus
            r("MzPp") = frm.MzPp
            r("MzSv") = frm.MzSv
            Main.GlobalLib.Nastavenia.KorDobaPriplTab.Rows.Add(r)
        End If

        ' Buttons are refreshed whether or not the dialog was confirmed.
        NastavTlacidlaBrowseKorDobaPripl()
    End Sub

    Private Sub NastavTlacidlaBrowseKorDobaPripl()
        ' Delete is enabled only while KorDobaPriplTab has at least one row.
        If Main.GlobalLib.Nastavenia.KorDobaPriplTab.Rows.Count > 0 Then
            gridKorDobaPripl.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, True)
        Else
            gridKorDobaPripl.ButtonEnable(ControlLib.netBrowseDet.eButtons.btnOdstranit, False)
        End If
    End Sub

#End Region


End Class
