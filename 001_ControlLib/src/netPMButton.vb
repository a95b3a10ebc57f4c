''' <summary>
''' A two-state toggle button whose state lives in KladnaHodnota. Setting that state and clicking
''' the button both redraw the image through RefreshX. Only a click raises OnPMClick, after the new
''' image is shown.
''' </summary>
Public Class netPMButton
    Public Event OnPMClick()
    <System.ComponentModel.Description("Povoliť editáciu")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property EnableEdit() As Boolean
        Get
            Return Button1.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Button1.Enabled = Value
        End Set
    End Property

    Private mKladnaHodnota As Boolean
    Public Property KladnaHodnota() As Boolean
        Get
            Return mKladnaHodnota
        End Get
        Set(ByVal Value As Boolean)
            mKladnaHodnota = Value
            RefreshX()
        End Set
    End Property

    ''' <summary>
    ''' Image 0 of the button's image list shows a true state, and image 1 a false one.
    ''' </summary>
    Private Sub RefreshX()
        If mKladnaHodnota = True Then
            Button1.ImageIndex = 0
        Else
            Button1.ImageIndex = 1
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        mKladnaHodnota = Not mKladnaHodnota
        RefreshX()
        RaiseEvent OnPMClick()
    End Sub
End Class
