' Exposes a time text box and two hidden fields as properties that a hosting page can read and set
' across postbacks: an integer key in hfID, a free string in hfPomCas, and the text box's
' read-only flag passed straight through.
Imports CalriTro

Public Class ucCas
    Inherits System.Web.UI.UserControl

    Public Property KodInt1() As Integer
        Get
            Dim ret As Integer = 0

            ' An empty or non-numeric hidden value yields 0 instead of making CInt throw.
            If IsNumeric(hfID.Value) Then
                ret = CInt(hfID.Value)
            End If

            Return ret
        End Get
        Set(value As Integer)
            hfID.Value = CStr(value)
        End Set
    End Property

    Public Property ucReadOnly() As Boolean
        Get
            Return eCas.ReadOnly
        End Get
        Set(value As Boolean)
            eCas.ReadOnly = value
        End Set
    End Property

    Public Property PomCas() As String
        Get
            Return hfPomCas.Value
        End Get
        Set(value As String)
            hfPomCas.Value = value
        End Set
    End Property

    Public Property Cas() As String
        Get
            Return eCas.Text
        End Get
        Set(value As String)
            ' A value that fails HMTime.IsTimeValueStr is ignored, so the previous text stays
            ' rather than being cleared.
            If HMTime.IsTimeValueStr(value) Then
                eCas.Text = HMTime.FormatHHMM(value)
            End If
        End Set
    End Property

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Me.IsPostBack Then
        End If
    End Sub

End Class
