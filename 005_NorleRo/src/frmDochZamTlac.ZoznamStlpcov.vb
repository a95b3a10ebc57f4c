Option Compare Text

Imports System
Imports System.Data
Imports CalriTro


#Region " frmDochZamTlac "
Partial Public Class frmDochZamTlac
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Returns True when the employee goes into the report. TableZamPreTlac, when set, overrides
    ''' OsCislo; with neither set, every employee is included.
    ''' </summary>
    Private Function MaPridat(ByVal drOsCislo As String) As Boolean
        'Funkcia vráti true ak sa má zamestnanec s osobným číslom drOsCislo
        'pridať do zostavy

        'a). Master detail
        'b). konkretny riadok	

        Dim result As Boolean = False

        If Not Me.TableZamPreTlac Is Nothing Then
            ' Doubled apostrophes keep the number inside the quoted filter literal. Zero or
            ' duplicate matching rows exclude the employee.
            If Me.TableZamPreTlac.Select("OsCislo='" & Replace(drOsCislo, "'", "''") & "'").Length = 1 Then result = True
        Else
            If OsCislo <> "" Then 'dostali sme do parametra OsCislo so zostavy, pretoze sa nesmie sustredovat na OsCislo vo Filtri
                If OsCislo = drOsCislo Then result = True
            Else
                result = True
            End If
        End If
        Return result

    End Function

    Public Delegate Sub OnVybranaZostavaEventHandler(ByVal index As Integer, ByVal OsCislo As String)

    ''' <summary>
    ''' Appends Novy to Povodny, so "A,B" and "C" give "A,B,C". Duplicates are not removed.
    ''' </summary>
    Private Function VytvorZoznamStlpcov(ByVal Novy As String, ByVal Povodny As String) As String
        'Funkcia spojí zoznam, používatelia sa pri vytváraní zostáv
        'nesmú obmedziť na dané stĺpce Povodny, musia pridávať keďže
        'sa ukladajú do databázy v parametri 'ExtraColumns'

        If Povodny = "" Then 'prazdny Povodny zoznam
            VytvorZoznamStlpcov = Novy
        Else
            VytvorZoznamStlpcov = Povodny & "," & Novy
        End If

    End Function

    Private Sub cmdZmenanazvu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdZmenanazvu.Click
        ' Only access right "4" may rename a report title.
        If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava <> "4" Then
            MsgBox("Zmeniť názov zostavy môže len používateľ s právom správcu aplikácie.", MsgBoxStyle.Information)
        Else
            Dim frm As New frmDochZamTlacNazov
            frm.IndexZostavy = Me.lstSablony.SelectedIndex
            frm.Init(0)

            'V prípade kladnej odpovede z výberového formulára zmeníme nadpis zostavy
            If frm.ShowDialog(Me) = DialogResult.OK Then
                Me.txtNadpis.Text = ""
                Dim ss As String = ""
                ' Three-digit key suffix, so index 5 gives "005". It matches the key the rename
                ' dialog writes.
                Dim d As String = Strings.Right("00" & Me.lstSablony.SelectedIndex, 3)
                ' Re-read so the box shows the title the dialog has just stored.
                Main.GlobalLib.ReadDBParam("TLZNadpis" & d, ss, False, False)
                Me.txtNadpis.Text = ss
            End If
        End If
    End Sub


    Private Sub cmdNastav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNastav.Click
        Select Case Me.lstSablony.SelectedIndex

            ' Init receives the list index plus one, as text.
            Case 29 ' Dochádzkova suhrnna pre stat za mesiac
                Dim ff As New frmDochZamTlacZozPrer30
                ff.Init("30")
                ff.ShowDialog(Me)
            Case 30 'Dochadzkova suhrnna zostava pre VUC za mesiac  
                Dim ff As New frmDochZamTlacZozPrer30
                ff.Init("31")
                ff.ShowDialog(Me)
        End Select
    End Sub



End Class
#End Region
