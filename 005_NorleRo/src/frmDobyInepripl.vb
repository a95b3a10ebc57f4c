' Provides a dialog for editing one DobaInepripl record, which the caller passes in through
' InyPripl along with a mode in modFrm before calling Init. Init copies the record into the
' controls, and in display mode it disables the main editors and both buttons. On confirm,
' KontrolaPoloziek validates the input, then a fresh record is built from the controls and stored
' back in InyPripl with DialogResult OK. Option Compare Text makes string comparisons here
' case-insensitive.
Option Compare Text

Imports CalriTro.KonstantyDochadzky
Imports CalriTro.CGlobalFrm
Imports CalriTro.FunkciePouzivatelFrm


Public Class frmDobyInepripl
    Dim dbConn As CalriTro.CDBConnection = GlobalLib.DBConnection

    ''' <summary>
    ''' Holds the record both ways: the caller's record is read in Init, and it is replaced by a new
    ''' object on confirm.
    ''' </summary>
    Public InyPripl As CalriTro.DobaInepripl
    Public modFrm As CGlobalFrm.eModFormulara
    Public TableInePripl As DataTable

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Public Function Init() As Boolean
        Dim str As String

        [Global].JazykovaVerzia(Me)

        If Not InyPripl Is Nothing Then
            ePrerus.tbText = InyPripl.KodPrerus

            ' Filters the lookup to the record's current code, so the description is loaded
            ' alongside the text.
            str = "kodPrerus='" & ePrerus.tbText & "'"
            Call CGlobalFrm.NacitanieZCiselnika(ePrerus, "CalriTro.PrerusenieOp", "dsPrerusenie", str, Nothing, "KodPrerus", "NazovPrerus", "", "", "", False, "")

            eMax.TimeValue = InyPripl.PriplMax
            eMin.TimeValue = InyPripl.PriplMin
            eRozsahOd.TimeValue = InyPripl.PriplOd
            eRozsahDo.TimeValue = InyPripl.PriplDo
            ' PriplTyp is a seven-character mask, and each position that is not "x" checks its
            ' box. For example, "1x3xxxx" checks chkPo and chkStr. A shorter string yields "" from
            ' Mid, which is not "x", so that box gets checked. Boxes are only set, never cleared.
            If Mid(InyPripl.PriplTyp, 1, 1).ToLower() <> "x" Then chkPo.Checked = True
            If Mid(InyPripl.PriplTyp, 2, 1).ToLower() <> "x" Then chkUt.Checked = True
            If Mid(InyPripl.PriplTyp, 3, 1).ToLower() <> "x" Then chkStr.Checked = True
            If Mid(InyPripl.PriplTyp, 4, 1).ToLower() <> "x" Then chkStv.Checked = True
            If Mid(InyPripl.PriplTyp, 5, 1).ToLower() <> "x" Then chkPi.Checked = True
            If Mid(InyPripl.PriplTyp, 6, 1).ToLower() <> "x" Then chkSo.Checked = True
            If Mid(InyPripl.PriplTyp, 7, 1).ToLower() <> "x" Then chkNe.Checked = True

            If Not InyPripl.PriplVyhDen Is Nothing Then
                Select Case InyPripl.PriplVyhDen.ToUpper
                    Case "A" : opA.Checked = True
                    Case "B" : opB.Checked = True
                    Case "C" : opC.Checked = True
                End Select
            End If

            ' Under Option Compare Text, "a" also matches here.
            If InyPripl.PriplZaok = "A" Then chkZaokKal.Checked = True
        End If

        If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
            cmdPotvrd.Enabled = False
            cmdZrus.Enabled = False

            ePrerus.EnableEdit = False
            eMax.EnableEdit = False
            eMin.EnableEdit = False
            eRozsahOd.EnableEdit = False
            eRozsahDo.EnableEdit = False
            chkPo.Enabled = False
            chkUt.Enabled = False
            chkStr.Enabled = False
            chkStv.Enabled = False
            chkPi.Enabled = False
            chkSo.Enabled = False
            chkNe.Enabled = False
        End If

        Return True
    End Function

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmdobyinepripl.htm")
    End Sub

    Private Sub frmDobyInepripl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Reports failure through pokracuj and leaves InyPripl untouched when validation fails.
    ''' </summary>
    Private Sub frmDobyInepripl_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        If KontrolaPoloziek() = False Then
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim dg As CalriTro.DobaInepripl
        Dim txtTyp As String
        ' A new object is filled instead of editing InyPripl in place, so the caller's record
        ' changes only at the assignment below.
        dg = New CalriTro.DobaInepripl
        dg.KodPrerus = ePrerus.tbText
        dg.PriplMax = eMax.TimeValue
        dg.PriplMin = eMin.TimeValue
        dg.PriplOd = eRozsahOd.TimeValue
        dg.PriplDo = eRozsahDo.TimeValue
        ' If no option is checked, PriplVyhDen keeps the default of the new object.
        If opA.Checked = True Then
            dg.PriplVyhDen = "A"
        ElseIf opB.Checked = True Then
            dg.PriplVyhDen = "B"
        ElseIf opC.Checked = True Then
            dg.PriplVyhDen = "C"
        End If

        ' txtTyp starts as Nothing, which concatenates as empty, so the result is always seven
        ' characters in the format Init reads. For example, with only chkPo and chkNe checked it
        ' becomes "1xxxxx7".
        If chkPo.Checked = True Then txtTyp = txtTyp & "1" Else txtTyp = txtTyp & "x"
        If chkUt.Checked = True Then txtTyp = txtTyp & "2" Else txtTyp = txtTyp & "x"
        If chkStr.Checked = True Then txtTyp = txtTyp & "3" Else txtTyp = txtTyp & "x"
        If chkStv.Checked = True Then txtTyp = txtTyp & "4" Else txtTyp = txtTyp & "x"
        If chkPi.Checked = True Then txtTyp = txtTyp & "5" Else txtTyp = txtTyp & "x"
        If chkSo.Checked = True Then txtTyp = txtTyp & "6" Else txtTyp = txtTyp & "x"
        If chkNe.Checked = True Then txtTyp = txtTyp & "7" Else txtTyp = txtTyp & "x"
        dg.PriplTyp = txtTyp
        ' Defaults to "N" and becomes "A" only when the box is checked. PriplPovPrest is always
        ' set to "A".
        dg.PriplZaok = "N"
        If chkZaokKal.Checked = True Then dg.PriplZaok = "A"
        dg.PriplPovPrest = "A"
        InyPripl = dg

        Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Setting DialogResult closes the form when it is shown modally, and it tells the caller
        ' to read InyPripl.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Function KontrolaInehoAktivObmedz(ByVal sObmedz As CalriTro.Obmedzenie) As Boolean

    End Function

    Private Function KontrolaPoloziek() As Boolean
        ' An unset time equals CDate(Nothing), i.e. DateTime.MinValue. The checks run in order
        ' (start, end, then the code), and only the first failure is reported and focused.
        If eRozsahOd.TimeValue = CDate(Nothing) Then
            CMsgText.MessageWDS("100", lblRozsah.Text & " " & lblRozsahOd.Text, "", "")
            eRozsahOd.Focus()
            Return False
        ElseIf eRozsahDo.TimeValue = CDate(Nothing) Then
            CMsgText.MessageWDS("100", lblRozsah.Text & " " & lblRozsahDo.Text, "", "")
            eRozsahDo.Focus()
            Return False
        ElseIf Trim(ePrerus.tbText) = "" Then
            CMsgText.MessageWDS("100", lblPrerus.Text, "", "")
            ePrerus.TextBoxFocus()
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        ' Skips the lookup when focus has moved to the cancel button, so that cancelling is not
        ' blocked by validation.
        If cmdZrus.Focused Then Return

        Dim Prezentacia As Boolean
        Dim strWhere As String
        If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
            Prezentacia = True
        Else
            Prezentacia = False
        End If
        ' Limits the selectable codes. Prezentacia passes display mode on to the shared lookup
        ' routine.
        strWhere = "PrichodAN = 0 AND (PracDoba ='2') AND  TypPrerus ='2'"
        CGlobalFrm.VyberPrerusenie(Me, Me.ePrerus, text, popis, validate, focusTextBox, Prezentacia, strWhere, False, Nothing)
    End Sub
End Class
