' Edits one employee's entitlement values per interruption type for a single year. ZobrazRok
' rebuilds a panel with one label and time box per interruption type, filled from the employee's
' stored entitlements for mRok. The confirm handler reads those boxes back by name and rewrites
' the records for the same year. Zam must be set before Init, and PRN, when given, picks the
' starting year. The savepoint helpers record in mExistujeSavePoint whether a savepoint exists,
' and rollback checks that flag.
Option Compare Text

Public Class frmZamestnanciEvidPrerNarok
    Inherits NorleRo.AfrmOkZrusit

    Public Zam As CalriTro.Zamestnanec
    Public PRN As CalriTro.ZamPrerNarok
    ''' <summary>
    ''' The year is both shown and saved; Init and the year button also rebuild the panel, so the
    ''' save writes the year on screen.
    ''' </summary>
    Private mRok As Integer
    ''' <summary>
    ''' Next row position. Each row moves Y down by the 24-pixel label height, so rows sit at Y 10,
    ''' 34, 58 and so on.
    ''' </summary>
    Private m_Location As New Point(10, 10)
    Private mSavePoint As String = "frmZamestnanciEvidPrerNarok"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' Fills the employee caption, picks the year from PRN or today, and builds the rows. It always
    ''' returns True.
    ''' </summary>
    Public Function Init() As Boolean

        Global.NorleRo.Main.[Global].JazykovaVerzia(Me)

        eZam.tbText = Zam.OsCislo & " - " & Global.NorleRo.Main.GlobalLib.CeleMenoZam(Zam)
        If PRN Is Nothing = True Then
            eRok.Text = Date.Today.Year
            mRok = Date.Today.Year
        Else
            eRok.Text = PRN.PrerNarokRok
            mRok = PRN.PrerNarokRok
        End If
        ZobrazRok()
        Return True
    End Function

    ''' <summary>
    ''' Adds one row: a label, then a time box 260 pixels to the right. The box is named "eXK" plus
    ''' the code, and the confirm handler parses that name back into the code.
    ''' </summary>
    Private Sub PridajNarok(ByVal Kod As String, ByVal Nazov As String, ByVal Hodnota As String)
        Dim x As Integer

        x = m_Location.X

        Dim lab As New System.Windows.Forms.Label
        lab.Text = Nazov
        lab.Size = New System.Drawing.Size(255, 24)
        lab.BorderStyle = BorderStyle.None
        lab.TextAlign = ContentAlignment.MiddleLeft
        ' The label is raised 2 pixels so its text lines up with the time box.
        lab.Location = New Point(x, m_Location.Y - 2)
        Me.pnlPrer2.Controls.Add(lab)

        x += 260
        Dim ex As New ControlLib.netTimeBoxWC
        ex.Name = "eXK" & Kod
        ex.TimeValue = Hodnota
        ex.Visible = True
        ex.EnableEdit = True
        ex.Location = New Point(x, m_Location.Y)
        Me.pnlPrer2.Controls.Add(ex)

        m_Location.Y += lab.Height + 0
        lab = Nothing
        ex = Nothing
    End Sub

    Private Sub ZobrazRok()
        ' Disposing a control removes it from its parent's collection, so the loop runs from the
        ' end to keep indexes valid.
        For i As Integer = pnlPrer2.Controls.Count - 1 To 0 Step -1
            pnlPrer2.Controls(i).Dispose()
        Next
        pnlPrer2.Controls.Clear()
        ' Reset so that rows start again at the top of the panel.
        m_Location = New Point(10, 10)

        Dim nar As New CalriTro.ZamPrerNarokOp
        nar.Init(Global.NorleRo.Main.GlobalLib.DBConnection, False, "", "", False)
        ' Apostrophes in the employee number are doubled so the SQL string literal stays intact.
        nar.WhereString = "OsCislo='" & Replace(Zam.OsCislo & "", "'", "''") & "' AND PrerNarokRok=" & mRok
        nar.LoadData()

        Dim prer As New CalriTro.PrerusenieOp
        prer.Init(Global.NorleRo.Main.GlobalLib.DBConnection, False, "", "", False)
        prer.TableName = "dsPrerusenie"
        ' A setting with a list of codes limits the rows to those codes. Otherwise a fixed filter
        ' on PrichodAN and TypPrerus is used.
        If Global.NorleRo.Main.GlobalLib.Nastavenia.PrerusZamEditNarok <> "" Then
            prer.WhereString = " KodPrerus IN (" & CalriTro.CGlobalLibrary.VratZoznamPreIn(Global.NorleRo.Main.GlobalLib.Nastavenia.PrerusZamEditNarok) & ")"
        Else
            prer.WhereString = "PrichodAN=0 AND (TypPrerus='1' OR TypPrerus='2')"
        End If
        prer.LoadData()

        For Each inr As DataRow In prer.cisDataTable.Rows
            Dim INArray() As DataRow
            Dim hod As String = ""
            Dim Kod As String = inr("KodPrerus")
            ' Only the first matching stored record is used. With no match the box stays empty.
            INArray = nar.cisDataTable.Select("KodPrerus ='" & Kod & "'")
            If INArray.Length > 0 Then
                hod = INArray(0)("PrerNarokPrer") & ""
            End If
            PridajNarok(Kod, inr("NazovPrerus"), hod)
        Next

        ' The panel is sized to the rows: with three rows Y ends at 10 + 3 × 24 = 82.
        pnlPrer2.Height = m_Location.Y


        prer = Nothing

    End Sub

    Private Sub frmZamestnanciEvidPrerNarok_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Rewrites each code's record for mRok. On any exception it shows the error, sets pokracuj to
    ''' False and leaves DialogResult unset.
    ''' </summary>
    Private Sub frmZamestnanciEvidPrerNarok_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim nar As New CalriTro.ZamPrerNarokOp
        nar.TableName = "dsZamPrerNarok"
        nar.Init(Global.NorleRo.Main.GlobalLib.DBConnection, False, "", "", False)
        nar.Nastavenia = Global.NorleRo.Main.GlobalLib.Nastavenia

        Try
            For Each ci As Control In pnlPrer2.Controls
                If TypeOf ci Is ControlLib.netTimeBoxWC Then
                    Dim nt As ControlLib.netTimeBoxWC = ci
                    ' Mid is 1-based, so starting at position 4 skips the "eXK" prefix: "eXK05"
                    ' gives "05".
                    Dim Kod As String = Mid(nt.Name, 4)
                    Dim hod As String = nt.TimeValueText

                    Dim rec As New CalriTro.ZamPrerNarok

                    rec.OsCislo = Zam.OsCislo
                    rec.KodPrerus = Kod
                    rec.PrerNarokRok = mRok
                    rec.PrerNarokPrer = Trim(hod)
                    ' The delete always runs, so clearing a box removes that stored value. A
                    ' record is inserted only for a non-empty value.
                    nar.DeleteRecord(rec)
                    If rec.PrerNarokPrer <> "" Then
                        nar.InsertRecord(rec)
                    End If
                    rec = Nothing
                End If
            Next
            Me.DialogResult = DialogResult.OK
        Catch CDBEx As CalriTro.CDSException
            CGlobalFrm.MessageException(CDBEx)
            ' Resets the cursor after a database error.
            Windows.Forms.Cursor.Current = Cursors.Default
            pokracuj = False

        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-OnPotvrdClick"))
            pokracuj = False
        End Try

        nar = Nothing
    End Sub

    Private Sub frmZamestnanciEvidPrerNarok_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, Global.NorleRo.Main.[Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmZamestnanciEvidPrerNarok.htm")
    End Sub
  

    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = Global.NorleRo.Main.GlobalLib.DBConnection.TransSave(mSavePoint)
            Return True
        Catch CDBEx As CalriTro.CDSException
            CGlobalFrm.MessageException(CDBEx)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmMakeTransSavePoint"))
            Return False
        End Try

    End Function

    ''' <summary>
    ''' With no recorded savepoint it exits early and returns the default value, False.
    ''' </summary>
    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint = False Then
            Exit Function
        End If

        Try
            Global.NorleRo.Main.GlobalLib.DBConnection.TransRollBackToSave(mSavePoint)
            Return True
        Catch CDBEx As CalriTro.CDSException
            CGlobalFrm.MessageException(CDBEx)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-FrmTransRollBackToSave"))
            Return False
        End Try

    End Function

    Private Sub cmdPotvrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub cmdAktualnyRok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAktualnyRok.Click
        Dim tx As String
        Dim INTRok As Integer
        tx = InputBox("Zadajte rok")
        If tx = "" Then Exit Sub
        If Not IsNumeric(tx) Then Exit Sub
        INTRok = tx
        ' Only years 2011 to 2049 are accepted, so 2010 or 2050 leaves the year and the rows
        ' unchanged.
        If (INTRok > 2010) And (INTRok < 2050) Then
            eRok.tbText = INTRok
            mRok = INTRok
            ZobrazRok()
        End If

    End Sub
End Class
