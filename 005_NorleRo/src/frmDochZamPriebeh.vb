''' <summary>
''' Shows progress over a fixed number of items: the caller sets BezMoznostiZrusenia, then calls
''' Init, NastavPriebeh with the total, and Inkrementacia once per item. Inkrementacia shows the
''' item text, advances the bar and an "n/total" counter, and returns the cancel flag through its
''' ByRef argument. Application.DoEvents lets a cancel click be handled between items.
''' </summary>
Public Class frmDochZamPriebeh

    Private mIndex As Integer
    Private mPrerusenie As Boolean
    Public BezMoznostiZrusenia As Boolean

    Private mCelkPocet As Integer

    Public Sub Init()
        If BezMoznostiZrusenia Then
            Me.cmdZrus.Visible = False
            Me.Height = 112
        End If
        Application.DoEvents()
    End Sub
	Public Sub NastavPriebeh(ByVal pocet As Integer)
		prgSprac.Minimum = 0
		prgSprac.Maximum = pocet
		mCelkPocet = pocet
		mIndex = 0
		prgSprac.Value = mIndex
		If pocet = 1 Then lblCounter.Visible = False
		Application.DoEvents()
	End Sub

	Public Sub Inkrementacia(ByVal Zam As String, ByRef Prerusenie As Boolean)
		lblZam.Text = Zam
		lblZam.Refresh()
		mIndex = mIndex + 1
		prgSprac.Value = mIndex
		lblCounter.Text = mIndex & "/" & mCelkPocet
		Prerusenie = mPrerusenie
		Application.DoEvents()
	End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        mPrerusenie = True
        Me.Close()
    End Sub
End Class
