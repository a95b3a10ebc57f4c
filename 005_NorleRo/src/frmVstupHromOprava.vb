' Lets the user replace one code with another across every record ID in ZoznamPrer in a single
' confirmed operation. The caller must fill ZoznamPrer and KodPovPrer before Init, which checks
' the shared connection, prepares the VstupOp helper, shows the record count and loads the current
' code into eOld. On confirm, eNew must be non-empty and the user must accept message 290. Then a
' savepoint is taken and UpdateKodPrerus runs for each ID in turn.
Option Compare Text

Imports ControlLib
Imports CalriTro

Public Class frmVstupHromOprava

    Private mTransNumber As Integer
    Private mSavePoint As String = "frmVstupHromOprava"
    ''' <summary>
    ''' Holds the result of TransSave, so a rollback is attempted only when the savepoint was
    ''' actually created.
    ''' </summary>
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' Each element is cast to Integer when updating, and Init reads Count, so this list must be
    ''' assigned before Init runs.
    ''' </summary>
    Public ZoznamPrer As ArrayList
    Public KodPovPrer As String
    ''' <summary>
    ''' Only the success path assigns this, and then always to False.
    ''' </summary>
    Public Chyba As Boolean

    Private dbConn As CDBConnection = GlobalLib.DBConnection
    Private mCisM As VstupOp
    Private mPaintPrvyKrat As Boolean = True

    Public Function Init() As Boolean
        [Global].JazykovaVerzia(Me)
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        Else
            If dbConn.GetStateConn = ConnectionState.Closed Then
                CMsgText.MessageWDS("110", "", "", "")
                Return False
            End If
        End If

        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        mCisM = New CalriTro.VstupOp
        mCisM.Init(dbConn, False, Nothing, "", False)

        ' The same count text is passed later as the first argument of confirmation message 290.
        lblPocetP.Text = ZoznamPrer.Count

        ' Single quotes in the code are doubled for the filter, so A'B becomes KodPrerus='A''B'.
        CGlobalFrm.NacitanieZCiselnika(eOld, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(KodPovPrer, "'", "''") & "'", Nothing, "KodPrerus", "NazovPrerus", "", "", "", True, "")

        Return True
    End Function

    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    'Zobrazenie helpu
    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/" & "frmvstuphromoprava" & ".htm")
    End Sub

    Private Function Kontrola() As Boolean
        If eNew.tbText = "" Then
            CMsgText.MessageWDS("100", lblNew.Text, "", "")
            eNew.TextBoxFocus()
            Return False
        End If

        Return True
    End Function

    Private Sub frmVstupHromOprava_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' Every early exit leaves this False, which keeps the dialog open. Only full success sets
        ' it to True.
        pokracuj = False

        If Kontrola() = False Then
            pokracuj = False
            Exit Sub
        End If
        If CMsgText.MessageWDS("290", lblPocetP.Text, eOld.tbText, eNew.tbText) = MsgBoxResult.No Then
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim a As Integer
        Dim ob As Object
        Dim chybaData As Boolean

        chybaData = False
        Try
            ' The savepoint is taken before the first update, so a rollback to it also undoes
            ' every update already done in the loop.
            mExistujeSavePoint = dbConn.TransSave(mSavePoint)
            For Each ob In ZoznamPrer
                a = CType(ob, Integer)
                mCisM.UpdateKodPrerus(a, eNew.tbText, GlobalLib.Nastavenia.DelVstDeakt, GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo)
            Next

        Catch ex As CalriTro.CDSException
            ' At this point ob still holds the element whose update failed, so the message names
            ' that ID.
            ex.InfoText = "IDVstup: " & Convert.ToString(ob)
            CGlobalFrm.MessageException(ex)
            chybaData = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmVstupHromOprava_OnPotvrdClick") With {.InfoText = "IDVstup: " & Convert.ToString(ob)})
            chybaData = True
        End Try

        ' After an error the records changed before it are rolled back to the savepoint, the dialog
        ' stays open and Chyba keeps its previous value.
        If chybaData Then
            If mExistujeSavePoint Then dbConn.TransRollBackToSave(mSavePoint)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

        Chyba = chybaData
        pokracuj = True
    End Sub

#Region "VyberCiselnika"

    Private Sub eNew_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eNew.OnDataValidating
        ' Skipping the lookup while the cancel button has focus means leaving the field to cancel
        ' does not start a code selection.
        If cmdZrus.Focused = False Then
            CGlobalFrm.VyberPrerusenie(Me, eNew, text, popis, validate, focusTextBox, False, "", True, Nothing)
        End If
    End Sub

    Private Sub eOld_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eOld.OnDataValidating
        If cmdZrus.Focused = False Then
            CGlobalFrm.VyberPrerusenie(Me, eOld, text, popis, validate, focusTextBox, True, "", True, Nothing)
        End If
    End Sub

#End Region
End Class
