Imports System.ComponentModel

''' <summary>
''' Box for a sum of hours as text, such as a month's fund "160:30": hours are not bounded by a day.
''' TimeValue gives the text normalised to HH:mm ("" when empty or no time); TimeValueText gives
''' the text as it stands.
''' </summary>
Public Class netTimeBoxWC
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents TextBox1 As ControlLib.CATextBox
    Private mToolTip As ToolTip

    Public Event OnTextBoxChanged()

    Public Property KodString1 As String

    Public Sub New()
        MyBase.New()
        TextBox1 = New ControlLib.CATextBox
        TextBox1.MaxLength = 8
        TextBox1.EnableEdit = True
        TextBox1.Dock = DockStyle.Fill
        Me.Controls.Add(TextBox1)
        Me.Size = New Size(83, 20)
    End Sub

    Public Property TimeValue() As String
        Get
            Return Normalizuj(TextBox1.Text) & ""
        End Get
        Set(ByVal Value As String)
            Dim cas As String = Normalizuj(Value)
            TextBox1.Text = If(cas Is Nothing, Value & "", cas)
        End Set
    End Property

    ' A leading "-" (a negative balance) is kept in front of the normalised time.
    Private Shared Function Normalizuj(ByVal text As String) As String
        text = Trim(text & "")
        If Mid(text, 1, 1) <> "-" Then Return netTimeBox.NormalizujCas(text, 9999, False)
        Dim cas As String = netTimeBox.NormalizujCas(Mid(text, 2), 9999, False)
        If cas = "" Then Return cas
        Return "-" & cas
    End Function

    Public ReadOnly Property TimeValueText() As String
        Get
            Return TextBox1.Text
        End Get
    End Property

    Public ReadOnly Property TextBox() As CATextBox
        Get
            Return TextBox1
        End Get
    End Property

    Public Property ToolTipTimeBox() As String
        Get
            If mToolTip Is Nothing Then Return ""
            Return mToolTip.GetToolTip(TextBox1)
        End Get
        Set(ByVal Value As String)
            If mToolTip Is Nothing Then mToolTip = New ToolTip
            mToolTip.SetToolTip(TextBox1, Value)
        End Set
    End Property

    Private mEnableEdit As Boolean = True
    <Description("Povoliť editáciu"), Browsable(True)> Public Property EnableEdit() As Boolean
        Get
            Return mEnableEdit
        End Get
        Set(ByVal Value As Boolean)
            mEnableEdit = Value
            TextBox1.EnableEdit = Value
        End Set
    End Property

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Not TextBox1.EnableEdit Then
            e.Handled = True
        ElseIf Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar = "-"c Then
                e.Handled = TextBox1.SelectionStart <> 0 OrElse InStr(TextBox1.Text, "-") > 0
            Else
                e.Handled = e.KeyChar <> ":"c OrElse InStr(TextBox1.Text, ":") > 0
            End If
        End If
    End Sub

    Private Sub TextBox1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBox1.Validating
        TextBox1.Text = TimeValue
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        RaiseEvent OnTextBoxChanged()
    End Sub
End Class
