Option Compare Text

Imports CalriTro

''' <summary>
''' Detail dialog of one calendar assignment of an employee (dsZamKal): the working calendar KodKal
''' valid from DatZamKalOd, up to DatZamKalDo or open-ended. Opened from the calendar grid of
''' frmZamestnanci, in the pattern of frmZamestnanciPlan: with ZapisDoDB the dialog writes through
''' ZamKalOp, otherwise it only hands KalendarZam back for the employee not stored yet.
''' </summary>
Public Class frmZamestnanciKal
    Inherits AfrmOkZrusit

    Public ZapisDoDB As Boolean
    Public KalendarZam As ZamKal
    Public OsCislo As String
    Public modFrm As CGlobalFrm.eModFormulara
    ''' <summary>
    ''' The employee's assignments not stored yet; a second one from the same day is refused.
    ''' </summary>
    Public TableKal As DataTable

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Call after setting KalendarZam and modFrm, since both are read here.
    ''' </summary>
    Public Function Init() As Boolean

        Main.Global.JazykovaVerzia(Me)

        eOd.DateValue = Date.Today
        eDo.DateValue = Date.Today
        If Not KalendarZam Is Nothing Then
            With KalendarZam
                eKodKal.tbText = .KodKal
                CGlobalFrm.NacitanieZCiselnika(eKodKal, "CalriTro.KalendarOp", "dsKalendar", "KodKal='" & Replace(.KodKal, "'", "''") & "'", Nothing, "KodKal", "NazovKal", "", "", "", True, "")
                eOd.DateValue = .DatZamKalOd
                ' Nothing marks an open-ended assignment.
                chkDo.cbChecked = (.DatZamKalDo <> Nothing)
                If chkDo.cbChecked Then eDo.DateValue = .DatZamKalDo
            End With
        End If
        eDo.EnableEdit = chkDo.cbChecked

        If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
            Me.cmdPotvrd.Enabled = False
            eKodKal.EnableEdit = False
            eOd.EnableEdit = False
            eDo.EnableEdit = False
            chkDo.EnableEdit = False
        End If

        Return True

    End Function

    Private Sub chkDo_OnCbCheckedChanged() Handles chkDo.OnCbCheckedChanged
        eDo.EnableEdit = chkDo.cbChecked
    End Sub

    Private Sub eKodKal_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKodKal.OnDataValidating
        If cmdZrus.Focused Then Exit Sub
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eKodKal, "CalriTro.KalendarOp", "WDSForm.frmKalendare", "dsKalendar", "KodKal like '" & Replace(text, "'", "''") & "%'", "KodKal", "NazovKal", "", "", "KodKal", text, "", False, False, False, Nothing, "", True, False, "", "")
        popis = eKodKal.Caption
        text = eKodKal.tbText
    End Sub

    Private Sub frmZamestnanciKal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F1 Then
            Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmZamestnanciKal.htm")
        End If
    End Sub

    ''' <summary>
    ''' Setting pokracuj to False keeps the dialog open after a failed check or save.
    ''' </summary>
    Private Sub frmZamestnanciKal_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        If Trim(eKodKal.tbText) = "" Then
            CMsgText.MessageWDS("100", lblKodKal.Text, "", "")
            eKodKal.TextBoxFocus()
            pokracuj = False
            Return
        End If
        If chkDo.cbChecked AndAlso eDo.DateValue < eOd.DateValue Then
            CMsgText.MessageWDS("100", chkDo.cbText, "", "")
            eDo.Focus()
            pokracuj = False
            Return
        End If

        Dim zk As New ZamKal
        With zk
            If Not KalendarZam Is Nothing Then .IDZamKal = KalendarZam.IDZamKal
            .OsCislo = Me.OsCislo
            .KodKal = eKodKal.tbText
            .DatZamKalOd = eOd.DateValue.Date
            If chkDo.cbChecked Then .DatZamKalDo = eDo.DateValue.Date Else .DatZamKalDo = Nothing
        End With

        If Not TableKal Is Nothing Then
            For Each r As DataRow In TableKal.Rows
                If r.RowState <> DataRowState.Deleted AndAlso r.Item("IDZamKal") <> zk.IDZamKal AndAlso CDate(r.Item("DatZamKalOd")).Date = zk.DatZamKalOd Then
                    CMsgText.MessageWDS("100", lblOd.Text, "", "")
                    eOd.Focus()
                    pokracuj = False
                    Return
                End If
            Next
        End If

        If ZapisDoDB Then
            Cursor.Current = Cursors.WaitCursor
            Dim obj As New ZamKalOp
            obj.Init(GlobalLib.DBConnection, False, "", "", False)
            Try
                If Me.modFrm = CGlobalFrm.eModFormulara.modNovy Then
                    Dim ID As Integer
                    obj.InsertRecord(zk, ID)
                    zk.IDZamKal = ID
                ElseIf Me.modFrm = CGlobalFrm.eModFormulara.modOprava Then
                    obj.UpdateRecord(zk)
                End If
            Catch e As CDSException
                e.InfoText = lblKodKal.Text & ": " & zk.KodKal
                CGlobalFrm.MessageException(e)
                pokracuj = False
                Exit Sub
            Catch e As Exception
                CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-OnPotvrdit"))
                pokracuj = False
                Exit Sub
            Finally
                Cursor.Current = Cursors.Default
            End Try
        End If

        ' Reached only when the save succeeded or was not requested.
        Me.KalendarZam = zk
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

End Class
