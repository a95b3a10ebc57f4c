' Edits one ZamPripl record, or applies one set of values to several records, in a modal dialog.
' The caller sets the public fields, then calls Init, which fills the controls from InyPripl or
' from the first item of ZoznamPripl. On confirm, KontrolaPoloziek checks the required fields and
' a new ZamPripl is built from the controls and stored back in InyPripl. When zapisdoDB is set,
' that record is written through ZamPriplOp, and modFrm together with the two lists decides
' whether it is inserted or updated. Option Compare Text makes every "=" and "<>" string
' comparison in this file case-insensitive.
Option Compare Text

Imports CalriTro
Imports Main
Imports ControlLib

Public Class frmZamestnanciPripl
    Inherits AfrmOkZrusit

    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection
    'vstupne premenne:
    Public InyPripl As ZamPripl
    ''' <summary>
    ''' modZobrazenie locks the editors in Init. In the confirm handler modNovy leads to an insert
    ''' and modOprava to an update.
    ''' </summary>
    Public modFrm As CGlobalFrm.eModFormulara
    ''' <summary>
    ''' When False, confirm only builds InyPripl and never opens a ZamPriplOp.
    ''' </summary>
    Public zapisdoDB As Boolean
    ''' <summary>
    ''' When False, the employee field is hidden and the saved record takes OsCislo instead.
    ''' </summary>
    Public ZadanieZam As Boolean = False
    Public OsCislo As String
    ''' <summary>
    ''' When set, the form is enlarged, and in new mode the record is applied to every employee in
    ''' the list rather than inserted once.
    ''' </summary>
    Public ZoznamZamestnancov As ArrayList
    Public Chyba As Boolean
    ''' <summary>
    ''' Used only when InyPripl is Nothing. In edit mode every record in the list is updated with
    ''' the same values.
    ''' </summary>
    Public ZoznamPripl As ArrayList

    ''' <summary>
    ''' Must run after the public fields are assigned. It always returns True.
    ''' </summary>
    Public Function Init() As Boolean
        'nastav popis fomulara podla jazykovej verzie na danom pocitaci
        [Global].JazykovaVerzia(Me)

        If Not Me.ZoznamZamestnancov Is Nothing Then
            Me.Height = 496
        End If

        If Me.ZadanieZam = False Then
            Me.lblZam.Visible = False
            Me.eZam.Visible = False
        End If

        'naplni datami prvok CIS_Prerusenie
        Dim filter As String


        ' InyPripl takes precedence over ZoznamPripl if both are set.
        If Not Me.InyPripl Is Nothing Then

            Me.ePrerus.tbText = Me.InyPripl.KodPrerus
            ' Single quotes are doubled before building the filter, so a code O'K becomes
            ' kodPrerus='O''K'.
            filter = "kodPrerus='" + Replace(Me.ePrerus.tbText, "'", "''") + "'"
            CGlobalFrm.NacitanieZCiselnika(Me.ePrerus, "CalriTro.PrerusenieOp", "dsPrerusenie", filter, Nothing, "KodPrerus", "NazovPrerus", "", "", "", False, "")

            Me.ePlatnostOd.DateValue = Me.InyPripl.DatZamPriplOd
            Me.ePlatnostDo.DateValue = Me.InyPripl.DatZamPriplDo
            Me.eMax.TimeValue = Me.InyPripl.ZamPriplMax
            Me.eMin.TimeValue = Me.InyPripl.ZamPriplMin
            Me.eRozsahOd.TimeValue = Me.InyPripl.ZamPriplOd
            Me.eRozsahDo.TimeValue = Me.InyPripl.ZamPriplDo

            ' Double.MinValue marks "no percentage" and is shown as an empty box. Confirm writes
            ' the same marker back.
            If Me.InyPripl.ZamPriplPerc = Double.MinValue Then
                Me.ePerc.tbText = ""
            Else
                Me.ePerc.tbText = CStr(Me.InyPripl.ZamPriplPerc)
            End If

            ' Each of the seven positions of ZamPriplTyp drives one checkbox, and any character
            ' other than x or X checks it. Mid returns "" past the end of the string, so "12x"
            ' checks the first, second and fourth to seventh boxes.
            If Mid(Me.InyPripl.ZamPriplTyp, 1, 1).ToLower <> "x" Then Me.chkPo.Checked = True
            If Mid(Me.InyPripl.ZamPriplTyp, 2, 1).ToLower <> "x" Then Me.chkUt.Checked = True
            If Mid(Me.InyPripl.ZamPriplTyp, 3, 1).ToLower <> "x" Then Me.chkStr.Checked = True
            If Mid(Me.InyPripl.ZamPriplTyp, 4, 1).ToLower <> "x" Then Me.chkStv.Checked = True
            If Mid(Me.InyPripl.ZamPriplTyp, 5, 1).ToLower <> "x" Then Me.chkPi.Checked = True
            If Mid(Me.InyPripl.ZamPriplTyp, 6, 1).ToLower <> "x" Then Me.chkSo.Checked = True
            If Mid(Me.InyPripl.ZamPriplTyp, 7, 1).ToLower <> "x" Then Me.chkNe.Checked = True

            ' Values other than A, B or C leave all three options unchecked.
            If Not Me.InyPripl.ZamPriplVyhNocna Is Nothing Then
                Select Case Me.InyPripl.ZamPriplVyhNocna.ToUpper
                    Case "A" : Me.opA.Checked = True
                    Case "B" : Me.opB.Checked = True
                    Case "C" : Me.opC.Checked = True
                End Select
            End If

            If Me.InyPripl.ZamPriplVyhPripocitatKOdpr = "1" Then
                Me.chkPripocitakKOdpr.Checked = True
            End If

            If Me.InyPripl.ZamPriplVyhOdpocitatOdpr = "1" Then
                Me.chkOdpocitatOdprPrerus.Checked = True
            End If

            If Me.InyPripl.ZamPriplZaok = "A" Then Me.chkZaokKal.Checked = True

        ElseIf Not (Me.ZoznamPripl Is Nothing) Then

            ' Only the first record's code is displayed. The code field is locked because on save
            ' each record keeps its own KodPrerus.
            If Me.ZoznamPripl.Count > 0 Then

                Dim cPripl As ZamPripl
                cPripl = New ZamPripl
                ' The newly created instance is discarded and replaced by the list item.
                cPripl = Me.ZoznamPripl.Item(0)

                Dim dsc As ZamPriplOp
                dsc = New ZamPriplOp
                dsc.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                Dim filter2 As String
                filter2 = dsc.SQLZamop() + " WHERE IDZamPripl=" + CStr(cPripl.IDZamPripl)
                dsc.LoadData(filter2)

                ' If no row matches the ID, the code and caption stay empty but the field is still
                ' locked.
                If dsc.cisDataTable.Rows.Count > 0 Then

                    Me.ePrerus.tbText = dsc.cisDataTable.Rows(0)("KodPrerus")
                    Me.ePrerus.Caption = dsc.cisDataTable.Rows(0)("NazovPrerus")

                End If
                Me.ePrerus.EnableEdit = False

            End If

        End If

        ' Display mode disables both buttons, so the dialog can only be left with Escape.
        If Me.modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
            Me.cmdPotvrd.Enabled = False
            Me.cmdZrus.Enabled = False
            Me.ePrerus.EnableEdit = False

            Me.ePlatnostOd.EnableEdit = False
            Me.ePlatnostDo.EnableEdit = False

            Me.ePerc.EnableEdit = False
            Me.eMax.EnableEdit = False
            Me.eMin.EnableEdit = False
            Me.eRozsahOd.EnableEdit = False
            Me.eRozsahDo.EnableEdit = False

            Me.chkPo.Enabled = False
            Me.chkUt.Enabled = False
            Me.chkStr.Enabled = False
            Me.chkStv.Enabled = False
            Me.chkPi.Enabled = False
            Me.chkSo.Enabled = False
            Me.chkNe.Enabled = False
        End If

        Return True
    End Function

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmZamestnanciPripl.htm")
    End Sub

    Private Sub frmZamestnanciPripl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Setting pokracuj to False keeps the dialog open. Every failure path does this.
    ''' </summary>
    Private Sub frmZamestnanciPripl_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        If Not Me.KontrolaPoloziek Then
            pokracuj = False
            Exit Sub
        Else
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Dim pripl As ZamPripl
            pripl = New ZamPripl
            ' Carrying the ID over lets the single-record update in edit mode target the original
            ' row.
            If Not Me.InyPripl Is Nothing Then
                pripl.IDZamPripl = Me.InyPripl.IDZamPripl
            End If
            If Me.ZadanieZam Then
                pripl.OsCislo = Me.eZam.tbText
            Else
                pripl.OsCislo = Me.OsCislo
            End If
            pripl.KodPrerus = Me.ePrerus.tbText
            pripl.DatZamPriplOd = Me.ePlatnostOd.DateValue
            pripl.DatZamPriplDo = Me.ePlatnostDo.DateValue
            pripl.ZamPriplMax = Me.eMax.TimeValue
            pripl.ZamPriplMin = Me.eMin.TimeValue

            pripl.ZamPriplOd = Me.eRozsahOd.TimeValue
            pripl.ZamPriplDo = Me.eRozsahDo.TimeValue

            ' An empty or non-numeric entry is stored as Double.MinValue, which Init shows again
            ' as an empty box.
            If IsNumeric(Me.ePerc.tbText) Then
                pripl.ZamPriplPerc = CDbl(Me.ePerc.tbText)
            Else
                pripl.ZamPriplPerc = Double.MinValue
            End If

            ' If no option is checked, ZamPriplVyhNocna keeps whatever value a new ZamPripl starts
            ' with.
            If Me.opA.Checked Then
                pripl.ZamPriplVyhNocna = "A"
            ElseIf Me.opB.Checked Then
                pripl.ZamPriplVyhNocna = "B"
            ElseIf Me.opC.Checked Then
                pripl.ZamPriplVyhNocna = "C"
            End If

            pripl.ZamPriplVyhPripocitatKOdpr = "0"
            If chkPripocitakKOdpr.Checked = True Then
                pripl.ZamPriplVyhPripocitatKOdpr = "1"
            End If

            pripl.ZamPriplVyhOdpocitatOdpr = "0"
            If chkOdpocitatOdprPrerus.Checked = True Then
                pripl.ZamPriplVyhOdpocitatOdpr = "1"
            End If

            ' The three flags are concatenated, for example "B" + "1" + "0" gives "B10".
            pripl.ZamPriplVyhDen = pripl.ZamPriplVyhNocna + pripl.ZamPriplVyhPripocitatKOdpr + pripl.ZamPriplVyhOdpocitatOdpr

            ' pomTyp starts as Nothing, and VB string concatenation treats it as "". Checking the
            ' first, second and fourth boxes gives "12x4xxx", the format Init reads back.
            Dim pomTyp As String
            If Me.chkPo.Checked Then
                pomTyp = pomTyp + "1"
            Else
                pomTyp = pomTyp + "x"
            End If
            If Me.chkUt.Checked Then
                pomTyp = pomTyp + "2"
            Else
                pomTyp = pomTyp + "x"
            End If
            If Me.chkStr.Checked Then
                pomTyp = pomTyp + "3"
            Else
                pomTyp = pomTyp + "x"
            End If
            If Me.chkStv.Checked Then
                pomTyp = pomTyp + "4"
            Else
                pomTyp = pomTyp + "x"
            End If
            If Me.chkPi.Checked Then
                pomTyp = pomTyp + "5"
            Else
                pomTyp = pomTyp + "x"
            End If
            If Me.chkSo.Checked Then
                pomTyp = pomTyp + "6"
            Else
                pomTyp = pomTyp + "x"
            End If
            If Me.chkNe.Checked Then
                pomTyp = pomTyp + "7"
            Else
                pomTyp = pomTyp + "x"
            End If

            pripl.ZamPriplTyp = pomTyp


            pripl.ZamPriplZaok = "N"
            If Me.chkZaokKal.Checked Then pripl.ZamPriplZaok = "A"

            ' This flag is set to "A" on every save.
            pripl.ZamPriplPovPrest = "A"

            ' Assigned before any database work, so the caller gets the record even when zapisdoDB
            ' is False.
            Me.InyPripl = pripl
            If Me.zapisdoDB Then
                If Not Main.GlobalLib.DBConnection Is Nothing Then
                    Dim zp As ZamPriplOp
                    zp = New ZamPriplOp
                    zp.Init(Main.GlobalLib.DBConnection, False, "", "", False)

                    Try
                        If Me.modFrm = CGlobalFrm.eModFormulara.modNovy Then
                            ' The same record is passed once per employee number together with the
                            ' chkUkoncOstatne choice, and pripl.OsCislo itself is not changed by
                            ' the loop.
                            If Not Me.ZoznamZamestnancov Is Nothing Then
                                Dim zam As String
                                For Each zam In Me.ZoznamZamestnancov
                                    zp.OpravaPriplatku(zam, pripl, Me.chkUkoncOstatne.Checked)
                                Next
                            Else
                                zp.InsertRecord(pripl, pripl.IDZamPripl)
                            End If
                        ElseIf Me.modFrm = CGlobalFrm.eModFormulara.modOprava Then
                            ' One object is reused for every item. Only the ID, OsCislo and
                            ' KodPrerus change per item, and all other values come from the form.
                            If Not Me.ZoznamPripl Is Nothing Then
                                Dim priplatok As ZamPripl
                                For Each priplatok In Me.ZoznamPripl
                                    pripl.IDZamPripl = priplatok.IDZamPripl
                                    pripl.OsCislo = priplatok.OsCislo
                                    pripl.KodPrerus = priplatok.KodPrerus
                                    zp.UpdateRecord(pripl)
                                Next
                            Else
                                pripl.IDZamPripl = Me.InyPripl.IDZamPripl
                                zp.UpdateRecord(pripl)
                            End If
                        End If

                    Catch ex As CDSException
                        ' Adds the record ID as context to the reported error, and the dialog
                        ' stays open.
                        ex.InfoText = "IDZamKal: " + CStr(Me.InyPripl.IDZamPripl)
                        CGlobalFrm.MessageException(ex)
                        pokracuj = False
                        Exit Sub
                    Catch ex As Exception
                        CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-OnPotvrdit") With {.InfoText = "IDZamPripl: " + CStr(pripl.IDZamPripl)})
                        pokracuj = False
                        Exit Sub
                    End Try

                Else
                    ' Without a connection the message is shown and the dialog stays open.
                    CMsgText.MessageWDS("110", "", "", "")
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    pokracuj = False
                    Exit Sub
                End If
            End If
            ' Only the success path reaches this point. It restores the cursor and sets
            ' DialogResult to OK, which closes the dialog.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

        End If

    End Sub

    ''' <summary>
    ''' The checks run in a fixed order: the employee (only when ZadanieZam is set), the code, then
    ''' the start date. The first empty one shows message 100 with that field's label and moves
    ''' focus there.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean

        If Me.ZadanieZam = True AndAlso Trim(Me.eZam.tbText) = "" Then
            CMsgText.MessageWDS("100", Me.lblZam.Text, "", "")
            Me.eZam.TextBoxFocus()
            Return False
        End If
        If Trim(Me.ePrerus.tbText) = "" Then
            CMsgText.MessageWDS("100", Me.lblPrerus.Text, "", "")
            Me.ePrerus.TextBoxFocus()
            Return False
        End If
        ' Comparing with Nothing tests for the default date value.
        If Me.ePlatnostOd.DateValue = Nothing Then
            CMsgText.MessageWDS("100", Me.lblPlatnost.Text, "", "")
            Me.ePlatnostOd.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' The lookup and validation of the employee number is delegated to CGlobalFrm.VyberZam.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        CGlobalFrm.VyberZam(Me, Me.eZam, text, popis, validate, focusTextBox, False, True, Nothing, True, False, False)
    End Sub

    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        ' Skipping the lookup while the cancel button has focus lets the user leave with an
        ' invalid or empty code.
        If Not Me.cmdZrus.Focused Then
            Dim modal As Boolean
            ' In display mode the lookup is opened as modal.
            If Me.modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
                modal = True
            Else
                modal = False
            End If

            ' Only codes with PrichodAN = 0, PracDoba '2' and TypPrerus '2' are offered or
            ' accepted.
            Dim SQLString = "PrichodAN = 0 AND (PracDoba ='2') AND  TypPrerus ='2'"

            CGlobalFrm.VyberPrerusenie(Me, Me.ePrerus, text, popis, validate, focusTextBox, modal, SQLString, False, Nothing)
        End If
    End Sub

End Class
