' Lets the user edit the stored title of one report template. Init picks the parameter key from
' the type and IndexZostavy, loads its text into txtNadpis, and remembers the type. The confirm
' button writes the text back under the same key and closes with OK. IndexZostavy must be set
' before Init, because Init builds the key from it.
#Region " frmDochZamTlacNazov "
Partial Public Class frmDochZamTlacNazov

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Function Init(ByVal i As Integer) As Boolean
        mTyp = i
        Main.[Global].JazykovaVerzia(Me)
        Me.txtNadpis.Text = ""
        Dim ss As String = ""
        ' Pads the index to three digits for the key suffix: 5 becomes "005", 29 becomes "029",
        ' and 123 stays "123".
        Dim d As String = Strings.Right("00" & Me.IndexZostavy, 3)
        If i = 0 Then
            Main.GlobalLib.ReadDBParam("TLZNadpis" & d, ss, False, False)
        ElseIf i = 1 Then
            Main.GlobalLib.ReadDBParam("TLZuzavNadpis" & d, ss, False, False)
        End If
        Me.txtNadpis.Text = ss
        Return True
    End Function
    Private mTyp As Integer
    Public IndexZostavy As Integer

    Private Sub cmdPotvrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        Dim d As String = Strings.Right("00" & Me.IndexZostavy, 3)
        ' With a type other than 0 or 1, nothing is written, but the dialog still returns OK.
        If mTyp = 0 Then
            Main.GlobalLib.WriteDBParam("TLZNadpis" & d, Me.txtNadpis.Text)
        ElseIf mTyp = 1 Then
            Main.GlobalLib.WriteDBParam("TLZuzavNadpis" & d, Me.txtNadpis.Text)
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
    Private Sub frmDochZamTlac_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain
    End Sub

End Class
#End Region
