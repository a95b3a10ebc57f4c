' Defines the column layouts for two data grids and the formatter callbacks that turn raw row
' values into display text, image indexes and cell brushes. Each Nastav routine builds a fresh
' Collection of ControlLib.CDataGridAColumn styles, and the order of the Add calls is the column
' order. Text formatters take the row (CelyObjekt), the cell value (o) and an image index by
' reference, and return the string to show. Color formatters change BrushF (foreground) or brushB
' (background) only when their column and row condition match, so otherwise the caller's brushes
' stay as they were. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Main
Imports CalriTro

Partial Public Class frmDochZamA
    Inherits System.Windows.Forms.Form

    '  Default Polia
    '  Konci Verejnych premennych 

#Region " Windows Form Designer generated code "


#End Region

#Region " Struktura gridu Uzavierka prerusenia "
    '----------------------------------------------
    '       Struktura gridu pre tblCasyUzavPrer
    '----------------------------------------------
    Private Sub NastavGridUzavPrer(ByRef colstyles As Collection)
        ' colstyles is ByRef and is replaced with a new Collection, so the caller's variable ends
        ' up holding only these columns and never an appended older set.
        colstyles = New Collection
        ' kody
        Dim col As New ControlLib.CDataGridAColumn
        ' The zmena and novy columns have width 0, so their fields stay mapped in the grid but are
        ' not visible.
        col.MappingName = "zmena"
        col.HeaderText = "zmena"
        col.Width = 0
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "novy"
        col.HeaderText = "novy"
        col.Width = 0
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "KodPrerus"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        col.NullText = ""
        ' The code column and the name column share the width cSirkaStlPrer; the Skratka column
        ' uses a fixed 70.
        col.Width = cSirkaStlPrer
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "SkratkaPrerus"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skratka", "")
        col.NullText = ""
        col.Width = 70
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "NazovPrerusX"
        col.NullText = ""
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Názov prerušenia", "")
        col.Width = cSirkaStlPrer
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "DlzkaUzavPrer"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Sumár", "")
        ' The sum goes through FormatujHMTime, so a value starting with "N" is shown as stored
        ' without that letter, and a value starting with "*" is normalised and gets a " K" suffix.
        col.DataFormatter = AddressOf FormatujHMTime
        col.NullText = ""
        col.Width = 80
        col.NullText = ""
        colstyles.Add(col)

    End Sub
    Private Sub NastavGridNadcasyCerp(ByRef colstyles As Collection)
        ' Same ByRef replacement as NastavGridUzavPrer, and the columns are in display order.
        colstyles = New Collection
        Dim col As New ControlLib.CDataGridAColumn
        col.MappingName = "RokZ"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Z roku", "")
        col.NullText = ""
        col.Width = 60
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "MesiacZ"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Z mesiaca", "")
        ' FormatujMesiac pads the month to two characters, so "3" is shown as "03".
        col.DataFormatter = AddressOf FormatujMesiac
        col.NullText = ""
        col.Width = 60
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "Cerpanie"
        col.NullText = ""
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Čerpanie", "")
        col.Width = 60
        colstyles.Add(col)

        col = New ControlLib.CDataGridAColumn
        col.MappingName = "TypCerp"
        col.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Typ čerpania", "")
        col.NullText = ""
        ' FormatujTypCerp turns the drawing-type code into text through
        ' CGlobalLibrary.TextRozsNadcasyNV, and an empty or DBNull value is shown as blank.
        col.DataFormatter = AddressOf FormatujTypCerp
        col.Width = 10
        col.NullText = ""
        colstyles.Add(col)
    End Sub
    Private Function FormatujKodSkrPrerus(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        ' Appending "" turns a DBNull or Nothing field into an empty string, so KodPrerus "12"
        ' with SkrPrerus "D" gives "12   (D)", and missing fields give "   ()".
        Return (CelyObjekt.ITEM("KodPrerus") & "") & "   (" & (CelyObjekt.ITEM("SkrPrerus") & "") & ")"

    End Function
    Private Function FormatujPrekrocLimit(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        ' Only the Prekrocene cell is coloured, and only when PrekroceneTyp holds any text.
        If (MappingName = "Prekrocene" _
                AndAlso (CelyObjekt.ITEM("PrekroceneTyp") & "") <> "") Then
            brushB = GlobalLib.gBrushDochZleStriedanie
        End If
    End Function
    Private Function FormatujColorSviatok(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        ' Sviatok codes "1", "2" and "3" each select a background brush for the Datum and Den
        ' cells, and any other value leaves the default; code "3" builds its brush from the cell
        ' bounds.
        If (MappingName = "Datum") Or (MappingName = "Den") Then
            Select Case (CelyObjekt.ITEM("Sviatok") & "")
                Case "1"
                    brushB = GlobalLib.gBrushSN
                Case "3"
                    brushB = GlobalLib.gBrushSNSvi(bounds)
                Case "2"
                    brushB = GlobalLib.gBrushSvi
            End Select
        End If
    End Function
    Private Function FormatujColorNeodpracSviatok(ByRef CelyObjekt As Object, ByRef o As Object, _
                                                  ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String

        If (MappingName = "NeodpracSv") Then
            Dim Neodpr As String = CelyObjekt.ITEM("NeodpracSv") & ""
            'Moze byt prazdny ak je to nastavene v sviatkoch na dopl. aby neodpracoval
            'z nejasneho dovodu sa tu objavila hodnota 0:00 namiesto pradzneho retazca
            'v prikaze update als.Fix_NeodpracSv =   IIf(NeodpracSv="", NULL, NeodpracSv) a na tyzden sa povodny texte vratil
            ' SkripOpravNeodpracSv.vbs opravuje hodnotu namiesto prazdneho retazca, je tam dano 00:00
            If Neodpr <> "" Then
                ' The seconds check means a stored zero time such as "00:00" stays uncoloured,
                ' just like an empty value.
                If HMTime.StringToSek(Neodpr) > 0 Then
                    brushB = GlobalLib.gBrushSvi
                End If
            End If
        End If


    End Function
    ''' <summary>
    ''' Uses the same Sviatok mapping as FormatujColorSviatok, but it colours only the Datum column.
    ''' </summary>
    Private Function FormatujColorSviatokPN(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If (MappingName = "Datum") Then
            Select Case (CelyObjekt.ITEM("Sviatok") & "")
                Case "1"
                    brushB = GlobalLib.gBrushSN
                Case "3"
                    brushB = GlobalLib.gBrushSNSvi(bounds)
                Case "2"
                    brushB = GlobalLib.gBrushSvi
            End Select
        End If
    End Function
    Private Function FormatujColorChyba(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        ' Every column gets this colouring, not just one MappingName; an empty or DBNull Chyba is
        ' not "0", so it falls into the Case Else error brush.
        Dim Chyba As String = CelyObjekt.ITEM("Chyba") & ""

        If Chyba = "0" Then
            Try
                ' An empty or unparsable Datum makes the Date conversion throw; the empty Catch
                ' swallows it and leaves the brush unchanged, so only valid Sunday dates get
                ' gBrushNedela.
                Select Case CType(CelyObjekt.ITEM("Datum") & "", Date).DayOfWeek
                    Case DayOfWeek.Sunday
                        brushB = GlobalLib.gBrushNedela
                End Select
            Catch
            End Try
        Else
            Select Case Chyba
                ' Codes 10, 12, 13 and 14 get the warning brush, and every other non-zero code
                ' gets the error brush.
                Case "10", "12", "13", "14"
                    brushB = GlobalLib.gBrushUpozornenie
                Case Else
                    brushB = GlobalLib.gBrushDochZleStriedanie
                    Exit Function
            End Select

        End If


    End Function
    Private Sub gridUzavPrer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gridUzavPrer.SetAutoColWidth(3, False)
    End Sub
    Private Function FormatujVyhodnotPrichod(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        ' Codes "0" through "6" map to image indexes 0 through 6, and any other value or DBNull
        ' sets -1.
        If o IsNot DBNull.Value Then
            Select Case CType(o, String)
                Case "0"
                    imgIndex = 0 ' "imgPrac"
                Case "1"
                    imgIndex = 1 'imgPrij
                Case "2"
                    imgIndex = 2 'imgSviatok
                Case "3"
                    imgIndex = 3 'imgSviatok
                Case "4"
                    imgIndex = 4 'imgDovolenka
                Case "5"
                    imgIndex = 5 'imgCIfoto
                Case "6"
                    imgIndex = 6 'imgChra
                Case Else
                    imgIndex = -1
            End Select
        Else
            imgIndex = -1
            Return ""
        End If
    End Function
    Private Function FormatujBezKalendara(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String

        ' Only the DobaPreDen cell is affected. A row with no calendar code gets a foreground
        ' brush; otherwise KorDoba "1" to "4" selects one of four background brushes, and other
        ' values leave the default.
        If MappingName = "DobaPreDen" Then
            Dim KodKal As String = (CelyObjekt.ITEM("KodKal") & "")
            Dim KorDoba As String = (CelyObjekt.ITEM("KorDoba") & "")
            Dim DobaPreDen As String = (CelyObjekt.ITEM("DobaPreDen") & "")

            If KodKal = "" Then
                BrushF = GlobalLib.gBrushBezKalendara
            Else
                Select Case KorDoba
                    Case "1"
                        brushB = GlobalLib.gBrushKorekciaDoby
                    Case "2"
                        brushB = GlobalLib.gBrushKorekciaDobyAut
                    Case "3"
                        brushB = GlobalLib.gBrushKorekciaDobyAutNulFond
                    Case "4"
                        brushB = GlobalLib.gBrushKorekciaDobyAutStdDobaKal
                End Select

            End If
        End If
    End Function
    Private Function FormatujFondFarba(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        If MappingName = "Fond" Then
            ' The Fond text is greyed for every row whenever the global setting FondPocetPdSv is
            ' "1", whatever the row holds.
            If GlobalLib.Nastavenia.FondPocetPdSv = "1" Then
                BrushF = Brushes.DarkGray
            End If


        End If
    End Function
    Private Function FormatujDennaNocna(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        ' The index is reset first, so it is -1 unless NocnaDoba is exactly "1"; a Nothing row is
        ' skipped rather than dereferenced.
        imgIndex = -1
        If Not CelyObjekt Is Nothing Then
            If (CelyObjekt.ITEM("NocnaDoba") & "") = "1" Then
                imgIndex = 0 'imgPrij
            End If
        End If

        ' Appending "" makes a DBNull cell show as an empty string.
        Return (o & "")
    End Function
    Private Function FormatujOdchylku(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String

        ' A non-empty Tolerancia takes precedence and gives a yellow background; only without it
        ' does a leading "-" (for example "-0:30") switch the foreground brush.
        If MappingName = "PM" Then
            If (CelyObjekt.ITEM("Tolerancia") & "") <> "" Then
                brushB = Brushes.Yellow
            ElseIf Mid((CelyObjekt.ITEM("PM") & ""), 1, 1) = "-" Then
                BrushF = GlobalLib.gBrushBezKalendara
            End If


        End If
    End Function
    Private Function FormatujManualPrer(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String

        If (MappingName = "ManualEvidPrer") Then
            ' Only the "!" marker changes the foreground, and any other value keeps the default.
            Select Case (CelyObjekt.ITEM("ManualEvidPrer") & "")
                Case "!"
                    BrushF = GlobalLib.gBrushBezKalendara
            End Select
        End If
    End Function
    Private Function FormatujPriznakKor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        ' This sets the foreground for every cell it is attached to, with no column or value
        ' check.
        BrushF = GlobalLib.gBrushBezKalendara
    End Function
    Private Function FormatujPoznamka(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String

        If MappingName = "Poznamka" Then
            ' The foreground is changed when the note is anything other than "!", and this
            ' includes an empty note.
            If (CelyObjekt.ITEM("Poznamka") & "") <> "!" Then BrushF = GlobalLib.gBrushBezKalendara

        End If
    End Function
    Private Function FormatujNadcas(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As Brush, ByRef brushB As Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim zPriznVyhNadcas As Boolean
        ' Only the flag that VratZapCasUzavBrowse sets through its ByRef argument is used; its
        ' result is discarded, and text is coloured when the flag comes back False.
        CalriTro.HMTime.VratZapCasUzavBrowse(o & "", zPriznVyhNadcas)
        If Not zPriznVyhNadcas Then
            BrushF = GlobalLib.gBrushBezKalendara
        End If
    End Function
    Private Function FormatujFond(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        imgIndex = -1
        If o IsNot DBNull.Value Then
            Dim str As String = CType(o, String)
            ' A time worth zero seconds is shown as blank, while a non-zero time is returned
            ' exactly as stored, without reformatting.
            If CalriTro.HMTime.StringToSek(str) = 0 Then
                Return ""
            Else
                Return str
            End If
        End If
    End Function
#End Region

#Region " Format TypPripl "
    Private Function FormatujTypPripl(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot DBNull.Value Then
            ' Each known surcharge code maps to a translated label, and any other code, including
            ' an empty one, shows "Bez príplatku"; because of Option Compare Text, "pp" also
            ' matches "PP".
            Select Case CType(o, String)
                Case "PP"
                    Return Main.GlobalLib.PrelozTextSlovnik("Popol. príplatok", "")
                Case "NO"
                    Return Main.GlobalLib.PrelozTextSlovnik("Nočná práca", "")
                Case "N"
                    Return Main.GlobalLib.PrelozTextSlovnik("Pružná (kĺzavá) doba", "")
                Case "NE"
                    Return Main.GlobalLib.PrelozTextSlovnik("Nadčas v nedeľu", "")
                Case Else
                    Return Main.GlobalLib.PrelozTextSlovnik("Bez príplatku", "")
            End Select
        End If
    End Function
#End Region

#Region " FormatujHMTime "
    Private Function FormatujHMTime(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot DBNull.Value Then

            Dim str As String = CType(o, String)
            ' Three input forms are handled: empty gives blank, a leading "N" returns the rest
            ' verbatim, and anything else is parsed as a time, with an optional "*" marker.
            If str = "" Then
                Return ""
            ElseIf Mid(str, 1, 1) = "N" Then
                str = Mid(str, 2)
                Return str
            End If

            'ak mam aspon jednu hodnotu v HM alebo "*HM", uložím do div HM alebo '*HM 
            Dim znakK As String = ""
            If Mid(str, 1, 1) = "*" Then
                znakK = " K"
                str = Mid(str, 2)
            End If

            ' The round trip through StringToHMTime and HMTimeToString rewrites the stored text in
            ' HMTime's own format, so "*07:30" becomes that formatted time followed by " K".
            str = HMTime.HMTimeToString(HMTime.StringToHMTime(str)) & znakK
            Return str
        Else
            Return ""
        End If
    End Function

    Private Function FormatujTypCerp(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        If o IsNot DBNull.Value Then

            Dim TypCerp As String = CType(o, String)
            If TypCerp = "" Then
                Return ""
            Else
                Return CGlobalLibrary.TextRozsNadcasyNV(TypCerp)
            End If

        Else
            Return ""
        End If
    End Function
    Private Function FormatujMesiac(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot DBNull.Value Then

            Dim Mesiac As String = CType(o, String)
            If Mesiac = "" Then
                Return ""
            Else
                ' Right keeps the last two characters: "3" becomes "03", "11" stays "11" and "123"
                ' becomes "23".
                Return Microsoft.VisualBasic.Right("0" & Mesiac, 2)
            End If

        Else
            Return ""
        End If
    End Function


#End Region

    Private Function FormatujPozn(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        If o IsNot DBNull.Value Then
            ' The note text itself is never shown; any non-empty note shows as the single marker
            ' "P".
            If CType(o, String) = "" Then
                Return ""
            Else
                Return "P"
            End If
        Else
            Return ""
        End If
    End Function

#Region " FormatujNadcas "

    Private Function FormatujNadcasNula(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot DBNull.Value Then

            Dim str As String = CType(o, String)
            ' Only the exact text "00:00" is hidden, while "0:00" or "*00:00" still go through
            ' formatting; unlike FormatujHMTime, an "N" prefix is not treated specially here.
            If str = "00:00" Then Return ""

            'ak mam aspon jednu hodnotu v HM alebo "*HM", uložím do div HM alebo '*HM 
            Dim znakK As String = ""
            If Mid(str, 1, 1) = "*" Then
                znakK = " K"
                str = Mid(str, 2)
            End If

            str = HMTime.HMTimeToString(HMTime.StringToHMTime(str)) & znakK
            Return str
        Else
            Return ""
        End If
    End Function

#End Region

    Private Sub cboZam_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboZam.SelectedIndexChanged
        ' Selecting another employee in the combo immediately redisplays that employee's closure.
        ZobrazUzavierkuZam()
    End Sub

    Private Sub ZobrazNadcas(ByVal MaNadcas As Boolean)
        ' True shows the overtime caption on a green label and renames the worked-time label;
        ' False restores the system control colour and the plain captions.
        If MaNadcas Then
            Me.lblSpracNadcas.Text = "S vyhodnotením nadčasov"
            Me.lblSpracNadcas.BackColor = Color.LightGreen
            Me.lblOdpracovaneL.Text = "Odpracované (s nadčasmi)"
        Else
            Me.lblSpracNadcas.Text = "Bez vyhodnotenia nadčasov"
            Me.lblSpracNadcas.BackColor = System.Drawing.SystemColors.Control
            Me.lblOdpracovaneL.Text = "Odpracované"
        End If
    End Sub

   
End Class
