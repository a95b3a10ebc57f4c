' Lets the user edit two shared terminal lists, gTableConfigT for TIMEPROX and gTableConfigM for
' MASTER, in grid controls and detail dialogs, and on confirmation writes them to disk. Init must
' run first: it binds each grid only when that terminal type is enabled, and the grid event
' handlers then add, change and remove DataRows directly in those global tables. cmdPotvrdit_Click
' rewrites the pipe-delimited list files ZoznamTermT.dat and ZoznamTermM.dat in the startup
' folder. It then passes the comma-separated clock lists to UlozenieCMDT and UlozenieCMDM, which
' delete the old .cmd scripts and regenerate general and per-clock scripts through ZapisDoSuboruT
' and ZapisDoSuboruM. Those two copy template scripts line by line, replacing connection headers
' and selected commands with each row's values. Option Compare Text makes every string "=" and
' "Like" in this file case-insensitive.
Option Compare Text
Imports System.IO

Public Class frmParamTerm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Placeholder token inside MASTER template lines; ZapisDoSuboruM replaces each occurrence,
    ''' case-insensitively, with the row's ADR value before the line is written.
    ''' </summary>
    Private Const cDirM As String = "[**DIR**]"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Configures each grid only when its terminal type is enabled in gParamXMLConfig, and disables
    ''' its label, grid and menu items otherwise, so a disabled type can never be edited on this
    ''' form. It always returns True.
    ''' </summary>
    Public Function Init() As Boolean

        If gParamXMLConfig.TerminalTimeprox Then
            Dim vs As New Collection

            ' The column collection is filled before gridKonfT.Init receives it together with the
            ' shared table.
            NastavGridT(vs)
            gridKonfT.EnableMultiSelection = False
            gridKonfT.ButtonVisible(netBrowseDet.eButtons.btnVybrat, False)
            gridKonfT.ButtonVisible(netBrowseDet.eButtons.btnFilterOn, False)
            gridKonfT.ButtonVisible(netBrowseDet.eButtons.btnFilterOff, False)

            ' The select and filter buttons are hidden above, so the three remaining buttons are
            ' stacked at 30-pixel steps (4, 34, 64) from the top.
            gridKonfT.ButtonVlozit.Top = 4
            gridKonfT.ButtonOpravit.Top = 34
            gridKonfT.ButtonOdstranit.Top = 64

            ' Edit mode is bound to the global gTableConfigT; the OnVlozit, OnOpravit and
            ' OnOdstranit handlers below change that same table, not a copy.
            gridKonfT.Init(eBrowseDetailMod.modEditacia, gTableConfigT, vs)
        Else
            lblTPRX.Enabled = False
            gridKonfT.Enabled = False
            mnuNacitKonfT.Enabled = False
            mnuHromPocetKariet.Enabled = False
            mnuHromPEP.Enabled = False
        End If

        If gParamXMLConfig.TerminalMaster Then
            Dim vs As New Collection

            ' Same setup as the TIMEPROX grid, but it uses the MASTER column set and the MASTER
            ' table.
            NastavGridM(vs)
            gridKonfM.EnableMultiSelection = False
            gridKonfM.ButtonVisible(netBrowseDet.eButtons.btnVybrat, False)
            gridKonfM.ButtonVisible(netBrowseDet.eButtons.btnFilterOn, False)
            gridKonfM.ButtonVisible(netBrowseDet.eButtons.btnFilterOff, False)

            gridKonfM.ButtonVlozit.Top = 4
            gridKonfM.ButtonOpravit.Top = 34
            gridKonfM.ButtonOdstranit.Top = 64

            gridKonfM.Init(eBrowseDetailMod.modEditacia, gTableConfigM, vs)
            ' Runs after the table is bound, so the warning labels match the rows that were
            ' loaded.
            KontrolaUpozPS()
        Else
            lblMSTR.Enabled = False
            gridKonfM.Enabled = False
            mnuNacitKonfM.Enabled = False
        End If

        Return True

    End Function
    ''' <summary>
    ''' Shows both warning labels only when the MASTER table has at least one row and VerziaDB_PS is
    ''' "0"; with an empty table or any other value both stay hidden. NastavTlacidloGridKonfM calls
    ''' it again, so the labels follow MASTER rows being added or removed.
    ''' </summary>
    Private Sub KontrolaUpozPS()
        If gTableConfigM.Rows.Count > 0 Then
            If gParamXMLConfig.VerziaDB_PS = "0" Then
                lblUpozPS1.Visible = True
                lblUpozPS2.Visible = True
            Else
                lblUpozPS1.Visible = False
                lblUpozPS2.Visible = False
            End If
        Else
            lblUpozPS1.Visible = False
            lblUpozPS2.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Appends a single line to ZoznamTermT.dat in the startup folder. With hlav empty, the line is
    ''' built from dr; with hlav set, hlav is written as it is and dr is never read, so dr may be
    ''' Nothing. The file is only ever appended to, so the caller must delete it first to get a
    ''' fresh list. On an IO error it shows the message and returns False.
    ''' </summary>
    Public Function ZapisKonfTerminaluT(ByVal dr As DataRow, Optional ByVal hlav As String = "") As Boolean
        Dim tWriter As TextWriter
        Dim ZoznamT As String = Application.StartupPath & "\ZoznamTermT.dat"


        Try
            tWriter = File.AppendText(ZoznamT)
            Dim riadok As String

            ' "& """ turns DBNull into an empty string, so a missing value is treated the same as
            ' a blank one.
            If hlav = "" Then
                ' An empty CARDDOWN or PRERUSDOWN is set to "1" in the DataRow itself, not only in
                ' the output, so the shared table is changed as a side effect of writing.
                If dr("CARDDOWN") & "" = "" Then
                    dr("CARDDOWN") = "1"
                End If
                If dr("PRERUSDOWN") & "" = "" Then
                    dr("PRERUSDOWN") = "1"
                End If
                ' Fifteen fields joined by "|" in a fixed order; ZoznamTermT.dat is read by
                ' position, so this order must stay in step with any code that parses the file.
                riadok = dr("CLOCK") & "|" & dr("PEP") & "|" & dr("TYPPRIPOJ") & "|" & dr("RYCHLOST") & "|" & dr("PORT") & _
                               "|" & dr("IPADRESA") & "|" & dr("KARTY") & "|" & dr("SALDODAT") & "|" & dr("AKTIVNY") & _
                               "|" & dr("POPIS") & "|" & dr("INTCLOCK") & "|" & dr("CARDDOWN") & "|" & dr("PRERUSDOWN") & _
                               "|" & dr("PARAM1") & "|" & dr("PARAM2")
            Else
                riadok = hlav
            End If

            tWriter.WriteLine(riadok)
            tWriter.Close()
        Catch ex As Exception
            MsgBox("Pri zápise do súboru " & ZoznamT & " došlo k chybe." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            Return False
        Finally
            If Not tWriter Is Nothing Then
                tWriter.Close()
            End If
        End Try

        Return True
    End Function
    ''' <summary>
    ''' MASTER counterpart of ZapisKonfTerminaluT: it appends one line to ZoznamTermM.dat, eleven
    ''' "|"-separated fields or the header text hlav, and does not default any blank values.
    ''' </summary>
    Public Function ZapisKonfTerminaluM(ByVal dr As DataRow, Optional ByVal hlav As String = "") As Boolean
        Dim tWriter As TextWriter
        Dim ZoznamT As String = Application.StartupPath & "\ZoznamTermM.dat"


        Try
            tWriter = File.AppendText(ZoznamT)
            Dim riadok As String

            If hlav = "" Then
                ' The field order is fixed and ends with INTCLOCK and DOT; readers of
                ' ZoznamTermM.dat depend on these positions.
                riadok = dr("CLOCK") & "|" & dr("ADR") & "|" & dr("TYPPRIPOJ") & "|" & dr("RYCHLOST") & "|" & dr("PORT") & _
                               "|" & dr("IPADRESA") & "|" & dr("ACCESS") & "|" & dr("AKTIVNY") & _
                               "|" & dr("POPIS") & "|" & dr("INTCLOCK") & "|" & dr("DOT")
            Else
                riadok = hlav
            End If

            tWriter.WriteLine(riadok)
            tWriter.Close()
        Catch ex As Exception
            MsgBox("Pri zápise do súboru " & ZoznamT & " došlo k chybe." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            Return False
        Finally
            If Not tWriter Is Nothing Then
                tWriter.Close()
            End If
        End Try

        Return True
    End Function


    ''' <summary>
    ''' Builds the TIMEPROX grid columns into cs, which is later passed to gridKonfT.Init. Each
    ''' MappingName selects a table column; CARDDOWN and PRERUSDOWN are 20-pixel image-only columns
    ''' that draw from imgIne.
    ''' </summary>
    Private Sub NastavGridT(ByRef cs As Collection)
        Dim tc As CDataGridAColumn

        tc = New CDataGridAColumn
        tc.MappingName = "AKTIVNY"
        tc.HeaderText = "Aktívny"
        tc.Width = 55
        tc.NullText = ""
        tc.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        ' Two formatters share this column: FormatujAktivny sets the cell background and
        ' FormatujAkt supplies the Áno/Nie text.
        tc.DataColorFormatter = AddressOf FormatujAktivny
        tc.DataFormatter = AddressOf FormatujAkt
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "CARDDOWN"
        tc.HeaderText = ""
        tc.Width = 20
        tc.NullText = ""
        tc.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        tc.ImageAlignment = System.Windows.Forms.HorizontalAlignment.Center
        ' FormatujCardDown picks image 0 of imgIne when the value is "0"; FormatujPrerusDown below
        ' uses image 1 for the same case.
        tc.DataFormatter = AddressOf FormatujCardDown
        tc.ImageList = imgIne
        tc.DrawImage = True
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "PRERUSDOWN"
        tc.HeaderText = ""
        tc.Width = 20
        tc.NullText = ""
        tc.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        tc.ImageAlignment = System.Windows.Forms.HorizontalAlignment.Center
        tc.DataFormatter = AddressOf FormatujPrerusDown
        tc.ImageList = imgIne
        tc.DrawImage = True
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "Clock"
        tc.HeaderText = "Clock"
        tc.Width = 50
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "IntClock"
        tc.HeaderText = "Int. č."
        ' A width of 0 keeps the column defined but hides it unless UseInternalClock is "1"; the
        ' same rule is applied in NastavGridM.
        If gParamXMLConfig.UseInternalClock = "1" Then
            tc.Width = 50
        Else
            tc.Width = 0
        End If
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "PEP"
        tc.HeaderText = "PEP"
        tc.Width = 100
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "TYPPRIPOJ"
        tc.HeaderText = "Prip."
        tc.Width = 40
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "RYCHLOST"
        tc.HeaderText = "Rýchlosť"
        tc.Width = 60
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "PORT"
        tc.HeaderText = "Port"
        tc.Width = 40
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "IPADRESA"
        tc.HeaderText = "IP adresa"
        tc.Width = 100
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "SALDODAT"
        tc.HeaderText = "Formát saldo.dat"
        tc.Width = 100
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "KARTY"
        tc.HeaderText = "Počet kariet v pamati"
        tc.Width = 70
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "POPIS"
        tc.HeaderText = "Popis"
        tc.Width = 300
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "PARAM1"
        tc.HeaderText = "Param 1"
        tc.Width = 80
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "PARAM2"
        tc.HeaderText = "Param 2"
        tc.Width = 80
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

    End Sub

    ''' <summary>
    ''' Sets imgIndex to 0 when the cell holds "0" and to -1 for any other value, and returns an
    ''' empty text for DBNull. For example, CARDDOWN "0" shows the first image and "1" shows no
    ''' image.
    ''' </summary>
    Private Function FormatujCardDown(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot DBNull.Value Then
            If CStr(o) = "0" Then
                imgIndex = 0
            Else
                imgIndex = -1
            End If
        Else
            imgIndex = -1
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Same as FormatujCardDown, but a "0" value selects image 1 of imgIne.
    ''' </summary>
    Private Function FormatujPrerusDown(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If o IsNot DBNull.Value Then
            If CStr(o) = "0" Then
                imgIndex = 1
            Else
                imgIndex = -1
            End If
        Else
            imgIndex = -1
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Builds the MASTER grid columns. It has no image columns; instead it shows ADR, ACCESS and
    ''' DOT, which ZapisDoSuboruM uses when it generates scripts.
    ''' </summary>
    Private Sub NastavGridM(ByRef cs As Collection)
        Dim tc As CDataGridAColumn

        tc = New CDataGridAColumn
        tc.MappingName = "AKTIVNY"
        tc.HeaderText = "Aktívny"
        tc.Width = 55
        tc.NullText = ""
        tc.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        tc.DataColorFormatter = AddressOf FormatujAktivny
        tc.DataFormatter = AddressOf FormatujAkt
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "Clock"
        tc.HeaderText = "Clock"
        tc.Width = 50
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "IntClock"
        tc.HeaderText = "Int. č."
        If gParamXMLConfig.UseInternalClock = "1" Then
            tc.Width = 50
        Else
            tc.Width = 0
        End If
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "ADR"
        tc.HeaderText = "ADR"
        tc.Width = 100
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "TYPPRIPOJ"
        tc.HeaderText = "Prip."
        tc.Width = 40
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "RYCHLOST"
        tc.HeaderText = "Rýchlosť"
        tc.Width = 60
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "PORT"
        tc.HeaderText = "Port"
        tc.Width = 40
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "IPADRESA"
        tc.HeaderText = "IP adresa"
        tc.Width = 100
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "ACCESS"
        tc.HeaderText = "Access"
        tc.Width = 100
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "DOT"
        tc.HeaderText = "Door open time"
        tc.Width = 100
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

        tc = New CDataGridAColumn
        tc.MappingName = "POPIS"
        tc.HeaderText = "Popis"
        tc.Width = 300
        tc.NullText = ""
        cs.Add(tc, Nothing, Nothing, Nothing)
        tc = Nothing

    End Sub


    ''' <summary>
    ''' Paints the cell background green (0,160,0) when the row's AKTIVNY item is "1" and red for
    ''' any other value, including empty. It reads the row late-bound through CelyObjekt.ITEM,
    ''' leaves BrushF untouched and returns an empty string.
    ''' </summary>
    Private Function FormatujAktivny(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String

        If CelyObjekt.ITEM("AKTIVNY") & "" = "1" Then
            brushB = New SolidBrush(Color.FromArgb(&H0, &HA0, &H0))
        Else
            brushB = New SolidBrush(Color.FromArgb(&HFF, &H0, &H0))
        End If
        Return ""
    End Function


    ''' <summary>
    ''' Maps "1" to "Áno" and any other non-null value to "Nie"; DBNull gives an empty string.
    ''' </summary>
    Private Function FormatujAkt(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String
        If Not o Is DBNull.Value Then
            If CStr(o) = "1" Then
                Return "Áno"
            Else
                Return "Nie"
            End If
        Else
            Return ""
        End If
    End Function


    ''' <summary>
    ''' Regenerates the TIMEPROX command scripts in the Phantom folder. ClockT is the
    ''' comma-separated clock list from KontrolaDuplicityClock; when it is empty, the method returns
    ''' True at once and touches no file. It returns False only when the user answers No or the old
    ''' scripts cannot be deleted. Failures of individual scripts are reported in a message but
    ''' still end with True.
    ''' </summary>
    Private Function UlozenieCMDT(ByVal ClockT As String) As Boolean
        If ClockT = "" Then
            Return True
        End If

        ' The table is handled with the expression "TYPPRIPOJ DESC" before its rows are read by
        ' the checks and writers below.
        TriedenieTableCezDV(gTableConfigT, "TYPPRIPOJ DESC")
        ' With no rows left, the only action offered is deleting every .cmd file; no new script is
        ' generated.
        If gTableConfigT.Rows.Count = 0 Then
            'toto spravim len v pripade ze neexituje ziadny zaznam ku ktoremu by mohol byt priraeny tovarny numer
            If MsgBox("Naozaj chcete odstrániť existujúce príkazové súbory pre terminál TIMEPROX?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Return False
            End If

            'budem mazat vsetky celkove subory
            Try
                gParamXMLConfig.TerminalTimeproxKonf = False
                ' Kill with a wildcard throws FileNotFoundException when no .cmd file matches,
                ' which is why that case is caught and ignored and not treated as an error.
                Kill(Application.StartupPath & "\Phantom" & "\*.cmd")
            Catch ex1 As System.IO.FileNotFoundException
            Catch ex As Exception
                MsgBox("Pri odstraňovaní .cmd súborov došlo k chybe." & vbCrLf & "(" & ex.Message & ")", MsgBoxStyle.Exclamation)
                Return False
            End Try
            gParamXMLConfig.TerminalTimeproxKonf = False
            ' Setting DialogResult here closes the modal form once the click handler returns, even
            ' though cmdPotvrdit_Click still goes on to UlozenieCMDM.
            DialogResult = DialogResult.OK
            Return True

        End If

        ' For example, "3,7" splits into {"3","7"}, which gives the plural wording and two rounds
        ' of the per-clock loop below.
        Dim ClockTItems() As String = Split(ClockT, ",", , CompareMethod.Text)
        Dim Plural As String
        If ClockTItems.Length = 1 Then
            Plural = "terminálu"
        Else
            Plural = "terminálov"
        End If

        If MsgBox("Naozaj chcete uložiť zadanú konfiguráciu pripojenia " & Plural & " TIMEPROX?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Return False
        End If


        Try
            ' All old scripts are removed before writing, so scripts for clocks that were taken
            ' off the list do not remain.
            Kill(Application.StartupPath & "\Phantom" & "\*.cmd")
        Catch ex1 As System.IO.FileNotFoundException
        Catch ex As Exception
            MsgBox("Pri odstraňovaní .cmd súborov došlo k chybe." & vbCrLf & "(" & ex.Message & ")", MsgBoxStyle.Exclamation)
            Return False
        End Try

        ' ZapisClockDB is called with the same clock list twice, once for the PRIMARY and once for
        ' the SECONDARY connection.
        ZapisClockDB(Me, ClockTItems, eTypConn.PRIMARY, eTypTerminalu.eTimeprox, gTableConfigT)
        ZapisClockDB(Me, ClockTItems, eTypConn.SECONDARY, eTypTerminalu.eTimeprox, gTableConfigT)

        ' zoznamOK and zoznamCh collect the names of the generated and the failed scripts for the
        ' summary message.
        Dim zoznamOK As String = ""
        Dim zoznamCh As String = ""
        'zapisujem iha jeden univerzalny nie podla casovych intervalov
        If gParamXMLConfig.Trans2x = "1" Then
            ' General scripts use no clock index, so ZapisDoSuboruT puts every active row into
            ' them; mark.cmd is produced only when Trans2x is "1".
            ZapisZoznam(ZapisDoSuboruT("mark.cmd", gTableConfigT), "mark.cmd", zoznamOK, zoznamCh)
        End If

        ZapisZoznam(ZapisDoSuboruT("td.cmd", gTableConfigT), "td.cmd", zoznamOK, zoznamCh)
        ZapisZoznam(ZapisDoSuboruT("pep.cmd", gTableConfigT), "pep.cmd", zoznamOK, zoznamCh)
        ZapisZoznam(ZapisDoSuboruT("prerus.cmd", gTableConfigT), "prerus.cmd", zoznamOK, zoznamCh)
        ZapisZoznam(ZapisDoSuboruT("saldo.cmd", gTableConfigT), "saldo.cmd", zoznamOK, zoznamCh)
        ZapisZoznam(ZapisDoSuboruT("trans.cmd", gTableConfigT), "trans.cmd", zoznamOK, zoznamCh)
        ZapisZoznam(ZapisDoSuboruT("ttable.cmd", gTableConfigT), "ttable.cmd", zoznamOK, zoznamCh)
        ZapisZoznam(ZapisDoSuboruT("general.cmd", gTableConfigT), "general.cmd", zoznamOK, zoznamCh)

        Dim i As Integer
        ' Each template is written again for each clock, under a name with the clock inserted
        ' before the extension; for example, clock "7" turns td.cmd into td7.cmd, the same name
        ' ZapisDoSuboruT builds internally.
        For i = 0 To ClockTItems.Length - 1
            If gParamXMLConfig.Trans2x = "1" Then
                ZapisZoznam(ZapisDoSuboruT("mark.cmd", gTableConfigT, ClockTItems(i)), "mark" & ClockTItems(i) & ".cmd", zoznamOK, zoznamCh)
            End If
            ZapisZoznam(ZapisDoSuboruT("td.cmd", gTableConfigT, ClockTItems(i)), "td" & ClockTItems(i) & ".cmd", zoznamOK, zoznamCh)
            ZapisZoznam(ZapisDoSuboruT("pep.cmd", gTableConfigT, ClockTItems(i)), "pep" & ClockTItems(i) & ".cmd", zoznamOK, zoznamCh)
            ZapisZoznam(ZapisDoSuboruT("prerus.cmd", gTableConfigT, ClockTItems(i)), "prerus" & ClockTItems(i) & ".cmd", zoznamOK, zoznamCh)
            ZapisZoznam(ZapisDoSuboruT("saldo.cmd", gTableConfigT, ClockTItems(i)), "saldo" & ClockTItems(i) & ".cmd", zoznamOK, zoznamCh)
            ZapisZoznam(ZapisDoSuboruT("trans.cmd", gTableConfigT, ClockTItems(i)), "trans" & ClockTItems(i) & ".cmd", zoznamOK, zoznamCh)
            ZapisZoznam(ZapisDoSuboruT("ttable.cmd", gTableConfigT, ClockTItems(i)), "ttable" & ClockTItems(i) & ".cmd", zoznamOK, zoznamCh)
            ZapisZoznam(ZapisDoSuboruT("general.cmd", gTableConfigT, ClockTItems(i)), "general" & ClockTItems(i) & ".cmd", zoznamOK, zoznamCh)
        Next
        ' ClockT cannot be empty here, and Split of a non-empty string returns at least one item,
        ' so the flag is set to True on this path.
        If ClockTItems.Length > 0 Then
            gParamXMLConfig.TerminalTimeproxKonf = True
        Else
            gParamXMLConfig.TerminalTimeproxKonf = False
        End If

        ' An empty failure list means every script was written; otherwise both lists are shown one
        ' name per line.
        If zoznamCh = "" Then
            MsgBox("Príkazové súbory boli úspešne vygenerované.", MsgBoxStyle.Information)
        Else
            MsgBox("Úspešne vygenerované príkazové subory:" & vbCrLf & zoznamOK & vbCrLf & vbCrLf & "Nevygenerované príkazové subory:" & vbCrLf & zoznamCh, MsgBoxStyle.Exclamation)
        End If

        ' Shown after every generation, whether or not any script failed.
        MsgBox("Ak ste menili aplikáciu pre snímací terminál, počet kariet v jeho pamäti alebo formát prenášaných prerušeni, po úspešnom vygenerovaní príkazových súborov vykonajte v hlavnom okne aplikácie na záložke 'Servisné činnosti pre terminál TIMEPROX' reset terminálov a prenos aplikácie.", MsgBoxStyle.Information)

        Return True

    End Function


    ''' <summary>
    ''' MASTER counterpart of UlozenieCMDT, working in the PhantomMaster folder with the setup,
    ''' citaj and card templates. It has the same return rules: True when ClockM is empty or
    ''' generation has run, and False only when the user answers No or the delete fails.
    ''' </summary>
    Private Function UlozenieCMDM(ByVal ClockM As String) As Boolean
        If ClockM = "" Then
            Return True
        End If

        TriedenieTableCezDV(gTableConfigM, "TYPPRIPOJ DESC")
        If gTableConfigM.Rows.Count = 0 Then
            'toto spravim len v pripade ze neexituje ziadny zaznam ku ktoremu by mohol byt priraeny tovarny numer
            If MsgBox("Naozaj chcete odstrániť existujúce príkazové súbory pre terminál MASTER?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Return False
            End If
            'budem mazat vsetky celkove subory
            Try
                gParamXMLConfig.TerminalMasterKonf = False
                ' The same wildcard Kill rule applies: having no existing .cmd file is not an
                ' error.
                Kill(Application.StartupPath & "\PhantomMaster" & "\*.cmd")
            Catch ex1 As System.IO.FileNotFoundException
            Catch ex As Exception
                MsgBox("Pri odstraňovaní .cmd súborov došlo k chybe." & vbCrLf & "(" & ex.Message & ")", MsgBoxStyle.Exclamation)
                Return False
            End Try

            gParamXMLConfig.TerminalMasterKonf = False
            ' As in the TIMEPROX case, this closes the form after the handler that started the
            ' save returns.
            DialogResult = DialogResult.OK
            Return True
        End If

        ' For example, "2" gives one item and the singular wording "terminálu".
        Dim ClockMItems() As String = Split(ClockM, ",", , CompareMethod.Text)
        Dim Plural As String

        If ClockMItems.Length = 1 Then
            Plural = "terminálu"
        Else
            Plural = "terminálov"
        End If

        If MsgBox("Naozaj chcete uložiť zadanú konfiguráciu pripojenia " & Plural & " MASTER?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Return False
        End If


        'budem mazat vsetky celkove subory
        Try
            ' Old MASTER scripts are cleared first, so only scripts for the current clocks remain.
            Kill(Application.StartupPath & "\PhantomMaster" & "\*.cmd")
        Catch ex1 As System.IO.FileNotFoundException
        Catch ex As Exception
            MsgBox("Pri odstraňovaní .cmd súborov došlo k chybe." & vbCrLf & "(" & ex.Message & ")", MsgBoxStyle.Exclamation)
            Return False
        End Try

        ZapisClockDB(Me, ClockMItems, eTypConn.PRIMARY, eTypTerminalu.eMaster, gTableConfigM)
        ZapisClockDB(Me, ClockMItems, eTypConn.SECONDARY, eTypTerminalu.eMaster, gTableConfigM)

        ' The general setup.cmd is the only call that passes AjAccessTimezone True, so
        ' KonfiguraciaMasterCfg runs for each active MASTER row once per save, during this pass.
        Dim zoznamOK As String = ""
        Dim zoznamCh As String = ""
        'zapisujem iha jeden univerzalny nie podla casovych intervalov

        ZapisZoznam(ZapisDoSuboruM("setup.cmd", gTableConfigM, "", True), "setup.cmd", zoznamOK, zoznamCh)
        ZapisZoznam(ZapisDoSuboruM("citaj.cmd", gTableConfigM), "citaj.cmd", zoznamOK, zoznamCh)
        ZapisZoznam(ZapisDoSuboruM("card.cmd", gTableConfigM), "card.cmd", zoznamOK, zoznamCh)

        Dim i As Integer
        For i = 0 To ClockMItems.Length - 1
            ' Per-clock setup, citaj and card scripts are written without the access and timezone
            ' step, for example setup2.cmd for clock "2".
            ZapisZoznam(ZapisDoSuboruM("setup.cmd", gTableConfigM, ClockMItems(i)), "setup" & ClockMItems(i) & ".cmd", zoznamOK, zoznamCh)
            ZapisZoznam(ZapisDoSuboruM("citaj.cmd", gTableConfigM, ClockMItems(i)), "citaj" & ClockMItems(i) & ".cmd", zoznamOK, zoznamCh)
            ZapisZoznam(ZapisDoSuboruM("card.cmd", gTableConfigM, ClockMItems(i)), "card" & ClockMItems(i) & ".cmd", zoznamOK, zoznamCh)
        Next
        ' Split of the non-empty ClockM always returns at least one item, so TerminalMasterKonf is
        ' set to True here.
        If ClockMItems.Length > 0 Then
            gParamXMLConfig.TerminalMasterKonf = True
        Else
            gParamXMLConfig.TerminalMasterKonf = False
        End If

        If zoznamCh = "" Then
            MsgBox("Príkazové súbory boli úspešne vygenerované.", MsgBoxStyle.Information)
        Else
            MsgBox("Úspešne vygenerované príkazové subory:" & vbCrLf & zoznamOK & vbCrLf & vbCrLf & "Nevygenerované príkazové subory:" & vbCrLf & zoznamCh, MsgBoxStyle.Exclamation)
        End If

        Return True

    End Function

    ''' <summary>
    ''' Adds Subor to the success or the failure list, separated by CRLF. For example, adding
    ''' "td.cmd" and then "pep.cmd" to an empty list gives "td.cmd" CRLF "pep.cmd".
    ''' </summary>
    Private Sub ZapisZoznam(ByVal OK As Boolean, ByVal Subor As String, ByRef zoznamOK As String, ByRef zoznamCH As String)
        If OK Then
            If zoznamOK = "" Then
                zoznamOK = Subor
            Else
                zoznamOK &= vbCrLf & Subor
            End If
        Else
            If zoznamCH = "" Then
                zoznamCH = Subor
            Else
                zoznamCH &= vbCrLf & Subor
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds one TIMEPROX script from a template. The output goes to Phantom\subor, or, when
    ''' IndexSuboru is given, to a name with the index before the extension. Only rows with AKTIVNY
    ''' "1" are used, narrowed to the one clock when an index is given. Each selected row adds a
    ''' connection header followed by its filtered template, and ExitPhantom ends the file. It
    ''' returns False for a bad name, a missing template or an IO error, and True otherwise,
    ''' including when no row matched.
    ''' </summary>
    Private Function ZapisDoSuboruT(ByVal subor As String, ByVal TableZoznamConf As DataTable, Optional ByVal IndexSuboru As String = "") As Boolean
        Dim PEPconfigName As String
        If IndexSuboru <> "" Then
            Dim SplitItems() As String = Split(subor, ".", , CompareMethod.Text)
            ' The name must have exactly one dot: "td.cmd" with index "7" becomes "td7.cmd", while
            ' a name with no dot or two dots returns False before any file is created.
            If SplitItems.Length <> 2 Then
                Return False
            End If
            PEPconfigName = SplitItems(0) & IndexSuboru & "." & SplitItems(1)
        End If


        Dim pepFile As String
        If PEPconfigName = "" Then
            pepFile = Application.StartupPath & "\Phantom\" & subor
        Else
            pepFile = Application.StartupPath & "\Phantom\" & PEPconfigName
        End If

        Dim j As Integer = 0
        ' The output file is created or overwritten at once, so even when no row matches, an empty
        ' file is left behind.
        Dim sw As New StreamWriter(pepFile)
        Dim vstFileName As String = Application.StartupPath & "\Phantom\TPRX\"
        Dim FileName As String

        ' One selected row produces one block, so a general script holds the blocks of every
        ' active terminal, one after another.
        For Each row As DataRow In TableZoznamConf.Rows
            Dim vybrany As Boolean = False
            If row("AKTIVNY") = "1" Then
                If IndexSuboru <> "" Then
                    ' The index is compared against INTCLOCK when internal clock numbers are in
                    ' use and against CLOCK otherwise; the grids apply the same switch.
                    If gParamXMLConfig.UseInternalClock = "1" Then
                        If row("INTCLOCK") = IndexSuboru Then
                            vybrany = True
                        End If
                    Else
                        If row("CLOCK") = IndexSuboru Then
                            vybrany = True
                        End If
                    End If
                Else
                    vybrany = True
                End If
                If vybrany Then
                    j = j + 1
                    Dim config As New cKonfTPRX

                    config.CLOCK = row("Clock") & ""
                    config.INTCLOCK = row("INTCLOCK") & ""
                    config.PEP = row("PEP") & ""
                    config.TYPPRIPOJ = row("TYPPRIPOJ") & ""
                    config.RYCHLOST = row("RYCHLOST") & ""
                    config.PORT = row("PORT") & ""
                    config.POPIS = row("POPIS") & ""
                    config.IPADRESA = row("IPADRESA") & ""
                    config.KARTY = row("KARTY") & ""
                    config.SALDODAT = row("SALDODAT") & ""
                    config.AKTIVNY = row("AKTIVNY") & ""
                    config.CARDDOWN = row("CARDDOWN") & ""
                    config.PRERUSDOWN = row("PRERUSDOWN") & ""
                    config.PARAM1 = row("PARAM1") & ""
                    config.PARAM2 = row("PARAM2") & ""

                    ' FileName is declared outside the row loop and keeps its value, so after the
                    ' first row the fallback checks below are skipped unless a per-clock folder
                    ' resets it.
                    Dim sr As StreamReader = Nothing
                    'preberanie celeho obsahu zo suboru A zapisovanie po riadkoch do suboru B
                    Try
                        If IndexSuboru <> "" Then
                            ' A per-clock folder Phantom\TPRX\Timeprox<index> holding this
                            ' template takes precedence; if the folder exists but lacks the file,
                            ' FileName is cleared so the shared template is used.
                            If Directory.Exists(vstFileName & "Timeprox" & IndexSuboru) Then
                                FileName = vstFileName & "Timeprox" & IndexSuboru & "\" & subor
                                If Not File.Exists(FileName) Then
                                    FileName = ""
                                End If
                            End If
                        End If

                        ' Shared template location Phantom\TPRX\Timeprox. A missing folder or file
                        ' shows a message and returns False; the output file has already been
                        ' created and stays on disk.
                        If FileName = "" Then
                            If Not Directory.Exists(vstFileName & "Timeprox") Then
                                MsgBox("Adresár '" & vstFileName & "Timeprox' neexistuje.", MsgBoxStyle.Critical)
                                sw.Close()
                                Return False
                            End If

                            FileName = vstFileName & "Timeprox\" & subor

                            If Not File.Exists(FileName) Then
                                MsgBox("Súbor '" & FileName & "' neexistuje.", MsgBoxStyle.Critical)
                                sw.Close()
                                Return False
                            End If
                        End If

                        sr = New StreamReader(FileName)
                        Dim Line As String
                        Dim WRITE As Boolean = False
                        'zapisujem obsah a doplnam udaje
                        If config.TYPPRIPOJ = "SP" Then
                            ' For serial connections ("SP") the header is BAUD, PORT and CLOCK
                            ' taken from the row; for example, RYCHLOST "9600" gives "BAUD =
                            ' 9600".
                            Line = "BAUD = " & config.RYCHLOST
                            sw.WriteLine(Line)
                            'za bodom '2.' nastavujem port do ktoreho je pripojeny terminal                    
                            Line = "PORT = " & config.PORT
                            sw.WriteLine(Line)
                            'za bodom '2.' nastavujem clock terminalu , na ktory posielam udaje
                            Line = "CLOCK = " & config.CLOCK
                            sw.WriteLine(Line)

                            ' Template lines starting with BAUD, PORT, CLOCK or MEDIA, and a line
                            ' that is just EXITPHANTOM, are dropped because the header and the
                            ' final ExitPhantom replace them. A SENDPEP line is rewritten with the
                            ' row's PEP, and every other line is copied. The match looks only at a
                            ' prefix, so a line such as "CLOCKS..." is dropped too.
                            Do
                                Line = sr.ReadLine()
                                If Mid(Line, 1, 4).ToUpper = "BAUD" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 4).ToUpper = "PORT" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 7).ToUpper = "SENDPEP" Then
                                    Line = "SENDPEP " & config.PEP
                                    WRITE = True
                                ElseIf Mid(Line, 1, 5).ToUpper = "CLOCK" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 5).ToUpper = "MEDIA" Then
                                    WRITE = False
                                ElseIf Trim(Line).ToUpper = "EXITPHANTOM" Then
                                    WRITE = False
                                Else
                                    WRITE = True
                                End If

                                ' Blank lines are skipped. When ReadLine returns Nothing at the
                                ' end of the file, VB treats Nothing as equal to "", so the last
                                ' pass writes nothing before the loop exits.
                                If WRITE AndAlso Line <> "" Then    'toto je preto aby sa v texte saldo mohol nachadzat retazec : CLOCK
                                    ' For saldo.cmd, a per-clock script renames "saldo.dat" to
                                    ' SALDO<id>.DAT, for example SALDO7.DAT. A line that begins
                                    ' with TableDownLoad is then cut after its first ".DAT" and
                                    ' rebuilt from the first three characters of SALDODAT. Each
                                    ' character that is not "-" adds " card", ", alpha" and ",
                                    ' alpha" in turn. For example, "TableDownLoad SALDO7.DAT, x"
                                    ' with SALDODAT "X-X" becomes "TableDownLoad SALDO7.DAT, card,
                                    ' alpha". An empty SALDODAT adds all three parts, because Mid
                                    ' returns "" and "" is not "-".
                                    If subor.ToUpper = "SALDO.CMD" Then
                                        Dim ClockName As String
                                        If IndexSuboru <> "" Then
                                            If gParamXMLConfig.UseInternalClock = "1" Then
                                                ClockName = "SALDO" & config.INTCLOCK & ".DAT"
                                            Else
                                                ClockName = "SALDO" & config.CLOCK & ".DAT"
                                            End If
                                            Line = Replace(Line, "saldo.dat", ClockName, , , CompareMethod.Text)
                                        End If
                                        If InStr(Line.ToUpper, UCase("TableDownLoad"), CompareMethod.Text) = 1 Then
                                            Dim prichod As Integer = InStr(Line.ToUpper, ".DAT", CompareMethod.Text)
                                            If prichod > 0 Then
                                                Dim rozsirene As String = Mid(Line, 1, prichod + 3) & ","
                                                If Mid(config.SALDODAT, 1, 1) <> "-" Then
                                                    rozsirene = rozsirene & " card"
                                                End If
                                                If Mid(config.SALDODAT, 2, 1) <> "-" Then
                                                    rozsirene = rozsirene & ", alpha"
                                                End If
                                                If Mid(config.SALDODAT, 3, 1) <> "-" Then
                                                    rozsirene = rozsirene & ", alpha"
                                                End If
                                                Line = rozsirene
                                            End If
                                        End If
                                    End If
                                    ' Unlike the saldo rename, this applies to general scripts as
                                    ' well, so every row's block refers to its own TTABLE<id>.TAB
                                    ' file.
                                    If subor.ToUpper = "TTABLE.CMD" Then
                                        Dim ClockName As String
                                        If gParamXMLConfig.UseInternalClock = "1" Then
                                            ClockName = "TTABLE" & config.INTCLOCK & ".TAB"
                                        Else
                                            ClockName = "TTABLE" & config.CLOCK & ".TAB"
                                        End If
                                        Line = Replace(Line, "ttable.tab", ClockName, , , CompareMethod.Text)
                                    End If
                                    sw.WriteLine(Line)
                                End If
                            Loop Until Line Is Nothing
                        Else
                            ' For any connection type other than "SP", the header adds the IP
                            ' address to the CLOCK line as "CLOCK = <clock>,<ip>" and forces
                            ' "MEDIA = TCP" ahead of BAUD and PORT.
                            WRITE = False
                            Line = "CLOCK = " & config.CLOCK & "," & config.IPADRESA
                            sw.WriteLine(Line)
                            Line = "MEDIA = TCP"
                            sw.WriteLine(Line)
                            Line = "BAUD = " & config.RYCHLOST
                            sw.WriteLine(Line)
                            'za bodom '2.' nastavujem port do ktoreho je pripojeny terminal                    
                            Line = "PORT = " & config.PORT
                            sw.WriteLine(Line)

                            ' The same filter and rewrites as the serial branch, so the two
                            ' branches differ only in the header they write.
                            Do
                                Line = sr.ReadLine()
                                If Mid(Line, 1, 4).ToUpper = "BAUD" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 4).ToUpper = "PORT" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 5).ToUpper = "CLOCK" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 5).ToUpper = "MEDIA" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 7).ToUpper = "SENDPEP" Then
                                    Line = "SENDPEP " & config.PEP
                                    WRITE = True
                                ElseIf Trim(Line).ToUpper = "EXITPHANTOM" Then
                                    WRITE = False
                                Else
                                    WRITE = True
                                End If
                                If WRITE AndAlso Line <> "" Then    'toto je preto aby sa v texte saldo mohol nachadzat retazec : CLOCK
                                    If subor.ToUpper = "SALDO.CMD" Then
                                        Dim ClockName As String
                                        If IndexSuboru <> "" Then
                                            If gParamXMLConfig.UseInternalClock = "1" Then
                                                ClockName = "SALDO" & config.INTCLOCK & ".DAT"
                                            Else
                                                ClockName = "SALDO" & config.CLOCK & ".DAT"
                                            End If
                                            Line = Replace(Line, "saldo.dat", ClockName, , , CompareMethod.Text)
                                        End If
                                        If InStr(Line.ToUpper, UCase("TableDownLoad"), CompareMethod.Text) = 1 Then
                                            Dim prichod As Integer = InStr(Line.ToUpper, ".DAT", CompareMethod.Text)
                                            If prichod > 0 Then
                                                Dim rozsirene As String = Mid(Line, 1, prichod + 3) & ","
                                                If Mid(config.SALDODAT, 1, 1) <> "-" Then
                                                    rozsirene = rozsirene & " card"
                                                End If
                                                If Mid(config.SALDODAT, 2, 1) <> "-" Then
                                                    rozsirene = rozsirene & ", alpha"
                                                End If
                                                If Mid(config.SALDODAT, 3, 1) <> "-" Then
                                                    rozsirene = rozsirene & ", alpha"
                                                End If
                                                Line = rozsirene
                                            End If
                                        End If
                                    End If
                                    If subor.ToUpper = "TTABLE.CMD" Then
                                        Dim ClockName As String
                                        If gParamXMLConfig.UseInternalClock = "1" Then
                                            ClockName = "TTABLE" & config.INTCLOCK & ".TAB"
                                        Else
                                            ClockName = "TTABLE" & config.CLOCK & ".TAB"
                                        End If
                                        Line = Replace(Line, "ttable.tab", ClockName, , , CompareMethod.Text)
                                    End If
                                    sw.WriteLine(Line)
                                End If
                            Loop Until Line Is Nothing
                        End If
                        ' The reader is closed after each row; the next selected row opens the
                        ' template again and reads it from the start.
                        sr.Close()
                    Catch ex As Exception
                        ' Any failure closes both streams and returns False, leaving the partly
                        ' written output file on disk.
                        If Not sr Is Nothing Then
                            sr.Close()
                        End If
                        sw.Close()
                        MsgBox("Chyba pri vytváraní súboru " & pepFile & "." & vbCrLf & vbCrLf & ex.Message)
                        Return False
                    End Try
                    config = Nothing
                End If
            End If
        Next

        ' ExitPhantom is appended once, only when at least one block was written; a script with no
        ' matching row stays empty.
        If j > 0 Then  'pridane iba ked je nieco zapnute 2.3.2007 1.1.1.1.1.45
            Dim Line = "ExitPhantom"
            sw.WriteLine(Line)
        End If
        If Not sw Is Nothing Then
            sw.Close()
        End If
        Return True

    End Function


    ''' <summary>
    ''' Builds one MASTER script from the single template folder PhantomMaster\MSTR\Master, which
    ''' has no per-clock override. Row selection, the output name and the header follow
    ''' ZapisDoSuboruT, but the rewrites concern MASTER commands. With AjAccessTimezone set,
    ''' KonfiguraciaMasterCfg is also called for each selected row, and a True result from it stops
    ''' the method with False.
    ''' </summary>
    Private Function ZapisDoSuboruM(ByVal subor As String, ByVal TableZoznamConf As DataTable, Optional ByVal IndexSuboru As String = "", Optional ByVal AjAccessTimezone As Boolean = False) As Boolean
        Dim PEPconfigName As String
        If IndexSuboru <> "" Then
            Dim SplitItems() As String = Split(subor, ".", , CompareMethod.Text)
            ' Same name rule as ZapisDoSuboruT: "card.cmd" with index "2" becomes "card2.cmd".
            If SplitItems.Length <> 2 Then
                Return False
            End If
            PEPconfigName = SplitItems(0) & IndexSuboru & "." & SplitItems(1)
        End If

        Dim pepFile As String
        If PEPconfigName = "" Then
            pepFile = Application.StartupPath & "\PhantomMaster\" & subor
        Else
            pepFile = Application.StartupPath & "\PhantomMaster\" & PEPconfigName
        End If

        Dim j As Integer = 0
        Dim sw As New StreamWriter(pepFile)

        Dim vstFileName As String = Application.StartupPath & "\PhantomMaster\MSTR\"
        Dim FileName As String
        For Each row As DataRow In TableZoznamConf.Rows
            Dim vybrany As Boolean = False
            If row("AKTIVNY") = "1" Then
                If IndexSuboru <> "" Then
                    If gParamXMLConfig.UseInternalClock = "1" Then
                        If row("INTCLOCK") = IndexSuboru Then
                            vybrany = True
                        End If
                    Else
                        If row("CLOCK") = IndexSuboru Then
                            vybrany = True
                        End If
                    End If
                Else
                    vybrany = True
                End If
                If vybrany Then
                    j = j + 1
                    Dim config As New cKonfMASTER

                    config.CLOCK = row("Clock") & ""
                    config.INTCLOCK = row("INTClock") & ""
                    config.ADR = row("ADR") & ""
                    config.TYPPRIPOJ = row("TYPPRIPOJ") & ""
                    config.RYCHLOST = row("RYCHLOST") & ""
                    config.PORT = row("PORT") & ""
                    config.POPIS = row("POPIS") & ""
                    config.IPADRESA = row("IPADRESA") & ""
                    config.ACCESS = row("ACCESS") & ""
                    config.AKTIVNY = row("AKTIVNY") & ""
                    config.DOT = row("DOT") & ""

                    Dim sr As StreamReader = Nothing
                    'preberanie celeho obsahu zo suboru A zapisovanie po riadkoch do suboru B
                    Try
                        ' The template folder and file are checked again for every selected row; a
                        ' missing one shows a message and returns False, leaving the output file
                        ' as far as it was written.
                        If Not Directory.Exists(vstFileName & "Master") Then
                            MsgBox("Adresár '" & vstFileName & "Master' neexistuje.", MsgBoxStyle.Critical)
                            sw.Close()
                            Return False
                        End If

                        FileName = vstFileName & "Master\" & subor

                        If Not File.Exists(FileName) Then
                            MsgBox("Súbor '" & FileName & "' neexistuje.", MsgBoxStyle.Critical)
                            sw.Close()
                            Return False
                        End If

                        sr = New StreamReader(FileName)
                        Dim Line As String
                        Dim WRITE As Boolean = False
                        'zapisujem obsah a doplnam udaje
                        If config.TYPPRIPOJ = "SP" Then
                            'za bodom '2.' nastavujem rychlost prenosu
                            'Ak je terminal v TCP üodpajany priamo na PC napr. Moxa, potom netreba prenos od PC na modem
                            Line = "BAUD = " & config.RYCHLOST
                            sw.WriteLine(Line)
                            'za bodom '2.' nastavujem port do ktoreho je pripojeny terminal                    
                            Line = "PORT = " & config.PORT
                            sw.WriteLine(Line)
                            'za bodom '2.' nastavujem clock terminalu , na ktory posielam udaje
                            Line = "CLOCK = " & config.CLOCK
                            sw.WriteLine(Line)
                            ' Lines starting with BAUD, PORT, CLOCK or MEDIA, and EXITPHANTOM, are
                            ' dropped. SendConfiguration and SendTimezone lines are replaced with
                            ' paths under the row's ADR, and Like with no wildcard acts as a
                            ' case-insensitive equality on the prefix. A SendTerminalConfiguration
                            ' line expands into one line per ACCESS item: ADR "D1" with ACCESS
                            ' "1,3" writes "...D1\ACCES1.cfg" and "...D1\ACCES3.cfg". An empty
                            ' ACCESS still gives one line, because Split of an empty string
                            ' returns a single empty item.
                            Do
                                Line = sr.ReadLine()
                                If Mid(Line, 1, 4).ToUpper = "BAUD" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 4).ToUpper = "PORT" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 5).ToUpper = "CLOCK" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 5).ToUpper = "MEDIA" Then
                                    WRITE = False
                                ElseIf Trim(Line).ToUpper = "EXITPHANTOM" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 17).ToUpper Like UCase("SendConfiguration") Then
                                    Line = "SendConfiguration " & config.ADR & "\master.cfg"
                                    WRITE = True
                                ElseIf Mid(Line, 1, 12).ToUpper Like UCase("SendTimezone") Then
                                    Line = "SendTimeZone " & config.ADR & "\timezone.cfg"
                                    WRITE = True
                                ElseIf Mid(Line, 1, 25).ToUpper = UCase("SendTerminalConfiguration") Then
                                    WRITE = False
                                    Dim items() As String = Split(config.ACCESS, ",", , CompareMethod.Text)
                                    Dim i As Integer
                                    For i = 0 To items.Length - 1
                                        Line = "SendTerminalConfiguration " & config.ADR & "\ACCES" & items(i) & ".cfg"
                                        sw.WriteLine(Line)
                                    Next
                                Else
                                    WRITE = True
                                End If
                                ' Lines kept from the template also have the cDirM token replaced
                                ' with ADR; the expanded SendTerminalConfiguration lines were
                                ' already written inside the loop and are not written again here.
                                If WRITE AndAlso Line <> "" Then
                                    Line = Replace(Line, cDirM, config.ADR, , , CompareMethod.Text)
                                    sw.WriteLine(Line)
                                End If
                            Loop Until Line Is Nothing
                        Else
                            ' The TCP header has the same shape as in ZapisDoSuboruT: the clock
                            ' with the IP address, then MEDIA = TCP, BAUD and PORT.
                            WRITE = False
                            Line = "CLOCK = " & config.CLOCK & "," & config.IPADRESA
                            sw.WriteLine(Line)
                            Line = "MEDIA = TCP"
                            sw.WriteLine(Line)
                            Line = "BAUD = " & config.RYCHLOST
                            sw.WriteLine(Line)
                            'za bodom '2.' nastavujem port do ktoreho je pripojeny terminal                    
                            Line = "PORT = " & config.PORT
                            sw.WriteLine(Line)

                            Do
                                Line = sr.ReadLine()
                                If Mid(Line, 1, 4).ToUpper = "BAUD" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 4).ToUpper = "PORT" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 5).ToUpper = "CLOCK" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 5).ToUpper = "MEDIA" Then
                                    WRITE = False
                                ElseIf Trim(Line).ToUpper = "EXITPHANTOM" Then
                                    WRITE = False
                                ElseIf Mid(Line, 1, 17).ToUpper Like UCase("SendConfiguration") Then
                                    Line = "SendConfiguration " & config.ADR & "\master.cfg"
                                    WRITE = True
                                ElseIf Mid(Line, 1, 12).ToUpper Like UCase("SendTimezone") Then
                                    Line = "SendTimeZone " & config.ADR & "\timezone.cfg"
                                    WRITE = True
                                ElseIf Mid(Line, 1, 25).ToUpper = UCase("SendTerminalConfiguration") Then
                                    WRITE = False
                                    Dim items() As String = Split(config.ACCESS, ",", , CompareMethod.Text)
                                    Dim i As Integer
                                    For i = 0 To items.Length - 1
                                        Line = "SendTerminalConfiguration " & config.ADR & "\ACCES" & items(i) & ".cfg"
                                        sw.WriteLine(Line)
                                    Next
                                ElseIf Mid(Line, 1, 18).ToUpper = UCase("SendPermittedCARDS") Then
                                    Line = "SendPermittedCARDS cards" & IndexSuboru & ".dat"
                                    WRITE = True
                                Else
                                    WRITE = True
                                End If
                                If WRITE AndAlso Line <> "" Then
                                    Line = Replace(Line, cDirM, config.ADR, , , CompareMethod.Text)
                                    sw.WriteLine(Line)
                                End If
                            Loop Until Line Is Nothing
                        End If
                        sr.Close()

                        ' When internal clock numbers are used, INTCLOCK is passed as the clock
                        ' and CLOCK as the extra value; otherwise CLOCK is passed with an empty
                        ' extra. A True result from KonfiguraciaMasterCfg closes the writer and
                        ' makes the whole script count as failed.
                        If AjAccessTimezone Then
                            Dim ClockM As String
                            Dim PEPEclock As String = ""
                            If gParamXMLConfig.UseInternalClock = "1" Then
                                ClockM = config.INTCLOCK
                                PEPEclock = config.CLOCK
                            Else
                                ClockM = config.CLOCK
                                PEPEclock = ""
                            End If
                            If KonfiguraciaMasterCfg(Me, ClockM, eTypZmenyMasterCfg.eAccess, config.ADR, config.ACCESS, config.DOT, PEPEclock) Then
                                sw.Close()
                                Return False
                            End If
                        End If
                    Catch ex As Exception
                        If Not sr Is Nothing Then
                            sr.Close()
                        End If
                        sw.Close()

                        MsgBox("Chyba pri vytváraní súboru " & pepFile & "." & vbCrLf & vbCrLf & ex.Message)
                        Return False
                    End Try
                    config = Nothing
                End If
            End If
        Next
        ' As in the TIMEPROX writer, ExitPhantom ends the file only when at least one row was
        ' written.
        If j > 0 Then
            Dim Line1 = "ExitPhantom"
            sw.WriteLine(Line1)
        End If
        If Not sw Is Nothing Then
            sw.Close()
        End If

        Return True
    End Function


    ''' <summary>
    ''' Opens the detail dialog in insert mode with a blank cKonfTPRX. On OK, all fifteen fields are
    ''' copied into a new row, the row is appended to gTableConfigT and the grid moves to the last
    ''' row. The grid is refreshed whether or not the dialog was confirmed.
    ''' </summary>
    Private Sub gridKonfT_OnVlozit() Handles gridKonfT.OnVlozit

        Dim form As New frmParamTermT2Det

        Dim zaznam As New cKonfTPRX
        form.KonfT = zaznam
        form.Init(True)
        If form.ShowDialog(Me) = DialogResult.OK Then
            Dim row As DataRow
            row = gTableConfigT.NewRow
            row("Clock") = form.KonfT.CLOCK
            row("PEP") = form.KonfT.PEP
            row("TYPPRIPOJ") = form.KonfT.TYPPRIPOJ
            row("RYCHLOST") = form.KonfT.RYCHLOST
            row("PORT") = form.KonfT.PORT
            row("POPIS") = form.KonfT.POPIS
            row("IPADRESA") = form.KonfT.IPADRESA
            row("KARTY") = form.KonfT.KARTY
            row("SALDODAT") = form.KonfT.SALDODAT
            row("AKTIVNY") = form.KonfT.AKTIVNY
            row("INTCLOCK") = form.KonfT.INTCLOCK
            row("CARDDOWN") = form.KonfT.CARDDOWN
            row("PRERUSDOWN") = form.KonfT.PRERUSDOWN
            row("PARAM1") = form.KonfT.PARAM1
            row("PARAM2") = form.KonfT.PARAM2
            gTableConfigT.Rows.Add(row)
            gridKonfT.SetGridPosition(gTableConfigT.Rows.Count - 1)
        End If

        gridKonfT.RefreshControl()

        form = Nothing

    End Sub


    Private Sub gridKonfT_OnOdstranit() Handles gridKonfT.OnOdstranit

        ' The handler does nothing when no row is selected.
        If gridKonfT.CurrentObject Is Nothing Then
            Exit Sub
        End If
        Dim row As DataRow = gridKonfT.CurrentObject.row
        ' Rows.Remove takes the row out of the shared table for good, so it is absent from the
        ' next save and is not brought back by cancelling the form.
        gTableConfigT.Rows.Remove(row)
        If gTableConfigT.Rows.Count = 0 Then

            gTableConfigT.Clear()

        End If

        ' Disables Edit and Delete once the table is empty.
        NastavTlacidloGridKonfT()

    End Sub


    ''' <summary>
    ''' Copies the selected row into a cKonfTPRX, shows it in edit mode and, on OK, writes the
    ''' fields back into that same DataRow. KARTY and SALDODAT are written back from zaznam and not
    ''' from form.KonfT, so the bulk menu mnuHromPocetKariet remains the route for changing them.
    ''' </summary>
    Private Sub gridKonfT_OnOpravit() Handles gridKonfT.OnOpravit

        If gridKonfT.CurrentObject Is Nothing Then
            Exit Sub
        End If

        Dim row As DataRow = gridKonfT.CurrentObject.row
        Dim form As New frmParamTermT2Det

        Dim zaznam As New cKonfTPRX
        zaznam.CLOCK = row("Clock") & ""
        zaznam.PEP = row("PEP") & ""
        zaznam.TYPPRIPOJ = row("TYPPRIPOJ") & ""
        zaznam.RYCHLOST = row("RYCHLOST") & ""
        zaznam.PORT = row("PORT") & ""
        zaznam.POPIS = row("POPIS") & ""
        zaznam.IPADRESA = row("IPADRESA") & ""
        zaznam.KARTY = row("KARTY") & ""
        zaznam.SALDODAT = row("SALDODAT") & ""
        zaznam.AKTIVNY = row("AKTIVNY") & ""
        zaznam.INTCLOCK = row("INTCLOCK") & ""
        zaznam.CARDDOWN = row("CARDDOWN") & ""
        zaznam.PRERUSDOWN = row("PRERUSDOWN") & ""
        zaznam.PARAM1 = row("PARAM1") & ""
        zaznam.PARAM2 = row("PARAM2") & ""

        form.KonfT = zaznam
        form.Init(False)
        If form.ShowDialog(Me) = DialogResult.OK Then
            row("Clock") = form.KonfT.CLOCK
            row("PEP") = form.KonfT.PEP
            row("TYPPRIPOJ") = form.KonfT.TYPPRIPOJ
            row("RYCHLOST") = form.KonfT.RYCHLOST
            row("PORT") = form.KonfT.PORT
            row("POPIS") = form.KonfT.POPIS
            row("IPADRESA") = form.KonfT.IPADRESA
            'pri editacii zoznamu terminalov terminal Timeprox nemenim tieto udaje v tomto forme
            row("KARTY") = zaznam.KARTY
            row("SALDODAT") = zaznam.SALDODAT
            row("AKTIVNY") = form.KonfT.AKTIVNY
            row("INTCLOCK") = form.KonfT.INTCLOCK
            row("CARDDOWN") = form.KonfT.CARDDOWN
            row("PRERUSDOWN") = form.KonfT.PRERUSDOWN
            row("PARAM1") = form.KonfT.PARAM1
            row("PARAM2") = form.KonfT.PARAM2
        End If

        form = Nothing

    End Sub


    ''' <summary>
    ''' MASTER insert: the same flow as gridKonfT_OnVlozit for eleven fields. It also calls
    ''' NastavTlacidloGridKonfM, which updates the buttons and, through KontrolaUpozPS, the warning
    ''' labels once the table has a row.
    ''' </summary>
    Private Sub gridKonfM_OnVlozit() Handles gridKonfM.OnVlozit

        Dim form As New frmParamTermM2Det

        Dim zaznam As New cKonfMASTER
        form.KonfM = zaznam
        form.Init(True)
        If form.ShowDialog(Me) = DialogResult.OK Then
            Dim row As DataRow
            row = gTableConfigM.NewRow
            row("Clock") = form.KonfM.CLOCK
            row("INTCLOCK") = form.KonfM.INTCLOCK
            row("ADR") = form.KonfM.ADR
            row("TYPPRIPOJ") = form.KonfM.TYPPRIPOJ
            row("RYCHLOST") = form.KonfM.RYCHLOST
            row("PORT") = form.KonfM.PORT
            row("POPIS") = form.KonfM.POPIS
            row("IPADRESA") = form.KonfM.IPADRESA
            row("ACCESS") = form.KonfM.ACCESS
            row("AKTIVNY") = form.KonfM.AKTIVNY
            row("DOT") = form.KonfM.DOT
            gTableConfigM.Rows.Add(row)
            'vyhladam v gride, ktory je naplneny az spatne po form.ShowDialog(Me) a nie predtym ako spravi ShowDialog, 
            'tento zaznam a oznacim ho ako current zaznam
            gridKonfM.SetGridPosition(gTableConfigM.Rows.Count - 1)
        End If

        gridKonfM.RefreshControl()
        NastavTlacidloGridKonfM()

        form = Nothing

    End Sub


    ''' <summary>
    ''' Removes the selected MASTER row from the shared table, then updates the buttons and the
    ''' warning labels.
    ''' </summary>
    Private Sub gridKonfM_OnOdstranit() Handles gridKonfM.OnOdstranit

        If gridKonfM.CurrentObject Is Nothing Then
            Exit Sub
        End If
        Dim row As DataRow = gridKonfM.CurrentObject.row
        gTableConfigM.Rows.Remove(row)
        If gTableConfigM.Rows.Count = 0 Then
            gTableConfigM.Clear()
        End If

        NastavTlacidloGridKonfM()

    End Sub


    ''' <summary>
    ''' Edits the selected MASTER row in place; unlike the TIMEPROX edit, every field, ADR and
    ''' ACCESS included, is taken from the dialog result.
    ''' </summary>
    Private Sub gridKonfM_OnOpravit() Handles gridKonfM.OnOpravit

        If gridKonfM.CurrentObject Is Nothing Then
            Exit Sub
        End If
        Dim row As DataRow = gridKonfM.CurrentObject.row
        Dim form As New frmParamTermM2Det

        Dim zaznam As New cKonfMASTER
        zaznam.CLOCK = row("Clock") & ""
        zaznam.INTCLOCK = row("INTCLOCK") & ""
        zaznam.ADR = row("ADR") & ""
        zaznam.TYPPRIPOJ = row("TYPPRIPOJ") & ""
        zaznam.RYCHLOST = row("RYCHLOST") & ""
        zaznam.PORT = row("PORT") & ""
        zaznam.POPIS = row("POPIS") & ""
        zaznam.IPADRESA = row("IPADRESA") & ""
        zaznam.ACCESS = row("ACCESS") & ""
        zaznam.AKTIVNY = row("AKTIVNY") & ""
        zaznam.DOT = row("DOT") & ""

        form.KonfM = zaznam
        form.Init(False)
        If form.ShowDialog(Me) = DialogResult.OK Then
            row("Clock") = form.KonfM.CLOCK
            row("INTCLOCK") = form.KonfM.INTCLOCK
            row("ADR") = form.KonfM.ADR
            row("TYPPRIPOJ") = form.KonfM.TYPPRIPOJ
            row("RYCHLOST") = form.KonfM.RYCHLOST
            row("PORT") = form.KonfM.PORT
            row("POPIS") = form.KonfM.POPIS
            row("IPADRESA") = form.KonfM.IPADRESA
            row("ACCESS") = form.KonfM.ACCESS
            row("AKTIVNY") = form.KonfM.AKTIVNY
            row("DOT") = form.KonfM.DOT
        End If

        form = Nothing

    End Sub


    ''' <summary>
    ''' Edit and Delete are enabled only while gTableConfigT has at least one row.
    ''' </summary>
    Private Sub NastavTlacidloGridKonfT()
        If gTableConfigT.Rows.Count = 0 Then
            gridKonfT.ButtonOpravit.Enabled = False
            gridKonfT.ButtonOdstranit.Enabled = False
        Else
            gridKonfT.ButtonOpravit.Enabled = True
            gridKonfT.ButtonOdstranit.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same rule for the MASTER grid, followed by a recheck of the warning labels, because they
    ''' depend on the row count.
    ''' </summary>
    Private Sub NastavTlacidloGridKonfM()
        If gTableConfigM.Rows.Count = 0 Then
            gridKonfM.ButtonOpravit.Enabled = False
            gridKonfM.ButtonOdstranit.Enabled = False
        Else
            gridKonfM.ButtonOpravit.Enabled = True
            gridKonfM.ButtonOdstranit.Enabled = True
        End If
        KontrolaUpozPS()
    End Sub

    ''' <summary>
    ''' Save sequence. For each enabled terminal type, the list file is deleted, a protocol line is
    ''' logged, and a header plus one line per row is appended. MASTER rows must first have distinct
    ''' ADR folders. KontrolaDuplicityClock then receives ClockT and ClockM, and the script
    ''' generators run on them. The form closes with OK only when both generators return True; any
    ''' earlier failure exits and leaves the form open.
    ''' </summary>
    Private Sub cmdPotvrdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPotvrdit.Click
        Dim dr As DataRow
        Dim Zoznam As String

        If gParamXMLConfig.TerminalTimeprox Then
            Zoznam = Application.StartupPath & "\ZoznamTermT.dat"

            ' The list file is deleted first because ZapisKonfTerminaluT only appends.
            Try
                If File.Exists(Zoznam) Then
                    File.Delete(Zoznam)
                End If
            Catch ex As Exception
                MsgBox("Pri odstraňovaní pôvodného súboru " & Zoznam & " došlo k chybe." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                Exit Sub
            End Try

            Dim ClockTZoznam As String = ""
            For Each dr In gTableConfigT.Rows
                If ClockTZoznam <> "" Then
                    ClockTZoznam = ClockTZoznam & ","
                End If
                ' Each entry is CLOCK-AKTIVNY; for example, clocks 5 (active) and 7 (inactive)
                ' give "5-1,7-0".
                ClockTZoznam = ClockTZoznam & dr("CLOCK") & "-" & dr("AKTIVNY")
            Next

            If ClockTZoznam <> "" Then
                ZapisDoProtokolSuboru("Konfigurácia terminálov TIMEPROX: " & ClockTZoznam, "", False)
            End If


            ' With header text given, ZapisKonfTerminaluT never reads dr, so whatever row dr holds
            ' after the loop does not matter; the "#" prefix sets the header apart from data
            ' lines.
            If Not ZapisKonfTerminaluT(dr, "#CLOCK|PEP|TYPPRIPOJ|RYCHLOST|PORT|IPADRESA|KARTY|SALDODAT|AKTIVNY|POPIS|INTCLOCK|CARDDOWN") Then
                Exit Sub
            End If

            For Each dr In gTableConfigT.Rows
                If Not ZapisKonfTerminaluT(dr) Then
                    Exit Sub
                End If
            Next
        End If


        If gParamXMLConfig.TerminalMaster Then
            Dim j, i As Integer
            Dim Vstup1, Vstup2 As String
            If Not gTableConfigM Is Nothing Then
                ' Each row's trimmed ADR is compared with every earlier row. Because of Option
                ' Compare Text, " D1" and "d1" count as the same folder and stop the save with a
                ' message.
                For j = 0 To gTableConfigM.Rows.Count - 1
                    Vstup1 = Trim(gTableConfigM.Rows(j)("ADR") & "")
                    For i = 0 To j - 1
                        Vstup2 = Trim(gTableConfigM.Rows(i)("ADR") & "")
                        If Vstup2 = Vstup1 Then
                            MsgBox("Konfiguračný adresár " & Vstup1 & " je priradený viacerým terminálom MASTER.", MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                    Next
                Next

                Zoznam = Application.StartupPath & "\ZoznamTermM.dat"
                Try
                    If File.Exists(Zoznam) Then
                        File.Delete(Zoznam)
                    End If
                Catch ex As Exception
                    MsgBox("Pri odstraňovaní pôvodného súboru " & Zoznam & " došlo k chybe." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                    Exit Sub
                End Try

                Dim ClockTZoznam As String = ""
                For Each dr In gTableConfigM.Rows
                    If ClockTZoznam <> "" Then
                        ClockTZoznam = ClockTZoznam & ","
                    End If
                    ' Each entry is CLOCK (ACCESS)-AKTIVNY; for example, "7 (1,3)-1".
                    ClockTZoznam = ClockTZoznam & dr("CLOCK") & " (" & dr("ACCESS") & ")-" & dr("AKTIVNY")
                Next

                If ClockTZoznam <> "" Then
                    ZapisDoProtokolSuboru("Konfigurácia terminálov MASTER: " & ClockTZoznam, "", False)
                End If


                If Not ZapisKonfTerminaluM(dr, "#CLOCK|ADR|TYPPRIPOJ|RYCHLOST|PORT|IPADRESA|ACCESS|AKTIVNY|POPIS|INTCLOCK") Then
                    Exit Sub
                End If


                For Each dr In gTableConfigM.Rows
                    If Not ZapisKonfTerminaluM(dr) Then
                        Exit Sub
                    End If
                Next
            End If
        End If


        ' The comma-separated clock lists read by UlozenieCMDT and UlozenieCMDM come from the call
        ' to KontrolaDuplicityClock.
        Dim ClockM, ClockT As String

        If KontrolaDuplicityClock(ClockT, ClockM, True) Then

            Dim OK1, OK2 As Boolean

            ' The MASTER scripts are generated even when the TIMEPROX step failed or was declined,
            ' because both calls run before the results are checked.
            OK1 = UlozenieCMDT(ClockT)
            OK2 = UlozenieCMDM(ClockM)

            If OK1 = False Or OK2 = False Then
                Exit Sub
            End If
            DialogResult = DialogResult.OK

        End If

    End Sub

    ''' <summary>
    ''' Only sets DialogResult. Rows already added, changed or removed in the global tables stay as
    ''' they are, and no file is written.
    ''' </summary>
    Private Sub cmdZrusit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdZrusit.Click

        DialogResult = DialogResult.Cancel

    End Sub


    ''' <summary>
    ''' Applies the dialog's SALDODAT and KARTY to every TIMEPROX row, overwriting the values of
    ''' each terminal; the change takes effect on disk at the next save.
    ''' </summary>
    Private Sub mnuHromPocetKariet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHromPocetKariet.Click
        Dim form As New frmParamTermT2HZ

        Dim zaznam As New cKonfTPRX
        form.KonfT = zaznam
        If form.ShowDialog(Me) = DialogResult.OK Then
            If Not form.KonfT Is Nothing Then
                For Each row As DataRow In gTableConfigT.Rows
                    row("SALDODAT") = form.KonfT.SALDODAT
                    row("KARTY") = form.KonfT.KARTY
                Next
            End If
        End If


        form = Nothing

    End Sub

    ''' <summary>
    ''' Sets the same PEP value on every TIMEPROX row after the dialog is confirmed.
    ''' </summary>
    Private Sub mnuHromPEP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHromPEP.Click
        Dim form As New frmParamTermT2HZPEP

        Dim zaznam As New cKonfTPRX
        form.KonfT = zaznam
        If form.ShowDialog(Me) = DialogResult.OK Then
            If Not form.KonfT Is Nothing Then
                For Each row As DataRow In gTableConfigT.Rows
                    row("PEP") = form.KonfT.PEP
                Next
            End If
        End If

        form = Nothing

    End Sub

    ''' <summary>
    ''' CheckFileExists is False, so a file name that does not exist can be returned to
    ''' ZistiAktKonfT1. DoEvents lets the closed dialog repaint away before the file is processed,
    ''' and the grid is refreshed to show whatever changed in the table.
    ''' </summary>
    Private Sub mnuNacitKonfT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNacitKonfT.Click
        Dim openFileDlg = New System.Windows.Forms.OpenFileDialog

        openFileDlg.CheckFileExists = False
        openFileDlg.Title = "Príkazový súbor pre reset terminálov TIMEPROX"
        openFileDlg.DefaultExt = "cmd"
        openFileDlg.FileName = "pep.cmd"
        openFileDlg.InitialDirectory = Application.StartupPath & "\Phantom\"
        openFileDlg.Filter = "Príkazové súbory (*.cmd)|*.cmd|Všetky súbory (*.*)|*.*"
        If (openFileDlg.ShowDialog(Me) = DialogResult.OK) Then
            Dim Plny_nazov_suboru As String = openFileDlg.FileName
            Application.DoEvents()

            ZistiAktKonfT1(Plny_nazov_suboru)
            gridKonfT.RefreshControl()
        End If
    End Sub

    ''' <summary>
    ''' MASTER counterpart: the dialog starts at setup.cmd in PhantomMaster, the chosen path goes to
    ''' ZistiAktKonfM1, and gridKonfM is refreshed afterwards.
    ''' </summary>
    Private Sub mnuNacitKonfM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNacitKonfM.Click
        Dim openFileDlg = New System.Windows.Forms.OpenFileDialog

        openFileDlg.CheckFileExists = False
        openFileDlg.Title = "Príkazový súbor pre reset terminálov MASTER"
        openFileDlg.DefaultExt = "cmd"
        openFileDlg.FileName = "setup.cmd"
        openFileDlg.InitialDirectory = Application.StartupPath & "\PhantomMaster\"
        openFileDlg.Filter = "Príkazové súbory (*.cmd)|*.cmd|Všetky súbory (*.*)|*.*"
        If (openFileDlg.ShowDialog(Me) = DialogResult.OK) Then
            Dim Plny_nazov_suboru As String = openFileDlg.FileName
            Application.DoEvents()

            ZistiAktKonfM1(Plny_nazov_suboru)
            gridKonfM.RefreshControl()
        End If
    End Sub
End Class
