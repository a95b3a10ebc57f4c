' Dialog for lowering overtime balances. The caller sets SumarZostatkov and calls Init, which
' shows that total. On confirm, an entry larger than the total is refused. Otherwise the entry is
' stored in Znizenie for the caller to read.
Imports CalriTro.HMTime

Public Class frmDochZamAZnizZostNadc
    Inherits NorleRo.AfrmOkZrusit

    ''' <summary>
    ''' Must be set before Init, since Init copies it into the label that the confirm check compares
    ''' against.
    ''' </summary>
    Public SumarZostatkov As String
    Public Znizenie As String

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

    Public Sub Init()
      lblMaxZostatok.Text = SumarZostatkov
    End Sub

#Region " OnPotvrdClick "
    Private Sub frmDochZamAZnizZostNadc_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick

        ' Both texts go through the same StringToDesCislo conversion so that the time values
        ' compare as numbers rather than as strings.
        If StringToDesCislo(lblMaxZostatok.Text, -1) < StringToDesCislo(eNadcasZniz.TimeValue, -1) Then
          MsgBox("Zníženie zostatkov nadčasu je vyššie ako sumár zostatkov.", MsgBoxStyle.Exclamation)
          pokracuj = False
          Exit Sub
        End If
        Znizenie = eNadcasZniz.TimeValue
    End Sub

#End Region

    ''' <summary>
    ''' Fills the reduction with the whole balance, the largest value the confirm check accepts.
    ''' </summary>
    Private Sub cmdVsetkoPreniest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVsetkoPreniest.Click
        eNadcasZniz.TimeValue = lblMaxZostatok.Text
    End Sub


End Class
