' Records one supplement code for a range of months in one year for a chosen set of employees.
' Init fills the year and month lists and sets which scope options are available from the
' signed-in user's rights. The scope option handlers all go through NastavTBfilter, which enables
' only the input that belongs to the checked option. On confirm, Kontrola validates the form, an
' employee filter is built for the scope, and every write runs inside one transaction whose number
' is kept in mTransNumber. FrmTransBegin must run before FrmTransCommit or FrmTransRollBack.
' Option Compare Text makes string comparisons here, such as the rights codes, case-insensitive.
Option Compare Text

Imports CalriTro
Imports CalriTro.ZamestnanecOp
Imports CalriTro.InePriplZamOp

Imports ControlLib

Public Class frmInePriplHrom
    Inherits AfrmOkZrusit

#Region " Vyvolania udalosti z databazy "

#End Region

#Region "Deklaracia premennych"
    ''' <summary>
    ''' Transaction handle returned by dbConn.TransBegin. Commit and rollback act only while it is
    ''' above -1, and a successful rollback sets it back to -1.
    ''' </summary>
    Private mTransNumber As Integer
    Private mSavePoint As String = "frmInePriplHrom"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' Employee list chosen through cmdZoznamZam. It is used directly as the employee table when
    ''' opVybrZam is checked, and it is handed back to the list dialog as its starting content.
    ''' Kontrola rejects it when it is Nothing or has no rows.
    ''' </summary>
    Private mTablePreDoplnenie As DataTable
    Private dbConn As CDBConnection = GlobalLib.DBConnection
    Private mPaintPrvyKrat As Boolean = True
#End Region

	Public DatumOd As Date

    ''' <summary>
    ''' Must succeed before the form is used. It returns False after message 110 when the shared
    ''' connection is missing or closed, and in that case the lists are not filled. Index 0 of each
    ''' list is a blank entry with value 0, which Kontrola treats as "not chosen".
    ''' </summary>
    Public Function Init() As Boolean
        [Global].JazykovaVerzia(Me)
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        Application.DoEvents()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim alRokOd As New ArrayList
        Dim r, d As Integer
        alRokOd.Add(New CStringInt("", 0))
        ' Six years, from the year before the current one to four years after it. Converting the
        ' year to text and back yields the same integer, so the value passed first and the value
        ' passed second are equal.
        For r = Date.Today.Year - 1 To Date.Today.Year + 4
            d = CType(CStr(r), Integer)
            alRokOd.Add(New CStringInt(d, r))
        Next
        Me.cboRok.DataSource = alRokOd
        cboRok.DisplayMember = "XString"
        cboRok.ValueMember = "XInt"

        Dim alMesiacOd As New ArrayList
        alMesiacOd.Add(New CStringInt("", 0))
        ' Because the blank entry sits at index 0, each month's SelectedIndex equals its month
        ' number. The save loop and the order check in Kontrola rely on this. The zero-padded text
        ' is converted back to an Integer, so "05" becomes 5.
        For r = 1 To 12
            d = CType(Strings.Right("0" & CStr(r), 2), Integer)
            alMesiacOd.Add(New CStringInt(d, r))
        Next
        Me.cboMesiacOd.DataSource = alMesiacOd
        cboMesiacOd.DisplayMember = "XString"
        cboMesiacOd.ValueMember = "XInt"

        Dim alMesiacDo As New ArrayList
        alMesiacDo.Add(New CStringInt("", 0))
        For r = 1 To 12
            d = CType(Strings.Right("0" & CStr(r), 2), Integer)
            alMesiacDo.Add(New CStringInt(d, r))
        Next
        Me.cboMesiacDo.DataSource = alMesiacDo
        cboMesiacDo.DisplayMember = "XString"
        cboMesiacDo.ValueMember = "XInt"


        ' Every list starts on the blank entry, so Kontrola fails until a year and both months are
        ' picked.
        Me.cboRok.SelectedIndex = 0
        Me.cboMesiacOd.SelectedIndex = 0
        Me.cboMesiacDo.SelectedIndex = 0

        With GlobalLib.Nastavenia.NastaveniaPrihlasZam
            ' Rights "4" leaves the label unchanged. Rights "1" to "3" relabel the all-employees
            ' option to cover only subordinates.
            Select Case .PristPrava : Case "4" 'ziadne prava
            Case "3", "2", "1"
                Me.opVsZam.Text = "Všetkým podriadeným zamestnancom"
            End Select

            ' For rights "1" to "3", PPVedOS = "1" allows the organisational-unit scope with its
            ' subunit checkbox and blocks the group scope; any other PPVedOS value does the
            ' reverse. Rights "Z" locks every scope option and the employee box. Other rights
            ' codes keep the designer settings.
            Select Case .PristPrava
                Case "1", "2", "3"
                    If GlobalLib.Nastavenia.PPVedOS = "1" Then
                        opOrg.EnableEdit = True
                        chkOrgPod.EnableEdit = True
                        opSkup.EnableEdit = False
                    Else
                        opOrg.EnableEdit = False
                        chkOrgPod.EnableEdit = False
                        opSkup.EnableEdit = True
                    End If
                Case "Z"
                    opVsZam.EnableEdit = False
                    opOrg.EnableEdit = False
                    chkOrgPod.EnableEdit = False
                    opSkup.EnableEdit = False
                    eZam.EnableEdit = False
            End Select
        End With

        Return True
    End Function

    ''' <summary>
    ''' Each scope handler recomputes the whole state from whichever option is checked, not from
    ''' which control raised the event.
    ''' </summary>
    Private Sub opVsZam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opVsZam.CheckedChanged
        NastavTBfilter()
    End Sub

    Private Sub opZam_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opZam.CheckedChanged
        NastavTBfilter()
    End Sub

    Private Sub opVybrZam_CursorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opVybrZam.CursorChanged
        NastavTBfilter()
    End Sub

    Private Sub opOrg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opOrg.CheckedChanged
        NastavTBfilter()
    End Sub

    Private Sub opSkup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opSkup.CheckedChanged
        NastavTBfilter()
    End Sub

    ''' <summary>
    ''' Options are tested in the order opZam, opOrg, opSkup, opVybrZam; when none of them is
    ''' checked, the all-employees layout applies. The checked option is shown in bold and only its
    ''' input is enabled. eZam and eOrg lose their text and caption when they are disabled, while
    ''' eSkup is only disabled and keeps its text. The list button and count label are active only
    ''' for opVybrZam.
    ''' </summary>
    Private Sub NastavTBfilter()
        If opZam.rbChecked Then
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            eZam.EnableEdit = True
            opZam.Font = New Font(opZam.Font, FontStyle.Bold)
            opVybrZam.Font = New Font(opOrg.Font, FontStyle.Regular)
            cmdZoznamZam.Enabled = False
            lblPocetZam.Visible = False
            eOrg.tbText = ""
            eOrg.Caption = ""
            eOrg.EnableEdit = False
            opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            chkOrgPod.EnableEdit = False
            eSkup.EnableEdit = False
            opSkup.Font = New Font(opSkup.Font, FontStyle.Regular)
        ElseIf opOrg.rbChecked Then
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            opVybrZam.Font = New Font(opOrg.Font, FontStyle.Regular)
            cmdZoznamZam.Enabled = False
            lblPocetZam.Visible = False
            eOrg.EnableEdit = True
            chkOrgPod.EnableEdit = True
            opOrg.Font = New Font(opOrg.Font, FontStyle.Bold)
            eSkup.EnableEdit = False
            opSkup.Font = New Font(opSkup.Font, FontStyle.Regular)
        ElseIf opSkup.rbChecked Then
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            opVybrZam.Font = New Font(opOrg.Font, FontStyle.Regular)
            cmdZoznamZam.Enabled = False
            lblPocetZam.Visible = False
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            eSkup.EnableEdit = True
            opSkup.Font = New Font(opSkup.Font, FontStyle.Bold)
        ElseIf opVybrZam.rbChecked Then
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Regular)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            opVybrZam.Font = New Font(opOrg.Font, FontStyle.Bold)
            cmdZoznamZam.Enabled = True
            lblPocetZam.Visible = True
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            eSkup.EnableEdit = False
            opSkup.Font = New Font(opSkup.Font, FontStyle.Regular)
        Else
            opVsZam.Font = New Font(opVsZam.Font, FontStyle.Bold)
            eZam.tbText = ""
            eZam.Caption = ""
            eZam.EnableEdit = False
            opZam.Font = New Font(opZam.Font, FontStyle.Regular)
            opVybrZam.Font = New Font(opOrg.Font, FontStyle.Regular)
            cmdZoznamZam.Enabled = False
            lblPocetZam.Visible = False
            eOrg.tbText = ""
            eOrg.Caption = ""
            eOrg.EnableEdit = False
            chkOrgPod.EnableEdit = False
            opOrg.Font = New Font(opOrg.Font, FontStyle.Regular)
            eSkup.EnableEdit = False
            opSkup.Font = New Font(opSkup.Font, FontStyle.Regular)
        End If
        Me.ButtonOK.Enabled = True
    End Sub

    ''' <summary>
    ''' F1 opens this form's help topic.
    ''' </summary>
    Private Sub frmInePriplHrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then ZobrazPomoc()
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmInePriplHrom.htm")
    End Sub

    ''' <summary>
    ''' The scope check runs first and the common checks after it, in the order code, year, month
    ''' from, month to, month order. Each returns at the first failure and focuses the offending
    ''' control. The all-employees scope needs no scope check.
    ''' </summary>
    Private Function Kontrola() As Boolean
        If opZam.rbChecked Then
            If Trim(eZam.tbText) = "" Then
                CMsgText.MessageWDS("100", lblZam.Text, "", "")
                eZam.TextBoxFocus()
                Return False
            End If
        ElseIf opVybrZam.rbChecked Then
            If mTablePreDoplnenie Is Nothing Then
                CMsgText.MessageWDS("280", "", "", "")
                cmdZoznamZam.Focus()
                Return False
            ElseIf mTablePreDoplnenie.Rows.Count = 0 Then
                CMsgText.MessageWDS("280", "", "", "")
                cmdZoznamZam.Focus()
                Return False
            End If
        ElseIf opOrg.rbChecked Then
            If Trim(eOrg.tbText) = "" Then
                CMsgText.MessageWDS("100", lblOrg.Text, "", "")
                eOrg.TextBoxFocus()
                Return False
            End If
        ElseIf opSkup.rbChecked AndAlso Trim(eSkup.tbText) = "" Then
            CMsgText.MessageWDS("100", lblSkup.Text, "", "")
            eSkup.TextBoxFocus()
            Return False
        End If

        If ePrerus.tbText = "" Then
            CMsgText.MessageWDS("100", lblPrerus.Text, "", "")
            ePrerus.TextBoxFocus()
            Return False
        ElseIf cboRok.SelectedIndex = 0 Then
            CMsgText.MessageWDS("100", lblRok.Text, "", "")
            cboRok.Focus()
            Return False
        ElseIf cboMesiacOd.SelectedIndex = 0 Then
            CMsgText.MessageWDS("100", lblMesiacOd.Text, "", "")
            cboMesiacOd.Focus()
            Return False
        ElseIf cboMesiacDo.SelectedIndex = 0 Then
            CMsgText.MessageWDS("100", lblDo.Text, "", "")
            cboMesiacDo.Focus()
            Return False
        ElseIf cboMesiacOd.SelectedIndex > cboMesiacDo.SelectedIndex Then
            MsgBox("Nesprávne poradie mesiacov.", MsgBoxStyle.Exclamation)
            cboMesiacOd.Focus()
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' True makes the all-employees, unit and single-employee options editable and False locks
    ''' them. opSkup and opVybrZam are left untouched.
    ''' </summary>
    Private Sub EnableForm(ByVal Zakaz As Boolean)
        opVsZam.EnableEdit = Zakaz
        opOrg.EnableEdit = Zakaz
        opZam.EnableEdit = Zakaz
    End Sub

    ''' <summary>
    ''' pokracuj is False on every path shown here, including a successful save, so the base form
    ''' always receives False.
    ''' </summary>
    Private Sub frmInePriplHrom_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick 'ukladanie
        pokracuj = False
        If Not Kontrola() Then
            pokracuj = False
            Exit Sub
        End If
        ' Counts employees, not records. An employee with three months written adds 1.
        Dim PocetZapisanych As Integer = 0

        ' The employees of the chosen scope, as frmVstupHrom takes them.
        Dim whereZam As String = ""
        ' Quotes are doubled in the typed text. The group filter uses like on the exact typed text
        ' without an added %. For rights "2", the signed-in employee is excluded from the group.
        If opZam.rbChecked Then
            whereZam = "OsCislo='" & Replace(eZam.tbText, "'", "''") & "'"
        ElseIf opOrg.rbChecked Then
            whereZam = GlobalLib.WherePrePristupKZamestnancomNaUtvarePreOpravu(eOrg.tbText, chkOrgPod.cbChecked, "")
        ElseIf opSkup.rbChecked Then
            whereZam = "KodSkup like '" & Replace(eSkup.tbText, "'", "''") & "'"
            If GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "2" Then
                whereZam &= " AND OsCislo<>'" & Replace(GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo, "'", "''") & "'"
            End If
        ElseIf Not opVybrZam.rbChecked Then
            Select Case GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "1", "2", "3"
                    whereZam = GlobalLib.WherePrePristupKZamestnancomPreOpravu("dsZamestnanec")
                Case "0", "Z"
                    Exit Sub
            End Select
        End If

        Try
            ' If Begin fails it has already shown its own error. Nothing is written, but the count
            ' message still appears with 0.
            If FrmTransBegin() = True Then
                ' Starts as the picked list; for every other scope it is replaced by the employees
                ' loaded with whereZam.
                Dim TabZam As DataTable = mTablePreDoplnenie
                If Not opVybrZam.rbChecked Then
                    Dim ZamOp As CBaseClass = New ZamestnanecOp
                    ZamOp.Init(dbConn, False, whereZam, "", False)
                    ZamOp.LoadData()
                    TabZam = ZamOp.cisDataTable
                End If

                Dim InePriplZamPreddefOp As InePriplZamPreddefOp
                Dim InePriplZamOp As New InePriplZamOp
                InePriplZamOp.Init(dbConn, False, "", "", False)
                ' Every employee of the chosen scope is visited here.
                For Each dr As DataRow In TabZam.Rows
                    InePriplZamPreddefOp = New InePriplZamPreddefOp
                    InePriplZamPreddefOp.Init(dbConn, False, "", "", False)
                    ' Looks up this employee's predefined value for the entered code. Only exactly
                    ' one matching row leads to a write; zero or several rows skip the employee
                    ' without counting them.
                    InePriplZamPreddefOp.WhereString = "OsCislo='" & dr.Item("OsCislo") & "' AND InePriplKod='" & Replace(ePrerus.tbText, "'", "''") & "'"
                    InePriplZamPreddefOp.LoadData()
                    If InePriplZamPreddefOp.cisDataTable.Rows.Count = 1 Then
                        PocetZapisanych += 1
                        ' The range is inclusive. Months 3 to 5 give three records, for months 3,
                        ' 4 and 5 of the selected year. Each record takes the predefined value as
                        ' text (& "" turns DBNull into an empty string), the current time and the
                        ' signed-in employee as the recorder.
                        For S As Integer = cboMesiacOd.SelectedIndex To cboMesiacDo.SelectedIndex
                            Dim InePriplZam As New InePriplZam
                            InePriplZam.OsCislo = dr.Item("OsCislo")
                            InePriplZam.InePriplRok = cboRok.SelectedValue
                            InePriplZam.InePriplMesiac = S
                            InePriplZam.InePriplHodn = InePriplZamPreddefOp.cisDataTable.Rows(0).Item("InePriplHodn") & ""
                            InePriplZam.InePriplEvidDC = Date.Now
                            InePriplZam.InePriplEvidOsCislo = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                            InePriplZam.InePriplKod = ePrerus.tbText
                            InePriplZamOp.InsertUpdateDeleteRecord(InePriplZam)
                            InePriplZam = Nothing
                        Next
                    End If
                    InePriplZamPreddefOp = Nothing
                Next
                ' Commit runs only after every employee has been processed. An exception from any
                ' earlier write goes to Catch, and the rollback there undoes everything written in
                ' this run.
                FrmTransCommit()
            End If
            Application.DoEvents()
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Catch ex As Exception
            ' The exception is not rethrown. After the rollback, the error is shown and the count
            ' message below is skipped.
            FrmTransRollBack()
            ' The message is tagged with the form name and the handler, so it can be traced to
            ' this save.
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-OnPotvrdClick"))
            Exit Sub
        Finally
            Application.DoEvents()
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
        ' Reached after a successful commit or after a failed Begin.
        MsgBox("Počet zamestnancov so zaevidovaným príplatkom: " & PocetZapisanych, MsgBoxStyle.Information)
    End Sub

    Private Function ZapisPrerusenie(ByVal Zam As Zamestnanec, ByVal DatOd As Date, ByVal DatDo As Date, ByRef pokracuj As Boolean, ByRef PocetZapisanych As Integer, ByVal CezInterval As Boolean) As Boolean

    End Function

    ''' <summary>
    ''' Validation is skipped while the cancel button has focus, so leaving through cancel does not
    ''' start a lookup. The read-only flag mirrors the box's edit state.
    ''' </summary>
    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        If ButtonZrusit.Focused Then Exit Sub
        Dim ReadOnlyTB As Boolean
        If Not eZam.EnableEdit Then
            ReadOnlyTB = True
        Else
            ReadOnlyTB = False
        End If
        [Global].VyberZam(Me, eZam, text, popis, validate, focusTextBox, ReadOnlyTB, True, Nothing, True, False, False)
    End Sub

    ''' <summary>
    ''' Searches for an exact unit code, limited to units the user may access. When the lookup
    ''' yields no record, the typed text stays and the description is cleared only for empty text.
    ''' Otherwise the code and name come from the found record.
    ''' </summary>
    Private Sub eOrg_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOrg.OnDataValidating
        Dim condition As String = "KodOrg = '" & Replace(text, "'", "''") & "'"

        Dim vOrgstrukt As New OrgStrukt

        [Global].VyberZCiselnika(Me, Not validate, eOrg, _
                                "CalriTro.OrgStruktOp", _
                                "SYTERIAForm.frmOrgStrukt", _
                                "dsOrgStrukt", condition, _
                                "KodOrg", "NazovOrg", "", "", _
                                "KodOrg", text, "", True, False, False, _
                                vOrgstrukt, GlobalLib.WherePrePristupNaOrgUtvar, True, False, "", "")

        If vOrgstrukt Is Nothing Then
            text = text
            If text = "" Then
                popis = ""
            Else
                popis = popis
            End If
        Else
            popis = vOrgstrukt.NazovOrg
            text = vOrgstrukt.KodOrg
        End If

    End Sub

    ''' <summary>
    ''' The entered code becomes InePriplKod in the predefined lookup and in every written record.
    ''' When the lookup sets neViemZrusit, the handler returns and text and popis are left as they
    ''' are.
    ''' </summary>
    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        If cmdZrus.Focused Then Exit Sub
        Dim neViemZrusit As Boolean = False
        Dim condition As String
        condition = "InePriplKod = '" & Replace(text, "'", "''") & "'"

        Dim vInePriplCis As CalriTro.InePriplCis

        [Global].VyberZCiselnika(Me, Not validate, ePrerus, _
                                    "CalriTro.InePriplCisOp", _
                                    "SYTERIAForm.frmInePriplCis", _
                                    "dsInePriplCis", condition, _
                                    "InePriplKod", "InePriplText", _
                                    "", "", _
                                    "InePriplKod", text, "", False, False, _
                                    neViemZrusit, vInePriplCis, "", True, False, "", "")
        If neViemZrusit = True Then Exit Sub
        If vInePriplCis Is Nothing Then
            popis = popis
            text = text
            If text = "" Then
                popis = ""
            End If
        Else
            popis = vInePriplCis.InePriplText
            text = vInePriplCis.InePriplKod
        End If

    End Sub

    ''' <summary>
    ''' When the caller has already filled eZam before the form loads, focus goes straight to the
    ''' code box.
    ''' </summary>
    Private Sub frmInePriplHrom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eZam.tbText <> "" Then ePrerus.TextBoxFocus()
    End Sub

#Region " Transakcie"

    ''' <summary>
    ''' A CDSException is shown as is, and any other exception is wrapped with the form name. Either
    ''' way the method returns False instead of throwing.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = dbConn.TransBegin()
            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransBegin"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike rollback, a commit leaves mTransNumber unchanged. When the number is -1 or below,
    ''' nothing runs and the function returns the default False.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Resetting to -1 makes a second rollback a no-op.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

#End Region


    ''' <summary>
    ''' Any edit to the employee, unit or code box re-enables OK.
    ''' </summary>
    Private Sub eZam_OnTextBoxChanged() Handles eZam.OnTextBoxChanged
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub eOrg_OnTextBoxChanged() Handles eOrg.OnTextBoxChanged
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub ePrerus_OnTextBoxChanged() Handles ePrerus.OnTextBoxChanged
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub eOd_OnDateBoxChanged()
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub eDo_OnDateBoxChanged()
        Me.ButtonOK.Enabled = True
    End Sub

    ''' <summary>
    ''' The trailing % makes the search match group codes that start with the typed text, limited to
    ''' groups the user may access; for example "AB" finds every code beginning with AB. Afterwards
    ''' the control's own caption and text are copied back into popis and text.
    ''' </summary>
    Private Sub eSkup_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eSkup.OnDataValidating
        If Me.ButtonZrusit.Focused Then Exit Sub

        Dim condition As String = "KodSkup like '" & Replace(text, "'", "''") & "%'"

        Dim ReadOnlyTB As Boolean
        If eSkup.EnableEdit = False Then
            ReadOnlyTB = True
        Else
            ReadOnlyTB = False
        End If

        [Global].VyberZCiselnika(Me, Not validate, eSkup, _
                "CalriTro.SkupinaOp", _
                "SYTERIAForm.frmSkupiny", _
                "dsSkupina", condition, _
                "KodSkup", "NazovSkup", _
                "", "", _
                "KodSkup", text, "", False, False, _
                ReadOnlyTB, Nothing, GlobalLib.WherePrePristupNaSkup, True, False, "", "")

        popis = eSkup.Caption
        text = eSkup.tbText

    End Sub

    ''' <summary>
    ''' The dialog starts from the current list and is limited by the user's access rights. Only a
    ''' successful Init followed by OK replaces the list and updates the count; cancel keeps the
    ''' previous list.
    ''' </summary>
    Private Sub cmdZoznamZam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZoznamZam.Click
        Dim fgrid As New frmZoznamZam
        fgrid.TableZoznam = mTablePreDoplnenie
        fgrid.Text = "Zoznam zamestnancov pre hromadnú evidenciu sumárnych príplatkov"
        fgrid.WhereZam = GlobalLib.WherePrePristupKZamestnancomPreOpravu("dsZamestnanec")
        If fgrid.Init AndAlso fgrid.ShowDialog(Me) = DialogResult.OK Then
            Me.ButtonOK.Enabled = True
            mTablePreDoplnenie = fgrid.TableZoznam
            ZobrazPocetZam()
        End If
    End Sub

    ''' <summary>
    ''' A missing list counts as 0. The label's noun form depends on the count: 1 gives "(1
    ''' zamestnanec)", 2 to 4 give for example "(3 zamestnanci)", and 0 or 5 and more give for
    ''' example "(7 zamestnancov)".
    ''' </summary>
    Private Sub ZobrazPocetZam()
        Dim Pocet As Integer
        If mTablePreDoplnenie Is Nothing Then
            Pocet = 0
        Else
            Pocet = mTablePreDoplnenie.Rows.Count
        End If
        If Pocet = 1 Then
            Me.lblPocetZam.Text = "(1 zamestnanec)"
        ElseIf Pocet > 1 And Pocet <= 4 Then
            Me.lblPocetZam.Text = "(" & Pocet & " zamestnanci)"
        Else
            Me.lblPocetZam.Text = "(" & Pocet & " zamestnancov)"
        End If
    End Sub
End Class
