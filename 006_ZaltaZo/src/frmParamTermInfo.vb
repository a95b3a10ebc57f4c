''' <summary>
''' Modal dialog that shows caller-supplied terminal parameter text under a heading chosen by
''' terminal type; Escape and the confirm button both close it with OK.
''' </summary>
Public Class frmParamTermInfo
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Public Enum eTypT
        Timeprox = 0
        Master = 1
    End Enum
    Public Sub Init(ByVal Info As String, ByVal typT As eTypT)
        ' Any value other than Master, including Timeprox, gets the Timeprox heading.
        If (typT = eTypT.Master) Then
            Label1.Text = "Zoznam parametrov CLOCK terminálov MASTER a ich konfiguračné adresáre)"
        Else
            Label1.Text = "Zoznam parametrov CLOCK terminálov TIMEPROX a priradených aplikácií pre daný terminál (adresáre aplikácií)"
        End If
        eInfo.Text = Info
    End Sub

    Private Sub frmParamTermInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape reports OK rather than Cancel, so the caller cannot tell it apart from the
        ' button.
        If (e.KeyCode = System.Windows.Forms.Keys.Escape) Then DialogResult = Windows.Forms.DialogResult.OK
    End Sub


    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
