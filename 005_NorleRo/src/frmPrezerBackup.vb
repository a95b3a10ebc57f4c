' Loads a text backup file into a grid, one record per line, after Init has read the absence and
' employee tables from the shared database connection. Init checks the connection and fills
' mTablePrerus and mTableZam. It then builds mTableZaloha with eight string columns and binds it
' to gridZaloha using column styles from NastavGrid. cmdSubor_Click reads the chosen file twice:
' first to count lines for the progress bar, then to split each line, find the card holder and
' absence name by linear scan, and append a row. Option Compare Text makes the `=` and `<>` string
' comparisons in those scans case-insensitive.
Option Compare Text
Imports CalriTro
Imports ControlLib

''' <summary>
''' Dialog that reads a card reader backup text file into mTableZaloha and looks up the card holders
''' in mTableZam and absence names in mTablePrerus. Init must succeed before the button is used,
''' because the lookups need both tables.
''' </summary>
Public Class frmPrezerBackup
    Inherits AfrmOkZrusit
    ''' <summary>
    ''' Grid source, created in Init. Rows accumulate across every file loaded, because nothing
    ''' clears it between clicks.
    ''' </summary>
    Private mTableZaloha As DataTable
    ''' <summary>
    ''' Absence rows, searched by KodPrerus for NazovPrerus. Stays Nothing unless Init reaches a
    ''' successful LoadData.
    ''' </summary>
    Private mTablePrerus As DataTable
    ''' <summary>
    ''' Employee rows, searched by CisloKartyZam for OsCislo and the full name.
    ''' </summary>
    Private mTableZam As DataTable
    ''' <summary>
    ''' Taken from the global library when the form is constructed, so Init sees whatever connection
    ''' existed at that moment.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection

#Region "Init"
    ''' <summary>
    ''' Returns False and shows a message on a missing or closed connection or a load failure; the
    ''' table and grid are only set up when it returns True.
    ''' </summary>
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)

        If CType(dbConn, Object) Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        Dim PrerusenieOp As New CalriTro.PrerusenieOp()
        PrerusenieOp.TableName = "dsPrerusenie"
        PrerusenieOp.Init(dbConn, False, "", "", False)
        Dim objZam As New CalriTro.ZamestnanecOp()
        objZam.TableName = "dsZamestnanec"
        objZam.Init(dbConn, False, "", "", False)
        ' ConnectionState.Open has the value 1, so any state other than plain Open, such as
        ' Connecting or Executing, is rejected here too.
        Dim stateConn As Integer = dbConn.GetStateConn
        If stateConn = 1 Then
            Try
                PrerusenieOp.LoadData()
                mTablePrerus = PrerusenieOp.cisDataTable
                objZam.LoadData()
                mTableZam = objZam.cisDataTable
            Catch exDS As CalriTro.CDSException
                CGlobalFrm.MessageException(exDS)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                ' Exceptions that are not CDSException are wrapped with the form name and "-Init"
                ' so they go through the same message path.
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If


        'Nastavenie datatable pre grid
        mTableZaloha = New DataTable
        mTableZaloha.Columns.Add("IDSnimac", GetType(String))
        mTableZaloha.Columns.Add("CisloKarty", GetType(String))
        mTableZaloha.Columns.Add("OsCislo", GetType(String))
        mTableZaloha.Columns.Add("PriezMeno", GetType(String))
        mTableZaloha.Columns.Add("Cas", GetType(String))
        mTableZaloha.Columns.Add("Datum", GetType(String))
        mTableZaloha.Columns.Add("KodPrerus", GetType(String))
        mTableZaloha.Columns.Add("NazovPrerus", GetType(String))

        ' Filled by NastavGrid in column order; each MappingName must match a column name added
        ' above, or that column gets no style.
        Dim colstylesSP As New Collection
        NastavGrid(colstylesSP)

        gridZaloha.EnableMultiSelection = False
        gridZaloha.Init(eBrowseDetailMod.modZobraz, mTableZaloha, colstylesSP)
        gridZaloha.SetLastColWidth()
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Appends one style per mTableZaloha column. NullText "" makes unmatched OsCislo, PriezMeno
    ''' and NazovPrerus cells show blank instead of a null marker.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstylesSP As Collection)
        Dim objColumnStyle As CDataGridAColumn

        objColumnStyle = New CDataGridAColumn
        With objColumnStyle
            .MappingName = "IDSnimac"
            .HeaderText = "Snímač"
            .Width = 50
            .NullText = ""
        End With
        colstylesSP.Add(objColumnStyle)
        objColumnStyle = Nothing

        objColumnStyle = New CDataGridAColumn
        With objColumnStyle
            .MappingName = "CisloKarty"
            .HeaderText = "Číslo karty"
            .Width = 70
            .NullText = ""
        End With
        colstylesSP.Add(objColumnStyle)
        objColumnStyle = Nothing

        objColumnStyle = New CDataGridAColumn
        With objColumnStyle
            .MappingName = "OsCislo"
            .HeaderText = "Osobné číslo"
            .Width = 75
            .NullText = ""
        End With
        colstylesSP.Add(objColumnStyle)
        objColumnStyle = Nothing

        objColumnStyle = New CDataGridAColumn
        With objColumnStyle
            .MappingName = "PriezMeno"
            .HeaderText = "Priezvisko a meno"
            .Width = 120
            .NullText = ""
        End With
        colstylesSP.Add(objColumnStyle)
        objColumnStyle = Nothing

        objColumnStyle = New CDataGridAColumn
        With objColumnStyle
            .MappingName = "Cas"
            .HeaderText = "Čas"
            .Width = 50
            .NullText = ""
        End With
        colstylesSP.Add(objColumnStyle)
        objColumnStyle = Nothing

        objColumnStyle = New CDataGridAColumn
        With objColumnStyle
            .MappingName = "Datum"
            .HeaderText = "Dátum"
            .Width = 75
            .NullText = ""
        End With
        colstylesSP.Add(objColumnStyle)
        objColumnStyle = Nothing

        objColumnStyle = New CDataGridAColumn
        With objColumnStyle
            .MappingName = "KodPrerus"
            .HeaderText = ""
            .Width = 30
            .NullText = ""
        End With
        colstylesSP.Add(objColumnStyle)
        objColumnStyle = Nothing

        objColumnStyle = New CDataGridAColumn
        With objColumnStyle
            .MappingName = "NazovPrerus"
            .HeaderText = "Prerušenie"
            .Width = 10
            .NullText = ""
        End With
        colstylesSP.Add(objColumnStyle)
        objColumnStyle = Nothing
    End Sub

    Private Sub NacitajSubor(ByVal IDSnim As String)

    End Sub

    ''' <summary>
    ''' Nothing happens unless the dialog returns OK and the file exists.
    ''' </summary>
    Private Sub cmdSubor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubor.Click
        Dim reader As System.IO.StreamReader
        Dim Line As String
        Dim Items() As String
        Dim TotalLines As Integer
        Dim NumLines As Integer
        Dim sPath As String

        dlgOpen.DefaultExt = "txt"
        dlgOpen.Filter = "Textové súbory (*.txt)|*.txt|Všetky súbory (*.*)|*.*"
        dlgOpen.FileName = "Backup.txt"

        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
            System.Windows.Forms.Application.DoEvents()
            eSubor.Text = dlgOpen.FileName
            sPath = eSubor.Text
            If System.IO.File.Exists(sPath) Then
                Dim newRow As DataRow
                Try
                    Dim objRowPrerus As DataRow
                    TotalLines = 0
                    Dim VstupSubory As System.IO.StreamReader = System.IO.File.OpenText(sPath)

                    ' This first pass only counts lines, so the progress bar maximum is known
                    ' before parsing starts.
                    While VstupSubory.ReadLine IsNot Nothing
                        TotalLines = TotalLines + 1
                    End While
                    VstupSubory.Close()
                    ' NumLines starts at 1 and rises after every line, so it ends at TotalLines +
                    ' 1. For 3 lines the bar shows 1, 2, 3, 4, matching Maximum 4.
                    prbPriebeh.Maximum = TotalLines + 1

                    ' Refresh is needed because the loop runs on the UI thread and no paint
                    ' messages are processed until it ends.
                    Label2.Text = CStr(TotalLines)
                    Label2.Refresh()

                    reader = System.IO.File.OpenText(sPath)
                    NumLines = 1
                    Line = reader.ReadLine()
                    prbPriebeh.Value = NumLines
                    While Line IsNot Nothing
                        Label3.Text = CStr(NumLines)
                        Label3.Refresh()
                        ' The line is split on single spaces, so two adjacent spaces yield an
                        ' empty item and change the count.
                        Items = Split(Line, " ", -1, CompareMethod.Text)

                        ' Only lines with exactly five fields become rows; the rest are skipped
                        ' silently but still advance the progress bar.
                        If Items.Length = 5 Then
                            newRow = mTableZaloha.NewRow
                            newRow("IDSnimac") = Trim(Items(0))
                            newRow("CisloKarty") = Trim(Items(1))
                            ' The first employee with a matching card number wins. With no match,
                            ' OsCislo and PriezMeno stay null. `& ""` turns a DBNull card number
                            ' into an empty string.
                            For Each objRowZam As DataRow In mTableZam.Rows
                                If objRowZam("CisloKartyZam") & "" = newRow("CisloKarty") Then
                                    newRow("OsCislo") = objRowZam("OsCislo") & ""
                                    newRow("PriezMeno") = Main.GlobalLib.CeleMenoZam(objRowZam)
                                    Exit For
                                End If
                            Next objRowZam
                            ' A time without a colon makes ConvertCas throw. The Catch below then
                            ' shows the message and stops reading, and rows already added stay in
                            ' the grid.
                            newRow("Cas") = ConvertCas(Trim(Items(2)))
                            newRow("Datum") = ConvertDatum(Trim(Items(3)))
                            If newRow("Datum") <> "" Then
                                Dim pokusDatum As String = CType(newRow("Datum"), String) 'na test či sa to dá previesť
                            End If
                            newRow("KodPrerus") = Trim(Items(4))

                            'Načítanie názvu prerušenia
                            For Each objRowPrerus In mTablePrerus.Rows
                                ' The table code is upper-cased before comparing, and Option
                                ' Compare Text also ignores case. So "ab" from the file matches
                                ' "AB" in the table.
                                If CType(objRowPrerus("KodPrerus") & "", String).ToUpper = newRow("KodPrerus") Then
                                    newRow("NazovPrerus") = objRowPrerus("NazovPrerus") & ""
                                    Exit For
                                End If
                            Next objRowPrerus
                            mTableZaloha.Rows.Add(newRow)
                        End If

                        NumLines = NumLines + 1
                        prbPriebeh.Value = NumLines
                        Line = reader.ReadLine()
                    End While

                Catch exp As Exception
                    ' Any failure, including a parse error on one line, ends the whole load after
                    ' showing the exception text.
                    MsgBox(exp.Message)
                Finally
                    If Not reader Is Nothing Then
                        reader.Close()
                    End If
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Expects exactly 8 characters, reading day, month and two-digit year from positions 1-2, 4-5
    ''' and 7-8, so the separators are ignored. For "15.03.24" it gets 15, 3 and 24, and DateSerial
    ''' gives the date, formatted with the current culture's short date pattern. Any other length
    ''' returns "".
    ''' </summary>
    Private Function ConvertDatum(ByVal Datum As String) As String
        If Datum = "" Then
            Return ""
        End If
        If Len(Datum) = 8 Then

            Dim den As Integer
            Dim mesiac As Integer
            Dim rok As Integer
            Dim pomDat As Date

            ' Int on a non-numeric substring throws, and the exception reaches the caller's Catch.
            den = Int(Mid(Datum, 1, 2))
            mesiac = Int(Mid(Datum, 4, 2))
            rok = Int(Mid(Datum, 7, 2))
            pomDat = DateSerial(rok, mesiac, den)
            Return pomDat.ToShortDateString

        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Takes the first two colon-separated parts as hours and minutes, ignoring any seconds. "7:05"
    ''' gives TimeSerial(7, 5, 0), shown in the current culture's short time format.
    ''' </summary>
    Private Function ConvertCas(ByVal Cas As String) As String
        If Cas = "" Then
            Return ""
        End If
        If Len(Cas) > 0 Then
            Dim Item As String() = Split(Cas, ":", -1, CompareMethod.Text)
            Dim hod As Integer
            Dim min As Integer
            Dim pomCas As Date

            hod = Int(Item(0))
            min = Int(Item(1))
            pomCas = TimeSerial(hod, min, 0)
            Return pomCas.ToShortTimeString
        Else
            Return ""
        End If
    End Function
End Class
