' Collects a date, a start and end time, a shift direction and a comma-separated list of terminal
' IDs, and applies a time correction to the dsVstup table through VstupOp.KorekciaZLcas. The
' confirm handler checks the fields in order and asks the user to confirm. It then opens a
' transaction, runs the correction, writes a KORZLT notice and commits, or rolls back on any
' exception. The three transaction helpers share the handle in mTransNumber. Changing the date
' presets the direction and the start time.
Option Compare Text

Public Class frmKorekciaZLcas

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Metody "

    Dim mSavePoint As String = "frmKorekciaZLcas"
    Dim mExistujeSavePoint As Boolean

    ''' <summary>
    ''' Holds the handle returned by TransBegin. Commit and rollback act only while it is above -1,
    ''' and only rollback resets it to -1.
    ''' </summary>
    Dim mTransNumber As Integer
    Dim dbConn As CalriTro.CDBConnection = GlobalLib.DBConnection

    Public Function Init() As Boolean
        [Global].JazykovaVerzia(Me)
        Return True
    End Function

    Private Sub frmKorekciaZLcas_OnZrusClick() Handles MyBase.OnZrusClick
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Each failed check sets pokracuj to False, focuses the offending field and exits before any
    ''' database work starts.
    ''' </summary>
    Private Sub frmKorekciaZLcas_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        'kontrola ci je vyplneny datuma od - do
        If eDatum.DateValue = Date.MinValue Then
            CMsgText.MessageWDS("100", lblDatum.Text, "", "")
            pokracuj = False
            eDatum.Focus()
            Exit Sub
        End If
        If eCasOd.TimeValue = Date.MinValue Then
            CMsgText.MessageWDS("100", lblCas.Text & " " + lblCasOd.Text, "", "")
            pokracuj = False
            eCasOd.Focus()
            Exit Sub
        End If
        If eCasDo.TimeValue = Date.MinValue Then
            CMsgText.MessageWDS("100", lblCas.Text & " " + lblCasDo.Text, "", "")
            pokracuj = False
            eCasDo.Focus()
            Exit Sub
        Else
            ' Checks the time range with CGlobalFrm.KontrolaOdDo; if the range is rejected, focus
            ' goes to the end time.
            If Not CGlobalFrm.KontrolaOdDo(eCasOd, eCasDo, lblCas.Text & " " + lblCasOd.Text + "'", lblCas.Text & " " + lblCasDo.Text + "'", False, False) Then
                eCasDo.Focus()
                pokracuj = False
                Exit Sub
            End If
        End If
        Dim chyba As Boolean
        ' If the user answers No, the handler returns without touching pokracuj or the database.
        If CMsgText.MessageWDS("261", "", "", "") = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim p_rb As Boolean
        ' The forward option passes True to KorekciaZLcas; the backward option passes False.
        If opZLVpred.Checked Then
            p_rb = True 'kledny posun
        Else
            p_rb = False
        End If
        ' If opening the transaction fails, FrmTransBegin has already shown the error, so the
        ' handler simply returns.
        If Not FrmTransBegin() Then
            Exit Sub
        End If

        Try
            Dim ins As New CalriTro.VstupOp
            ins.Init(dbConn, False, "", "", False)
            ins.TableName = "dsVstup"
            ins.KorekciaZLcas(eDatum.DateValue, eCasOd.TimeValue, eCasDo.TimeValue, p_rb, eVyhodnotTerm.Text)

            ' The notice value is the logged-in employee's OsCislo followed directly by today's
            ' short date string, with no separator.
            CGlobalFrm.WriteDBParamOznam("KORZLT", GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo & Date.Today.ToShortDateString)

            FrmTransCommit()
            CMsgText.MessageWDS("260", "", "", "")
            DialogResult = DialogResult.OK

        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            chyba = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
            chyba = True
        End Try

        ' chyba is set only in the catch blocks, so a successful run never reaches the rollback.
        If chyba Then
            pokracuj = False
            FrmTransRollBack()
        End If
    End Sub

    Private Sub frmKorekciaZLcas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' F1 shows this form's topic from the application help file.
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmKorekciaZLcas.htm")
    End Sub

#Region " Transakcie "
    Private Function FrmTransBegin() As Boolean
        Try
            ' The number returned here is passed back to TransCommit or TransRollBack, so it must
            ' be stored before either of them runs.
            mTransNumber = dbConn.TransBegin
            Return True
        Catch ex As CalriTro.CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function
#End Region

#End Region

    ''' <summary>
    ''' A date in January to June selects the forward shift with a 02:00 start, and July to December
    ''' selects the backward shift with 03:00. For example, month 3 is below 7, so the forward
    ''' option and 02:00 are set. Clearing the date resets the start time to MinValue, which the
    ''' confirm checks then reject.
    ''' </summary>
    Private Sub eDatum_OnDateBoxChanged() Handles eDatum.OnDateBoxChanged
        If eDatum.DateValue > Date.MinValue Then
            If eDatum.DateValue.Month < 7 Then
                opZLVpred.Checked = True
                eCasOd.TimeValue = New Date(1, 1, 1, 2, 0, 0)
            Else
                opLZVzad.Checked = True
                eCasOd.TimeValue = New Date(1, 1, 1, 3, 0, 0)
            End If
        Else
            eCasOd.TimeValue = Date.MinValue
        End If
    End Sub

    Private Sub eVyhodnotTerm_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eVyhodnotTerm.OnDataValidating
        Dim chyba As Boolean
        ' The selector opens only when validate is False. The chosen IDSnimac is appended with a
        ' comma, so "A1" plus a pick of "B2" becomes "A1,B2". Duplicates are not filtered.
        If Not validate Then
            Dim snimac As New CalriTro.Snimac
            NorleRo.CGlobalFrm.VyberZCiselnika(Me, True, eVyhodnotTerm, _
                    "CalriTro.SnimacOp", "WDSForm.frmSnimace", "dsSnimac", "", "IDSnimac", "", "", "", "", "", "", _
                    False, False, chyba, snimac, "", False, False, "", "")
            If Not chyba AndAlso snimac IsNot Nothing Then
                If text = "" Then
                    text = snimac.IDSnimac
                Else
                    text = text & "," & snimac.IDSnimac
                End If
            End If
        End If
    End Sub
End Class
