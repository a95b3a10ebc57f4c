' Fills in whole-day interruptions for a date range through a PokracovanieCD worker and reports
' progress while it runs. Callers must set AutomatickeDoplnenie and then call Init before showing
' the form, because Init creates the worker and connects it to the shared database connection and
' settings. In automatic mode, Init works out the range from the saved settings and runs the fill
' at once. Otherwise the user picks a single day or a from/to range and confirms. Events from the
' worker drive the progress bar, the log file and the error messages.
Option Compare Text
Imports CalriTro
Public Class frmAutCD
    Inherits AfrmOkZrusit

#Region " Windows Form Designer generated code "

    Private WithEvents mPokracCD As PokracovanieCD
    ''' <summary>
    ''' Filled ByRef by VratLastPokr and shown in lblPosledne only when it is not empty.
    ''' </summary>
    Private mDatLast As String

    ''' <summary>
    ''' Read by Init and by OnAfterEnd, so it must be set before Init is called.
    ''' </summary>
    Public AutomatickeDoplnenie As Boolean
    Public DatOd As Date
    Public DatDo As Date

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


    Private Sub frmAutCD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CType(CGlobalFrm.IconFrmMain, System.Drawing.Icon)
    End Sub

    ''' <summary>
    ''' Returns False after showing message 110 when there is no connection or it is closed. In that
    ''' case mPokracCD is never created.
    ''' </summary>
    Public Function Init() As Boolean

        If GlobalLib.DBConnection Is Nothing OrElse GlobalLib.DBConnection.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Init = False
            Exit Function
        End If

        [Global].JazykovaVerzia(Me)

        mPokracCD = New PokracovanieCD
        mPokracCD.DBConn = GlobalLib.DBConnection
        mPokracCD.Nastavenia = GlobalLib.Nastavenia
        mPokracCD.GlobalLibX = GlobalLib

        Call mPokracCD.VratLastPokr(mDatLast)

        If mDatLast <> "" Then
            lblPosledne.Text = mDatLast
        End If

        ' Example: LastAutCD is the 10th and today is the 15th. AutCDPredch "0" gives the range
        ' 11th–15th, and any other value gives 11th–14th. If there was no earlier run, the range
        ' is today only, or yesterday only.
        If AutomatickeDoplnenie Then
            If GlobalLib.Nastavenia.LastAutCD > Date.MinValue Then
                If GlobalLib.Nastavenia.AutCDPredch = "0" Then
                    mPokracCD.DatumOd = DateAdd(DateInterval.Day, 1, GlobalLib.Nastavenia.LastAutCD)
                    mPokracCD.DatumDo = Date.Today
                Else
                    mPokracCD.DatumOd = DateAdd(DateInterval.Day, 1, GlobalLib.Nastavenia.LastAutCD)
                    mPokracCD.DatumDo = DateAdd(DateInterval.Day, -1, Date.Today)
                End If
            Else
                If GlobalLib.Nastavenia.AutCDPredch = "0" Then
                    mPokracCD.DatumOd = Date.Today
                    mPokracCD.DatumDo = Date.Today
                Else
                    mPokracCD.DatumOd = DateAdd(DateInterval.Day, -1, Date.Today)
                    mPokracCD.DatumDo = DateAdd(DateInterval.Day, -1, Date.Today)
                End If
            End If
        Else
            ' In manual mode nothing runs here. The single-day field is only preset to the day
            ' after the last run, or to today.
            If GlobalLib.Nastavenia.LastAutCD > Date.MinValue Then
                eDatum.DateValue = DateAdd(DateInterval.Day, 1, GlobalLib.Nastavenia.LastAutCD)
            Else
                eDatum.DateValue = Date.Today
            End If
        End If

        ' Lets pending paint messages run before the wait cursor and the possibly long fill.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        Dim zoznamDoplnenych As String
        If AutomatickeDoplnenie Then
            mPokracCD.DoplnPokracovanie(zoznamDoplnenych)
        End If
        Init = True
    End Function

    ''' <summary>
    ''' Single-day mode enables only eDatum, and range mode enables only eOd and eDo.
    ''' </summary>
    Private Sub opDen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opDen.CheckedChanged
        If opDen.Checked = True Then
            eDatum.EnableEdit = True
            eOd.EnableEdit = False
            eDo.EnableEdit = False
        Else
            eDatum.EnableEdit = False
            eOd.EnableEdit = True
            eDo.EnableEdit = True
        End If
    End Sub

    ''' <summary>
    ''' Setting pokracuj to False keeps the dialog open. Date.MinValue in a date field counts as
    ''' empty.
    ''' </summary>
    Private Sub frmAutCD_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim DatumOd, DatumDo As Date
        If opDen.Checked = True Then
            If eDatum.DateValue = Date.MinValue Then
                CMsgText.MessageWDS("100", "Dátum", "", "")
                eDatum.Focus()
                pokracuj = False
                Exit Sub
            End If
            DatumOd = eDatum.DateValue
            DatumDo = eDatum.DateValue
        Else
            If eOd.DateValue = Date.MinValue Then
                CMsgText.MessageWDS("100", "Dátum od", "", "")
                eOd.Focus()
                pokracuj = False
                Exit Sub
            End If
            If eDo.DateValue = Date.MinValue Then
                CMsgText.MessageWDS("100", "Dátum do", "", "")
                eDo.Focus()
                pokracuj = False
                Exit Sub
            End If

            ' KontrolaOdDo checks the pair. On failure, focus goes back to the start date.
            If CGlobalFrm.KontrolaOdDo(eOd, eDo, "Dátum od", "Dátum do", False, False) = False Then
                eOd.Focus()
                pokracuj = False
                Exit Sub
            Else
                DatumOd = eOd.DateValue
                DatumDo = eDo.DateValue
            End If
        End If
        ' Only the end date is compared with today, so any range that ends in the future asks
        ' first.
        If DatumDo > Date.Today Then
            If MsgBox("Skutočne chcete doplniť celodenné prerušenia po aktuálnom dátume?", CType(MsgBoxStyle.Question + MsgBoxStyle.YesNo, MsgBoxStyle)) _
            = MsgBoxResult.No Then
                pokracuj = False
                Exit Sub
            End If
        End If
        Dim zoznamDoplnenych As String
        zoznamDoplnenych = ""
        ' The range must be set on the worker before DoplnPokracovanie, which fills
        ' zoznamDoplnenych ByRef for the list dialog.
        mPokracCD.DatumOd = DatumOd
        mPokracCD.DatumDo = DatumDo
        mPokracCD.DoplnPokracovanie(zoznamDoplnenych)

        Dim zoznam As New frmAutCDZoznam
        zoznam.Init(zoznamDoplnenych)
        zoznam.ShowDialog(Me)
        zoznam.Dispose()
    End Sub

    Private Sub frmAutCD_OnZrusClick() Handles Me.OnZrusClick
        DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Sets the progress scale from the count reported at start. Each SpracovanyZam value must stay
    ''' within it, or ProgressBar.Value throws.
    ''' </summary>
    Private Sub mPokracCD_OnAfterStart(ByVal PocetZam As Integer) Handles mPokracCD.OnAfterStart
        prbZam.Maximum = PocetZam
    End Sub

    Private Sub mPokracCD_SpracovanyZam(ByRef i As Integer) Handles mPokracCD.SpracovanyZam
        prbZam.Value = i
    End Sub

    Private Sub mPokracCD_OnAfterEnd() Handles mPokracCD.OnAfterEnd
        ' The completion message is shown only in manual mode, so an automatic run from Init stays
        ' silent.
        If AutomatickeDoplnenie = False Then
            CMsgText.MessageWDS("207", "", "", "")
        End If
    End Sub

    Private Sub mPokracCD_OnMessageException(ByVal excp As CDSException) Handles mPokracCD.OnMessageException
        CGlobalFrm.MessageException(excp)
    End Sub

    Private Sub mPokracCD_Log(ByRef s As String) Handles mPokracCD.Log
        CGlobalFrm.WriteLogFile(s)
    End Sub

#End Region

End Class
