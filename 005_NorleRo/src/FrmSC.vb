' Lets the user enter a license owner and serial number, check them and store them, or switch to a
' fixed demo license. Init must run first: it creates mCisM, loads the stored record and fills the
' fields when exactly one row exists. Confirming checks both fields, calls
' SerioveCisloOp.Kontrola, saves through mCisM and then copies the results into GlobalLib's
' license settings. A .lic file can fill both fields, and the option handler locks or unlocks
' them.
Option Compare Text
Imports ControlLib
Imports CalriTro
Imports System.IO
Imports Svydocalc


Public Class frmSC : Inherits AfrmOkZrusit

    ''' <summary>
    ''' Read once when the form instance is created; Init checks it for Nothing and for a closed
    ''' state before any database work.
    ''' </summary>
    Private dbConn As CDBConnection = GlobalLib.DBConnection


    ''' <summary>
    ''' Created only in Init; the confirm handler saves through it, so Init must have run first.
    ''' </summary>
    Private mCisM As SerioveCisloOp
    Private mTableM As DataTable


#Region "Metody okna"
    Private Sub frmSC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, CStr([Global].AppHelpPath), HelpNavigator.Topic, "/pg/frmsc.htm")
    End Sub

    ''' <summary>
    ''' Returns False after showing message 110 when the connection is missing or closed, or after
    ''' reporting a load exception; each failure path restores the default cursor.
    ''' </summary>
    Public Function Init() As Boolean
        Init = False

        [Global].JazykovaVerzia(Me)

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

        mCisM = New SerioveCisloOp()
        ' TableName is set before Init so the loaded data uses that table name.
        mCisM.TableName = "dsSC"
        mCisM.Init(dbConn, False, "", "", False)

        ' The state is checked again after mCisM.Init, so a connection closed in between is
        ' reported as message 110.
        If dbConn.GetStateConn = ConnectionState.Open Then
            Try

                mCisM.LoadData()
                mTableM = mCisM.cisDataTable
                ' Only a single stored record is shown; zero or several rows leave both fields as
                ' they are.
                If (mTableM.Rows.Count = 1) Then

                    Dim sc As SerioveCislo
                    Dim row As DataRow
                    row = mTableM.Rows(0)
                    sc = mCisM.CreateCisObj(row)
                    txtVlastnik.Text = sc.Vlastnik
                    txtSC.Text = sc.SerioveCislo
                End If
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                Cursor.Current = Cursors.Default
                Return False
            End Try
        Else
            CMsgText.MessageWDS("110", "", "", "")
            Cursor.Current = Cursors.Default
            Return False
        End If

        ''nemame zadanu licenciu, povolime len demoverzia
        If (GlobalLib.Nastavenia.NastaveniaLicenc.Verzia = "0") Then
            opDemoverzia.Checked = True
        End If

        Return True
    End Function
#End Region

#Region "Eventy okna"

    Private Sub frmSC_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Each validation failure sets pokracuj to False by reference and returns before anything is
    ''' saved.
    ''' </summary>
    Private Sub frmSC_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim regLic As New SerioveCislo()

        'presun udajov z netItemBox-ov do objektu
        regLic.Vlastnik = Trim(txtVlastnik.Text)
        regLic.SerioveCislo = Trim(txtSC.Text)

        'kontrola zadanych udajov
        If (regLic.Vlastnik = "") Then
            CMsgText.MessageWDS("100", Me.lblVlastnik.Text, "", "")
            pokracuj = False
            Me.txtVlastnik.Focus()
            Return
        End If

        If (regLic.SerioveCislo = "") Then
            CMsgText.MessageWDS("100", Me.lblSC.Text, "", "")
            pokracuj = False
            Me.txtSC.Focus()
            Return
        End If

        'pokus o kontrolu licencneho cisla

        Dim poradCislo, verzia, pam As String
        Dim pocet As Integer
        ' Kontrola fills poradCislo, verzia, pocet and pam by reference; if it fails, message 132
        ' is shown and nothing is saved.
        If (Not SerioveCisloOp.Kontrola(regLic.SerioveCislo, regLic.Vlastnik, poradCislo, verzia, pocet, pam)) Then
            CMsgText.MessageWDS("132", "", "", "")
            pokracuj = False
            Return
        End If

        ' Version "0" shows message 134 with the count; otherwise 133 shows the sequence number
        ' and count, e.g. pocet 9999 shows "Neobmedzený" and pocet 25 shows "25".
        If (verzia = "0") Then
            CMsgText.MessageWDS("134", CStr(pocet), "", "")
        Else
            If (pocet = 9999) Then
                CMsgText.MessageWDS("133", poradCislo, "Neobmedzený", "")
            Else
                CMsgText.MessageWDS("133", poradCislo, CStr(pocet), "")
            End If
        End If

        ' DialogResult becomes OK only when InsertDeleteRecord returns normally; after an
        ' exception it is reported and DialogResult stays unset.
        Try
            'uloz zaznam do DB
            mCisM.InsertDeleteRecord(regLic)

            'uloz zaznam a vrat navrat na browse
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-netBrowseDetail1_OnPotvrdit"))
        End Try

        'uloz nastavenia do pamati
        GlobalLib.Nastavenia.NastaveniaLicenc.LicenCislo = regLic.SerioveCislo
        GlobalLib.Nastavenia.NastaveniaLicenc.Vlastnik = regLic.Vlastnik
        GlobalLib.Nastavenia.NastaveniaLicenc.PocetZam = pocet
        GlobalLib.Nastavenia.NastaveniaLicenc.Verzia = verzia
        GlobalLib.Nastavenia.NastaveniaLicenc.PoradCisloLic = poradCislo
        GlobalLib.Nastavenia.NastaveniaLicenc.PAM = pam
    End Sub

#End Region

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click

        ' Nonexistent names are accepted here; opening one then throws in StreamReader, and the
        ' Catch shows message 135.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť súbor s licenčným číslom"
        dlgOpen.DefaultExt = ".lic"
        dlgOpen.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        dlgOpen.Filter = "Súbory s licenčným číslom (*.lic)|*.lic|Všetky súbory (*.*)|*.*"

        If (dlgOpen.ShowDialog(Me) = DialogResult.OK) Then

            'doplnenie cesty so suborom
            Dim filename As String = dlgOpen.FileName
            Try
                'zisti obsau suboru
                Dim objReader As StreamReader = New StreamReader(filename)

                'nacitaj subor po riadkoch a vloz do atributov
                Dim riadok As String = ""


                ' The first line is the owner and the second the serial; later lines are ignored,
                ' and a missing line gives Nothing.
                riadok = objReader.ReadLine
                Me.txtVlastnik.Text = riadok
                riadok = objReader.ReadLine
                Me.txtSC.Text = riadok
                objReader.Close()

            Catch ex As Exception
                CMsgText.MessageWDS("135", "", "", "") 'Chyba pri načítaní zdrojového súboru
            End Try


        End If

    End Sub

    ''' <summary>
    ''' Unchecked means demo mode, so file loading and editing are disabled and both fields get
    ''' fixed demo values through tbText.
    ''' </summary>
    Private Sub opNorm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opNorm.CheckedChanged
        If opNorm.Checked Then
            cmdFileOpen.Enabled = True
            txtSC.EnableEdit = True
            txtVlastnik.EnableEdit = True
        Else
            cmdFileOpen.Enabled = False
            txtSC.EnableEdit = False
            txtVlastnik.EnableEdit = False
            txtVlastnik.tbText = "Demoverzia"
            txtSC.tbText = "AB88DB605BDEBCD4AC61276E82CDEB7A"
        End If
    End Sub
End Class
