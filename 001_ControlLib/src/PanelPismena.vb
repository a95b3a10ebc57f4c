' Builds a single row of clickable letter links inside pnlLink and reports which one was clicked.
' Init creates the links in order through PridajPismenoLink, which places each link at the running
' X offset kept in mGenXZoznamPism. The click handler highlights the chosen link and raises
' StlacenePismeno with the code stored in that link's Tag.
Imports System.Windows.Forms

''' <summary>
''' Tento panel poskytuje pismena A-Z plus podriadenie a urobim rychlu akciu v eventovom handleri
''' </summary>

Public Class PanelPismena

    Event StlacenePismeno(ByVal znak As String)

    ''' <summary>
    ''' Running X position for the next link. It starts at 2 and is never reset, so a second Init
    ''' call appends its links to the right of the existing ones.
    ''' </summary>
    Private mGenXZoznamPism As Integer = 2

    Public Sub Init(ByVal ZobrazitPodriadeny As Boolean, ByVal TextVSetci As String, ByVal TextLenPodriadeni As String)
        Dim xPismena As Integer
        For xPismena = 65 To 90
            PridajPismenoLink(Chr(xPismena), Chr(xPismena), 16)
        Next
        ' The all-items link carries an empty code and the subordinates link carries "*", which
        ' lets handlers tell both apart from single letters.
        PridajPismenoLink(TextVSetci, "", 45)
        If ZobrazitPodriadeny = True Then
            Me.mGenXZoznamPism = Me.mGenXZoznamPism + 30
            PridajPismenoLink(TextLenPodriadeni, "*", 100)
        End If
    End Sub


    Private Sub PridajPismenoLink(ByVal TextLink As String, ByVal kod As String, ByVal sirka As Integer)
        Dim yPismena As Integer = 2
        Dim xPismena As Integer = mGenXZoznamPism
        Dim oLink As LinkLabel = New LinkLabel
        oLink.Text = TextLink
        oLink.Tag = kod
        oLink.Size = New System.Drawing.Size(sirka, 20)
        oLink.BorderStyle = BorderStyle.None
        oLink.LinkColor = Color.Black
        oLink.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        oLink.Location = New System.Drawing.Point(xPismena, yPismena)
        pnlLink.Controls.Add(oLink)
        AddHandler oLink.Click, AddressOf PismenoClickHandler
        ' The advance is a fixed 20 whatever sirka is, so A lands at 2, Z at 502, and the
        ' all-items link at 522.
        Me.mGenXZoznamPism = Me.mGenXZoznamPism + 20
        oLink = Nothing
    End Sub

    Private Sub PismenoClickHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf (sender) Is LinkLabel Then
            Dim contrl As Control

            For Each contrl In pnlLink.Controls
                If TypeOf (contrl) Is LinkLabel Then
                    CType(contrl, LinkLabel).LinkColor = Color.Black
                End If
            Next
            Dim lbl As LinkLabel
            lbl = CType(sender, LinkLabel)
            lbl.LinkColor = Color.Red
            RaiseEvent StlacenePismeno(lbl.Tag)
        End If
    End Sub
End Class
