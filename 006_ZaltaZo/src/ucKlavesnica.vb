''' <summary>
''' Builds an on-screen QWERTY keyboard at load time from three rows of square letter keys and a
''' double-width key captioned "&lt;", all placed from a 90-pixel key size and 10-pixel gap. Every
''' key uses one shared click handler, which raises OnMyKeyPress with the key's caption, so the host
''' receives only the label string, "&lt;" included.
''' </summary>
Public Class ucKlavesnica

    ' ponúknuť udalosť klikacieho tlačidla
    Public Event OnMyKeyPress(ByRef key As String)

    Private Sub ucKlavesnica_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim s As String = "Q,W,E,R,T,Y,U,I,O,P"
        Dim s1 As String = "A,S,D,F,G,H,J,K,L"
        Dim s2 As String = "Z,X,C,V,B,N,M"
        Dim btn As Button
        Dim rad As Integer = 90, gap As Integer = 10
        Dim pole, i As Integer

        ' The control is sized from the longest, first row: ten keys give Width = 10 + 100*10 =
        ' 1010 and Height = 10 + 100*3 = 310.
        pole = Split(s, ",").Length
        Width = gap + (rad + gap) * pole
        Height = gap + (rad + gap) * 3

        ' prvý riadok
        For i = 0 To Split(s, ",").Length - 1
            btn = New Button
            btn.Text = Split(s, ",")(i)
            btn.Size = New Size(rad, rad)
            btn.FlatStyle = FlatStyle.Flat
            btn.Font = New Font("Arial", 28, FontStyle.Bold)
            btn.BackColor = Color.DarkGray
            btn.ForeColor = Color.White
            btn.Location = New Point(gap + (gap + rad) * i, gap)
            AddHandler btn.Click, AddressOf Me.Button_Click
            Me.Controls.Add(btn)
        Next

        ' druhý riadok
        For i = 0 To Split(s1, ",").Length - 1
            btn = New Button
            btn.Text = Split(s1, ",")(i)
            btn.Size = New Size(rad, rad)
            btn.FlatStyle = FlatStyle.Flat
            btn.Font = New Font("Arial", 28, FontStyle.Bold)
            btn.BackColor = Color.DarkGray
            btn.ForeColor = Color.White
            ' The second row is shifted right by half a key, so key i starts at x = 55 + 100*i.
            btn.Location = New Point(rad \ 2 + (gap + (gap + rad) * i), gap + (rad + gap))
            AddHandler btn.Click, AddressOf Me.Button_Click
            Me.Controls.Add(btn)
        Next

        ' tretí riadok
        For i = 0 To Split(s2, ",").Length - 1
            btn = New Button
            btn.Text = Split(s2, ",")(i)
            btn.Size = New Size(rad, rad)
            btn.FlatStyle = FlatStyle.Flat
            btn.Font = New Font("Arial", 28, FontStyle.Bold)
            btn.BackColor = Color.DarkGray
            btn.ForeColor = Color.White
            ' The third row is shifted by a full key, so key i starts at x = 100 + 100*i.
            btn.Location = New Point(rad + (gap + (gap + rad) * i), gap + (rad + gap) + (rad + gap))
            AddHandler btn.Click, AddressOf Me.Button_Click
            Me.Controls.Add(btn)
        Next

        btn = New Button
        btn.Text = "<"
        btn.BackColor = Color.FromArgb(255, 128, 128)
        btn.Font = New Font("Arial", 28, FontStyle.Bold)
        btn.FlatStyle = FlatStyle.Flat
        btn.Size = New Size(rad + rad, rad)
        ' This uses i after the last loop has ended, when it equals the third row's length, 7: x =
        ' 90 + 20 + 10 + 700 = 820, so the 180-wide key ends at 1000.
        btn.Location = New Point(rad + (gap + gap + (gap + (gap + rad) * i)), gap + (rad + gap) + (rad + gap))
        AddHandler btn.Click, AddressOf Me.Button_Click
        Me.Controls.Add(btn)

    End Sub

    Friend Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The cast throws if this handler is attached to a control that is not a Button.
        Dim btn As Button = CType(sender, Button)
        ' spusti udalosť
        RaiseEvent OnMyKeyPress(btn.Text)
    End Sub

End Class
