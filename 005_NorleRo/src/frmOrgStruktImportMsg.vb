' Asks the user what to do when an imported organisational unit has the same code as one already
' on record. The caller sets KodOrg and NazovOrgPovodny, then shows the form. The Load handler
' builds the question from those two fields. Each button stores its choice in Result and closes
' the form, and the caller reads Result afterwards.
Option Strict On
Option Explicit On 

Public Class frmOrgStruktImportMsg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each button maps to one value, in the order Prepisat, Preskocit, PrepisatVsetky, Zrusit.
    ''' </summary>
    Public Enum eTypPrepis
        Prepisat = 0
        Preskocit = 1
        PrepisatVsetky = 2
        Zrusit = 3
    End Enum

    ''' <summary>
    ''' Both fields must be set before the form loads, because the Load handler reads them into the
    ''' message text.
    ''' </summary>
    Public KodOrg As String
    Public NazovOrgPovodny As String
    ''' <summary>
    ''' If the form is closed without a button, Result keeps its default of 0, which is Prepisat.
    ''' </summary>
    Public Result As eTypPrepis

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmOrgStruktImportMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "SVYDO"
        Me.lblOznam.Text = "V evidencii už je org. útvar " + Me.NazovOrgPovodny + " s kódom " + Me.KodOrg + "." + ChrW(13) + ChrW(10) + "Prepísať org. útvarom importovaného súboru?"
    End Sub

    Private Sub cmdPrepisat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrepisat.Click
        Result = eTypPrepis.Prepisat
        Me.Close()
    End Sub

    Private Sub cmdPreskocit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreskocit.Click
        Result = eTypPrepis.Preskocit
        Me.Close()
    End Sub

    Private Sub cmdPrepisatVsetky_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrepisatVsetky.Click
        Result = eTypPrepis.PrepisatVsetky
        Me.Close()
    End Sub


    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Result = eTypPrepis.Zrusit
        Me.Close()
    End Sub

End Class
