' Dialog for entering one interruption record for an employee together with a photo loaded from a
' file, which is then stored through VstupFotoOp. The caller sets the public fields datum, cas,
' prerus and oscislo, then calls Init, which checks the database connection and copies those
' values into the editors. The user picks an image file, and confirming validates the fields,
' encodes the image to bytes and inserts the record. With Option Compare Text, string comparisons
' with = and <> ignore case.
Option Compare Text

Imports CalriTro

Public Class frmVstupFotoDetail

    Inherits AfrmOkZrusit

    Private mTransNumber As Integer
    Private mSavePoint As String = "frmVstupFotoDetail"
    Private mExistujeSavePoint As Boolean

    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ''' <summary>
    ''' Data access object created in Init and used by the confirm handler to insert the record.
    ''' </summary>
    Private mCisM As VstupFotoOp
    Private mTableM As DataTable

    Private mVstup As Vstup

    'Atribuhty pre parametre vstupu
    Public datum As Date
    Public cas As Date
    Public prerus As String
    Public oscislo As String
    '-------------------------------

    Private mPaintPrvyKrat As Boolean = True

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns False after showing message 110 when there is no connection object or it is not
    ''' open, or after showing any exception thrown while filling the editors.
    ''' </summary>
    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)


        Dim UniqueTable As String

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        mCisM = New VstupFotoOp
        mCisM.Init(dbConn, False, UniqueTable, "", False)

        'Otvorenie s pripojenim k DB
        If dbConn.GetStateConn() = ConnectionState.Open Then

            Try

                Me.Text = "Vloženie prerušenia"

                mVstup = New Vstup

                'Rozparsovanie parametrov
                If (oscislo <> "") Then
                    eZam.tbText = oscislo
                    DoplnPriezMenoKarta(oscislo)
                End If

                eDatum.DateValue = datum
                eCas.TimeValue = cas
                ePrerus.tbText = prerus

                lblSnimac.Text = ""

            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False

            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
        Else

            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If

        Return True

    End Function


    Private Sub frmVstupDetail_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' Runs only on the first paint, when the controls exist and can take focus. With an
        ' employee prefilled, focus goes to the time if a date is set and to the date otherwise;
        ' with no employee, focus is left unchanged.
        If mPaintPrvyKrat Then

            If eZam.tbText <> "" Then
                ' For a Date, Nothing is the type's default value, so this tests whether a real
                ' date was supplied.
                If eDatum.DateValue <> Nothing Then
                    eCas.Focus()
                Else
                    eDatum.Focus()
                End If

            End If

            mPaintPrvyKrat = False
        End If


    End Sub

    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            '
            ' User pressed the F1 key; display Help.
            '
            ZobrazPomoc()
        End If
    End Sub


    Private Sub ZobrazPomoc()

        Help.ShowHelp( _
            Me, _
            Main.Global.AppHelpPath, _
            HelpNavigator.Topic, _
            "/pg/frmvstupdetail.htm" _
            )

    End Sub

    ''' <summary>
    ''' Checks the fields in screen order and stops at the first missing one, naming it through its
    ''' label text in message 100 and focusing its editor.
    ''' </summary>
    Private Function Kontrola() As Boolean

        If eZam.tbText = "" Then
            CMsgText.MessageWDS("100", lblZam.Text, "", "")
            eZam.TextBoxFocus()
            Return False
        End If
        If (Not IsDate(eDatum.DateValue)) Or eDatum.DateValue = Nothing Then
            CMsgText.MessageWDS("100", lblDatum.Text, "", "")
            eDatum.Focus()
            Return False
        End If
        If (Not IsDate(eCas.TimeValue)) Or eCas.TimeValue = Nothing Then
            CMsgText.MessageWDS("100", lblCas.Text, "", "")
            eCas.Focus()
            Return False
        End If
        If ePrerus.tbText = "" Then
            CMsgText.MessageWDS("100", lblPrerus.Text, "", "")
            ePrerus.TextBoxFocus()
            Return False
        End If
        ' The photo is required; the file editor gets focus because that is where an image is
        ' chosen.
        If PictureBox1.Image Is Nothing Then
            CMsgText.MessageWDS("100", Label1.Text, "", "")
            eSubor.TextBoxFocus()
            Return False
        End If

        Return True

    End Function

    Private Sub frmVstupDetail_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        ' Every path in this handler leaves pokracuj False.
        pokracuj = False

        If Not Kontrola() Then
            pokracuj = False
            Return
        End If

        Dim ExceptionChybaVstup As Boolean
        Cursor.Current = Cursors.WaitCursor


        Dim FullFilename As String = eSubor.tbText

        ' Reversing the path segments puts the file name first, e.g. "C:\foto\a.jpg" gives a.jpg
        ' at index 0. A path with no backslash stays whole.
        Dim FilenameArr() As String = Split(FullFilename, "\")

        Array.Reverse(FilenameArr)


        'OBRAZOK
        Dim stream As New System.IO.MemoryStream
        ' Saving with RawFormat keeps the image in the encoding it was loaded from.
        Me.PictureBox1.Image.Save(stream, PictureBox1.Image.RawFormat)
        Dim BFoto() As Byte = stream.ToArray()

        stream.Close()


        Dim VstupFoto As New VstupFoto
        VstupFoto.OsCisloF = eZam.tbText
        VstupFoto.VstupDatF = eDatum.DateValue
        VstupFoto.VstupCasF = eCas.TimeValue
        VstupFoto.SnimacF = "1"
        ' KodString2 holds the card number set when the employee was looked up.
        VstupFoto.KartaZamF = eZam.KodString2
        VstupFoto.PrerusenieF = ePrerus.tbText
        VstupFoto.SuborF = FilenameArr(0)
        VstupFoto.FotoF = BFoto

        ExceptionChybaVstup = False

        Dim SchranSRow As Integer

        Try
            mCisM.InsertRecord(VstupFoto, SchranSRow)
        Catch ex As CDSException
            ' Exceptions get the record id as extra info before being shown; any failure stops
            ' here without the success message.
            ex.InfoText = "IDVstup: " & VstupFoto.IDVstupF
            CGlobalFrm.MessageException(ex)
            ExceptionChybaVstup = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-frmVstupFotoDetail_OnPotvrdClick") With {.InfoText = "IDVstup: " & VstupFoto.IDVstupF})
            ExceptionChybaVstup = True
        End Try


        If (ExceptionChybaVstup = True) Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Return
        End If

        Cursor.Current = Cursors.Default
        ' Message 147 is shown only after a successful insert.
        CMsgText.MessageWDS("147", "", "", "")

    End Sub

    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String)

        If OsCislo <> "" Then

            ' Doubling single quotes keeps the value inside the SQL literal, e.g. O'Neil becomes
            ' 'O''Neil'.
            Dim Where As String = "OsCislo ='" & Replace(OsCislo, "'", "''") & "'"
            Dim mZamestnanec As New Zamestnanec

            CGlobalFrm.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", "WDSForm.frmZamestnanci", "dsZamestnanec", Where, "", "", "", "", "", "", "", False, True, False, mZamestnanec, "", False, True, "", "")
            ' When no employee is found, all employee fields are cleared so a stale card number
            ' cannot be saved.
            If Not mZamestnanec Is Nothing Then
                eZam.Caption = Main.GlobalLib.CeleMenoZam(mZamestnanec)
                eZam.tbText = mZamestnanec.OsCislo
                eZam.KodString1 = mZamestnanec.KodOrg
                eZam.KodString2 = mZamestnanec.CisloKartyZam
            Else
                eZam.Caption = ""
                eZam.tbText = ""
                eZam.KodString1 = ""
                eZam.KodString2 = ""
            End If

        End If

    End Sub

    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating

        Dim enbleNewRec As Boolean

        ' Skipping validation while the cancel button has focus lets the user leave without an
        ' employee lookup.
        If ButtonZrusit.Focused Then Exit Sub

        ' A new record may be created from the lookup only when the editor is not editable.
        If Not eZam.EnableEdit Then
            enbleNewRec = True
        Else
            enbleNewRec = False
        End If

        CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, enbleNewRec, True, Nothing, True, False, False)

    End Sub

    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating

        ' Skipped when cmdZrus has focus, so leaving through it does not trigger the lookup.
        If cmdZrus.Focused Then Exit Sub

        CGlobalFrm.VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, False, "", True, Nothing)

    End Sub

    Private Sub eSubor_OnSelectClick() Handles eSubor.OnSelectClick
        ' Create an instance of the open file dialog box.
        Dim openFD As OpenFileDialog = New OpenFileDialog()

        ' Set initial directory and filter options.
        openFD.InitialDirectory = "C:\"
        openFD.Filter = "All Files|*.*"

        ' Show the dialog box and process input if the user clicked OK.
        If openFD.ShowDialog(Me) = DialogResult.OK Then
            ' Open the selected file to read.
            eSubor.tbText = openFD.FileName
            Dim oldImage As Image = PictureBox1.Image
            ' Image.FromFile keeps the file locked while the image lives, so the previous image is
            ' disposed only after the new one replaces it.
            PictureBox1.Image = Image.FromFile(openFD.FileName)
            If oldImage IsNot Nothing Then oldImage.Dispose()
        End If


        openFD = Nothing

    End Sub
End Class
