' Builds the column layouts for the grids on the employee form and supplies the per-cell formatter
' callbacks those columns use. Each NastavGrid* routine replaces the caller's Collection with a
' fresh one and fills it with CDataGridAColumn objects, so the order of Add calls is the column
' order. Columns bind to data fields through MappingName, and a width of 0 hides a column while
' keeping it in the layout. The Formatuj* functions are attached as DataFormatter or
' DataColorFormatter delegates; they receive the whole row (CelyObjekt) and the cell value (o),
' return the text to show, and may set an image index or brush through their ByRef parameters.
' Option Strict Off is what lets them read fields late-bound through CelyObjekt.ITEM.
Option Compare Text
Option Strict Off
Option Explicit On

Imports LibSelvelio
Imports SelvelioSetup
Imports ICSharpCode.SharpZipLib.Zip
Imports ControlLib
Imports SelvelioCalc
Imports Main

Partial Public Class frmZamestnanci
    Inherits System.Windows.Forms.Form

#Region "grid"

    ''' <summary>
    ''' Main employee grid. Optional columns appear only when their settings flags are on. Most
    ''' others are always added but hidden through width 0, with each position in the ZobrZam string
    ''' controlling one column.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)

        ' ByRef means the caller's variable receives this new collection and loses any previous
        ' one.
        colstyles = New Collection

        ' The personal-number column also gets a colour formatter, so rows flagged for automatic
        ' completion are tinted.
        Dim ts As New CDataGridAColumn
        ts.MappingName = "OsCislo"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        ts.DataColorFormatter = AddressOf FormatujColorAutDoch
        ts.Width = 80
        colstyles.Add(ts)

        If GlobalLib.Nastavenia.DB_Zam2 Then
            ts = New CDataGridAColumn
            ts.MappingName = "OsCislo2"
            ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo 2", "")
            ts.NullText = ""
            ts.Width = 90
            colstyles.Add(ts)
            ' Set only here, when OsCislo2 is inserted between OsCislo and Priezvisko.
            mPosunOC2 = 1
        End If

        ts = New CDataGridAColumn
        ts.MappingName = "Priezvisko"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko", "")
        ts.Width = 100
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "Meno"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Meno", "")
        ts.Width = 65
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "KodOrg"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
        ts.NullText = ""
        ' ZobrZam is read character by character: position 1 is the org unit, then group, start
        ' date, end date, restriction, evaluation and tolerance at positions 2 through 7. For
        ' example, "1010000" shows only the org-unit and start-date columns. If the string is
        ' shorter than the position, Mid returns "" and the column stays hidden.
        If Mid(Main.GlobalLib.Nastavenia.ZobrZam, 1, 1) = "1" Then
            ts.Width = 80
        Else
            ts.Width = 0
        End If
        colstyles.Add(ts)

        ' The HS column exists only when DB_HZM is set. It has no visibility digit in ZobrZam.
        If GlobalLib.Nastavenia.DB_HZM Then
            ts = New CDataGridAColumn
            ts.MappingName = "KodHospodStred"
            ts.HeaderText = "HS"
            ts.NullText = ""
            ts.Width = 80
            colstyles.Add(ts)
        End If

        ts = New CDataGridAColumn
        ts.MappingName = "KodSkup"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skupina", "")
        ts.NullText = ""
        If Mid(Main.GlobalLib.Nastavenia.ZobrZam, 2, 1) = "1" Then
            ts.Width = 80
        Else
            ts.Width = 0
        End If
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "DatNastup"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dát. nástupu", "")
        ts.Format = "dd.MM.yyyy"
        If Mid(Main.GlobalLib.Nastavenia.ZobrZam, 3, 1) = "1" Then
            ts.Width = 80
        Else
            ts.Width = 0
        End If
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "DatVystup"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dát. výstupu", "")
        ts.Format = "dd.MM.yyyy"
        ts.NullText = ""
        If Mid(Main.GlobalLib.Nastavenia.ZobrZam, 4, 1) = "1" Then
            ts.Width = 80
        Else
            ts.Width = 0
        End If
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "Obm"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Obmedzenie", "")
        ' Obm and Vyh do not display their own fields. Both formatters split the row's Zaradenie
        ' value instead.
        ts.DataFormatter = AddressOf FormatujZaradenieObm
        ts.NullText = ""
        If Mid(Main.GlobalLib.Nastavenia.ZobrZam, 5, 1) = "1" Then
            ts.Width = 80
        Else
            ts.Width = 0
        End If
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "Vyh"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Vyhodnotenie", "")
        ts.DataFormatter = AddressOf FormatujZaradenieVyh
        ts.NullText = ""
        If Mid(Main.GlobalLib.Nastavenia.ZobrZam, 6, 1) = "1" Then
            ts.Width = 80
        Else
            ts.Width = 0
        End If

        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "Tolerancia"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Tol.", "")
        ts.NullText = ""
        If Mid(Main.GlobalLib.Nastavenia.ZobrZam, 7, 1) = "1" Then
            ts.Width = 30
        Else
            ts.Width = 0
        End If
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "PlatnyKalendar"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Platný kalendár", "")
        ts.Alignment = HorizontalAlignment.Left
        ts.NullText = ""
        ts.ImageAlignment = HorizontalAlignment.Left
        ' The calendar code is drawn with an image from img3216. FormatujKalendar shows image 0
        ' only when no calendar is set.
        ts.DataFormatter = AddressOf FormatujKalendar
        ts.ImageList = img3216
        ts.DrawImage = True
        ts.Width = 90
        colstyles.Add(ts)

        ' Uses And rather than AndAlso, so both conditions are evaluated. The access-card groups
        ' column is added only when card evidence is enabled and the logged-in user's PristPrava
        ' is "4".
        If GlobalLib.Nastavenia.DB_ZamEvidKarta And Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
            ts = New CDataGridAColumn
            ts.MappingName = "ZamInePolHodnota"
            ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skupiny príst. ev. karty", "")
            ts.NullText = ""
            ts.Width = 120
            colstyles.Add(ts)
        End If

        ' Icon-only column with no header. FormatujKartu picks image 1 from img2216 when the
        ' employee has a card number and image 0 otherwise.
        ts = New CDataGridAColumn
        ts.MappingName = "CisloKartyZam"
        ts.HeaderText = ""
        ts.Width = 25
        ts.Alignment = HorizontalAlignment.Left

        ts.ImageAlignment = HorizontalAlignment.Center
        ts.DataFormatter = AddressOf FormatujKartu
        ts.ImageList = img2216
        ts.ImageIndex = 0
        ts.DrawImage = True
        colstyles.Add(ts)

        ' Active/inactive indicator. FormatujStav chooses image 3 or 2 from the same image list as
        ' the card column.
        ts = New CDataGridAColumn
        ts.MappingName = "AktivnyAN"
        ts.HeaderText = ""
        ts.Width = 25
        ts.Alignment = HorizontalAlignment.Left

        ts.ImageAlignment = HorizontalAlignment.Center
        ts.DataFormatter = AddressOf FormatujStav
        ts.ImageList = img2216
        ts.ImageIndex = 0
        ts.DrawImage = True
        colstyles.Add(ts)

        ' Narrow text column that shows "N" for employees with overtime tracking on and nothing
        ' otherwise.
        ts = New CDataGridAColumn
        ts.MappingName = "SledNadcasAN"
        ts.HeaderText = ""
        ts.DataFormatter = AddressOf FormatujNadcas
        ts.NullText = ""
        ts.Alignment = HorizontalAlignment.Center
        ts.Width = 15
        colstyles.Add(ts)

    End Sub

    ''' <summary>
    ''' Background colour callback. It only changes brushB when AutDoplnanie is present and not "0",
    ''' leaving the brushes unchanged otherwise. The function returns no value of its own.
    ''' </summary>
    Private Function FormatujColorAutDoch(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, MappingName As String, ByVal bounds As Rectangle) As String
        Dim AutDoch As Object
        AutDoch = CelyObjekt.ITEM("AutDoplnanie")
        ' AndAlso makes sure the DBNull check runs before the comparison. The late-bound <> with
        ' "0" compares the field as text under Option Compare Text.
        If AutDoch IsNot DBNull.Value AndAlso AutDoch <> "0" Then
            brushB = Brushes.LightGreen
        End If
    End Function

    ''' <summary>
    ''' Sets only the image index: 3 when AktivnyAN converts to True, 2 when it converts to False.
    ''' The function returns no text.
    ''' </summary>
    Private Function FormatujStav(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not CBool(o) Then
            imgIndex = 2
        Else
            imgIndex = 3
        End If
    End Function

    ''' <summary>
    ''' Converts the overtime flag to a one-letter marker. True gives "N", False gives an empty
    ''' cell.
    ''' </summary>
    Private Function FormatujNadcas(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        Dim res As String
        If Not CBool(o) Then
            res = ""
        Else
            res = "N"
        End If
        Return res
    End Function

    ''' <summary>
    ''' DBNull and an empty card number both give image 0 and empty text. Any other value gives
    ''' image 1 with the number as text.
    ''' </summary>
    Private Function FormatujKartu(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o Is System.DBNull.Value Then
            imgIndex = 0
            Return ""
        End If
        Dim Hodn As String
        Hodn = CType(o, String)
        If Hodn = "" Then
            imgIndex = 0
            Return Hodn
        Else
            imgIndex = 1
            Return Hodn
        End If
    End Function

    ''' <summary>
    ''' Same pattern as FormatujKartu. The difference is that a non-empty calendar code sets index
    ''' -1, the value FormatujDennaNocna also uses when it has no row, so image 0 is reserved for
    ''' the empty case.
    ''' </summary>
    Private Function FormatujKalendar(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o Is System.DBNull.Value Then
            imgIndex = 0
            Return ""
        End If
        Dim Hodn As String
        Hodn = CType(o, String)
        If Hodn = "" Then
            imgIndex = 0
            Return Hodn
        Else
            imgIndex = -1
            Return Hodn
        End If
    End Function



    ''' <summary>
    ''' Zaradenie holds two parts separated by "|". This returns the part before the first "|". For
    ''' example, "A|B" gives "A" and "B" goes to FormatujZaradenieVyh. A value with no "|", such as
    ''' "A", gives "A".
    ''' </summary>
    Private Function FormatujZaradenieObm(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If CelyObjekt IsNot Nothing Then
            ' Concatenating with "" turns DBNull into an empty string. Split of "" returns a
            ' one-element array, so index 0 always exists.
            Return Split(CStr(CelyObjekt.ITEM("Zaradenie") & ""), "|", , CompareMethod.Text)(0)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns the second "|"-separated part of Zaradenie. "A|B|C" gives "B", and a value without
    ''' "|" gives "".
    ''' </summary>
    Private Function FormatujZaradenieVyh(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If CelyObjekt IsNot Nothing Then
            Dim prvky() As String
            prvky = Split(CStr(CelyObjekt.ITEM("Zaradenie") & ""), "|", , CompareMethod.Text)
            ' The length check is needed because a value without a separator yields a single
            ' element, and prvky(1) would fail.
            If prvky.Length > 1 Then Return prvky(1) Else Return ""
        Else
            Return ""
        End If
    End Function


    ''' <summary>
    ''' Layout for the employee list grid. It always starts with three hidden columns: novy, zmena
    ''' and OsCislo. The visible personal number comes from OsCisloL, and the name comes from the
    ''' combined X_MenoPriez field.
    ''' </summary>
    Private Sub NastavGridZamList(ByRef colstyles As Collection)
        Dim ts As CDataGridAColumn

        colstyles = New Collection

        ts = New CDataGridAColumn
        ts.MappingName = "novy"
        ts.HeaderText = "new"
        ts.Width = 0
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "zmena"
        ts.HeaderText = "zm"
        ts.Width = 0
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "OsCislo"
        ts.HeaderText = "oc"
        ts.Width = 0
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "OsCisloL"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Osobné číslo", "")
        ts.Width = 80
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "KodOrg"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Org. útvar", "")
        ts.NullText = ""
        ts.Width = 80
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "KodSkup"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skupina", "")
        ts.NullText = ""
        ts.Width = 80
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "X_MenoPriez"
        ts.HeaderText = "Priezvisko a meno"
        ts.Width = 200
        colstyles.Add(ts)

    End Sub

    ''' <summary>
    ''' Group grid. It keeps the same three hidden leading columns as the list grid, followed by the
    ''' group code, the group name and a yes/no subordinate flag.
    ''' </summary>
    Private Sub NastavGridZamSkup(ByRef colstyles As Collection)
        Dim ts As CDataGridAColumn

        colstyles = New Collection

        ts = New CDataGridAColumn
        ts.MappingName = "novy"
        ts.HeaderText = "new"
        ts.Width = 0
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "zmena"
        ts.HeaderText = "zm"
        ts.Width = 0
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "OsCislo"
        ts.HeaderText = "oc"
        ts.Width = 0
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "KodSkup"
        ts.HeaderText = "Kód"
        ts.Width = 80
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "NazovSkup"
        ts.HeaderText = "Názov skupiny"
        ts.Width = 200

        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "Podriad"
        ts.HeaderText = "Podriadené"
        ts.Width = 80
        ts.Alignment = HorizontalAlignment.Center
        ' Podriad is shown as Áno or Nie through FormatujPodriad rather than as its raw value.
        ts.DataFormatter = AddressOf FormatujPodriad
        colstyles.Add(ts)

    End Sub

    ''' <summary>
    ''' Org-unit grid. It has the same structure as the group grid, but the code, name and
    ''' subordinate columns are bound to org-unit fields.
    ''' </summary>
    Private Sub NastavGridZamOrg(ByRef colstyles As Collection)
        Dim ts As CDataGridAColumn

        colstyles = New Collection

        ts = New CDataGridAColumn
        ts.MappingName = "novy"
        ts.HeaderText = "new"
        ts.Width = 0
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "zmena"
        ts.HeaderText = "zm"
        ts.Width = 0
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "OsCislo"
        ts.HeaderText = "oc"
        ts.Width = 0
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "KodOrg"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        ts.Width = 80
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "NazovOrg"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Organizačný útvar", "")
        ts.Width = 200

        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "Podriad"
        ts.HeaderText = "Podriadené"
        ts.Width = 80
        ts.Alignment = HorizontalAlignment.Center
        ts.DataFormatter = AddressOf FormatujPodriad
        colstyles.Add(ts)

    End Sub

    ''' <summary>
    ''' Only the text "1" gives "Áno". Any other value, including DBNull, gives "Nie".
    ''' </summary>
    Private Function FormatujPodriad(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        ' Because o is ByRef, replacing DBNull with "" also changes the caller's variable. This is
        ' what lets CStr run on a null cell.
        If o Is DBNull.Value Then
            o = ""
        End If

        If CStr(o) = "1" Then
            Return "Áno"
        Else
            Return "Nie"
        End If

    End Function

    ''' <summary>
    ''' Calendar-assignment grid. The record id and personal number are kept as hidden columns, and
    ''' the calendar code and its validity dates are shown as dd.MM.yyyy, with empty dates shown as
    ''' "".
    ''' </summary>
    Private Sub NastavGridZamKal(ByRef colstyles As Collection)
        Dim ts As CDataGridAColumn

        colstyles = New Collection

        ts = New CDataGridAColumn
        ts.MappingName = "IDZamKal"
        ts.HeaderText = "IDZK"
        ts.Width = 0
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "OsCislo"
        ts.HeaderText = "oc"
        ts.Width = 0
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "KodKal"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kalendár", "")
        ts.Width = 140
        colstyles.Add(ts)
        ts = New CDataGridAColumn
        ts.MappingName = "DatZamKalOd"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Platnosť od", "")
        ts.Width = 80
        ts.Format = "dd.MM.yyyy"
        ts.NullText = ""
        colstyles.Add(ts)

        ts = New CDataGridAColumn
        ts.MappingName = "DatZamKalDo"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Platnosť do", "")
        ts.Format = "dd.MM.yyyy"
        ts.NullText = ""
        ts.Width = 80
        colstyles.Add(ts)

    End Sub

#End Region

#Region "dochadzkove doby"

    ''' <summary>
    ''' Working-time grid with a single visible column. The column shows the time code with a day or
    ''' night icon from imgDennaNocna aligned to the right.
    ''' </summary>
    Private Sub NastavGridDobyKal(ByRef colstyles As Collection)
        Dim ts As CDataGridAColumn

        colstyles = New Collection

        ts = New CDataGridAColumn
        ts.MappingName = "KodDoba"
        ts.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Pracovná doba", "")
        ts.Width = 130
        ts.ImageAlignment = HorizontalAlignment.Right
        ts.DataFormatter = AddressOf FormatujDennaNocna
        ts.ImageList = imgDennaNocna
        ts.DrawImage = True
        ts.NullText = ""
        colstyles.Add(ts)


    End Sub


    ''' <summary>
    ''' Reads both fields from the row rather than from o. The icon is 1 for a night shift and 0 for
    ''' a day shift, and the text is KodDoba. With no row, it shows no text and sets index -1.
    ''' </summary>
    Private Function FormatujDennaNocna(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        If CelyObjekt IsNot Nothing Then
            Dim nocna As Boolean
            Dim doba As String
            ' The late-bound ITEM value is converted to Boolean implicitly under Option Strict
            ' Off.
            nocna = CelyObjekt.ITEM("NocnaAN")
            doba = CelyObjekt.ITEM("KodDoba")

            If nocna Then
                imgIndex = 1
            Else
                imgIndex = 0
            End If
            Return doba
        Else
            imgIndex = -1
            Return ""
        End If
    End Function

#End Region

End Class
