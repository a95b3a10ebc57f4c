' Builds an on-screen keyboard when the control loads: four rows of square buttons (digits with +
' and -, then three letter rows) plus a double-width "<" key. Every key is wired to one click
' handler, which passes that key's caption to subscribers through the OnMyKeyPress event, so what
' a key sends is exactly what it shows.
Imports System.Windows.Forms

Public Class ucKlavesnica

    ''' <summary>
    ''' Raised once per click with the clicked button's caption; because key is ByRef, a handler
    ''' that assigns to it rewrites that button's Text.
    ''' </summary>
    Event OnMyKeyPress(ByRef key As String)
    
    Private Sub ucKlavesnica_Load1(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim vsCisla As String = "1,2,3,4,5,6,7,8,9,0,+,-"
        Dim vsPrvyRad As String = "Q,W,E,R,T,Y,U,I,O,P"
        Dim vsDruhyRad As String = "A,S,D,F,G,H,J,K,L"
        Dim vsTretiRad As String = "Z,X,C,V,B,N,M"
        Dim i As Integer

        Dim Button As System.Windows.Forms.Button
        Dim PomPole() As String

        ' poc is the side of each key in pixels and posun is the gap between and around keys;
        ' every position below is built from these two values.
        Dim poc As Integer = 90
        Dim posun As Integer = 10

        PomPole = Split(vsCisla, ",")
        ' Width fits the 12-key digit row, 10 + 100 * 12 = 1210, and height fits four rows, 10 +
        ' 100 * 4 = 410.
        Me.Width = posun + (poc + posun) * (PomPole.Length)
        Me.Height = posun + (poc + posun) * 4

        PomPole = Split(vsCisla, ",")
        For i = 0 To PomPole.Length - 1
            Button = New Button
            Button.Text = PomPole(i)
            Button.Size = New System.Drawing.Size(poc, poc)
            Button.FlatStyle = FlatStyle.Flat
            Button.Font = New System.Drawing.Font("Arial", 28, System.Drawing.FontStyle.Bold)
            Button.BackColor = Color.DarkGray
            Button.ForeColor = Color.White
            Button.Location = New System.Drawing.Point(posun + (posun + poc) * i, posun)
            AddHandler Button.Click, AddressOf Button_Click
            Controls.Add(Button)
        Next i

        PomPole = Split(vsPrvyRad, ",")
        For i = 0 To PomPole.Length - 1
            Button = New Button
            Button.Text = PomPole(i)
            Button.Size = New System.Drawing.Size(poc, poc)
            Button.FlatStyle = FlatStyle.Flat
            Button.Font = New System.Drawing.Font("Arial", 28, System.Drawing.FontStyle.Bold)
            Button.BackColor = Color.DarkGray
            Button.ForeColor = Color.White
            ' The second row is shifted right by half a key (45 px) and sits one key plus a gap
            ' lower, at y = 110.
            Button.Location = New System.Drawing.Point(poc \ 2 + posun + (posun + poc) * i, posun + poc + posun)
            AddHandler Button.Click, AddressOf Button_Click
            Controls.Add(Button)
        Next i

        PomPole = Split(vsDruhyRad, ",")
        For i = 0 To PomPole.Length - 1
            Button = New Button
            Button.Text = PomPole(i)
            Button.Size = New System.Drawing.Size(poc, poc)
            Button.FlatStyle = FlatStyle.Flat
            Button.Font = New System.Drawing.Font("Arial", 28, System.Drawing.FontStyle.Bold)
            Button.BackColor = Color.DarkGray
            Button.ForeColor = Color.White
            ' The third row starts a full key plus a gap in, at x = 100, y = 210.
            Button.Location = New System.Drawing.Point(poc + posun + (posun + poc) * i, posun + poc + posun + poc + posun)
            AddHandler Button.Click, AddressOf Button_Click
            Controls.Add(Button)
        Next i

        PomPole = Split(vsTretiRad, ",")
        For i = 0 To PomPole.Length - 1
            Button = New Button
            Button.Text = PomPole(i)
            Button.Size = New System.Drawing.Size(poc, poc)
            Button.FlatStyle = FlatStyle.Flat
            Button.Font = New System.Drawing.Font("Arial", 28, System.Drawing.FontStyle.Bold)
            Button.BackColor = Color.DarkGray
            Button.ForeColor = Color.White
            ' The fourth row starts at x = 155, y = 310.
            Button.Location = New System.Drawing.Point(poc \ 2 + posun + poc + posun + (posun + poc) * i, posun + poc + posun + poc + posun + poc + posun)
            AddHandler Button.Click, AddressOf Button_Click
            Controls.Add(Button)
        Next i
        ' After the loop i equals the third row's length, 7, so "<" lands right after M at x = 155
        ' + 700 = 855 and, being two keys wide, ends at 1035, inside the 1210 width.
        Button = New Button
        Button.Text = "<"
        Button.BackColor = Color.FromArgb(255, 128, 128)
        Button.Font = New System.Drawing.Font("Arial", 28, System.Drawing.FontStyle.Bold)
        Button.FlatStyle = FlatStyle.Flat
        Button.Size = New System.Drawing.Size(poc + poc, poc)
        Button.Location = New System.Drawing.Point(poc \ 2 + posun + poc + posun + (posun + poc) * i, posun + poc + posun + poc + posun + poc + posun)
        AddHandler Button.Click, AddressOf Button_Click
        Controls.Add(Button)
    End Sub

    Friend Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only buttons are wired to this handler, so sender is converted to Button implicitly.
        Dim Button As System.Windows.Forms.Button = sender
        RaiseEvent OnMyKeyPress(Button.Text)
    End Sub
End Class
