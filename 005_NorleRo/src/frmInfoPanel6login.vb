' A full-screen touch login form. On load it places an on-screen keyboard control and a login
' panel at the bottom, scales an optional logo into the space above them, and applies the
' configured colours. Keys from the keyboard control go into whichever text box last got focus,
' tracked by mFTB. The login button reopens the database connection, checks the login and password
' against the employee table, and then opens one of two follow-up forms depending on the
' employee's access rights. If the connection fails, an error panel is shown and the timer hides
' it after a countdown.
Option Compare Text

Public Class frmInfoPanel6login
    ''' <summary>
    ''' Used twice: as a 20-pixel bottom margin under the keyboard, and as the number of timer ticks
    ''' the connection-error panel stays visible.
    ''' </summary>
    Private Const cCasChybaDB As Integer = 20
    ''' <summary>
    ''' Remaining ticks before the connection-error panel is hidden; reset to cCasChybaDB on each
    ''' failed connect.
    ''' </summary>
    Private mStartCasChybaDB As Integer
    Private mDatum As Date
    ''' <summary>
    ''' Target box for keyboard input: 1 means eLogin, and AddZnak treats any other value as eHeslo.
    ''' </summary>
    Private mFTB As Integer

    Private Sub frmInfoPanel6login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first screen's working area is used only to centre the logo, while the keyboard and
        ' panel are centred on the form's own width.
        Dim mWorkingArea As Rectangle = System.Windows.Forms.Screen.AllScreens(0).WorkingArea

        UcKlavesnica1.Top = Me.Height - UcKlavesnica1.Height - cCasChybaDB
        UcKlavesnica1.Left = (Me.Width - UcKlavesnica1.Width) \ 2

        ' The panel bottom ends 40 pixels above the form bottom plus keyboard height, so it leaves
        ' a 20-pixel gap above the keyboard, which sits 20 pixels up.
        pnlLogin.Top = Me.Height - UcKlavesnica1.Height - pnlLogin.Height - 40
        pnlLogin.Left = (Me.Width - pnlLogin.Width) \ 2

        cmdClose.ForeColor = System.Drawing.Color.FromArgb(GlobalLib.Nastavenia.FarbaIPpis)
        Dim LogoExist As Boolean = False
        Dim mLogo As Image

        ' A jpg logo takes precedence; the png is tried only when no jpg exists.
        If System.IO.File.Exists(Application.StartupPath & "\logo.jpg") Then
            mLogo = Image.FromFile(Application.StartupPath & "\logo.jpg")
            LogoExist = True
        ElseIf System.IO.File.Exists(Application.StartupPath & "\logo.png") Then
            mLogo = Image.FromFile(Application.StartupPath & "\logo.png")
            LogoExist = True
        Else
            picLogo.Visible = False
        End If

        If LogoExist Then
            ' Logo height is whatever is left above keyboard and panel, minus 80; e.g. form 1080,
            ' keyboard 400, panel 200 gives 400.
            picLogo.Height = Me.Height - UcKlavesnica1.Height - pnlLogin.Height - 80
            Dim mLogoResized As Image
            ' Aspect ratio is kept, so the result may be narrower than the box; the box width is
            ' then shrunk to match. The original is disposed so the file loaded by Image.FromFile
            ' is released.
            mLogoResized = ResizeImage(mLogo, New Size(picLogo.Width, picLogo.Height))
            mLogo.Dispose()
            picLogo.Width = mLogoResized.Width
            picLogo.Left = (mWorkingArea.Width - mLogoResized.Width) \ 2

            picLogo.Image = mLogoResized
        End If

        BackColor = System.Drawing.Color.FromArgb(GlobalLib.Nastavenia.FarbaIPpoz)
        mFTB = 1
        eLogin.Focus()
    End Sub
    ''' <summary>
    ''' Returns a new bitmap the caller owns; the input image is not disposed. With aspect kept, the
    ''' smaller of the two scale ratios is used so the image fits inside size: 800x400 into 600x600
    ''' gives ratios 0.75 and 1.5, so 0.75 and a 600x300 result.
    ''' </summary>
    Function ResizeImage(ByVal image As Image, ByVal size As Size, Optional ByVal preserveAspectRatio As Boolean = True) As Image
        Dim newWidth As Integer
        Dim newHeight As Integer
        If preserveAspectRatio Then
            Dim originalWidth As Integer = image.Width
            Dim originalHeight As Integer = image.Height
            Dim percentWidth As Single = CSng(size.Width) / CSng(originalWidth)
            Dim percentHeight As Single = CSng(size.Height) / CSng(originalHeight)
            Dim percent As Single = IIf(percentHeight < percentWidth, percentHeight, percentWidth)
            newWidth = CInt(originalWidth * percent)
            newHeight = CInt(originalHeight * percent)
        Else
            newWidth = size.Width
            newHeight = size.Height
        End If
        Dim newImage As Bitmap = New Bitmap(newWidth, newHeight)
        Dim graphicsHandle As Graphics = Graphics.FromImage(newImage)
        graphicsHandle.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        graphicsHandle.DrawImage(image, 0, 0, newWidth, newHeight)
        graphicsHandle.Dispose()
        Return newImage
    End Function

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Returns OsCislo only when exactly one employee has this card number; for zero or several
    ''' matches the function returns Nothing. Single quotes are doubled inside the filter literal.
    ''' </summary>
    Private Function VratOsCislo(ByVal CisloKarty As String) As String
        Dim mZamestnanec As New CalriTro.ZamestnanecOp
        mZamestnanec.Init(GlobalLib.DBConnection, False, "", "", False)
        mZamestnanec.WhereString = "CisloKartyZam='" & Replace(CisloKarty, "'", "''") & "'"
        mZamestnanec.LoadData()
        If mZamestnanec.cisDataTable.Rows.Count = 1 Then
            VratOsCislo = CStr(mZamestnanec.cisDataTable.Rows(0)("OsCislo"))
        End If
    End Function
    Private Sub TimerChybaDB_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerChybaDB.Tick

        ' Counts down once per tick; keyboard preview stays off until the count reaches zero.
        mStartCasChybaDB -= 1
        If mStartCasChybaDB = 0 Then
            TimerChybaDB.Stop()
            Me.KeyPreview = True
            pnlChybaConn.Visible = False
        End If
    End Sub
    Private Sub eLogin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles eLogin.GotFocus

        ' Focusing either box clears the red marking left by a failed login.
        eLogin.BackColor = Color.White
        eHeslo.BackColor = Color.White
        mFTB = 1
    End Sub


    Private Sub eHeslo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles eHeslo.GotFocus

        eLogin.BackColor = Color.White
        eHeslo.BackColor = Color.White

        mFTB = 2
    End Sub
    Private Sub UcKlavesnica1_OnMyKeyPress(ByRef key As String) Handles UcKlavesnica1.OnMyKeyPress
        AddZnak(key)
    End Sub
    ''' <summary>
    ''' The keyboard key "&lt;" acts as backspace on the target box and does nothing on an empty
    ''' box. Any other key is appended only while the box is below its MaxLength.
    ''' </summary>
    Private Sub AddZnak(ByVal znak As String)

        If (znak = "<") Then
            If (mFTB = 1) Then
                If Len(eLogin.Text) > 0 Then
                    eLogin.Text = Mid(eLogin.Text, 1, Len(eLogin.Text) - 1)
                End If
            Else
                If Len(eHeslo.Text) > 0 Then
                    eHeslo.Text = Mid(eHeslo.Text, 1, Len(eHeslo.Text) - 1)
                End If
            End If
        Else
            If (mFTB = 1) Then
                If (Len(eLogin.Text) < eLogin.MaxLength) Then
                    eLogin.Text = eLogin.Text & znak
                End If
            Else
                If (Len(eHeslo.Text) < eHeslo.MaxLength) Then
                    eHeslo.Text = eHeslo.Text & znak
                End If
            End If
        End If
    End Sub
    Private Sub cmdLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogin.Click
        Dim mErrString As String
        Dim exp As CalriTro.CDSException
        Dim mError As Boolean
        Dim wrongLogin As Boolean
        Dim mZamestnanec As CalriTro.Zamestnanec
        Dim errMess As String

        ' The connection is closed and reopened on every attempt, so each login starts from a
        ' fresh connection.
        pnlChybaConn.Visible = False
        If Not GlobalLib.DBConnection Is Nothing Then
            GlobalLib.CloseDBConnection()
        End If
        If Not GlobalLib.OpenDBConnection(mErrString, "20060511", False) Then
            ' Keyboard preview is turned off while the error panel shows; the timer restores it
            ' after cCasChybaDB ticks.
            pnlChybaConn.Visible = True
            Me.KeyPreview = False
            mStartCasChybaDB = cCasChybaDB
            TimerChybaDB.Start()

        Else
            Dim mZamestnanecOp As New CalriTro.ZamestnanecOp
            mZamestnanecOp.Nastavenia = GlobalLib.Nastavenia
            mZamestnanecOp.TableName = "dsZamestnanec WITH (nolock)"
            mZamestnanecOp.Init(GlobalLib.DBConnection, False, "", "", False)
            ' The typed login is matched exactly, with single quotes doubled for the SQL literal.
            mZamestnanecOp.WhereString = "Login='" & Replace(eLogin.Text, "'", "''") & "'"
            Try
                mZamestnanecOp.LoadData()
            Catch exp
                CGlobalFrm.MessageException(exp)
                mError = True
            Catch ex As Exception
                exp = New CalriTro.CDSException(ex.Message, ex, Me.Name & "-LoginOK1")
                CGlobalFrm.MessageException(exp)
                mError = True
            End Try
            If mError = False Then

                mError = False
                wrongLogin = False
                ' No matching row counts as a wrong login; when several rows match, only the first
                ' one is used.
                If mZamestnanecOp.cisDataTable.Rows.Count = 0 Then
                    wrongLogin = True
                Else
                    Try
                        mZamestnanec = CType(mZamestnanecOp.CreateCisObj(mZamestnanecOp.cisDataTable.Rows(0)), CalriTro.Zamestnanec)
                    Catch exp
                        CGlobalFrm.MessageException(exp)
                        mError = True
                    Catch ex As Exception
                        exp = New CalriTro.CDSException(ex.Message, ex, Me.Name & "-LoginOK1")
                        CGlobalFrm.MessageException(exp)
                        mError = True
                    End Try
                    ' Leaving here keeps the typed text, unlike the normal path, which clears both
                    ' boxes.
                    If mError Then Exit Sub
                    ' The stored password passes through CodeDecodePwdZam before being compared.
                    ' Both sides are upper-cased, so the password check ignores case.
                    mZamestnanec.Heslo = CalriTro.CGlobalLibrary.CodeDecodePwdZam(False, _
                                                     mZamestnanec.Heslo)
                    If Not (mZamestnanec.Heslo.ToUpper = eHeslo.Text.ToUpper) Then
                        wrongLogin = True
                    End If

                End If
                ' Both boxes turn red, so the user is not told whether the login or the password
                ' failed.
                If wrongLogin Then
                    eLogin.BackColor = Color.Red
                    eHeslo.BackColor = Color.Red
                    Exit Sub
                Else
                    ' Session parameters for the employee must be set before any follow-up form
                    ' opens; on failure the message is shown and focus returns to the login box.
                    If Not GlobalLib.NastavParamPrihlasZam(mZamestnanec, errMess) Then
                        MsgBox(errMess, MsgBoxStyle.Critical)
                        eLogin.Focus()
                        Exit Sub
                    End If
                    mZamestnanecOp = Nothing
                    ' Access rights "0" or "Z" open the attendance form for this employee only;
                    ' any other value opens the employee-selection form.
                    If mZamestnanec.PristupPrava = "0" Or _
                        mZamestnanec.PristupPrava = "Z" Then
                        Dim mfrmDochZamIP5 As New frmDochZamIP5
                        mfrmDochZamIP5.OsCislo = mZamestnanec.OsCislo
                        mfrmDochZamIP5.CisloKartyInfoPanel = ""
                        mfrmDochZamIP5.ModInfoPanel6 = True
                        ' The form is shown only if its Init succeeds; the boxes are cleared first
                        ' so the next user starts empty.
                        If mfrmDochZamIP5.Init Then
                            eLogin.BackColor = Color.White
                            eHeslo.BackColor = Color.White

                            eLogin.Text = ""
                            eHeslo.Text = ""
                            mfrmDochZamIP5.ShowDialog(Me)
                        End If
                        mfrmDochZamIP5.Dispose()
                        mfrmDochZamIP5 = Nothing
                    Else
                        Dim mfrmVyberZam As New frmInfoPanel6vyberZam
                        mfrmVyberZam.ShowDialog(Me)
                        mfrmVyberZam.Dispose()
                    End If


                End If
                ' Clears both fields after either follow-up form, and also when the attendance
                ' form's Init failed.
                eLogin.Text = ""
                eHeslo.Text = ""
            End If
        End If
    End Sub
End Class
