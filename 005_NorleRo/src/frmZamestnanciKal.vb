Option Compare Text

Imports ControlLib
Imports CalriTro

''' <summary>
''' Working calendar of an employee for a period (dsZamKal row), opened by the calendar grid of
''' frmZamestnanci, in the manner of frmZamestnanciPlan. With ZapisDoDB it saves through ZamKalOp;
''' otherwise (a new employee) it only hands the assignment back in KalendarZam.
''' </summary>
Public Class frmZamestnanciKal
    Inherits AfrmOkZrusit

    Public ZapisDoDB As Boolean
    Public KalendarZam As ZamKal
    Public OsCislo As String
    Public modFrm As CGlobalFrm.eModFormulara
    Public TableKal As DataTable
    Public Chyba As Boolean = False

    Private lblKal As New Label With {.Left = 12, .Top = 16, .Width = 90}
    Private WithEvents eKal As New netEditBox With {.Left = 104, .Top = 12, .Width = 330, .TextBoxWidth = 80, .VisibleSelectBox = True}
    Private lblOd As New Label With {.Left = 12, .Top = 48, .Width = 90}
    Private eOd As New netDateBox With {.Left = 104, .Top = 44}
    Private lblDo As New Label With {.Left = 12, .Top = 80, .Width = 90}
    Private eDo As New netDateBox With {.Left = 104, .Top = 76}

    ''' <summary>
    ''' Call after setting KalendarZam and modFrm, since both are read here.
    ''' </summary>
    Public Function Init() As Boolean
        Me.Text = Main.GlobalLib.PrelozTextSlovnik("Pracovný kalendár zamestnanca")
        Me.ClientSize = New Size(540, 120)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.KeyPreview = True
        lblKal.Text = Main.GlobalLib.PrelozTextSlovnik("Kalendár")
        lblOd.Text = Main.GlobalLib.PrelozTextSlovnik("Platný od")
        lblDo.Text = Main.GlobalLib.PrelozTextSlovnik("Platný do")
        Me.Controls.AddRange(New Control() {lblKal, eKal, lblOd, eOd, lblDo, eDo})
        ResizeControls()
        If KalendarZam IsNot Nothing Then
            eKal.tbText = KalendarZam.KodKal
            eOd.DateValue = KalendarZam.DatZamKalOd
            eDo.DateValue = KalendarZam.DatZamKalDo
        End If
        If modFrm = CGlobalFrm.eModFormulara.modZobrazenie Then
            cmdPotvrd.Enabled = False
            eKal.EnableEdit = False
            eOd.EnableEdit = False
            eDo.EnableEdit = False
        End If
        Return True
    End Function

    Private Sub eKal_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eKal.OnDataValidating
        Dim sw As String = "KodKal like '" & Replace(text, "'", "''") & "%'"
        CGlobalFrm.VyberZCiselnika(Me, Not validate, eKal, "CalriTro.KalendarOp", "WDSForm.frmKalendare", "dsKalendar", sw, "KodKal", "NazovKal", "", "", "KodKal", text, "", False, False, False, Nothing, "", True, False, "", "")
        popis = eKal.Caption
        text = eKal.tbText
    End Sub

    Private Sub frmZamestnanciKal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Setting pokracuj to False keeps the dialog open after a failed check or save.
    ''' </summary>
    Private Sub frmZamestnanciKal_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        If Trim(eKal.tbText) = "" Then
            CMsgText.MessageWDS("100", lblKal.Text, "", "")
            eKal.TextBoxFocus()
            pokracuj = False
            Return
        End If
        Dim zk As New ZamKal
        zk.IDZamKal = If(KalendarZam Is Nothing, 0, KalendarZam.IDZamKal)
        zk.OsCislo = Me.OsCislo
        zk.KodKal = Trim(eKal.tbText)
        zk.DatZamKalOd = eOd.DateValue
        zk.DatZamKalDo = eDo.DateValue
        If ZapisDoDB Then
            Dim obj As New ZamKalOp
            obj.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            Try
                If modFrm = CGlobalFrm.eModFormulara.modNovy Then
                    Dim id As Integer
                    obj.InsertRecord(zk, id)
                    zk.IDZamKal = id
                Else
                    obj.UpdateRecord(zk)
                End If
            Catch e As CDSException
                CGlobalFrm.MessageException(e)
                Chyba = True
                pokracuj = False
                Exit Sub
            End Try
        End If
        Me.KalendarZam = zk
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
