' Fills an information dialog with counts and stored values read through Main.GlobalLib and two
' data objects. Init must run before the form is shown. It applies the language texts first, then
' the counts, then the stored database parameters, and finally leaves only the OK button. The Load
' handler only sets the icon.
Imports CalriTro
Public Class frmInfo
    Inherits AfrmOkZrusit

    Public Function Init() As Boolean
        With Main.Global
            .JazykovaVerzia(Me)
        End With

        ' KontrolaPoctuZamestnancov is called twice, with False and then True, and the two results
        ' fill two separate labels.
        Me.lblPocetZam.Text = CStr(Main.GlobalLib.KontrolaPoctuZamestnancov(False))
        Me.lblPocetZamCelk.Text = CStr(Main.GlobalLib.KontrolaPoctuZamestnancov(True))


        Dim dt As DataTable
        Dim VstupOp As New VstupOp
        ' Each data object is initialized on the shared connection and loaded, and only its row
        ' count is shown. A failure is reported through MessageException and leaves the label
        ' unchanged, but Init still goes on and returns True.
        VstupOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        Try
            VstupOp.LoadData()
            dt = VstupOp.cisDataTable
            Me.lblPocetVstup.Text = CStr(dt.Rows.Count)
        Catch dsEx As CDSException
            dsEx.InfoText = ""
            CGlobalFrm.MessageException(dsEx)
        Catch AnyExp As Exception
            CGlobalFrm.MessageException(New CDSException(AnyExp.Message, AnyExp, Me.Name + "-Init1") With {.InfoText = ""})
        End Try
        VstupOp = Nothing


        Dim PKartaOp As New PlatnaKartaOp
        PKartaOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        Try
            PKartaOp.LoadData()
            ' When the first load succeeded, dt still points at the first table, so its rows are
            ' cleared before dt is reused. When that load failed, dt is Nothing and the check
            ' skips the call.
            If dt IsNot Nothing Then dt.Clear()
            dt = PKartaOp.cisDataTable
            Me.lblPocetPlatKar.Text = CStr(dt.Rows.Count)
        Catch dsEx As CDSException
            dsEx.InfoText = ""
            CGlobalFrm.MessageException(dsEx)
        Catch AnyExp As Exception
            CGlobalFrm.MessageException(New CDSException(AnyExp.Message, AnyExp, Me.Name + "-Init2") With {.InfoText = ""})
        End Try
        PKartaOp = Nothing

        Dim hodnota As String
        ' hodnota is reset before every read so that an earlier parameter's value cannot appear
        ' under the wrong label if ReadDBParam leaves it untouched.
        hodnota = ""
        Main.GlobalLib.ReadDBParam("LastExpZam", hodnota, False, False)
        Me.lblPoslZoznam.Text = hodnota
        hodnota = ""
        Main.GlobalLib.ReadDBParam("LastBilan", hodnota, False, False)
        Me.lblLastBilan.Text = hodnota

        hodnota = ""
        Main.GlobalLib.ReadDBParam("BACKUP", hodnota, False, False)
        ' When the stored text parses as a date, it is shown as a short date in the current
        ' culture. Otherwise the raw text is shown.
        If IsDate(hodnota) Then hodnota = CDate(hodnota).ToShortDateString
        Me.lblZalohaDB.Text = hodnota
        hodnota = ""
        Main.GlobalLib.ReadDBParam("LastAutCD", hodnota, False, False)
        If IsDate(hodnota) Then hodnota = CDate(hodnota).ToShortDateString
        Me.lblPoslCD.Text = hodnota

        hodnota = ""
        Main.GlobalLib.ReadDBParam("LastWNastav", hodnota, False, False)
        Me.lblPoslWNastav.Text = hodnota

        hodnota = ""
        Main.GlobalLib.ReadDBParam("LastWPrerPripl", hodnota, False, False)
        Me.lblPoslWPrerPripl.Text = hodnota

        hodnota = ""
        Main.GlobalLib.ReadDBParam("LastWPracKal", hodnota, False, False)
        Me.lblPoslWPracKal.Text = hodnota

        hodnota = ""
        Main.GlobalLib.ReadDBParam("LastWGenKal", hodnota, False, False)
        Me.lblPoslWGenKal.Text = hodnota

        hodnota = ""
        Main.GlobalLib.ReadDBParam("LastWZam", hodnota, False, False)
        Me.lblPoslWZam.Text = hodnota

        Me.ButtonZrusit.Visible = False
        ' With Cancel hidden, OK takes over its vertical position.
        Me.ButtonOK.Top = Me.ButtonZrusit.Top

        Return True
    End Function

    Private Sub frmInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = CGlobalFrm.IconFrmMain()
    End Sub


End Class
