' Shows one employee's monthly overtime and selected interruption totals, and lets the user split
' each amount into a part paid out and a part carried over. The caller sets UzavUdajeDoch, and
' optionally TableSumarPrer, then calls Init. Init loads any saved closing record and its
' interruption rows, fills the labels and edit fields, and locks the form according to the record
' status and the user's access rights. Edits go through PrepocetOdpracNavyse,
' PrepocetSpoluNaVyspor and PrepocetPreplatPrenos, which do nothing while mInit is True.
' Confirming copies the entered values into UzavVystup and closes with OK. Option Compare Text
' makes the string comparisons below, including the Select Case on status codes, case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Data.OleDb

Imports CalriTro
Imports Main
Imports ToolsX
Imports ControlLib

Public Class frmDochZamNadcasUzav
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Input record for the employee and month. Init reads it without a null check, so the caller
    ''' must set it before calling Init.
    ''' </summary>
    Public UzavUdajeDoch As CalriTro.Uzav
    ''' <summary>
    ''' Optional table of interruption totals, searched by OsCislo and KodPrerus. When it is
    ''' Nothing, the interruption labels and fields keep their designer values.
    ''' </summary>
    Public TableSumarPrer As DataTable
    ''' <summary>
    ''' Output of the dialog. It is assigned only in cmdPotvrd_Click, so after Cancel it keeps
    ''' whatever value it had before.
    ''' </summary>
    Public UzavVystup As CalriTro.UzavZenrolia

    ''' <summary>
    ''' Saved closing record for the same year, month and employee. It stays Nothing unless the
    ''' query returns exactly one row.
    ''' </summary>
    Private mUdajeUzavUzav As CalriTro.Uzav

    ''' <summary>
    ''' True while Init fills the controls. The two recalculation routines exit immediately while it
    ''' is set, and Init runs them once itself at the end.
    ''' </summary>
    Dim mInit As Boolean = True

    ''' <summary>
    ''' Connection taken from GlobalLib when the form is constructed. Init checks it for Nothing and
    ''' for a closed state before any query.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection

    Private mCisM As CalriTro.UzavOp
    Private mTableM As DataTable
    Private mCisPrer As CalriTro.UzavPrerOp
    Private mTablePrer As DataTable


    ''' <summary>
    ''' Returns False and shows message 110 when there is no open connection. It also returns False,
    ''' after reporting the exception, when loading fails. True means the form is filled and ready
    ''' to show.
    ''' </summary>
    Public Function Init(Optional ByVal ColSearchName As String = "", Optional ByVal SearchValue As String = "") As Boolean

        Dim Result As Boolean = False

        Dim kladna As Boolean
        Main.[Global].JazykovaVerzia(Me)

        mInit = True
        System.Windows.Forms.Application.DoEvents()

        ' This check comes first, so no query runs and no control is filled when the connection is
        ' missing or closed.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110")
            Result = False
            Return Result
        ElseIf dbConn.GetStateConn() = ConnectionState.Closed Then
            CMsgText.MessageWDS("110")
            Result = False
            Return Result
        End If

        System.Windows.Forms.Application.DoEvents()
        ' The wait cursor is reset on every failure path inside this block.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try
                mCisM = New CalriTro.UzavOp(False)
                Call mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                mCisM.Nastavenia = Main.GlobalLib.Nastavenia
                ' Filters the closing table by year, month and employee number. Apostrophes in
                ' OsCislo are doubled so the quoted literal stays valid, while year and month are
                ' inserted unquoted.
                mCisM.WhereString = "RokUzav=" & UzavUdajeDoch.RokUzav & " AND MesiacUzav=" & UzavUdajeDoch.MesiacUzav &
                                     " AND OsCislo='" & Replace(UzavUdajeDoch.OsCislo, "'", "''") & "'"
                mCisM.LoadData()

                mCisPrer = New CalriTro.UzavPrerOp()
                Call mCisPrer.Init(GlobalLib.DBConnection, False, "", "", False)
                mCisPrer.Nastavenia = Main.GlobalLib.Nastavenia
                mCisPrer.WhereString = "RokUzav=" & UzavUdajeDoch.RokUzav & " AND MesiacUzav=" & UzavUdajeDoch.MesiacUzav & _
                                      " AND OsCislo='" & Replace(UzavUdajeDoch.OsCislo, "'", "''") & "'"
                mCisPrer.LoadData()
                mTablePrer = mCisPrer.cisDataTable


                ' Zero or several matching rows leave mUdajeUzavUzav as Nothing. The status
                ' section and the loading of saved values are then skipped, and the form starts
                ' from the input values.
                If mCisM.cisDataTable.Rows.Count = 1 Then
                    mUdajeUzavUzav = New CalriTro.Uzav
                    mUdajeUzavUzav.OsCislo = UzavUdajeDoch.OsCislo
                    mUdajeUzavUzav = mCisM.CreateCisObj(mCisM.cisDataTable.Rows(0))
                End If

            Catch ex As CDSException
                Call CGlobalFrm.MessageException(ex)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            Catch ex As Exception
                Call CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            End Try
        Else
            CMsgText.MessageWDS("110")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Result = False
            Return Result
        End If

        Dim NacitatZ As Boolean = False
        Dim NacitatVY As Boolean = False

        ' Status codes "0" and "1" load the saved paid-out values but leave the form editable.
        ' Codes "2" and "5" load them and lock the form. Any other code does neither, and the
        ' access rights check below then decides.
        If Not mUdajeUzavUzav Is Nothing Then
            lblStav.Text = mUdajeUzavUzav.PriznOpravaUzav
            Select Case mUdajeUzavUzav.PriznOpravaUzav
                Case "0"
                    NacitatVY = True
                    lblStavText.Text = "Nadčas"
                    lblStav.BackColor = Color.Pink
                    lblStavText.BackColor = Color.Pink
                Case "1"
                    NacitatVY = True
                    lblStavText.Text = "Vytvorená"
                    lblStav.BackColor = Color.Yellow
                    lblStavText.BackColor = Color.Yellow
                Case "2"
                    NacitatVY = True
                    NacitatZ = True
                    lblStavText.Text = "Potvrdená pre export"
                    lblStav.BackColor = Color.LightGreen
                    lblStavText.BackColor = Color.LightGreen
                Case "5"
                    NacitatVY = True
                    NacitatZ = True
                    lblStavText.Text = "Vykonaný export"
                    lblStav.BackColor = Color.LightBlue
                    lblStavText.BackColor = Color.LightBlue
                Case Else
                    NacitatZ = False
            End Select
        End If

        lblZam.Text = GlobalLib.CeleMenoZam(UzavUdajeDoch.Titul_p, UzavUdajeDoch.Meno, UzavUdajeDoch.Priezvisko, UzavUdajeDoch.Titul_z)
        ' Pads the month to two digits: month 3 becomes "03" and month 11 stays "11", followed by
        ' " / " and the year.
        lblObdobie.Text = Strings.Right("0" & UzavUdajeDoch.MesiacUzav, 2) & " / " & UzavUdajeDoch.RokUzav
        lblFond.Text = UzavUdajeDoch.FondUzav
        lblRozdiel.Text = HMTime.ConvertCasUzavNormCas(UzavUdajeDoch.RozdielUzav)
        lblNadcasMinMesiac.Text = HMTime.ConvertCasUzavNormCas(UzavUdajeDoch.NadcasPrenosUzav)
        lblNadcasMinMesiacV.Text = HMTime.ConvertCasUzavNormCas(UzavUdajeDoch.NadcasPrenosUzav)
        ' Payout from the minimum-month transfer is offered only when that transfer is positive. A
        ' zero or negative transfer disables the field and sets it to 00:00.
        Dim SekData As Integer = HMTime.StringToSek(HMTime.ConvertCasUzavNormCas(UzavUdajeDoch.NadcasPrenosUzav))
        If SekData > 0 Then
            eNadcasMinMesiacPreplat.TimeValue = HMTime.ConvertCasUzavNormCas(UzavUdajeDoch.NadcasPrenosUzav)
        Else
            eNadcasMinMesiacPreplat.EnableEdit = False
            eNadcasMinMesiacPreplat.TimeValue = "00:00"
        End If

        ' Extra worked time is non-worked, compensation, holiday compensation and worked time,
        ' minus the fund. For example, 150:00 + 10:00 + 8:00 + 0:00 − 160:00 gives 08:00.
        SekData = HMTime.StringToSek(UzavUdajeDoch.NeodSoZapFondSumUzav)
        SekData = SekData + HMTime.StringToSek(UzavUdajeDoch.NahradaSumUzav)
        SekData = SekData + HMTime.StringToSek(UzavUdajeDoch.NahrSvSumUzav)
        SekData = SekData + HMTime.StringToSek(UzavUdajeDoch.OdpracUzav)
        SekData = SekData - HMTime.StringToSek(UzavUdajeDoch.FondUzav)
        lblOdpracNaviac.Text = HMTime.SekToString(SekData)
        ' A negative result sets the sign button to minus and blocks payout of this category,
        ' which matches the rule in PrepocetOdpracNavyse.
        If SekData < 0 Then
            PMOdpracNaviacKor.KladnaHodnota = False
            eOdpracNaviacPreplat.EnableEdit = False
            eOdpracNaviacPreplat.TimeValue = "00:00"
        End If

        lblNadcasPracDni.Text = HMTime.ConvertCasUzavNormCas(UzavUdajeDoch.Pol3Uzav)
        lblNadcasPracDniV.Text = HMTime.ConvertCasUzavNormCas(UzavUdajeDoch.Pol3Uzav)
        eNadcasPracDniPreplat.TimeValue = HMTime.ConvertCasUzavNormCas(UzavUdajeDoch.Pol3Uzav)

        lblNadcasDniPracPokoja.Text = HMTime.ConvertCasUzavNormCas(UzavUdajeDoch.Pol5Uzav)
        lblNadcasDniPracPokojaV.Text = HMTime.ConvertCasUzavNormCas(UzavUdajeDoch.Pol5Uzav)
        eNadcasDniPracPokojaPreplat.TimeValue = HMTime.ConvertCasUzavNormCas(UzavUdajeDoch.Pol5Uzav)

        ' Each interruption code is shown only when exactly one summary row matches. The same
        ' value fills the source label, the V label and the payout field, so by default the full
        ' amount is paid out.
        If Not TableSumarPrer Is Nothing Then
            Dim RowFilter As DataRow()
            RowFilter = TableSumarPrer.Select("OsCislo='" & Replace(UzavUdajeDoch.OsCislo, "'", "''") & "' AND KodPrerus='P5'")
            If RowFilter.Length = 1 Then
                lblPN1.Text = RowFilter(0)("SumarPrerus") & ""
                lblPN1V.Text = RowFilter(0)("SumarPrerus") & ""
                ePN1Preplat.TimeValue = lblPN1.Text
            End If
            RowFilter = TableSumarPrer.Select("OsCislo='" & Replace(UzavUdajeDoch.OsCislo, "'", "''") & "' AND KodPrerus='P6'")
            If RowFilter.Length = 1 Then
                lblPN2.Text = RowFilter(0)("SumarPrerus") & ""
                lblPN2V.Text = RowFilter(0)("SumarPrerus") & ""
                ePN2Preplat.TimeValue = lblPN2.Text
            End If
            RowFilter = TableSumarPrer.Select("OsCislo='" & Replace(UzavUdajeDoch.OsCislo, "'", "''") & "' AND KodPrerus='P3'")
            If RowFilter.Length = 1 Then
                lblPA1.Text = RowFilter(0)("SumarPrerus") & ""
                lblPA1V.Text = RowFilter(0)("SumarPrerus") & ""
                ePA1Preplat.TimeValue = lblPA1.Text
            End If
            RowFilter = TableSumarPrer.Select("OsCislo='" & Replace(UzavUdajeDoch.OsCislo, "'", "''") & "' AND KodPrerus='P4'")
            If RowFilter.Length = 1 Then
                lblPA2.Text = RowFilter(0)("SumarPrerus") & ""
                lblPA2V.Text = RowFilter(0)("SumarPrerus") & ""
                ePA2Preplat.TimeValue = lblPA2.Text
            End If
        End If


        ' NacitatVY is set only inside the status block, so mUdajeUzavUzav is never Nothing here.
        ' The saved payout values replace the defaults filled above.
        If NacitatVY Then
            eNadcasPracDniPreplat.TimeValue = HMTime.ConvertCasUzavNormCas(mUdajeUzavUzav.NadcasPreplat2)
            eNadcasDniPracPokojaPreplat.TimeValue = HMTime.ConvertCasUzavNormCas(mUdajeUzavUzav.NadcasPreplat3)
            eNadcasMinMesiacPreplat.TimeValue = HMTime.ConvertCasUzavNormCas(mUdajeUzavUzav.NadcasPreplat4)
            ' kladna is the sign returned with the approved time; it sets the +/- button before
            ' the recalculation reads it.
            eOdpracNaviacKor.TimeValue = HMTime.VratZapCasUzav(mUdajeUzavUzav.NadcasPreplat6, kladna)
            PMOdpracNaviacKor.KladnaHodnota = kladna
            PrepocetOdpracNavyse(True)
            ' Must come after PrepocetOdpracNavyse. That call copies the correction value into the
            ' payout field whenever the sign is positive, and this line restores the saved payout
            ' over it.
            eOdpracNaviacPreplat.TimeValue = HMTime.ConvertCasUzavNormCas(mUdajeUzavUzav.NadcasPreplat5)

            ' Saved interruption payout lengths from the interruption table replace the summary
            ' values, again only for codes with exactly one matching row.
            If Not mTablePrer Is Nothing Then
                Dim Rows As DataRow()
                Rows = mTablePrer.Select("OsCislo='" & Replace(UzavUdajeDoch.OsCislo, "'", "''") & "' AND KodPrerus='P5'")
                If Rows.Length = 1 Then
                    ePN1Preplat.TimeValue = Rows(0)("DlzkaUzavPrer") & ""
                End If

                Rows = mTablePrer.Select("OsCislo='" & Replace(UzavUdajeDoch.OsCislo, "'", "''") & "' AND KodPrerus='P6'")
                If Rows.Length = 1 Then
                    ePN2Preplat.TimeValue = Rows(0)("DlzkaUzavPrer") & ""
                End If

                Rows = mTablePrer.Select("OsCislo='" & Replace(UzavUdajeDoch.OsCislo, "'", "''") & "' AND KodPrerus='P3'")
                If Rows.Length = 1 Then
                    ePA1Preplat.TimeValue = Rows(0)("DlzkaUzavPrer") & ""
                End If

                Rows = mTablePrer.Select("OsCislo='" & Replace(UzavUdajeDoch.OsCislo, "'", "''") & "' AND KodPrerus='P4'")
                If Rows.Length = 1 Then
                    ePA2Preplat.TimeValue = Rows(0)("DlzkaUzavPrer") & ""
                End If
            End If

        End If

        ' Access rights for records that are not locked by status: "0" and "1" lock the form, and
        ' "Z" locks it unless the logged-in employee is the one shown. "4" and any other value
        ' leave it editable.
        If NacitatZ = False Then
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "0" Then
                NacitatZ = True
            ElseIf GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "Z" Then
                If GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo <> UzavUdajeDoch.OsCislo Then
                    NacitatZ = True
                End If
            ElseIf GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            ElseIf GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "1" Then
                NacitatZ = True
            End If
        End If

        ' A locked form disables the edit group and the confirm button, so the user can only
        ' cancel.
        If NacitatZ = True Then
            GroupBox1.Enabled = False
            cmdPotvrd.Enabled = False
        End If

        ' Clears the init flag before the two explicit recalculations, so the derived labels
        ' reflect all loaded values exactly once.
        mInit = False

        Call PrepocetSpoluNaVyspor()
        Call PrepocetPreplatPrenos()


        Result = True
        Return Result
    End Function

#Region " Windows Form Designer generated code "


    Private Sub frmDochZamNadcasUzav_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Me.Icon = CGlobalFrm.IconFrmMain


    End Sub
    Private Sub frmDochZamNadcasUzav_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Return
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            Return
        End If

    End Sub



    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' If the rights check for this employee fails, nothing is written to UzavVystup and the
        ' dialog stays open.
        If Not CGlobalFrm.PristupPravaVlozenieOprava(UzavUdajeDoch.OsCislo, False) Then
            Exit Sub
        End If


        UzavVystup = New UzavZenrolia
        UzavVystup.PreplatNadcasPracDni = eNadcasPracDniPreplat.TimeValue
        UzavVystup.PreplatNadcasDniPracPokoja = eNadcasDniPracPokojaPreplat.TimeValue
        UzavVystup.PreplatNadcasOdpracNavyse = eOdpracNaviacPreplat.TimeValue
        UzavVystup.PreplatNadcasPrenosMinMesiac = eNadcasMinMesiacPreplat.TimeValue
        ' The total transfer label is converted back into the closing storage format, so it must
        ' already be up to date from PrepocetPreplatPrenos.
        UzavVystup.PrenosUzav = CalriTro.HMTime.ConvertNormCasCasUzav(lblPrenosSpolu.Text)
        ' Combines the correction text with the +/- button state into one signed approved value.
        UzavVystup.SchvaleneOdpracNavyse = HMTime.VratKladZapCasUzav(eOdpracNaviacKor.TimeValueText, PMOdpracNaviacKor.KladnaHodnota)
        UzavVystup.PA1 = ePA1Preplat.TimeValue
        UzavVystup.PA2 = ePA2Preplat.TimeValue
        UzavVystup.PN1 = ePN1Preplat.TimeValue
        UzavVystup.PN2 = ePN2Preplat.TimeValue
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Setting DialogResult closes a modal dialog. The caller reads UzavVystup only after OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

    Private Sub eOdpracNaviacKor_OnTextBoxChanged() Handles eOdpracNaviacKor.OnTextBoxChanged
        PrepocetOdpracNavyse(False)
    End Sub

    Private Sub PMOdpracNaviacKor_OnPMClick() Handles PMOdpracNaviacKor.OnPMClick
        PrepocetOdpracNavyse(False)
    End Sub

    ''' <summary>
    ''' Builds the signed approved value in lblOdpracNaviacV from the correction field and the sign
    ''' button. A zero value shows 00:00 with no sign. A positive value enables payout and prefills
    ''' it with the whole amount, while a negative value disables payout and zeroes it. For example,
    ''' 05:30 with minus gives -05:30 with a payout of 00:00.
    ''' </summary>
    Private Sub PrepocetOdpracNavyse(ByVal LenPrepocetVysporiadanieAPrenos As Boolean)
        Dim Znak As String = ""
        If PMOdpracNaviacKor.KladnaHodnota = False Then
            Znak = "-"
        End If
        If HMTime.StringToSek(eOdpracNaviacKor.TimeValue) <> 0 Then
            lblOdpracNaviacV.Text = Znak & Trim(eOdpracNaviacKor.TimeValue)
        Else
            lblOdpracNaviacV.Text = "00:00"
        End If
        ' The transfer label is recalculated again by PrepocetPreplatPrenos after the payout field
        ' has been updated below.
        lblOdpracNaviacPrenos.Text = HMTime.SekToString(HMTime.StringToSek(lblOdpracNaviacV.Text) - HMTime.StringToSek(eOdpracNaviacPreplat.TimeValue))
        If Znak = "" Then
            eOdpracNaviacPreplat.EnableEdit = True
            eOdpracNaviacPreplat.TimeValue = eOdpracNaviacKor.TimeValue
        Else
            eOdpracNaviacPreplat.EnableEdit = False
            eOdpracNaviacPreplat.TimeValue = "00:00"
        End If

        Call PrepocetSpoluNaVyspor()
        Call PrepocetPreplatPrenos()
    End Sub
    ''' <summary>
    ''' Each payout field change only recalculates payouts and transfers. The available amounts,
    ''' including the total to settle, do not depend on these fields.
    ''' </summary>
    Private Sub eX_OnTextBoxChanged() Handles ePA2Preplat.OnTextBoxChanged, ePA1Preplat.OnTextBoxChanged, ePN2Preplat.OnTextBoxChanged, ePN1Preplat.OnTextBoxChanged, eNadcasDniPracPokojaPreplat.OnTextBoxChanged, eNadcasMinMesiacPreplat.OnTextBoxChanged, eNadcasMinMesiacPreplat.OnTextBoxChanged, eNadcasPracDniPreplat.OnTextBoxChanged, eOdpracNaviacPreplat.OnTextBoxChanged
        Call PrepocetPreplatPrenos()
    End Sub

    ''' <summary>
    ''' Total to settle is the sum of the four overtime categories' available values; the
    ''' interruption totals are not part of it. For example, 02:00 + 03:00 + 01:30 + 00:00 gives
    ''' 06:30.
    ''' </summary>
    Private Sub PrepocetSpoluNaVyspor()
        If mInit = True Then Exit Sub
        Dim SekData As Integer
        SekData = HMTime.StringToSek(lblNadcasMinMesiacV.Text)
        SekData = SekData + HMTime.StringToSek(lblOdpracNaviacV.Text)
        SekData = SekData + HMTime.StringToSek(lblNadcasPracDniV.Text)
        SekData = SekData + HMTime.StringToSek(lblNadcasDniPracPokojaV.Text)
        lblRozdielV.Text = HMTime.SekToString(SekData)


    End Sub
    ''' <summary>
    ''' Limits each payout field to the amount available, sums the four overtime payouts, and sets
    ''' each transfer to available minus paid out. It then adds all eight transfers, overtime and
    ''' interruptions, into lblPrenosSpolu.
    ''' </summary>
    Private Sub PrepocetPreplatPrenos()
        If mInit = True Then Exit Sub
        Dim Sum As Integer

        lblNadcasMinMesiacPrenos.Text = HMTime.SekToString(HMTime.StringToSek(lblNadcasMinMesiacV.Text) - HMTime.StringToSek(eNadcasMinMesiacPreplat.TimeValue))
        lblOdpracNaviacPrenos.Text = HMTime.SekToString(HMTime.StringToSek(lblOdpracNaviacV.Text) - HMTime.StringToSek(eOdpracNaviacPreplat.TimeValue))

        ' A negative minimum-month transfer is not limited here, because Init has already disabled
        ' that payout and set it to 00:00.
        If HMTime.StringToSek(lblNadcasMinMesiacV.Text) >= 0 Then
            If HMTime.StringToSek(eNadcasMinMesiacPreplat.TimeValue) > HMTime.StringToSek(lblNadcasMinMesiacV.Text) Then
                eNadcasMinMesiacPreplat.TimeValue = lblNadcasMinMesiacV.Text
            End If
        End If

        ' A negative extra worked time forces its payout to 00:00. Otherwise the payout is capped
        ' at the available value: paying 05:00 of an available 04:00 is reduced to 04:00.
        If HMTime.StringToSek(lblOdpracNaviacV.Text) < 0 Then
            eOdpracNaviacPreplat.TimeValue = "00:00"
        Else
            If HMTime.StringToSek(eOdpracNaviacPreplat.TimeValue) > HMTime.StringToSek(lblOdpracNaviacV.Text) Then
                eOdpracNaviacPreplat.TimeValue = lblOdpracNaviacV.Text
            End If
        End If

        If HMTime.StringToSek(eNadcasPracDniPreplat.TimeValue) > HMTime.StringToSek(lblNadcasPracDniV.Text) Then
            eNadcasPracDniPreplat.TimeValue = lblNadcasPracDniV.Text
        End If

        If HMTime.StringToSek(eNadcasDniPracPokojaPreplat.TimeValue) > HMTime.StringToSek(lblNadcasDniPracPokojaV.Text) Then
            eNadcasDniPracPokojaPreplat.TimeValue = lblNadcasDniPracPokojaV.Text
        End If

        ' Interruption payouts are capped by the source labels, while their transfers below use
        ' the V labels. Init sets both to the same value.
        If HMTime.StringToSek(ePN1Preplat.TimeValue) > HMTime.StringToSek(lblPN1.Text) Then
            ePN1Preplat.TimeValue = lblPN1.Text
        End If

        If HMTime.StringToSek(ePN2Preplat.TimeValue) > HMTime.StringToSek(lblPN2.Text) Then
            ePN2Preplat.TimeValue = lblPN2.Text
        End If

        If HMTime.StringToSek(ePA1Preplat.TimeValue) > HMTime.StringToSek(lblPA1.Text) Then
            ePA1Preplat.TimeValue = lblPA1.Text
        End If

        If HMTime.StringToSek(ePA2Preplat.TimeValue) > HMTime.StringToSek(lblPA2.Text) Then
            ePA2Preplat.TimeValue = lblPA2.Text
        End If


        Dim Rozdiel As Integer
        Dim Meno As Integer = 1

        ' Only the four overtime payouts count toward the payout total; the interruption payouts
        ' do not.
        Sum = HMTime.StringToSek(eNadcasMinMesiacPreplat.TimeValue)
        Sum = Sum + HMTime.StringToSek(eOdpracNaviacPreplat.TimeValue)
        Sum = Sum + HMTime.StringToSek(eNadcasPracDniPreplat.TimeValue)
        Sum = Sum + HMTime.StringToSek(eNadcasDniPracPokojaPreplat.TimeValue)
        eRozdielPreplat.Text = HMTime.SekToString(Sum)

        Rozdiel = 0

        Meno = 1
        ' Example: 04:00 available with 01:30 paid out leaves a transfer of 02:30, which is added
        ' to Rozdiel.
        lblNadcasMinMesiacPrenos.Text = HMTime.SekToString(HMTime.StringToSek(lblNadcasMinMesiacV.Text) - (HMTime.StringToSek(eNadcasMinMesiacPreplat.TimeValue) * Meno))
        Rozdiel = Rozdiel + (HMTime.StringToSek(lblNadcasMinMesiacPrenos.Text))

        Meno = 1
        lblOdpracNaviacPrenos.Text = HMTime.SekToString(HMTime.StringToSek(lblOdpracNaviacV.Text) - (HMTime.StringToSek(eOdpracNaviacPreplat.TimeValue) * Meno))
        Rozdiel = Rozdiel + (HMTime.StringToSek(lblOdpracNaviacPrenos.Text))

        lblNadcasPracDniPrenos.Text = HMTime.SekToString(HMTime.StringToSek(lblNadcasPracDniV.Text) - HMTime.StringToSek(eNadcasPracDniPreplat.TimeValue))
        Rozdiel = Rozdiel + (HMTime.StringToSek(lblNadcasPracDniPrenos.Text))

        lblNadcasDniPracPokojaPrenos.Text = HMTime.SekToString(HMTime.StringToSek(lblNadcasDniPracPokojaV.Text) - HMTime.StringToSek(eNadcasDniPracPokojaPreplat.TimeValue))
        Rozdiel = Rozdiel + (HMTime.StringToSek(lblNadcasDniPracPokojaPrenos.Text))

        lblPN1Prenos.Text = HMTime.SekToString(HMTime.StringToSek(lblPN1V.Text) - HMTime.StringToSek(ePN1Preplat.TimeValue))
        Rozdiel = Rozdiel + (HMTime.StringToSek(lblPN1Prenos.Text))

        lblPN2Prenos.Text = HMTime.SekToString(HMTime.StringToSek(lblPN2V.Text) - HMTime.StringToSek(ePN2Preplat.TimeValue))
        Rozdiel = Rozdiel + (HMTime.StringToSek(lblPN2Prenos.Text))

        lblPA1Prenos.Text = HMTime.SekToString(HMTime.StringToSek(lblPA1V.Text) - HMTime.StringToSek(ePA1Preplat.TimeValue))
        Rozdiel = Rozdiel + (HMTime.StringToSek(lblPA1Prenos.Text))

        lblPA2Prenos.Text = HMTime.SekToString(HMTime.StringToSek(lblPA2V.Text) - HMTime.StringToSek(ePA2Preplat.TimeValue))
        Rozdiel = Rozdiel + (HMTime.StringToSek(lblPA2Prenos.Text))

        ' This total is what cmdPotvrd_Click stores as PrenosUzav.
        lblPrenosSpolu.Text = HMTime.SekToString(Rozdiel)
    End Sub

    ''' <summary>
    ''' Copies the computed extra worked time, with its sign, into the correction field as a
    ''' starting point for approval. It then reruns the same recalculation as a manual edit.
    ''' </summary>
    Private Sub cmdPrenosOdprNaviac_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrenosOdprNaviac.Click
        Dim kladna As Boolean

        eOdpracNaviacKor.TimeValue = HMTime.VratZapCasUzav(lblOdpracNaviac.Text, kladna)
        PMOdpracNaviacKor.KladnaHodnota = kladna
        PrepocetOdpracNavyse(False)
    End Sub
End Class
