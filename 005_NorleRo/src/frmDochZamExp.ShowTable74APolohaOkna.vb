' Fills a display table with one row per source day row, converting the time fields through
' HMTime.VratCasBezKorekcie, and returns the part of a text before its first pipe; the size and
' location handlers have empty bodies.
Option Compare Text
Imports System.Data.OleDb
Imports ControlLib
Imports CalriTro
Imports CalriTro.GlobalHMIni.CConst
Imports CalriTro.HRCIS
Imports CalriTro.GlobalHMIni
Imports System.Web
Imports cqGlobalOfficeCIS
Partial Public Class frmDochZamExp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one row to ciel per source row. Columns from IndexSlpecPrerus to the end are read from
    ''' the first row's table and copied by name, so ciel needs a column for each of those names; an
    ''' empty array adds nothing and never touches drDPzdr(0).
    ''' </summary>
    Private Sub CopyDennyPrehladToShowTable74(ByRef drDPzdr() As DataRow, ByRef ciel As DataTable, ByRef stlpecOdpr As String, ByVal IndexSlpecPrerus As Integer)
        Dim nr As DataRow
        Dim i As Integer
        Dim dr As DataRow

        For Each dr In drDPzdr
            nr = ciel.NewRow
            ' Appending "" turns a DBNull field into an empty string before it is stored.
            nr("Den") = dr("Den") & ""
            nr("Datum") = Format(dr("Datum"), "dd.MM.yyyy")
            nr("PracovnaDoba") = dr("DobaPreDen") & ""
            nr("Prichod") = dr("Prichod") & ""
            nr("Odchod") = dr("Odchod") & ""
            nr("ODPRAC") = HMTime.VratCasBezKorekcie(dr(stlpecOdpr) & "")
            nr("Nahrada") = HMTime.VratCasBezKorekcie(dr("OdpracNahrada") & "")
            nr("NahradaSv") = HMTime.VratCasBezKorekcie(dr("NeodpracSv") & "")
            nr("PM") = dr("PM") & ""
            nr("NadcasDenny") = HMTime.VratCasBezKorekcie(dr("NadcasDenny") & "")

            For i = IndexSlpecPrerus To drDPzdr(0).Table.Columns.Count - 1
                If drDPzdr(0).Table.Columns(i).Caption <> "#" Then
                    nr(drDPzdr(0).Table.Columns(i).ColumnName) = HMTime.VratCasBezKorekcie(dr(drDPzdr(0).Table.Columns(i).ColumnName) & "")
                End If
            Next
            ciel.Rows.Add(nr)
        Next

    End Sub

    Private Function VratSkrPrerusenia(ByVal t As String) As String
        Dim r As String
        Dim i As Integer
        r = t
        i = InStr(t, "|")
        ' For "AB|cd" InStr gives 3 and Mid keeps "AB"; without a pipe t comes back unchanged.
        If i > 0 Then r = Mid(t, 1, i - 1)
        Return r
    End Function
    Private Sub frmDochZamExp_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub
    Private Sub frmDochZamExp_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
    End Sub
End Class
