' Dialog for editing the length, start and end of a break held in a DobaPauza object that the
' caller supplies. The caller sets modFrm and Pauza and then calls Init. In correction mode, Init
' fills the three time editors from Pauza's strings. On confirm the fields are validated, and the
' formatted times are written back into the same Pauza object before the dialog returns OK.
Imports CalriTro
Imports CalriTro.HMTime
Imports CalriTro.CMsgText
Imports CalriTro.Main
Imports NorleRo.CGlobalFrm
Imports ControlLib


Partial Public Class frmDobyPauza
    Inherits AfrmOkZrusit

    Public modFrm As CGlobalFrm.eModFormulara
    Public Pauza As CalriTro.DobaPauza

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Function Init() As Boolean

        Main.Global.JazykovaVerzia(Me)

        ' In any mode other than modOprava the editors are left as they are, so Pauza is read only
        ' when an existing entry is being corrected.
        If modFrm = CGlobalFrm.eModFormulara.modOprava Then

            ePauzaDlzka.TimeValue = HMTime.StringToTime(Pauza.PauzaDlzka)
            ePauzaOd.TimeValue = HMTime.StringToTime(Pauza.PauzaOd)
            ePauzaDo.TimeValue = HMTime.StringToTime(Pauza.PauzaDo)

        End If

        Return True

    End Function

    Private Sub ZobrazPomoc()

        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmdobypauza.htm")

    End Sub

    Private Sub frmDobyPauza_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then

            Me.Close()

        ElseIf e.KeyCode = Keys.F1 Then

            ZobrazPomoc()

        End If
    End Sub

    ''' <summary>
    ''' When validation fails, pokracuj is set to False so the confirmation does not go on, and the
    ''' dialog stays open.
    ''' </summary>
    Private Sub frmDobyPauza_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        If Not KontrolaPoloziek() Then
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' The times are stored back as text produced by FormatHHMM, the form that StringToTime
        ' reads in Init.
        Pauza.PauzaDlzka = HMTime.FormatHHMM(ePauzaDlzka.TimeValue)
        Pauza.PauzaOd = HMTime.FormatHHMM(ePauzaOd.TimeValue)
        Pauza.PauzaDo = HMTime.FormatHHMM(ePauzaDo.TimeValue)

        Cursor.Current = Cursors.Default
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Function KontrolaPoloziek() As Boolean

        ' Date.MinValue counts as an empty editor. Fields are checked in the order length, start,
        ' end, and only the first empty one is reported and focused.
        If ePauzaDlzka.TimeValue = Date.MinValue Then
            CMsgText.MessageWDS("100", lblPauzaDlzka.Text)
            ePauzaDlzka.Focus()
            Return False
        ElseIf ePauzaOd.TimeValue = Date.MinValue Then
            CMsgText.MessageWDS("100", lblPauza.Text + " " + lblPauzaOd.Text)
            ePauzaOd.Focus()
            Return False
        ElseIf ePauzaDo.TimeValue = Date.MinValue Then
            CMsgText.MessageWDS("100", lblPauza.Text + " " + lblPauzaDo.Text)
            ePauzaDo.Focus()
            Return False
        End If

        Return True

    End Function

End Class
