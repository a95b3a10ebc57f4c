''' <summary>
''' A dialog base form that keeps a confirm and a cancel button in its bottom-right corner, set off
''' by a drawn etched vertical divider. Each paint pass draws the divider and then repositions the
''' buttons, so the layout follows the current client size. Confirm raises OnPotvrdClick with a flag
''' that handlers may clear to keep the dialog open; cancel raises OnZrusClick and then sets Cancel.
''' Escape closes the form, and on load the cancel caption is translated when a global library
''' exists.
''' </summary>
Public Class AfrmOkZrusit

    ''' <summary>
    ''' Handlers receive the flag by reference, so setting it False stops the dialog from returning
    ''' OK.
    ''' </summary>
    Public Delegate Sub OnPotvrdClickEventHandler(ByRef pokracuj As Boolean)
    Public Event OnPotvrdClick As OnPotvrdClickEventHandler
    Public Delegate Sub OnZrusClickEventHandler()
    Public Event OnZrusClick As OnZrusClickEventHandler

    Public Sub ResizeControls()
        ' Buttons are right-aligned 8 pixels from the edge, with confirm 2 pixels above cancel: a
        ' client height of 300 with 23-pixel buttons gives cancel Top 269 and confirm Top 244.
        Me.cmdZrus.Left = Me.ClientSize.Width - cmdZrus.Width - 8
        Me.cmdPotvrd.Left = Me.ClientSize.Width - cmdPotvrd.Width - 8
        Me.cmdZrus.Top = Me.ClientSize.Height - Me.cmdZrus.Height - 8
        Me.cmdPotvrd.Top = Me.cmdZrus.Top - 2 - Me.cmdPotvrd.Height
    End Sub

    Public Property ButtonOK() As Button
        Get
            Return cmdPotvrd
        End Get

        Set(ByVal val As Button)
            val = cmdPotvrd
        End Set
    End Property

    Public ReadOnly Property ButtonZrusit As Button
        Get
            Return Me.cmdZrus
        End Get

    End Property

    Private Sub AfrmOkZrusit_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub

    Private Sub cmdPotvrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        Dim pok = True
        RaiseEvent OnPotvrdClick(pok)
        If pok Then Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        RaiseEvent OnZrusClick()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmCParam_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim g As System.Drawing.Graphics = e.Graphics

        PaintGroupBox(g)

        ' Layout is redone on every paint so the buttons track size changes.
        ResizeControls()

    End Sub

    Private Sub PaintGroupBox(ByRef g As System.Drawing.Graphics)
        ' A dark gray line with a white line one pixel to its right forms the divider, 9 pixels
        ' left of the buttons.
        Dim p As New Pen(Color.DarkGray, 1)
        'lavy
        g.DrawLine(p, Me.ClientSize.Width - Me.cmdPotvrd.Width - 17, 4, Me.ClientSize.Width - Me.cmdPotvrd.Width - 17, Me.ClientSize.Height - 4)
        p.Dispose()
        p = New Pen(Color.White, 1)
        g.DrawLine(p, Me.ClientSize.Width - Me.cmdPotvrd.Width - 16, 4, Me.ClientSize.Width - Me.cmdPotvrd.Width - 16, Me.ClientSize.Height - 3)
        p.Dispose()
    End Sub

    Private Sub frmCParam_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub AfrmOkZrusit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Without the global library, the designer caption stays unchanged.
        If Main.GlobalLib IsNot Nothing Then
            cmdZrus.Text = Main.GlobalLib.PrelozTextSlovnik(cmdZrus.Text, "")

        End If

    End Sub

End Class
