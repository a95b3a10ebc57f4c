' Shows an employee's existing entries for the ObdobieOd to ObdobieDo period and asks how to
' proceed, returning the answer in VolbaEvidencie. The caller sets MenoPriezvisko, OsCislo and
' both period dates, then calls Init. Init loads the rows through VstupOp using SQLFrm, adds the
' Den and Sviatok columns, flags holiday dates, builds the column styles in NastavGrid and hands
' everything to NetBrowseDet1. While drawing, the grid calls FormatujColor, FormatujDeleteColor
' and FormatujSnim to colour cells and pick icons. Option Compare Text makes every string
' comparison here case-insensitive.
Option Compare Text

Public Class frmVstupPrerusVolby
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' cmdPotvrd_Click sets ePrepisat from opVymazat and ePonechat from opPonechat; any other state
    ''' gives ePrerusit.
    ''' </summary>
    Public Enum eVolbyCD As Integer
        ePrepisat
        ePonechat
        ePrerusit
    End Enum

    'odkaz na globalny Objekt
    Dim dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection

    'Pre inicializaciu hodnot
    Public MenoPriezvisko As String
    ''' <summary>
    ''' OsCislo, ObdobieOd and ObdobieDo feed the SQL filter in SQLFrm, so they must be set before
    ''' Init.
    ''' </summary>
    Public OsCislo As String
    Public ObdobieOd As Date
    Public ObdobieDo As Date

    ''' <summary>
    ''' Init sets this to ePrerusit, so a dialog closed without confirming still reports ePrerusit.
    ''' </summary>
    Public VolbaEvidencie As eVolbyCD

    Dim mCisM As CalriTro.VstupOp
    Dim mTableM As DataTable

    Dim mWhereString As String

    Dim mPaintPrvyKrat As Boolean = True
    Dim mInit As Boolean = True

    Dim mSQL As String

    ''' <summary>
    ''' Both brushes belong to the form and are disposed in the Disposed handler.
    ''' </summary>
    Dim mBrushZmaz As New SolidBrush(Color.FromArgb(200, 200, 200))
    Dim mBrushPrerus As New SolidBrush(Color.FromArgb(150, 150, 150))

    ''' <summary>
    ''' Returns True only after the data, the holiday flags and the grid are all set up; every
    ''' failure path shows a message and returns False.
    ''' </summary>
    Public Function Init() As Boolean

        Dim strS As String
        Dim strS10 As String

        Dim aColStyles As Collection

        Dim DStab As DataTable
        Dim DSreg As DataRow

        Init = False
        Main.Global.JazykovaVerzia(Me)

        mInit = True
        ' Set first, so every early exit below leaves a defined choice.
        VolbaEvidencie = eVolbyCD.ePrerusit

        strS = "V danom intervale už má zamestnanec [P1] zapísané iné prerušenia."

        ' A count of -1 replaces every [P1] in the text.
        strS10 = Replace(strS, "[P1]", MenoPriezvisko, 1, -1, CompareMethod.Text)
        lblOznam.Text = strS10

        If dbConn Is Nothing Then
            Call CMsgText.MessageWDS("110", "", "", "")
            Exit Function
        ElseIf dbConn.GetStateConn = ConnectionState.Closed Then
            Call CMsgText.MessageWDS("110", "", "", "")
            Exit Function
        End If
        ' Lets pending UI work finish before the wait cursor and the slow load begin.
        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Must exist before SQLFrm runs, because SQLFrm builds on mCisM.SQLOp.
        mCisM = New CalriTro.VstupOp(True)

        CType(mCisM, CalriTro.CBaseClass).Init(dbConn, False, "", "", False)

        If dbConn.GetStateConn() = ConnectionState.Open Then
            Try
                CType(mCisM, CalriTro.CBaseClass).LoadData(SQLFrm(True))
                mTableM = CType(mCisM, CalriTro.CBaseClass).cisDataTable
                ' These columns are added after loading, so they are not part of the query.
                ' Sviatok stays DBNull except on holiday dates.
                mTableM.Columns.Add("Sviatok", GetType(String))
                mTableM.Columns.Add("Den", GetType(String))


                For Each DSreg In mTableM.Rows()
                    ' Fills Den for each row from its VstupDat. A null date makes CDate throw, and
                    ' the general Catch handles it.
                    DSreg("Den") = Main.GlobalLib.Den(CDate(DSreg("VstupDat")), False)
                Next

                'pridat zaznamy so sviatkami
                Dim cDSsviatok As New CalriTro.SviatokOp
                CType(cDSsviatok, CalriTro.CBaseClass).TableName = "dsSviatok"
                CType(cDSsviatok, CalriTro.CBaseClass).Init(dbConn, False, "", "", False)

                CType(cDSsviatok, CalriTro.CBaseClass).LoadData()

                CType(cDSsviatok, CalriTro.CBaseClass).WhereString = "DatumSV >='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(ObdobieOd) & "'" & " AND DatumSV <='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(ObdobieDo) & "'"
                DStab = CType(cDSsviatok, CalriTro.CBaseClass).cisDataTable

                ' Flags holiday entries. Each holiday date is matched to entries through a
                ' DataTable.Select filter written with the current culture's short date format.
                For Each DSreg In DStab.Rows()
                    Dim hDat As Date
                    hDat = CDate(DSreg("DatumSv"))
                    ' Every entry on the date gets the holiday flag.
                    Dim rows() As DataRow = mTableM.Select("VstupDat='" & hDat.ToShortDateString & "'")
                    For Each rSv As DataRow In rows
                        rSv("Sviatok") = "1"
                    Next
                Next


                cDSsviatok = Nothing
                DStab = Nothing


            Catch ex As CalriTro.CDSException
                ' Wait cursor was set earlier, so every exit path restores it.
                CGlobalFrm.MessageException(ex)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Function

            Catch ex As Exception
                ' Other exceptions are wrapped with the form name plus "-Init" as context, so one
                ' handler shows both kinds.
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-Init"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Function
            End Try

            ' NastavGrid creates and fills aColStyles through ByRef. Before this call it is
            ' Nothing.
            NastavGrid(aColStyles)

            ' Multi-selection is allowed only when PristPrava is "4".
            If Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.PristPrava = "4" Then
                NetBrowseDet1.EnableMultiSelection = True
            Else
                NetBrowseDet1.EnableMultiSelection = False
            End If
            NetBrowseDet1.Init(ControlLib.eBrowseDetailMod.modVyber, mTableM, aColStyles)
        Else
            Call CMsgText.MessageWDS("110", "", "", "")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Function
        End If

        mInit = False
        Init = True

    End Function

    ''' <summary>
    ''' Runs once the grid has loaded. It sizes the last column and clears the wait cursor left by
    ''' Init.
    ''' </summary>
    Private Sub netBrowseDetail1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles NetBrowseDet1.Load
        NetBrowseDet1.SetLastColWidth()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Borrows the icon from frmMain's resources.
    ''' </summary>
    Private Sub frmVstupPrerus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    End Sub

    ''' <summary>
    ''' Each style binds a mTableM column by MappingName, with a width, null text and optionally a
    ''' formatter delegate.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        colstyles = New Collection
        Dim cStlpec As ControlLib.CDataGridAColumn

        cStlpec = New ControlLib.CDataGridAColumn
        cStlpec.MappingName = "IDVstup"
        cStlpec.HeaderText = Main.GlobalLib.PrelozTextSlovnik("P.č.", "")
        cStlpec.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)


        cStlpec.Width = 60
        cStlpec.NullText = ""
        colstyles.Add(cStlpec)

        cStlpec = New ControlLib.CDataGridAColumn
        cStlpec.MappingName = "Sviatok"
        cStlpec.HeaderText = "Sv"
        ' Width 0 keeps Sviatok out of view while FormatujColor can still read it from the row.
        ' NullText "0" covers unflagged rows.
        cStlpec.Width = 0
        cStlpec.NullText = "0"
        colstyles.Add(cStlpec)

        cStlpec = New ControlLib.CDataGridAColumn
        cStlpec.MappingName = "Den"
        cStlpec.HeaderText = ""
        cStlpec.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColor)
        cStlpec.Width = 25
        cStlpec.NullText = ""
        colstyles.Add(cStlpec)

        cStlpec = New ControlLib.CDataGridAColumn
        cStlpec.MappingName = "VstupDat"
        cStlpec.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        cStlpec.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColor)
        cStlpec.Width = 70
        cStlpec.Format = "dd.MM.yyyy"
        cStlpec.NullText = ""
        colstyles.Add(cStlpec)

        cStlpec = New ControlLib.CDataGridAColumn
        cStlpec.MappingName = "VstupCas"
        cStlpec.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Čas", "")
        cStlpec.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)


        cStlpec.Width = 55
        cStlpec.NullText = ""
        cStlpec.Format = "HH:mm"
        colstyles.Add(cStlpec)

        ' Draws an icon from ImageList1, chosen by FormatujSnim, instead of the code text.
        cStlpec = New ControlLib.CDataGridAColumn
        cStlpec.MappingName = "KodSposobSnim"
        cStlpec.HeaderText = ""
        cStlpec.Width = 30
        cStlpec.ImageAlignment = HorizontalAlignment.Center
        cStlpec.ImageList = Me.ImageList1
        cStlpec.DataFormatter = New ControlLib.CDataGridAColumn.DataFormatterDelegate(AddressOf FormatujSnim)
        cStlpec.NullText = ""
        cStlpec.DrawImage = True
        colstyles.Add(cStlpec)

        cStlpec = New ControlLib.CDataGridAColumn
        cStlpec.MappingName = "Prerusenie"
        cStlpec.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Kód", "")
        cStlpec.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)


        cStlpec.Width = 40
        cStlpec.NullText = ""
        colstyles.Add(cStlpec)

        cStlpec = New ControlLib.CDataGridAColumn
        cStlpec.MappingName = "SkratkaPrerus"
        cStlpec.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Skratka", "")
        cStlpec.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)


        cStlpec.Width = 60
        cStlpec.NullText = ""
        colstyles.Add(cStlpec)

        cStlpec = New ControlLib.CDataGridAColumn
        cStlpec.MappingName = "NazovPrerus"
        cStlpec.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Prerušenie", "")
        cStlpec.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujDeleteColor)


        ' Added last; the Load handler widens it with SetLastColWidth.
        cStlpec.Width = 10
        cStlpec.NullText = ""
        colstyles.Add(cStlpec)
    End Sub

    ''' <summary>
    ''' Sets the background of the VstupDat and Den cells. Saturday with Sviatok "1" gets
    ''' gBrushSNSvi(bounds), a weekday holiday gets gBrushSvi, a plain weekend gets gBrushSN, and
    ''' other days keep brushB unchanged.
    ''' </summary>
    Private Function FormatujColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim hDatum As Date
        Dim hSviatok As String
        Dim JeSviatok As Boolean
        Dim SviatokSN As Boolean

        If MappingName = "VstupDat" Or MappingName = "Den" Then
            hDatum = CDate(CelyObjekt.ITEM("VstupDat"))
            ' Appending "" turns DBNull into an empty string, so unflagged rows do not match "1".
            hSviatok = CelyObjekt.ITEM("Sviatok") & ""
            SviatokSN = False
            JeSviatok = False
            If hDatum.DayOfWeek = DayOfWeek.Saturday Or hDatum.DayOfWeek = DayOfWeek.Sunday Then
                SviatokSN = True
            End If
            If hSviatok = "1" Then
                JeSviatok = True
            End If

            If SviatokSN And Not JeSviatok Then
                brushB = Main.GlobalLib.gBrushSN
            ElseIf SviatokSN And JeSviatok Then
                brushB = Main.GlobalLib.gBrushSNSvi(bounds)
            ElseIf Not SviatokSN And JeSviatok Then
                brushB = Main.GlobalLib.gBrushSvi
            End If

        End If

    End Function

    ''' <summary>
    ''' Greys the text of rows whose KodSposobSnim is "D" or "P". It is attached to several columns,
    ''' so those rows read dimmed across the grid; other codes leave BrushF as is.
    ''' </summary>
    Private Function FormatujDeleteColor(ByRef CelyObjekt As Object, ByRef o As Object, ByRef BrushF As System.Drawing.Brush, ByRef brushB As System.Drawing.Brush, ByVal MappingName As String, ByVal bounds As Rectangle) As String

        Dim hStav As String
        hStav = CType(CelyObjekt.ITEM("KodSposobSnim"), String)
        If hStav = "D" Then ' zmazanie
            BrushF = mBrushZmaz
        ElseIf hStav = "P" Then   'prerusenie snimania 
            BrushF = mBrushPrerus
        End If
    End Function

    ''' <summary>
    ''' Maps the code to an ImageList1 index, ignoring case, so "e" gives 1. Unrecognised codes give
    ''' -1.
    ''' </summary>
    Private Function FormatujSnim(ByRef CelyObjekt As Object, ByRef o As Object, ByRef imgIndex As Integer) As String

        Select Case CType(o, String).ToUpper()
            Case "A"
                imgIndex = 0
            Case "E"
                imgIndex = 1
            Case "M"
                imgIndex = 2
            Case "C"
                imgIndex = 3
            Case "D"
                imgIndex = 4
            Case "P"
                imgIndex = 5
            Case "L"
                imgIndex = 6
            Case Else
                imgIndex = -1
        End Select
    End Function

    Private Function SQLFrm(ByVal PovinnyZam As Boolean) As String
        Dim wh As String

        ' Single quotes in OsCislo are doubled, so the value stays inside its SQL literal.
        wh = "d.OsCislo = '" & Replace(OsCislo, "'", "''") & "'"
        ' Both bounds use >= and <=, so entries on ObdobieOd and ObdobieDo themselves are
        ' included.
        wh = wh & " AND d.VstupDat>='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(ObdobieOd) & "'"
        wh = wh & " AND d.VstupDat<='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(ObdobieDo) & "'"


        If wh <> "" Then
            SQLFrm = mCisM.SQLOp & " WHERE " & wh
        Else
            SQLFrm = mCisM.SQLOp
        End If

        Dim PrimarnyKluc As String

        ' Sorts by date, then time, then IDVstup, so entries appear in time order and ties stay in
        ' a fixed order.
        SQLFrm = SQLFrm & " ORDER BY " & PrimarnyKluc & " d.VstupDat ASC, d.VstupCas ASC, IDVstup ASC "
    End Function

    Private Sub frmVstupPrerusVolby_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Focuses the grid only on the first paint; later repaints skip this.
        If mPaintPrvyKrat Then
            NetBrowseDet1.GridFocus()
            mPaintPrvyKrat = False
        End If
    End Sub

    Private Sub frmVstupPrerusVolby_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        mBrushZmaz.Dispose()
        mBrushPrerus.Dispose()
    End Sub

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPotvrd.Click
        If Me.opVymazat.Checked Then
            Me.VolbaEvidencie = eVolbyCD.ePrepisat
        ElseIf Me.opPonechat.Checked Then
            Me.VolbaEvidencie = eVolbyCD.ePonechat
        Else
            Me.VolbaEvidencie = eVolbyCD.ePrerusit
        End If
        ' Setting DialogResult closes the modal dialog, and the caller then reads VolbaEvidencie.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
