''' <summary>
''' Asks the user whether an employee's existing attendance closing should be overwritten, offering
''' four choices. The caller sets MenoPriez before the form loads, and the Load handler builds the
''' prompt from it. Each button stores its choice in Result and closes the form, so the caller reads
''' Result after the form closes.
''' </summary>
Public Class frmUzavMsg
    Inherits System.Windows.Forms.Form

    Public Enum eTypPrepis
        Prepisat = 0
        Preskocit = 1
        PrepisatVsetky = 2
        Zrusit = 3
    End Enum

    ''' <summary>
    ''' Must be assigned before Load runs, since it is only read there when the label text is built.
    ''' </summary>
    Public MenoPriez As String
    ''' <summary>
    ''' If the form is closed without pressing a button, this keeps its default 0, which is
    ''' Prepisat.
    ''' </summary>
    Public Result As eTypPrepis

    Private Sub frmUzavMsg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "SVYDO"
        Me.lblOznam.Text = "V evidencii už je uzávierka dochádzky zamestnanca " & Me.MenoPriez & vbNewLine & "Prepísať novou uzávierkou?"
    End Sub

    Private Sub cmdPrepisat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrepisat.Click
        Me.Result = eTypPrepis.Prepisat
        Me.Close()
    End Sub

    Private Sub cmdPreskocit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreskocit.Click
        Me.Result = eTypPrepis.Preskocit
        Me.Close()
    End Sub

    Private Sub cmdPrepisatVsetky_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrepisatVsetky.Click
        Me.Result = eTypPrepis.PrepisatVsetky
        Me.Close()
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.Result = eTypPrepis.Zrusit
        Me.Close()
    End Sub
End Class
