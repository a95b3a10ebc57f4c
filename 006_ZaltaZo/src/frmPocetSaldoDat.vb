' Scans the Phantom folder under the application directory for saldo*.dat files and shows, for
' each file, its line count and its number of card lines. Files that contain a searched card
' number are highlighted. Init defines the grid columns and the four-column table, fills the table
' through ReadVsetkySaldoDat and binds it to the grid. The search button refills the same table
' with a card number, and FormatujColorNaslo reads the NASLO flag set there to colour rows. Option
' Compare Text makes the card-number comparison case-insensitive.
Option Compare Text
Imports ZaltaZo.Utility
Imports System.IO
Public Class frmPocetSaldoDat
    Inherits System.Windows.Forms.Form
    Private mTableConf As DataTable

    Public Sub New()
        MyBase.New()
        'Toto volanie je vyžadované Windows Form návrhárom .
        InitializeComponent()

    End Sub
    Public Function Init() As Boolean
        Dim cs As Collection = New Collection
        NastavGrid(cs)

        gridKonf.EnableMultiSelection = False

        'definovanie tabulky
        mTableConf = New DataTable
        mTableConf.Columns.Add("SUBOR", GetType(String))
        mTableConf.Columns.Add("CELKOVYPOCET", GetType(String))
        mTableConf.Columns.Add("POCETKARIET", GetType(String))
        mTableConf.Columns.Add("NASLO", GetType(String))

        ReadVsetkySaldoDat(mTableConf)


        gridKonf.Init(eBrowseDetailMod.modEditacia, mTableConf, cs)
        Return True
    End Function

    ''' <summary>
    ''' Clears the table first, so each call rebuilds every row. With an empty CisloKarty, no file
    ''' is marked as found.
    ''' </summary>
    Public Sub ReadVsetkySaldoDat(ByRef table As DataTable, Optional ByVal CisloKarty As String = "")
        Dim Subory() As String, i As Integer
        Dim Subor As String
        Dim vRiadok As DataRow
        Dim pSR As System.IO.StreamReader
        Dim Riadok As String
        Dim pocetRiadkov As Integer, pocetKariet As Integer
        Dim Karta As String
        Dim Naslo As Boolean

        table.Clear()

        Subory = Directory.GetFiles(Application.StartupPath & "\Phantom\")

        For i = 0 To Subory.Length - 1
            Naslo = False
            Subor = VratSuborCesty(Subory(i))

            ' The test checks the first five and last three characters regardless of case, so
            ' SALDO01.DAT qualifies while a name that merely contains "saldo" elsewhere does not.
            If (Mid(Subor, 1, 5).ToUpper = "SALDO" And Strings.Right(Subor, 3).ToUpper = "DAT") Then
                pocetRiadkov = 0
                pocetKariet = 0
                Try
                    pSR = File.OpenText(Subory(i))
                    Riadok = pSR.ReadLine()
                    Do Until (Riadok Is Nothing)
                        pocetRiadkov = pocetRiadkov + 1
                        If JeKarta(Riadok, Karta) Then
                            pocetKariet = pocetKariet + 1
                        End If
                        ' Karta holds the first field set by JeKarta even when that line did not
                        ' count as a card, so the search compares against every line's first
                        ' field.
                        If CisloKarty <> "" Then
                            If CisloKarty = Karta Then
                                Naslo = True
                            End If
                        End If

                        Riadok = pSR.ReadLine()
                    Loop

                Catch ex As Exception
                    MsgBox(ex.Message)

                Finally
                    If Not pSR Is Nothing Then
                        pSR.Close()
                    End If
                End Try

                vRiadok = table.NewRow
                vRiadok("SUBOR") = Subor
                vRiadok("CELKOVYPOCET") = pocetRiadkov
                vRiadok("POCETKARIET") = pocetKariet
                If Naslo = True Then
                    vRiadok("NASLO") = "1"
                Else
                    vRiadok("NASLO") = "0"
                End If

                table.Rows.Add(vRiadok)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Takes the text before the first semicolon as the card number. The line counts as a card only
    ''' if that field contains a character other than "0": "00123;..." counts, while "0000;..." and
    ''' a line starting with ";" do not.
    ''' </summary>
    Private Function JeKarta(ByVal riadok As String, ByRef CisloKarty As String) As Boolean
        Dim pole() As String
        Dim i As Integer

        pole = Split(riadok, ";")
        If pole.Length > 0 Then

            CisloKarty = pole(0)
            For i = 0 To Len(CisloKarty) - 1
                If Mid(CisloKarty, i + 1, 1) <> "0" Then
                    Return True
                End If
            Next

        End If

        Return False
    End Function
    ''' <summary>
    ''' Builds the three displayed columns. NASLO gets no column of its own, but all three columns
    ''' share the same colour formatter, so a found file is highlighted across the row.
    ''' </summary>
    Private Sub NastavGrid(ByRef cs As Collection)
        Dim Col As CDataGridAColumn

        'saldá
        Col = New CDataGridAColumn
        Col.MappingName = "SUBOR"
        Col.HeaderText = "Súbor"
        Col.Width = 100
        Col.NullText = ""
        Col.DataColorFormatter = AddressOf FormatujColorNaslo

        cs.Add(Col)
        Col = Nothing

        'počet riadkov
        Col = New CDataGridAColumn
        Col.MappingName = "CELKOVYPOCET"
        Col.HeaderText = "Počet riadkov v súbore"
        Col.Width = 150
        Col.DataColorFormatter = AddressOf FormatujColorNaslo
        Col.NullText = ""

        cs.Add(Col)
        Col = Nothing

        'počet kariet
        Col = New CDataGridAColumn
        Col.MappingName = "POCETKARIET"
        Col.HeaderText = "Počet kariet v súbore"
        Col.Width = 150
        Col.NullText = ""
        Col.DataColorFormatter = AddressOf FormatujColorNaslo

        cs.Add(Col)
        Col = Nothing
    End Sub

    Private Function FormatujColorNaslo(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        ' Appending "" turns a DBNull or Nothing value into an empty string before the comparison
        ' with "1". Only the background brush changes.
        If CelyObjekt.ITEM("NASLO") & "" = "1" Then
            brushB = New SolidBrush(Color.FromArgb(0, 190, 0))
        End If
    End Function

    Private Sub cmdZrusit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click
        ' Setting DialogResult closes the form when it is shown modally.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim CisloKarty As String

        ' InputBox returns an empty string when cancelled, which just refreshes the counts with no
        ' file marked.
        CisloKarty = InputBox("Zadajte číslo karty", "Vyhľadanie kariet v súboroch saldoXX.dat")

        ReadVsetkySaldoDat(mTableConf, CisloKarty)
    End Sub

    Private Sub gridKonf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridKonf.Load
        gridKonf.SetAutoColWidth(0)
    End Sub
End Class
