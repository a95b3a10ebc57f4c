' Lets the user pick one of four balance-processing variants, runs it through a
' SpracovanieBilancie instance, then shows the card-validity form and can flag an automatic
' upload. The confirm handler disables both buttons before processing, and the instance's events
' turn them back on when it ends or fails. Its progress events update a label while it runs. Text
' comparison mode makes string tests in this file, such as the PrenosKariet check,
' case-insensitive.
Option Compare Text
Imports CalriTro
Public Class frmBilan
    Inherits AfrmOkZrusit

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region
    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below receive this object's events. Each confirm
    ''' assigns a new instance, which moves the handlers to it.
    ''' </summary>
    Private WithEvents mSpracBilan As SpracovanieBilancie
    Public Function Init() As Boolean
        With Main.Global
            Call .JazykovaVerzia(Me)
        End With
        ' These fixed captions are set after the language call, so they replace whatever it put on
        ' the four options.
        opB.Text = "Spracovanie bilancie od začiatku mesiaca k danému okamihu (rozdiel do konca mesiaca)"
        opBT.Text = "Spracovanie bilancie od začiatku tyždňa k danému okamihu (rozdiel do konca týždňa)"
        opBAD.Text = "Spracovanie bilancie od začiatku mesiaca k danému okamihu (rozdiel k danému okamihu)"
        opBTAD.Text = "Spracovanie bilancie od začiatku tyždňa k danému okamihu (rozdiel k danému okamihu)"
    End Function

    Private Sub frmBilan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CType(CGlobalFrm.IconFrmMain(), System.Drawing.Icon)
    End Sub

    ''' <summary>
    ''' The base form passes pokracuj by reference. It is set False when no option is chosen and
    ''' True once processing and the follow-up dialogs are done.
    ''' </summary>
    Private Sub frmBilan_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim volba As String
        If Not opB.Checked And Not opBT.Checked And Not opBAD.Checked And Not opBTAD.Checked Then
            CMsgText.MessageWDS("229", "", "", "")
            pokracuj = False
            Exit Sub
        End If
        ' The buttons stay disabled until OnAfterEnd or OnMessageException re-enables them, so a
        ' second run cannot start mid-processing.
        cmdPotvrd.Enabled = False
        cmdZrus.Enabled = False
        ' Each option maps to a processing key; for example, opBTAD gives "BILANCIATYZAD". The
        ' guard above ensures one branch matches.
        If opB.Checked Then
            volba = "BILANCIA"
        ElseIf opBT.Checked Then
            volba = "BILANCIATYZ"
        ElseIf opBAD.Checked Then
            volba = "BILANCIAAD"
        ElseIf opBTAD.Checked Then
            volba = "BILANCIATYZAD"
        End If
        If volba <> "" Then
            mSpracBilan = New SpracovanieBilancie
            mSpracBilan.DBConn = Main.GlobalLib.DBConnection
            mSpracBilan.Nastavenia = Main.GlobalLib.Nastavenia
            'nastavenie libky
            mSpracBilan.GlobalLibX = Main.GlobalLib
            ' While this runs, the object's Log, SpracovanyZam and exception events arrive in the
            ' handlers below.
            mSpracBilan.VypocetBilancieTyp(volba)

            'kvoli dovoleniu zmazat vsetky : zobrazit formular na platnost kariet
            Dim frm As New frmPlatneKarty
            ' The card-validity dialog is shown only when its Init succeeds.
            If frm.Init("", "") Then
                frm.ShowDialog(Me)
            End If
            'zisti, ci nemaju preniest data do TERM
            If Main.GlobalLib.Nastavenia.PrenosKariet = "1" Then
                'ma povolene preniest data do TERM
                Dim res As MsgBoxResult = CMsgText.MessageWDS("308", "", "", "")
                ' Only a Yes answer writes the AUTUPLOAD parameter. Its result chooses between the
                ' success and the failure message.
                If res = MsgBoxResult.Yes Then
                    Dim pr As String
                    pr = CGlobalFrm.PriznakAutUpload()
                    'spusti spustanie upload
                    If CGlobalFrm.WriteDBParamOznam("AUTUPLOAD", pr) Then
                        CMsgText.MessageWDS("241", "", "", "")
                    Else
                        CMsgText.MessageWDS("240", "", "", "")
                    End If
                End If
            End If
            pokracuj = True
            ' Setting DialogResult on a form shown with ShowDialog closes it with OK.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub mSpracBilan_OnMessageException(ByVal excp As CDSException) Handles mSpracBilan.OnMessageException
        CGlobalFrm.MessageException(excp)
        cmdPotvrd.Enabled = True
        cmdZrus.Enabled = True
    End Sub

    Private Sub mSpracBilan_Log(ByRef s As String) Handles mSpracBilan.Log
        CGlobalFrm.WriteLogFile(s)
    End Sub

    Private Sub mSpracBilan_SpracovanyZam(ByRef PriezMeno As String) Handles mSpracBilan.SpracovanyZam
        lblSprac.Text = "Spracovanie: " & PriezMeno
        lblSprac.Refresh()
        ' DoEvents lets the refreshed label and the rest of the UI process messages between
        ' processed employees.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub mSpracBilan_OnAfterEnd() Handles mSpracBilan.OnAfterEnd
        cmdPotvrd.Enabled = True
        cmdZrus.Enabled = True
    End Sub
End Class
