Public Class frmChyba

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Each call appends one time-stamped line; earlier entries are kept.
    ''' </summary>
    Public Sub Zobraz(ByVal Text As String)
        eChyba.Text &= vbNewLine
        eChyba.Text &= Today.ToShortDateString & " - " & Now.ToShortTimeString & " --- " & Text
    End Sub
End Class
