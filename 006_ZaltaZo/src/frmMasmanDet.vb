''' <summary>
''' A dialog that edits three time strings and an "A"/"P" tag for each end of the CasOd–CasDo range.
''' The caller fills the public fields, calls Init(False) to load them into the controls, then shows
''' the form and reads the fields back when DialogResult is OK. Confirming checks that no entry is
''' empty and, when both tags match, that the start is not later than the end. Only then are the
''' formatted values written back to the fields.
''' </summary>
Public Class frmMasmanDet
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' These fields carry data both ways: Init reads them, and only a successful confirm overwrites
    ''' them, so Cancel or Escape leaves the caller's values untouched.
    ''' </summary>
    Public CasPrenos As String
    Public CasOd As String
    Public DenOd As String
    Public CasDo As String
    Public DenDo As String
    
    Public Sub Init(ByVal novy As Boolean)
        If Not novy Then
            eCasPrenosA.Text = CasPrenos
            eCasOdA.Text = CasOd
            ' Any value other than "A", including Nothing, selects P; confirm only ever writes "A"
            ' or "P".
            If DenOd = "A" Then
                opOdA.Checked = True
            Else
                opOdP.Checked = True
            End If
            eCasDoA.Text = CasDo
            If DenDo = "A" Then
                opDoA.Checked = True
            Else
                opDoP.Checked = True
            End If
        End If
    End Sub

    Private Sub frmMasmanDet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' ESC closes the form
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub opOdP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opOdP.CheckedChanged
        ' An A start forces an A end and locks out P, so the possible pairs are A–A, P–P and P–A.
        If opOdA.Checked Then
            opDoA.Checked = True
            opDoP.Enabled = False
        Else
            opDoP.Enabled = True
        End If
    End Sub


    Private Sub eCasPrenosA_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eCasPrenosA.Leave
        eCasPrenosA.Text = FormatHHMM(eCasPrenosA.Text)
    End Sub


    Private Sub cmdPotvrdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
        Dim UseCheck As Boolean
        If eCasPrenosA.Text = "" Then
            MsgBox("Položka '" & Me.lblCasPrenos.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
            eCasPrenosA.Focus()
            Exit Sub
        End If
        If eCasOdA.Text = "" Then
            MsgBox("Položka '" & Me.lblcasOd.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
            eCasOdA.Focus()
            Exit Sub
        End If
        If eCasDoA.Text = "" Then
            MsgBox("Položka '" & Me.lblCasDo.Text & "' nemôže byť prázdna.", MsgBoxStyle.Exclamation)
            eCasDoA.Focus()
            Exit Sub
        End If
        ' The order check runs only for matching tags. For a P start with an A end, e.g. 10:00 P
        ' to 02:00 A, no comparison is made.
        If opDoA.Checked AndAlso opOdA.Checked Then
            UseCheck = True
        End If
        If opDoP.Checked AndAlso opOdP.Checked Then
            UseCheck = True
        End If
        If UseCheck Then
            ' Example: 09:30 A to 08:00 A is rejected because 09:30 is later than 08:00.
            If CDate(eCasOdA.Text) > CDate(eCasDoA.Text) Then
                MsgBox("Čas v položke '" & Me.lblCasDo.Text & "' nemôže byť vyšší ako čas v položke '" & Me.lblcasOd.Text & "'.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If
        ' Values are stored only after every check has passed.
        CasPrenos = FormatHHMM(eCasPrenosA.Text)
        CasOd = FormatHHMMSS(eCasOdA.Text)
        If opOdA.Checked Then
            DenOd = "A"
        Else
            DenOd = "P"
        End If
        CasDo = FormatHHMMSS(eCasDoA.Text)
        If opDoA.Checked Then
            DenDo = "A"
        Else
            DenDo = "P"
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdZrusit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmMasmanDet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
