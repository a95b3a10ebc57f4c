' A modal dialog edits one code-and-value entry that belongs to the item identified by PolKod. The
' caller sets PolKod, PolCis, modFrm and ZapisDoDB, then calls Init before showing the form. Init
' copies PolCis into the two text boxes and locks controls according to the mode. On confirm the
' entries are checked and a new ZamInePolCisHod is built; when ZapisDoDB is True it is inserted or
' updated through ZamInePolCisHodOp. Only after that is PolCis replaced with the new object and
' the dialog closed with OK, so the caller reads the result from PolCis.
Option Compare Text

Imports System.Windows.Forms

Public Class frmZamInePolCisCis
    Inherits AfrmOkZrusit

    Private dbConn As CalriTro.CDBConnection
    ''' <summary>
    ''' When False, confirming only returns the entry in PolCis and nothing is written to the
    ''' database.
    ''' </summary>
    Public ZapisDoDB As Boolean
    Public PolKod As String
    Public PolCis As CalriTro.ZamInePolCisHod
    Public modFrm As CGlobalFrm.eModFormulara

    Public TablePol As DataTable

    Public Sub New()
        MyBase.New()

        dbConn = GlobalLib.DBConnection

        'This call is required by the Win Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


    Public Function Init() As Boolean

        [Global].JazykovaVerzia(Me)

        ' A PolCis of Nothing leaves both boxes empty, as for a new entry.
        If Not PolCis Is Nothing Then
            eKod.Text = PolCis.ZamInePolCisHodKod
            eHodnota.Text = PolCis.ZamInePolCisHodHodnota
        End If

        Select Case modFrm
            Case (CGlobalFrm.eModFormulara.modZobrazenie)

                ' In view mode cmdPotvrd is disabled, so the confirm handler cannot run and
                ' nothing is saved.
                cmdPotvrd.Enabled = False
                eKod.Enabled = False
                eHodnota.Enabled = False

            Case (CGlobalFrm.eModFormulara.modNovy)

            Case (CGlobalFrm.eModFormulara.modOprava)

                ' In edit mode only the value can change; the code stays as loaded from PolCis.
                eKod.Enabled = False

        End Select

        Return True

    End Function

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmZamInePolCis.htm")
    End Sub

    Private Sub frmZamInePolCis_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode

            Case Keys.Escape
                ' Closing here does not set DialogResult to OK, and PolCis keeps its previous
                ' value.
                Me.Close()

            Case Keys.F1
                ZobrazPomoc()

        End Select

    End Sub

    ''' <summary>
    ''' Every failure path sets pokracuj to False before returning, and only the path that reaches
    ''' the end sets DialogResult to OK.
    ''' </summary>
    Private Sub frmZamInePolCis_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        If Not KontrolaPoloziek() Then
            pokracuj = False
            Exit Sub
        End If

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim polozka As New CalriTro.ZamInePolCisHod

        polozka.ZamInePolKod = PolKod
        polozka.ZamInePolCisHodKod = eKod.Text
        polozka.ZamInePolCisHodHodnota = eHodnota.Text

        If ZapisDoDB Then

            If GlobalLib.DBConnection Is Nothing = False Then

                Dim oPolCis As New CalriTro.ZamInePolCisHodOp
                oPolCis.Init(GlobalLib.DBConnection, False)

                Try
                    If modFrm = CGlobalFrm.eModFormulara.modNovy Then
                        oPolCis.InsertRecord(polozka, polozka.ZamInePolCisHodID)
                    ElseIf modFrm = CGlobalFrm.eModFormulara.modOprava Then
                        ' The ID comes from the loaded PolCis, so edit mode with database writes
                        ' needs PolCis to be set.
                        polozka.ZamInePolCisHodID = PolCis.ZamInePolCisHodID
                        oPolCis.UpdateRecord(polozka)
                    End If

                Catch ex As CalriTro.CDSException
                    ex.InfoText = "ID: " & polozka.ZamInePolCisHodID
                    CGlobalFrm.MessageException(ex)
                    pokracuj = False
                    Exit Sub
                Catch ex As Exception
                    ' Any other exception is wrapped in a CDSException carrying the form name, so
                    ' it goes through the same message display as database errors.
                    CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name + "-OnPotvrdit") With {.InfoText = "ID: " & polozka.ZamInePolCisHodID})
                    pokracuj = False
                    Exit Sub
                End Try

            Else
                ' The message is shown and the dialog stays open, so no unsaved entry is returned
                ' with OK.
                CMsgText.MessageWDS("110")
                Windows.Forms.Cursor.Current = Cursors.Default
                pokracuj = False
                Exit Sub
            End If

        End If

        ' This point is reached only when no write was requested or the write succeeded.
        PolCis = polozka

        Windows.Forms.Cursor.Current = Cursors.Default

        Me.DialogResult = DialogResult.OK

    End Sub

    Private Function KontrolaPoloziek() As Boolean

        ' Trim makes a value of only spaces count as empty, and the label text is passed along
        ' with the message.
        If Trim(eKod.Text) = "" Then
            CMsgText.MessageWDS("100", lblKod.Text)
            eKod.Focus()
            Return False
        End If

        If Trim(eHodnota.Text) = "" Then
            CMsgText.MessageWDS("100", lblHodnota.Text)
            eHodnota.Focus()
            Return False
        End If

        Return True

    End Function

End Class
