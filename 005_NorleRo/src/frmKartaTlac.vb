' Shows one employee's card data and photo, lets the user replace the photo from the clipboard or
' a file, and exports the card to an Excel workbook built from a template. Init must run after Zam
' is set. When the DB_KartyTlac setting is on, Init loads the stored photo through mCisM and the
' issue log through mCisLog into gridLog, and the save and export handlers later reuse those two
' objects. PictureBox1 shows a copy of the photo scaled to fit the box, while mObr holds the image
' handed to the Excel export. Saving and exporting both write the photo record first, then add a
' log row and refresh the grid.
Option Compare Text
Option Strict Off
Option Explicit On
Imports NorleRo.CGlobalFrm
Imports CalriTro.Main
Imports CalriTro

Public Class frmKartaTlac
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Employee whose card is shown; Init reads its fields directly, so it must be assigned before
    ''' Init is called.
    ''' </summary>
    Public Zam As Zamestnanec

    ''' <summary>
    ''' Image passed to ExportFormToXLSForm. After a database load or the file dialog it is the
    ''' scaled picture, but after a clipboard paste it is the unscaled original.
    ''' </summary>
    Private mObr As Image
    ''' <summary>
    ''' Created only in Init when DB_KartyTlac is on; the handlers that call it check the same
    ''' setting first.
    ''' </summary>
    Private mCisM As KartaFotoOp
    Private mFoto As KartaFoto
    ''' <summary>
    ''' Log query for this employee, kept so the handlers can Refresh it after inserting a row and
    ''' the grid then shows the new entry.
    ''' </summary>
    Private mCisLog As KartaLogOp

    Private dbConn As CDBConnection = GlobalLib.DBConnection

    ''' <summary>
    ''' Returns False after showing message 110 when the connection is missing, closed or in any
    ''' state other than Open, and also when loading throws. Returns True when the setting is off,
    ''' without touching the database.
    ''' </summary>
    Public Function Init() As Boolean

        Dim mKolNast As Collection

        ' Inicializacia pri zobrazeni
        ''''''''''''''''''''''''''''''
        Main.Global.JazykovaVerzia(Me)
        Me.lblOsCislo.Text = Zam.OsCislo
        Me.lblMeno.Text = Zam.Meno
        Me.lblPriezvisko.Text = Zam.Priezvisko
        Me.lblCisloKarty.Text = Zam.CisloKartyZam
        ' With the setting off, only the labels are filled, and no photo or log is loaded.
        If GlobalLib.Nastavenia.DB_KartyTlac = True Then
            Me.cmdSaveFoto.Visible = True
            If dbConn Is Nothing Then
                CMsgText.MessageWDS("110")
                Return False
            End If
            If dbConn.GetStateConn = ConnectionState.Closed Then
                CMsgText.MessageWDS("110")
                Return False
            End If
            mCisM = New KartaFotoOp
            mCisM.Init(dbConn, False)
            mFoto = New KartaFoto
            ' The state is read again here; a state that is neither Closed nor Open, such as
            ' Connecting or Broken, falls to the Else branch.
            If dbConn.GetStateConn = ConnectionState.Open Then
                Try
                    ' Poziadavky na database 
                    mCisM.WhereString = "OsCislo ='" & Replace(Zam.OsCislo, "'", "''") & "'"
                    mCisM.LoadData()
                    ' Only the first matching photo row is used; with no rows the picture box
                    ' stays empty and mObr stays Nothing.
                    If mCisM.cisDataTable.Rows.Count > 0 Then
                        mFoto = mCisM.CreateCisObj(mCisM.cisDataTable.Rows(0))

                        Dim st = New IO.MemoryStream(mFoto.FotoK)
                        Me.PictureBox1.Image = resizeImagePreForm(Image.FromStream(st), New System.Drawing.Size(Me.PictureBox1.Width, Me.PictureBox1.Height))
                        mObr = PictureBox1.Image
                    End If

                    ' zoznam 
                    Dim m_table As New DataTable
                    mCisLog = New KartaLogOp
                    mCisLog.Init(Main.GlobalLib.DBConnection, False)
                    mCisLog.WhereString = "OsCisloKarta='" & Replace(Zam.OsCislo, "'", "''") & "'"
                    ' Log entries are listed oldest first by issue time.
                    mCisLog.OrderString = "Vydana ASC"
                    mCisLog.LoadData()

                    m_table = mCisLog.cisDataTable

                    ' mKolNast is passed ByRef and NastavGrid replaces it with a new collection of
                    ' column styles.
                    Me.NastavGrid(mKolNast)
                    Me.gridLog.EnableMultiSelection = False
                    Me.gridLog.Init(ControlLib.eBrowseDetailMod.modZobraz, m_table, mKolNast)
                    Me.gridLog.SetLastColWidth()

                Catch db As CDSException ' presmeruje databazove
                    ' Database errors are shown as they are, and the cursor is reset because a
                    ' failed Init leaves the form unusable.
                    CGlobalFrm.MessageException(db)
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Return False
                Catch ex As Exception 'Ostatne chyby
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Return False
                End Try
            Else
                CMsgText.MessageWDS("110")
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Return False
            End If
        End If
        Return True
    End Function

    '''''''''''''''''''''''''''''''''''
    '   Nastavi Prehlad zmien
    ''''''''''''''''''''''''''''''''
    Private Sub NastavGrid(ByRef colstyles As Microsoft.VisualBasic.Collection)

        ' Builds the three grid columns in display order; the mapping names must match column
        ' names in the log table loaded by Init, and the headers go through the translation
        ' dictionary.
        colstyles = New Microsoft.VisualBasic.Collection

        Dim colstyle As New ControlLib.CDataGridAColumn
        colstyle.MappingName = "MenoPriezVydal"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Vydal")
        colstyle.Width = 150
        colstyle.NullText = ""
        colstyles.Add(colstyle)
        colstyle = New ControlLib.CDataGridAColumn
        colstyle.MappingName = "Vydana"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum")
        colstyle.Width = 130
        colstyle.NullText = ""
        colstyles.Add(colstyle)
        colstyle = New ControlLib.CDataGridAColumn
        colstyle.MappingName = "UdajeKarta"
        colstyle.HeaderText = Main.GlobalLib.PrelozTextSlovnik("")
        colstyle.Width = 180
        colstyle.NullText = ""
        colstyles.Add(colstyle)

    End Sub

    ''' <summary>
    ''' Takes only the first file of a file drop and silently ignores extensions other than jpg, bmp
    ''' and png; Bitmap and DIB content are both read through the "Bitmap" format.
    ''' </summary>
    Private Sub cmdVlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVlozit.Click
        Dim ido As IDataObject = Clipboard.GetDataObject
        Dim filename() As String

        If ido.GetDataPresent(DataFormats.FileDrop) Then
            filename = ido.GetData("FileDrop", False)   ' Ziadeny file
            Dim nom As New IO.FileInfo(filename(0))
            If nom.Extension.ToLower = ".jpg" OrElse _
               nom.Extension.ToLower = ".bmp" OrElse _
               nom.Extension.ToLower = ".png" Then
                ' The bytes are read into memory so mObr does not depend on the file staying open.
                ' The scaled result is a new Bitmap, so disposing src afterwards leaves the
                ' picture box image intact.
                mObr = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(filename(0))))
                Using src As Image = Image.FromFile(filename(0))
                    Me.PictureBox1.Image = resizeImagePreForm(src, New System.Drawing.Size(Me.PictureBox1.Width, Me.PictureBox1.Height))
                End Using
            End If
        ElseIf ido.GetDataPresent(DataFormats.Bitmap) Or ido.GetDataPresent(DataFormats.Dib) Then
            ' mObr keeps the full-size clipboard image, and only the displayed copy is scaled.
            mObr = ido.GetData("Bitmap", False)
            Dim k = ido.GetData("Bitmap", False)
            Me.PictureBox1.Image = resizeImagePreForm(k, New System.Drawing.Size(Me.PictureBox1.Width, Me.PictureBox1.Height))
        End If
    End Sub

    ''' <summary>
    ''' Keeps the aspect ratio by applying the smaller of the two scale factors, so the result fits
    ''' inside targetSize and smaller images are enlarged. Example: an 800x600 image into a 200x200
    ''' box gives factors 0.25 and 0.333, so 0.25 is used and the result is 200x150.
    ''' </summary>
    Private Function resizeImagePreForm(ByVal imgToResize As Image, ByVal targetSize As Size) As Image
        Dim sourceWidth As Integer = imgToResize.Width
        Dim sourceHeight As Integer = imgToResize.Height
        Dim nPercent As Single = 0.0
        Dim nPercentW As Single = 0.0
        Dim nPercentH As Single = 0.0

        nPercentW = targetSize.Width / CType(sourceWidth, Single)
        nPercentH = targetSize.Height / CType(sourceHeight, Single)

        If nPercentH < nPercentW Then
            nPercent = nPercentH
        Else
            nPercent = nPercentW
        End If

        ' CInt rounds to the nearest integer, with halves going to the even neighbour.
        Dim destWidth As Integer = CInt(sourceWidth * nPercent)
        Dim destHeight As Integer = CInt(sourceHeight * nPercent)
        Dim b As New Bitmap(destWidth, destHeight)
        Dim g As Graphics = Graphics.FromImage(b)
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        g.DrawImage(imgToResize, 0, 0, destWidth, destHeight)
        ' Only the Graphics object is released; the returned bitmap belongs to the caller.
        g.Dispose()

        Return b
    End Function
    ''' <summary>
    ''' Does the same fit calculation as resizeImagePreForm but only hands back the target width and
    ''' height through the ByRef arguments, without drawing.
    ''' </summary>
    Private Function resizeImagePreExcel(ByVal imgToResize As Image, ByVal targetSize As Size, ByRef destWidth As Integer, ByRef destHeight As Integer)

        Dim sourceWidth As Integer = imgToResize.Width
        Dim sourceHeight As Integer = imgToResize.Height
        Dim nPercent As Single = 0.0
        Dim nPercentW As Single = 0.0
        Dim nPercentH As Single = 0.0

        nPercentW = targetSize.Width / CType(sourceWidth, Single)
        nPercentH = targetSize.Height / CType(sourceHeight, Single)

        If nPercentH < nPercentW Then
            nPercent = nPercentH
        Else
            nPercent = nPercentW
        End If

        destWidth = CInt(sourceWidth * nPercent)
        destHeight = CInt(sourceHeight * nPercent)

    End Function
    Private Sub frmKartaTlac_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon is taken from frmMain's resources, not from this form's.
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))

        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        gridLog.SetLastColWidth()
    End Sub

    ''' <summary>
    ''' Saves the displayed photo to the database in the same way as cmdSaveFoto, but without a
    ''' confirmation message. DeleteInsertRecord fills ID ByRef, and the log row uses that ID; with
    ''' no picture, ID stays 0.
    ''' </summary>
    Private Sub cmdExport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport2.Click

        Dim ID As Integer = 0
        ' Vytvori fotku do DB ak tam je
        If Not Me.PictureBox1.Image Is Nothing Then
            Dim bo As New IO.MemoryStream()
            ' The scaled picture, not mObr, is what is stored, always as JPEG.
            PictureBox1.Image.Save(bo, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim byteArray As Byte() = bo.GetBuffer()
            ' Vytvori objekt 
            Dim mCisObj As New KartaFoto
            mCisObj.OsCislo = Zam.OsCislo
            mCisObj.SuborK = Zam.PriezMeno
            mCisObj.FotoK = byteArray
            If GlobalLib.Nastavenia.DB_KartyTlac = True Then    'Ak sa vydava kontrolujem v DB
                Try 'presmeruje databazove
                    Me.mCisM.DeleteInsertRecord(mCisObj, ID)
                Catch ex As CDSException
                    ex.InfoText = ""
                    CGlobalFrm.MessageException(ex)
                Catch ex As Exception 'Ostatne chyby
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmKartaTlac_cmdExport_Click") With {.InfoText = ""})
                End Try
            End If
        End If

        ' The workbook name combines surname, first name, OsCislo and the current time, so
        ' repeated exports get distinct names.
        Dim kniha As String = Zam.Priezvisko & "_" & Zam.Meno & "_" & Zam.OsCislo & "_" & Format(Now, "yyyyMMddmmHHss") & ".xls"
        Dim mSablonasFile As String
        ' vytvori subor
        If GlobalLib.Nastavenia.SprDirSablonyExcel <> "" Then
            mSablonasFile = GlobalLib.Nastavenia.SprDirSablonyExcel & "KartaTemplate.xls"
        Else
            mSablonasFile = Application.StartupPath & "\SablonyExportExcel\KartaTemplate.xls"
        End If
        If mSablonasFile <> "" Then
            Dim celaTabArray As New ArrayList

            ' Key/value pairs handed to ExportFormToXLSForm together with the template and mObr.
            celaTabArray.Add(New ExportPol("OSCISLO", Zam.OsCislo))
            celaTabArray.Add(New ExportPol("PRIEZVISKOMENO", GlobalLib.CeleMenoZam(Zam)))
            celaTabArray.Add(New ExportPol("FUNKCIA", Zam.Funkcia))
            celaTabArray.Add(New ExportPol("MENO", Zam.Meno))
            celaTabArray.Add(New ExportPol("PRIEZVISKO", Zam.Priezvisko))
            celaTabArray.Add(New ExportPol("TITUL1", Zam.Titul_p))
            celaTabArray.Add(New ExportPol("CISLOKARTY", Zam.CisloKartyZam))
            celaTabArray.Add(New ExportPol("DATUM", Format(Today, "dd.MM.yyyy")))
            If GlobalLib.Nastavenia.DB_KartyTlac = True Then                    'Ak sa vydava kontrolujem v DB
                Try                                                             ' Ak DB odpovie
                    Dim rCmKL As New KartaLogOp
                    rCmKL.Init(dbConn)
                    ' Zapise zaznam o vydani
                    Dim rCm = New KartaLog
                    rCm.IDKartaFoto = ID
                    rCm.MenoPriezVydal = GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
                    rCm.OsCisloVydal = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                    rCm.OsCisloKarta = Zam.OsCislo
                    ' Mid caps the summary text at 500 characters.
                    rCm.UdajeKarta = Mid(Zam.OsCislo & " " & Zam.Titul_p & " " & Zam.Priezvisko & " " & Zam.Meno & " " & Zam.CisloKartyZam, 1, 500)
                    rCm.Vydana = Date.Now
                    rCmKL.InsertRecordLog(rCm)
                    ' Aktualizacia gridu
                    Me.gridLog.SuspendBinding()
                    Me.mCisLog.Refresh()
                    Me.gridLog.ResumeBinding()
                    gridLog.SetLastColWidth()

                Catch ex As CDSException ' presmeruje databazove
                    ex.InfoText = ""
                    CGlobalFrm.MessageException(ex)
                Catch ex As Exception 'Ostatne chyby
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmKartaTlac_cmdExport_Click") With {.InfoText = ""})
                End Try
            End If

            ' The export runs even when saving the photo or the log failed, because those errors
            ' are caught and shown above.
            ExportFormToXLSForm(Me, mSablonasFile, kniha, celaTabArray, Nothing, mObr)
        End If
    End Sub

    ''' <summary>
    ''' The filter defaults to JPEG but also allows all files; a file that Bitmap cannot decode is
    ''' reported through MessageException.
    ''' </summary>
    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click

        dlgOpen.CheckFileExists = True
        dlgOpen.Title = "Otvoriť"
        dlgOpen.DefaultExt = "jpg"
        dlgOpen.Filter = "Súbory JPEG (*.jpg)|*.jpg|Všetky súbory (*.*)|*.*"
        If dlgOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                Using src As New Bitmap(dlgOpen.FileName)
                    Me.PictureBox1.Image = resizeImagePreForm(src, New System.Drawing.Size(Me.PictureBox1.Width, Me.PictureBox1.Height))
                End Using
                ' mObr takes the scaled copy, so the export uses the same image the box shows.
                mObr = PictureBox1.Image
            Catch ex As Exception 'Ostatne chyby
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-cmdFileOpen_Click"))
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Stores the displayed picture as JPEG and then writes a fixed "Aktualizácia fotografie" log
    ''' row.
    ''' </summary>
    Private Sub cmdSaveFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveFoto.Click
        Dim ID As Integer = 0
        ' Vytvori fotku do DB ak tam je
        If Not Me.PictureBox1.Image Is Nothing Then
            Dim bo As New IO.MemoryStream()
            PictureBox1.Image.Save(bo, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim byteArray As Byte() = bo.GetBuffer()
            ' Vytvori objekt 
            Dim mCisObj As New KartaFoto
            mCisObj.OsCislo = Zam.OsCislo
            mCisObj.SuborK = Zam.PriezMeno
            mCisObj.FotoK = byteArray
            If GlobalLib.Nastavenia.DB_KartyTlac = True Then    'Ak sa vydava kontrolujem v DB
                Try 'presmeruje databazove
                    Me.mCisM.DeleteInsertRecord(mCisObj, ID)
                    MsgBox("Fotografia bola uložená do databázy.", MsgBoxStyle.Information)
                Catch ex As CDSException
                    ex.InfoText = ""
                    CGlobalFrm.MessageException(ex)
                Catch ex As Exception 'Ostatne chyby
                    CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmKartaTlac_cmdExport_Click") With {.InfoText = ""})
                End Try
            End If
        End If

        ' This block does not depend on the save above. The log row is written even when there is
        ' no picture or the save failed, and ID is then 0.
        If GlobalLib.Nastavenia.DB_KartyTlac = True Then                    'Ak sa vydava kontrolujem v DB
            Try                                                             ' Ak DB odpovie
                Dim rCmKL As New KartaLogOp
                rCmKL.Init(dbConn)
                ' Zapise zaznam o zmene
                Dim rCm = New KartaLog
                rCm.IDKartaFoto = ID
                rCm.MenoPriezVydal = GlobalLib.Nastavenia.NastaveniaPrihlasZam.MenoPriez
                rCm.OsCisloVydal = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                rCm.OsCisloKarta = Zam.OsCislo
                rCm.UdajeKarta = "Aktualizácia fotografie"
                rCm.Vydana = Date.Now
                rCmKL.InsertRecordLog(rCm)
                ' Aktualizacia gridu
                Me.gridLog.SuspendBinding()
                Me.mCisLog.Refresh()
                Me.gridLog.ResumeBinding()
                gridLog.SetLastColWidth()
            Catch ex As CDSException ' presmeruje databazove
                ex.InfoText = ""
                CGlobalFrm.MessageException(ex)
            Catch ex As Exception 'Ostatne chyby
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-frmKartaTlac_cmdExport_Click") With {.InfoText = ""})
            End Try
        End If

    End Sub
End Class
