' Lets a signed-in user choose a date range and then sends them on to an attendance page. PreInit
' and Page_Load send a user who is not authenticated, or who has no shared GlobalObj.Globallib
' object, back to the login page. Page_Load also translates the captions through PrelozTextSlovnik
' in the session language. The image buttons fill both date boxes with preset ranges in
' dd.MM.yyyy. cmdOK_Click checks the range, stores it with OsCislo in Session, and redirects to
' wpgDochZam.aspx or wpgZoznamZam.aspx.
Imports System.Web.UI

Public Class wpgDochZamFilter
    Inherits System.Web.UI.Page

    Private Sub wpgDochZamFilter_PreInit(sender As Object, e As EventArgs) Handles Me.PreInit
        If Not My.User.IsAuthenticated Then Response.Redirect("~/login.aspx")
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If GlobalObj.Globallib Is Nothing Then
            ' Response.Redirect ends the response by default, so the Globallib calls below never
            ' run with a missing object.
            Response.Redirect("~/login.aspx")
        End If
        ' The language must be set before the PrelozTextSlovnik calls below, because they
        ' translate into it.
        GlobalObj.Globallib.Nastavenia.Language = Session("lang")

        ltlSpracDoch.Text = GlobalObj.Globallib.PrelozTextSlovnik("Spracovanie dochádzky", "")
        lblObdobieOd.Text = GlobalObj.Globallib.PrelozTextSlovnik("Obdobie od", "")
        lblObdobieDo.Text = GlobalObj.Globallib.PrelozTextSlovnik("do", "")

        lblPrihlasZam.Text = GlobalObj.Globallib.PrelozTextSlovnik("Prihláseného zamestnanca", "")
        lblPodriadZam.Text = GlobalObj.Globallib.PrelozTextSlovnik("Podriadených zamestnancov", "")

        cmdNaslMes.ToolTip = GlobalObj.Globallib.PrelozTextSlovnik("Nasledujúci mesiac", "")
        cmdPredMes.ToolTip = GlobalObj.Globallib.PrelozTextSlovnik("Predchádzajúci mesiac", "")


        ' Defaults are written only on the first load, so dates the user typed or picked survive
        ' postbacks. DaysInMonth handles leap years, so February ends on the 28th or the 29th.
        If Not IsPostBack Then
            txtDatumOd.Text = Format(DateSerial(Today.Year, Today.Month, 1), "dd.MM.yyyy")
            txtDatumDo.Text = Format(DateSerial(Today.Year, Today.Month, Date.DaysInMonth(Today.Year, Today.Month)), "dd.MM.yyyy")
        End If

        'ak nema podriadenych ani pristupove prava tak nezobrazime prepinac
        Select Case GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava
            ' Visibility is set on both branches on every request, so the switch follows the
            ' current PristPrava value.
            Case "0", "Z" 'zakazane prava aj nad vlastnou dochadzkou
                lblPrihlasZam.Visible = False
                lblPodriadZam.Visible = False
                opPrihlasZam.Visible = False
                opPodriadZam.Visible = False
            Case Else
                lblPrihlasZam.Visible = True
                lblPodriadZam.Visible = True
                opPrihlasZam.Visible = True
                opPodriadZam.Visible = True
        End Select

    End Sub

    Protected Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        lblInfoText.Text = ""
        lblInfo.Visible = False

        ' A failed check shows its message and stops, so only the first problem is reported.
        ' IsDate and CDate parse with the current culture, and dates before 1900 are rejected.
        If Not IsDate(txtDatumOd.Text) OrElse CDate(txtDatumOd.Text) < DateSerial(1900, 1, 1) Then
            lblInfoText.Text = GlobalObj.Globallib.PrelozTextSlovnik("Neplatný dátum od.", "")
            lblInfo.Visible = True
            Exit Sub
        End If
        If Not IsDate(txtDatumDo.Text) OrElse CDate(txtDatumDo.Text) < DateSerial(1900, 1, 1) Then
            lblInfoText.Text = GlobalObj.Globallib.PrelozTextSlovnik("Neplatný dátum do.", "")
            lblInfo.Visible = True
            Exit Sub
        End If
        ' The checks above guarantee both fields parse here. A range of a single day (from equal
        ' to to) is allowed.
        If CDate(txtDatumOd.Text) > CDate(txtDatumDo.Text) Then
            lblInfoText.Text = GlobalObj.Globallib.PrelozTextSlovnik("Nesprávne poradie dátumov.", "")
            lblInfo.Visible = True
            Exit Sub
        End If

        ' The range is stored as the text the user entered, not normalised to dd.MM.yyyy.
        Session("datum_od") = txtDatumOd.Text
        Session("datum_do") = txtDatumDo.Text

        Session("oscislo") = GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.OsCislo

        ' For "0" and "Z" the radio buttons are hidden, so the user always goes to the
        ' single-employee page whatever is checked.
        Select Case GlobalObj.Globallib.Nastavenia.NastaveniaPrihlasZam.PristPrava
            Case "0", "Z" 'zakazane prava aj nad vlastnou dochadzkou
                Response.Redirect("wpgDochZam.aspx")
            Case Else
                If opPrihlasZam.Checked Then
                    Response.Redirect("wpgDochZam.aspx")
                Else
                    Response.Redirect("wpgZoznamZam.aspx")
                End If
        End Select


    End Sub

    ''' <summary>
    ''' Snapping to the 1st before subtracting a month avoids day-overflow. For example, 15.03
    ''' becomes 01.03, then 01.02, and the end date becomes the last day of February.
    ''' </summary>
    Protected Sub cmdPredMes_Click(sender As Object, e As ImageClickEventArgs) Handles cmdPredMes.Click
        Dim LDat As Date
        If IsDate(txtDatumOd.Text) Then
            LDat = CDate(txtDatumOd.Text)
            LDat = DateSerial(LDat.Year, LDat.Month, 1)
        Else
            LDat = DateSerial(Today.Year, Today.Month, 1)
        End If
        LDat = DateAdd(DateInterval.Month, -1, LDat)
        txtDatumOd.Text = Format(LDat, "dd.MM.yyyy")
        txtDatumDo.Text = Format(DateSerial(LDat.Year, LDat.Month, Date.DaysInMonth(LDat.Year, LDat.Month)), "dd.MM.yyyy")
    End Sub

    Protected Sub cmdAktMes_Click(sender As Object, e As ImageClickEventArgs) Handles cmdAktMes.Click
        Dim LDat As Date = DateSerial(Today.Year, Today.Month, 1)
        txtDatumOd.Text = Format(LDat, "dd.MM.yyyy")
        txtDatumDo.Text = Format(DateSerial(LDat.Year, LDat.Month, Date.DaysInMonth(LDat.Year, LDat.Month)), "dd.MM.yyyy")
    End Sub

    Protected Sub cmdAktPoDnesok_Click(sender As Object, e As ImageClickEventArgs) Handles cmdAktPoDnesok.Click
        Dim LDat As Date = DateSerial(Today.Year, Today.Month, 1)
        txtDatumOd.Text = Format(LDat, "dd.MM.yyyy")
        ' Today.Day always exists in the current month, so this gives the 1st of the month through
        ' today.
        txtDatumDo.Text = Format(DateSerial(LDat.Year, LDat.Month, Today.Day), "dd.MM.yyyy")
    End Sub

    Protected Sub cmdNaslMes_Click(sender As Object, e As ImageClickEventArgs) Handles cmdNaslMes.Click
        Dim LDat As Date
        If IsDate(txtDatumOd.Text) Then
            LDat = CDate(txtDatumOd.Text)
            LDat = DateSerial(LDat.Year, LDat.Month, 1)
        Else
            LDat = DateSerial(Today.Year, Today.Month, 1)
        End If
        ' DateAdd rolls the year, so December is followed by January of the next year.
        LDat = DateAdd(DateInterval.Month, 1, LDat)
        txtDatumOd.Text = Format(LDat, "dd.MM.yyyy")
        txtDatumDo.Text = Format(DateSerial(LDat.Year, LDat.Month, Date.DaysInMonth(LDat.Year, LDat.Month)), "dd.MM.yyyy")
    End Sub

    Private Sub cmdDoVcera_Click(sender As Object, e As ImageClickEventArgs) Handles cmdDoVcera.Click
        ' Both ends are based on yesterday. On the 1st of a month, this covers the whole previous
        ' month.
        Dim xDatum As Date = DateSerial(Today.AddDays(-1).Year, Today.AddDays(-1).Month, 1)
        txtDatumOd.Text = Format(xDatum, "dd.MM.yyyy")
        txtDatumDo.Text = Format(DateAdd(DateInterval.Day, -1, Today), "dd.MM.yyyy")
    End Sub



End Class
