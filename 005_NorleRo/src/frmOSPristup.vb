' Lets the user set three yes/no flags for one employee record and saves them through an
' OSPristupOp instance, storing each flag as the string "1" or "0". Init must run first, after the
' caller sets OsCislo: it checks the connection, loads the matching row into the check boxes, or
' marks the form as a new record when OsCislo is empty. Confirming validates the employee field,
' builds a fresh OSPristup from the check boxes, and inserts or updates according to the
' mNovyZaznam flag that Init set. The lookup helper fills the employee field and its name caption,
' and validation routes typed numbers through the global employee picker.
Option Compare Text
Imports System.Windows.Forms
Imports CalriTro
Imports ControlLib
Public Class frmOSPristup
    Inherits AfrmOkZrusit

    Private mTransNumber As Integer
    Private mSavePoint As String = "frmOSPristup"
    Private mExistujeSavePoint As Boolean
    ''' <summary>
    ''' The connection is read once, when the form is constructed, and Init rejects it if it is
    ''' Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    Public OsCislo As String
    ''' <summary>
    ''' Created only in Init, so OnPotvrdClick depends on Init having run before the user confirms.
    ''' </summary>
    Private mCisM As OSPristupOp
    Private mTableM As DataTable

    Private mPristup As OSPristup
    ''' <summary>
    ''' Chooses between InsertRecord and UpdateRecord on confirm, and is decided by whether OsCislo
    ''' was empty in Init.
    ''' </summary>
    Private mNovyZaznam As Boolean = False

    Private mPaintPrvyKrat As Boolean = True

    Public Function Init() As Boolean
        Main.Global.JazykovaVerzia(Me)
        If dbConn Is Nothing Then
            MessageWDS("110", "", "", "")
            Init = False
        Else
            If dbConn.GetStateConn = ConnectionState.Closed Then
                MessageWDS("110", "", "", "")
                Init = False
            Else
                Application.DoEvents()
                Cursor.Current = Cursors.WaitCursor

                mCisM = New OSPristupOp
                Dim filter As String
                ' Apostrophes are doubled so a value such as O'B becomes 'O''B' inside the filter
                ' literal and cannot end the string early.
                filter = "OsCislo = '" & Replace(OsCislo, "'", "''") & "'"
                mCisM.Init(dbConn, False, filter, "", False)
                ' The state is checked again after mCisM.Init, because that call uses the
                ' connection.
                If dbConn.GetStateConn = ConnectionState.Open Then
                    Try
                        If OsCislo <> "" Then
                            mNovyZaznam = False
                            mCisM.LoadData()
                            mTableM = mCisM.cisDataTable

                            ' An OsCislo with no matching row makes Init show a message and return
                            ' False rather than fall back to a new record.
                            If mTableM.Rows.Count > 0 Then
                                Dim row As DataRow
                                row = mTableM.Rows.Item(0)
                                mPristup = mCisM.CreateCisObj(row)

                                eZam.tbText = mPristup.OsCislo
                                DoplnPriezMenoKarta(eZam.tbText)
                                ' In edit mode the employee field is locked, so the record key
                                ' cannot change; the update later takes its key from OsCislo.
                                eZam.EnableEdit = False
                                eZam.KeepEnabledSelectBox = False

                                ' Only the exact string "1" ticks a box, and any other stored
                                ' value leaves it cleared.
                                If mPristup.PPJedCis = "1" Then
                                    chkCis.Checked = True
                                End If
                                If mPristup.PPJedListok = "1" Then
                                    chkJedListok.Checked = True
                                End If
                                If mPristup.PPJedObjed = "1" Then
                                    chkObjed.Checked = True
                                End If
                            Else
                                Cursor.Current = Cursors.Default
                                MessageWDS("148", "", "", "")
                                Return False
                            End If
                        Else
                            mNovyZaznam = True
                            mPristup = New OSPristup
                            If OsCislo <> "" Then
                                eZam.tbText = OsCislo
                                DoplnPriezMenoKarta(OsCislo)
                            End If
                        End If

                    Catch ex As CDSException
                        CGlobalFrm.MessageException(ex)
                        Cursor.Current = Cursors.Default
                        Return False
                    Catch ex As Exception
                        ' Any other exception is wrapped in a CDSException tagged with the form
                        ' name, so it goes through the same message path.
                        CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-Init"))
                        Cursor.Current = Cursors.Default
                        Return False
                    End Try
                Else
                    MessageWDS("110", "", "", "")
                    Cursor.Current = Cursors.Default
                    Return False
                End If
                Init = True
            End If
        End If
    End Function

    Private Sub frmWstupDetail_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr(Main.Global.AppHelpPath), HelpNavigator.Topic, "/pg/frmOSPristup.htm")
    End Sub

    Private Function Kontrola() As Boolean
        If eZam.tbText = "" Then
            MessageWDS("100", lblZam.Text, "", "")
            eZam.TextBoxFocus()
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub frmOSPristup_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' Stays False on every early exit, and only the successful end of this handler sets it to
        ' True.
        pokracuj = False
        If Not Kontrola() Then
            pokracuj = False
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        ' A new object is built from the controls rather than from mPristup, so every flag is
        ' written explicitly as "1" or "0".
        Dim udaje As OSPristup = New OSPristup

        udaje.OsCislo = eZam.tbText

        If chkCis.Checked = True Then
            udaje.PPJedCis = "1"
        Else
            udaje.PPJedCis = "0"
        End If
        If chkJedListok.Checked = True Then
            udaje.PPJedListok = "1"
        Else
            udaje.PPJedListok = "0"
        End If
        If chkObjed.Checked = True Then
            udaje.PPJedObjed = "1"
        Else
            udaje.PPJedObjed = "0"
        End If

        Dim chybaZapisu As Boolean = False
        Try
            If mNovyZaznam Then
                mCisM.InsertRecord(udaje)
            Else
                ' The update is keyed by the OsCislo passed in before Init, not by the text box
                ' value.
                udaje.OsCislo = OsCislo
                mCisM.UpdateRecord(udaje)
            End If
        Catch ex As CDSException
            ' The employee number is attached to the error so the message shows which record
            ' failed.
            ex.InfoText = "OC: " & udaje.OsCislo
            CGlobalFrm.MessageException(ex)
            chybaZapisu = True
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Name & "-frmOSPristup_OnPotvrdClick") With {.InfoText = "OC: " & udaje.OsCislo})
            chybaZapisu = True
        End Try

        If chybaZapisu = True Then
            Cursor.Current = Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.Default
        pokracuj = True
    End Sub

    Private Sub DoplnPriezMenoKarta(OsCislo As String)
        If OsCislo <> "" Then
            Dim filter As String = "OsCislo ='" & Replace(OsCislo, "'", "''") & "'"
            Dim zaz As New Zamestnanec

            ' The lookup is expected to fill zaz with the matching employee; if zaz is Nothing
            ' afterwards, all employee fields are cleared below.
            Main.Global.VyberZCiselnika(Me, False, eZam, "CalriTro.ZamestnanecOp", "WDSForm.frmZamestnanci", "dsZamestnanec", filter, "", "", "", "", "", "", "", False, True, False, zaz, "", False, True, "", "")

            If Not zaz Is Nothing Then
                eZam.Caption = Main.GlobalLib.CeleMenoZam(zaz)
                eZam.tbText = zaz.OsCislo
                ' The organisation code and card number are stored on the control alongside the
                ' number and display name.
                eZam.KodString1 = zaz.KodOrg
                eZam.KodString2 = zaz.CisloKartyZam
            Else
                eZam.Caption = ""
                eZam.tbText = ""
                eZam.KodString1 = ""
                eZam.KodString2 = ""
            End If
        End If
    End Sub

    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        ' Validation is skipped while the cancel button has focus, so leaving the field to cancel
        ' does not start a lookup.
        If Not ButtonZrusit.Focused Then
            ' The two calls differ only in two boolean arguments, which are chosen by whether the
            ' field is editable (new record) or locked (existing record).
            If Not eZam.EnableEdit Then
                Main.Global.VyberZam(Me, eZam, text, popis, validate, focusTextBox, True, False, Nothing, True, False, False)
            Else
                Main.Global.VyberZam(Me, eZam, text, popis, validate, focusTextBox, False, True, Nothing, True, False, False)
            End If
        End If
    End Sub
End Class
