''' <summary>
''' Asks whether an imported employee should replace an existing one with the same personal number.
''' The caller sets the three public fields before showing the form, the Load handler builds the
''' message from them, and each button stores its choice in Result and closes the form, so the
''' caller reads Result after the form closes.
''' </summary>
Public Class frmZamestnanciImportMsg

    Public OsCislo As String
    Public MenoPriezPovodny As String
    Public MenoPriezNovy As String

    ''' <summary>
    ''' If the form closes without a button press, Result keeps the enum default, Prepisat, because
    ''' it is the first member and has value 0.
    ''' </summary>
    Public Result As eTypPrepis
    Enum eTypPrepis
        Prepisat
        Preskocit
        PrepisatVsetky
        Zrusit
    End Enum
   
    Private Sub frmZamestnanciImportMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'vseobecne nastavenia
        Me.Text = "SVYDO"

        ' The public fields are read only here, so they must be assigned before the form loads.
        lblOznam.Text = "V evidencii už je zamestnanec " & MenoPriezPovodny & " s osobným číslom " & OsCislo & "." & ControlChars.NewLine & _
            "Prepísať zamestnancom " & MenoPriezNovy & " z importovaného súboru?"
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
