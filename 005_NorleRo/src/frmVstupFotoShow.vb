' Displays the stored photo for one attendance entry and its interruption. The caller sets
' PovVstup, then calls Init before showing the form. Init checks the database connection and loads
' the photo record whose employee number, date, time and interruption code match PovVstup. It then
' fills the employee, date, time, interruption and reader controls, decodes the image bytes and
' sizes the picture box. Init returns False when there is no open connection, no matching record
' or an exception, so the form should only be shown on True.
Option Compare Text
Option Strict Off

Public Class frmVstupFotoShow
    Inherits System.Windows.Forms.Form
    Private mTransNumber As Integer
    Private mSavePoint As String = "frmVstupFotoShow"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' Must be set before Init, which reads its OsCislo, VstupDat, VstupCas and Prerusenie.
    ''' </summary>
    Public PovVstup As CalriTro.Vstup

    Public Function Init() As Boolean
        'toto treba zavolat vzdy ako prve
        Main.[Global].JazykovaVerzia(Me)


        ' A missing or closed connection is reported with message 110 before the wait cursor is
        ' set.
        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "") 'INF_OVERENIE_PRAV_NEPREHLASENE
            Return False
        Else
            If dbConn.GetStateConn() = ConnectionState.Closed Then
                CMsgText.MessageWDS("110", "", "", "") 'INF_OVERENIE_PRAV_NEPREHLASENE
                Return False
            End If
        End If

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        mCisM = New CalriTro.VstupFotoOp
        mCisM.Init(dbConn, False, "", "", False)
        mVstupF = New CalriTro.VstupFoto

        If dbConn.GetStateConn = ConnectionState.Open Then
            Dim TimeO As Date
            Dim strPar As String
            Try
                ' Seconds are dropped, so 07:45:32 matches a stored 07:45.
                TimeO = TimeSerial(PovVstup.VstupCas.Hour, PovVstup.VstupCas.Minute, 0)
                ' Single quotes are doubled, and the time is compared as base date 18991230 plus a
                ' short time string whose format follows the current culture.
                strPar = "OsCisloF ='" & Replace(PovVstup.OsCislo, "'", "''") & "'" & " and VstupDatF='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(PovVstup.VstupDat) & "'" & " and VstupCasF='18991230 " & TimeO.ToShortTimeString & "' and PrerusenieF='" & Replace(PovVstup.Prerusenie, "'", "''") & "'"
                mCisM.WhereString = strPar
                mCisM.LoadData()

                ' Only the first matching row is shown.
                If mCisM.cisDataTable.Rows.Count > 0 Then
                    mVstupF = CType(mCisM.CreateCisObj(mCisM.cisDataTable.Rows(0)), CalriTro.VstupFoto)
                Else
                    MsgBox("K danému prerušeniu neexistuje videozáznam.", MsgBoxStyle.Exclamation)
                    Return False
                End If

                ' An empty employee number skips the name lookup.
                If mVstupF.OsCisloF <> "" Then
                    eZam.tbText = mVstupF.OsCisloF
                    DoplnPriezMenoKarta(mVstupF.OsCisloF)
                End If

                eDatum.DateValue = mVstupF.VstupDatF
                eCas.TimeValue = mVstupF.VstupCasF

                ePrerus.tbText = mVstupF.PrerusenieF
                ' Resolves the interruption code to its name in the ePrerus control.
                CGlobalFrm.NacitanieZCiselnika(ePrerus, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus = '" & Replace(mVstupF.PrerusenieF, "'", "''") & "'", Nothing, _
                                                    "KodPrerus", "NazovPrerus", "", "", "", False, "")

                lblSnimac.Text = mVstupF.SnimacF

                ' The stream stays open because Image.FromStream needs it for the image's
                ' lifetime.
                Dim Mst As New System.IO.MemoryStream(mVstupF.FotoF)
                PictureBox1.Image = Image.FromStream(Mst)
                ' Keeps the aspect ratio at a fixed height: height 300 with a 640x480 image gives
                ' width 400.
                PictureBox1.Width = CInt(PictureBox1.Height * PictureBox1.Image.Width / PictureBox1.Image.Height)

            Catch ex As CalriTro.CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
        Else
            CMsgText.MessageWDS("110", "", "", "") 'INF_OVERENIE_PRAV_NEPREHLASENE
            Cursor.Current = Cursors.Default
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Looks up the employee by exact number. When found, it fills the full name, number, org code
    ''' and card number. When not found, it clears them, and empty input leaves eZam unchanged.
    ''' </summary>
    Private Sub DoplnPriezMenoKarta(ByVal OsCislo As String)
        If OsCislo <> "" Then
            Dim strPar As String
            strPar = "OsCislo ='" & Replace(OsCislo, "'", "''") & "'"
            Dim Zam As New CalriTro.Zamestnanec
            CGlobalFrm.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", "WDSForm.frmZamestnanci", "dsZamestnanec", strPar, "", "", "", "", "", "", "", False, True, False, Zam, "", False, True, "", "")
            If Not Zam Is Nothing Then
                eZam.Caption = Main.GlobalLib.CeleMenoZam(Zam)
                eZam.tbText = Zam.OsCislo
                eZam.KodString1 = Zam.KodOrg
                eZam.KodString2 = Zam.CisloKartyZam
            Else
                eZam.Caption = ""
                eZam.tbText = ""
                eZam.KodString1 = ""
                eZam.KodString2 = ""
            End If
        End If
    End Sub

#Region "Premenne"
    Private dbConn As CalriTro.CDBConnection = Main.GlobalLib.DBConnection
    Private mCisM As CalriTro.VstupFotoOp
    Dim mTableM As DataTable
    Private mVstupF As CalriTro.VstupFoto

    Private mPaintPrvyKrat As Boolean = True
#End Region
End Class
