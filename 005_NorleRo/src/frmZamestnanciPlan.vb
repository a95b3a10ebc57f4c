' Dialog for entering or viewing one ZamPlan record made of eRok, eMesiac and eFond. The caller
' sets the public fields, calls Init and shows the form. Init copies any existing ZamestPlan into
' the controls and locks them according to modFrm. On confirm the fields are validated and a new
' ZamPlan is built. It is written through ZamPlanOp only when ZapisDoDB is set, then handed back
' in ZamestPlan.
Option Compare Text

Imports ControlLib.netEditBox
Imports ControlLib.netTimeBoxWC
Imports CalriTro

Public Class frmZamestnanciPlan
    Inherits AfrmOkZrusit

    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection

    ''' <summary>
    ''' When False, confirming only returns the built record in ZamestPlan and never touches the
    ''' database.
    ''' </summary>
    Public ZapisDoDB As Boolean
    ''' <summary>
    ''' Read by Init to prefill the controls, and replaced by a new object after a successful
    ''' confirm.
    ''' </summary>
    Public ZamestPlan As ZamPlan
    Public OsCislo As String
    Public modFrm As CGlobalFrm.eModFormulara
    Public TablePlan As DataTable

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Must run after the public fields are set. It always returns True.
    ''' </summary>
    Public Function Init() As Boolean

        Main.Global.JazykovaVerzia(Me)

        If Not ZamestPlan Is Nothing Then
            With ZamestPlan
                eRok.tbText = .PlanZamRok
                eMesiac.tbText = .PlanZamMesiac
                eFond.TimeValue = .PlanZamFond
            End With
        End If

        ' View mode disables every control and both buttons. New mode leaves everything editable.
        ' Edit mode locks eRok and eMesiac, so only eFond can change.
        If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
            Me.cmdPotvrd.Enabled = False
            Me.cmdZrus.Enabled = False
            eRok.EnableEdit = False
            eMesiac.EnableEdit = False
            eFond.EnableEdit = False
        ElseIf modFrm = CGlobalFrm.eModFormulara.modNovy Then
        ElseIf modFrm = CGlobalFrm.eModFormulara.modOprava Then
            eRok.EnableEdit = False
            eMesiac.EnableEdit = False
        End If

        Return True

    End Function

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmZamestnanciPlan.htm")
    End Sub

    Private Sub frmZamestnanciPlan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    ''' <summary>
    ''' Setting pokracuj to False keeps the dialog open. Every failure path below does this.
    ''' </summary>
    Private Sub frmZamestnanciPlan_OnPotvrdClick(ByRef pokracuj As Boolean) _
    Handles Me.OnPotvrdClick

        If Not KontrolaPoloziek() Then
            pokracuj = False
            Return
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim zp As New ZamPlan
        With zp
            .PlanZamRok = eRok.tbText
            .PlanZamMesiac = eMesiac.tbText
            .PlanZamFond = eFond.TimeValueText
            ' An empty time box yields only the separator, so ":" is stored as an empty string.
            If Trim(.PlanZamFond) = ":" Then .PlanZamFond = ""
            .OsCislo = Me.OsCislo
        End With

        If ZapisDoDB Then

            If Not GlobalLib.DBConnection Is Nothing Then

                Dim obj As New ZamPlanOp
                obj.Init(GlobalLib.DBConnection, False, "", "", False)
                Try
                    ' Any other mode skips both the insert and the update.
                    If Me.modFrm = CGlobalFrm.eModFormulara.modNovy Then
                        obj.InsertRecord(zp)
                    ElseIf Me.modFrm = CGlobalFrm.eModFormulara.modOprava Then
                        obj.UpdateRecord(zp)
                    End If
                Catch e As CDSException
                    ' Both catch branches attach the eRok/eMesiac values to the shown error.
                    e.InfoText = "RokMesiac: " & zp.PlanZamRok & "/" & zp.PlanZamMesiac
                    CGlobalFrm.MessageException(e)
                    pokracuj = False
                    Exit Sub
                Catch e As Exception
                    CGlobalFrm.MessageException(New CDSException(e.Message, e, Me.Name & "-OnPotvrdit") With {.InfoText = "RokMesiac: " & zp.PlanZamRok & "/" & zp.PlanZamMesiac})
                    pokracuj = False
                    Exit Sub
                End Try

            Else
                ' With no connection the message is shown and the dialog stays open.
                CMsgText.MessageWDS("110", "", "", "")
                Cursor.Current = Cursors.Default
                pokracuj = False
                Exit Sub
            End If
        End If

        ' Reached only after validation and any database write have succeeded.
        Me.ZamestPlan = zp

        Cursor.Current = Cursors.Default

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' Checks eRok first, then eMesiac, and reports only the first empty one, using message 100
    ''' with that field's label, then focuses it. eFond is not checked.
    ''' </summary>
    Private Function KontrolaPoloziek() As Boolean

        Dim Ok As Boolean = True

        If Trim(eRok.tbText) = "" Then
            CMsgText.MessageWDS("100", lblRok.Text, "", "")
            eRok.TextBoxFocus()
            Ok = False
        ElseIf Trim(eMesiac.tbText) = "" Then
            CMsgText.MessageWDS("100", lblMesiac.Text, "", "")
            eMesiac.TextBoxFocus()
            Ok = False
        End If

        Return Ok

    End Function

End Class
