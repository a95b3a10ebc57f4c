''' <summary>
''' Asks how an import should handle a workplace whose code already exists in the records, and
''' returns the answer in Result. The caller sets KodPrac and NazovPracPovodny before the form
''' loads, because the Load handler builds the prompt from them. Each of the four buttons stores its
''' choice and closes the form, so the caller reads Result after the dialog ends.
''' </summary>
Public Class frmPracoviskaImportMsg
    Inherits System.Windows.Forms.Form

    Public Enum eTypPrepis
        Prepisat = 0
        Preskocit = 1
        PrepisatVsetky = 2
        Zrusit = 3
    End Enum

#Region "Premenne"
    Public KodPrac As String
    Public NazovPracPovodny As String
    ''' <summary>
    ''' Result is not set until a button is clicked, so closing the window another way leaves it at
    ''' its default value of 0, which is Prepisat.
    ''' </summary>
    Public Result As eTypPrepis
#End Region


    Private Sub frmPracoviskaImportMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "SVYDO"
        ' A field left as Nothing concatenates as an empty string, so the message still builds.
        lblOznam.Text = "V evidencii už je pracovisko " & NazovPracPovodny & " s kódom " & KodPrac & "." & vbCrLf & "Prepísať údajmi z importovaného súboru?"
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
