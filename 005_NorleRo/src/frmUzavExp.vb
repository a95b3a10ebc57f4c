' Dialog for choosing one of two attendance-closure report templates and an output format. Init
' must run first to fill the list, and the caller reads IndexZostavy and TypSuboru after the
' dialog closes.
Imports SCommon.Win32
Imports CalriTro.CGlobal
Imports ControlLib.CExceptionHandler

Public Class frmUzavExp
    Inherits System.Windows.Forms.Form

    Public IndexZostavy As Integer
    Public TypSuboru As CGlobalFrm.TypExcel
    Public PovolExpManualnych As Boolean

    ''' <summary>
    ''' Setting SelectedIndex to 0 raises SelectedIndexChanged, so the description box is filled
    ''' before the form is shown. The function always returns True.
    ''' </summary>
    Public Function Init() As Boolean
        Call Main.Global.JazykovaVerzia(Me)

        lstSablony.Items.Add("1 - Prehľad uzávierok dochádzky")
        lstSablony.Items.Add("2 - Prehľad uzávierok dochádzky v prepočte na desatinné čísla")
        lstSablony.SelectedIndex = 0

        Init = True
    End Function

    Private Sub lstSablony_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSablony.SelectedIndexChanged
        Select Case lstSablony.SelectedIndex
            Case 0
                txtPopis.Text = "Stručný prehľad uzávierok dochádzky."
            Case 1
                txtPopis.Text = "Stručný prehľad uzávierok dochádzky. Časové údaje sú prepočítané na desatinné čísla."
        End Select
    End Sub

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        ' The index is 0 or 1, following the order in which Init added the templates.
        IndexZostavy = lstSablony.SelectedIndex
        If opExcel.Checked = True Then
            Me.TypSuboru = CGlobalFrm.TypExcel.xls
        Else
            Me.TypSuboru = CGlobalFrm.TypExcel.csv
        End If
        DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        ' The value -1 marks cancellation and lies outside the valid template range.
        IndexZostavy = -1
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmUzavExp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain()
    End Sub

End Class
