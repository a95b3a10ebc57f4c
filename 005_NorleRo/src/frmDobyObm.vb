' Dialog for viewing, creating or editing one time restriction (Obmedzenie) tied to a KodDoba
' code. The caller fills the public fields, calls Init, then shows the form. On confirm, the
' inputs are validated and copied into a new Obmedzenie. If ZapisDoDB is set, that object is
' inserted or updated through ObmedzenieOp. It is then returned in ObmedzDoby with DialogResult
' OK. The interruption code field is checked against a lookup restricted by a fixed filter.
Option Compare Text

Imports ControlLib
Imports System.Data.SqlClient
Imports CalriTro
Imports VB = Microsoft.VisualBasic

Public Class frmDobyObm
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Taken from the global connection when the form instance is created; the confirm handler
    ''' reads Main.GlobalLib.DBConnection again rather than using this field.
    ''' </summary>
    Dim dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection

    ''' <summary>
    ''' When True, confirming writes to the database and Init rejects an empty KodDoba; when False,
    ''' the result is only handed back through ObmedzDoby.
    ''' </summary>
    Public ZapisDoDB As Boolean
    ''' <summary>
    ''' Input record to show or edit (Nothing for a new one); replaced by the newly built record
    ''' after a successful confirm.
    ''' </summary>
    Public ObmedzDoby As Obmedzenie
    Public KodDoba As String
    ''' <summary>
    ''' Chooses the behaviour: display mode locks the form, new mode inserts and defaults the start
    ''' date, edit mode updates.
    ''' </summary>
    Public modFrm As CGlobalFrm.eModFormulara
    Public TableObmedz As DataTable

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Must run after the public fields are set and before the form is shown. Returns False only
    ''' when database writing is requested without a KodDoba.
    ''' </summary>
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)

        lblKodDoba.Text = KodDoba

        If ZapisDoDB And KodDoba = "" Then
            Return False
        End If

        ' A supplied record overrides the label set from KodDoba with its own code, then fills
        ' every editor from the record.
        If Not (ObmedzDoby Is Nothing) Then
            lblKodDoba.Text = ObmedzDoby.KodDoba
            ePrerus.tbText = ObmedzDoby.KodPrerus
            ' The lookup filter is limited to the record's own interruption code so its
            ' description is loaded next to the code.
            Dim s As String = "kodPrerus='" & ePrerus.tbText & "'"
            CGlobalFrm.NacitanieZCiselnika(ePrerus, "CalriTro.PrerusenieOp", "dsPrerusenie", s, Nothing, "KodPrerus", "NazovPrerus", "", "", "", False, "")
            ePopis.tbText = ObmedzDoby.TextObm
            eMax.TimeValue = ObmedzDoby.MaxRozsah
            eRozsahOd.TimeValue = ObmedzDoby.CasObmOd
            eRozsahDo.TimeValue = ObmedzDoby.CasObmDo
            eDatOd.DateValue = ObmedzDoby.PlatnostObmOd
            eDatDo.DateValue = ObmedzDoby.PlatnostObmDo
        End If

        If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
            cmdPotvrd.Enabled = False
            cmdZrus.Enabled = False
            ePrerus.EnableEdit = False
            ePopis.EnableEdit = False
            eMax.EnableEdit = False
            eRozsahOd.EnableEdit = False
            eRozsahDo.EnableEdit = False
            eDatOd.EnableEdit = False
            eDatDo.EnableEdit = False
        ElseIf modFrm = CGlobalFrm.eModFormulara.modNovy Then
            ' Runs after the record values were loaded, so in new mode a start date from
            ' ObmedzDoby is replaced by today.
            eDatOd.DateValue = Date.Today
        End If

        Init = True
    End Function

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmdobyobm.htm")
    End Sub

    Private Sub frmDobyObm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Every failure path sets pokracuj to False and exits before ObmedzDoby or DialogResult are
    ''' changed, so the dialog stays open with the caller's data untouched.
    ''' </summary>
    Private Sub frmDobyObm_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim ObmedzNew As Obmedzenie
        If Not KontrolaPoloziek() Then
            pokracuj = False
            Exit Sub
        End If

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ObmedzNew = New Obmedzenie
        ObmedzNew.KodDoba = KodDoba
        ObmedzNew.KodPrerus = ePrerus.tbText
        ObmedzNew.TextObm = ePopis.tbText
        ObmedzNew.MaxRozsah = eMax.TimeValue
        ObmedzNew.CasObmOd = eRozsahOd.TimeValue
        ObmedzNew.CasObmDo = eRozsahDo.TimeValue
        ObmedzNew.PlatnostObmOd = eDatOd.DateValue
        ObmedzNew.PlatnostObmDo = eDatDo.DateValue

        If Not (ObmedzDoby Is Nothing) Then
            ' Carries the original key so an edited record keeps its identity.
            ObmedzNew.IDObm = ObmedzDoby.IDObm
        End If

        If Not KontrolaInehoAktivObmedz(ObmedzNew) Then
            CMsgText.MessageWDS("130", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        If ZapisDoDB Then
            If Not (Main.GlobalLib.DBConnection Is Nothing) Then
                With New ObmedzenieOp
                    .Init(Main.GlobalLib.DBConnection, False, "", "", False)
                    Try
                        ' Only new and edit modes write; in any other mode nothing is stored, but
                        ' the result is still returned.
                        If modFrm = CGlobalFrm.eModFormulara.modNovy Then
                            .InsertRecord(ObmedzNew, ObmedzNew.IDObm)
                        ElseIf modFrm = CGlobalFrm.eModFormulara.modOprava Then
                            ' Edit mode therefore requires ObmedzDoby to have been supplied.
                            ObmedzNew.IDObm = ObmedzDoby.IDObm
                            .UpdateRecord(ObmedzNew)
                        End If
                    Catch odbe As CDSException
                        ' The record key is attached to the error shown to the user.
                        odbe.InfoText = "IDobm: " & CStr(ObmedzNew.IDObm)
                        CGlobalFrm.MessageException(odbe)
                        pokracuj = False
                        Exit Sub
                    Catch oex As Exception
                        CGlobalFrm.MessageException(New CDSException(oex.Message, oex, Name & "-OnPotvrdit") With {.InfoText = "IDobm: " & CStr(ObmedzNew.IDObm)})
                        pokracuj = False
                        Exit Sub
                    End Try
                End With
            Else
                CMsgText.MessageWDS("110", "", "", "")
                Windows.Forms.Cursor.Current = Cursors.Default
                pokracuj = False
                Exit Sub
            End If
        End If
        '
        '   vratenie zmenenych hodnot
        '
        ObmedzDoby = ObmedzNew

        Windows.Forms.Cursor.Current = Cursors.Default
        DialogResult = DialogResult.OK
    End Sub

    'ak existuje obmedzenie pre rovnany kod doby v inom obmedzeni
    Private Function KontrolaInehoAktivObmedz(ByVal sObmedz As Obmedzenie) As Boolean
        ' Returns True for any argument, so the confirm handler always continues past this check.
        KontrolaInehoAktivObmedz = True
    End Function

    Private Function KontrolaPoloziek() As Boolean

        ' Checks run in a fixed order and stop at the first failure, focusing the offending field.
        ' At least one of maximum, range start or range end must be set. For example, range start
        ' set with range end empty passes this test and fails the end-missing test below.
        If eRozsahOd.TimeValue = DateTime.MinValue And eRozsahDo.TimeValue = DateTime.MinValue And eMax.TimeValue = DateTime.MinValue Then
            CMsgText.MessageWDS("129", "", "", "")
            eMax.Focus()
            Return False
        End If

        ' The range must be given fully or not at all.
        If eRozsahOd.TimeValue = DateTime.MinValue And eRozsahDo.TimeValue <> DateTime.MinValue Then
            CMsgText.MessageWDS("100", lblRozsah.Text & " " & lblRozsahOd.Text, "", "")
            eRozsahOd.Focus()
            Return False
        End If

        If eRozsahDo.TimeValue = DateTime.MinValue And eRozsahOd.TimeValue <> DateTime.MinValue Then
            CMsgText.MessageWDS("100", lblRozsah.Text & " " & lblRozsahDo.Text, "", "")
            eRozsahDo.Focus()
            Return False
        End If

        If Trim(ePrerus.tbText) = "" Then
            CMsgText.MessageWDS("100", lblPrerus.Text, "", "")
            ePrerus.TextBoxFocus()
            Return False
        End If

        If Trim(ePopis.tbText) = "" Then
            CMsgText.MessageWDS("100", lblPopis.Text, "", "")
            ePopis.TextBoxFocus()
            Return False
        End If

        If eDatOd.DateValue = DateTime.MinValue Then
            CMsgText.MessageWDS("100", lblDatOd.Text, "", "")
            eDatOd.Focus()
            Return False
        End If

        'kontrola cisla v rozsahu - from Do
        If Not CGlobalFrm.KontrolaOdDo(eRozsahOd, eRozsahDo, lblRozsah.Text & " " & lblRozsahOd.Text, lblRozsah.Text & " " & lblRozsahDo.Text, False, False) Then
            ' Range start and end are compared by KontrolaOdDo, and so are the validity dates
            ' below.
            eRozsahOd.Focus()
            Return False
        End If

        'nedovolit zadat od vtedy az do dnes
        If Not CGlobalFrm.KontrolaOdDo(eDatOd, eDatDo, lblDatOd.Text, lblDatDo.Text, False, False) Then
            eDatOd.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Validation is skipped while the cancel button has focus, so leaving the field to cancel does
    ''' not raise a lookup message.
    ''' </summary>
    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        Dim Prezentacia As Boolean

        If cmdZrus.Focused Then
            Exit Sub
        End If

        ' Prezentacia is True only in display mode.
        If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
            Prezentacia = True
        Else
            Prezentacia = False
        End If

        ' Fixed lookup filter: PrichodAN 0, PracDoba one of five listed values, and TypPrerus '1'.
        Dim strFilter As String = "PrichodAN = 0 AND (PracDoba ='1'  OR PracDoba ='2'  OR PracDoba ='0'  OR PracDoba ='4'  OR PracDoba ='3') AND  TypPrerus ='1'"
        CGlobalFrm.VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, Prezentacia, strFilter, False, Nothing)

    End Sub
End Class
