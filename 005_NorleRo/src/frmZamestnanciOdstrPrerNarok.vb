' A confirm/cancel dialog that deletes records matching a year and an interruption code. On
' confirm, the year must be non-blank. A fresh ZamPrerNarokOp is then opened on the global
' connection and DeleteRecordPodlaRokKod runs with both entered texts. Chyba becomes True on
' cancel and False only after a successful delete.
Option Compare Text

Imports CalriTro

Public Class frmZamestnanciOdstrPrerNarok
    Inherits AfrmOkZrusit

    Private mCisM As CalriTro.ZamPrerNarokOp
    Public Chyba As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating
        ' Skipping the lookup while the cancel button has focus lets the user cancel without first
        ' entering a valid code.
        If Not cmdZrus.Focused Then
            CGlobalFrm.VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, False, "", True, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Calls CreateCisObj late-bound on CisOp. On failure it shows the error and returns False,
    ''' wrapping a non-CDSException in a CDSException tagged with the form name.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch dbEx As CalriTro.CDSException
            CGlobalFrm.MessageException(dbEx)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    Private Sub frmZamestnanciOdstrPrerNarok_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim bChyba As Boolean

        bChyba = False
        ' A blank or whitespace-only year shows message "100" with the label text, keeps the
        ' dialog open and refocuses the year box.
        If Trim(eRok.tbText) = "" Then
            CMsgText.MessageWDS("100", lblRok.Text, "", "")
            pokracuj = False
            eRok.TextBoxFocus()
            Exit Sub
        End If
        mCisM = New CalriTro.ZamPrerNarokOp
        mCisM.TableName = "dsZamPrerNarok"
        mCisM.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        Try
            mCisM.DeleteRecordPodlaRokKod(eRok.tbText, ePrerus.tbText)
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Cursor.Current = Cursors.Default
            bChyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-OnPotvrditClick3"))
            Cursor.Current = Cursors.Default
            bChyba = True
        End Try
        ' Any caught error leaves pokracuj False so the dialog stays open, and Chyba is left
        ' unchanged.
        If bChyba Then
            pokracuj = False
            Exit Sub
        End If
        MsgBox("Odstránenie ukončené.", MsgBoxStyle.Information)
        pokracuj = True
        Chyba = False
    End Sub

    Private Sub frmZamestnanciOdstrPrerNarok_OnZrusClick() Handles Me.OnZrusClick
        Chyba = True
    End Sub
End Class
