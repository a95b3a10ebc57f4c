''' <summary>
''' Confirmation dialog for closing the given month and year, asking whether the closing covers all
''' shown employees or only the one in Zam. The caller fills Rok, Mesiac and Zam before Init, which
''' shows them in labels. Confirm requires one of the two option buttons and asks a Yes/No question.
''' Only then does it record the choice in Vsetkych and return OK.
''' </summary>
Public Class frmDochZamAPotvrd
    Inherits AfrmOkZrusit

    Public Rok As Int32
    Public Mesiac As Int32
    Public Vsetkych As Boolean
    Public Zam As CalriTro.Zamestnanec

#Region " Funkcie formulara "

    Public Function Init() As Boolean

        Main.Global.JazykovaVerzia(Me)

        lblMesiac.Text = Format(Mesiac, "00")
        lblRok.Text = CStr(Rok)
        lblZam.Text = Main.GlobalLib.CeleMenoZam(Zam)

        Return False
    End Function

    Private Sub frmDochZamAPotvrd_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmDochZamAPotvrd_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim okruh As String

        ' With neither option chosen, or when the user answers No below, pokracuj is set False and
        ' DialogResult is left unchanged.
        If Not opVsetci.Checked And Not opAktualny.Checked Then
            MsgBox("Zadajte okruh zamestnancov (všetci, jeden).", MsgBoxStyle.Exclamation)
            pokracuj = False
            Exit Sub
        ElseIf opVsetci.Checked Then
            okruh = "všetkých zobrazených zamestnancov"
        Else
            okruh = "zamestnanca " & lblZam.Text
        End If

        If MsgBox("Skutočne chcete potvrdiť uzávierku pre " & okruh & "?", _
                  MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
            pokracuj = False
            Exit Sub
        End If

        ' Vsetkych is assigned on every accepted confirm, so a value left from an earlier showing
        ' does not carry over.
        If opVsetci.Checked Then
            Me.Vsetkych = True
        Else
            Me.Vsetkych = False
        End If

        pokracuj = True
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub frmDochZamAPotvrd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Me.ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmDochZamAPotvrd.htm")
    End Sub

#End Region

#Region " Metody ovládacich prvkov formulára "


#End Region


End Class
