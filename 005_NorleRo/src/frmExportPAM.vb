' Prepares a dialog for choosing the target application and the month and year for an export to
' PAM. The caller sets Mesiac, Rok and Volanie first and then calls Init. Init checks the demo
' licence rules, loads the interruption code table (and the supplement table when enabled), fills
' the year and month combos and the target list, and adjusts the warning text and controls for the
' call mode. The shared fields hold the loaded tables and the default worked-time codes.
Option Compare Text
Option Strict Off
Option Explicit On 
Imports CalriTro
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Data

Partial Public Class frmExportPAM
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Month supplied by the caller before Init; it drives the demo licence check and, outside the
    ''' closure mode, the month combo's initial index.
    ''' </summary>
    Public Mesiac As Integer
    ''' <summary>
    ''' Year supplied by the caller; outside the closure mode, Init selects it in the year combo by
    ''' value.
    ''' </summary>
    Public Rok As Integer
    Public ExportAjExportovanych As Boolean = False
    Public IdentifikatorSuborExport As String
    ''' <summary>
    ''' Call mode that Init tests to choose the default period, the warning text and which controls
    ''' stay enabled.
    ''' </summary>
    Public Volanie As CGlobalFrm.eVolanie
    Public Obdobie As String
    Public TableSumarDoch As DataTable
    Public TableSumarPrer As DataTable
    Public TableDennyPrehlad As DataTable

    ''' <summary>
    ''' Interruption code of the single worked-time row, set by Init only when exactly one such row
    ''' exists; otherwise it stays Nothing.
    ''' </summary>
    Dim mKodPrerusOdprac As String
    ''' <summary>
    ''' PAM code paired with mKodPrerusOdprac, under the same single-row rule.
    ''' </summary>
    Dim mKodPamOdpracDefault As String

    ''' <summary>
    ''' Interruption code table loaded in Init and reused by later lookups on this form.
    ''' </summary>
    Dim mTPrerusenie As DataTable
    ''' <summary>
    ''' Filled only when the database setting for summed supplements is on; otherwise it stays
    ''' Nothing.
    ''' </summary>
    Dim mTSumPripl As DataTable

    Dim mTableUzavPreExport As DataTable
    Dim mPocetExportUzav As Integer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmExportPAM))
        Me.lstSW = New System.Windows.Forms.ListBox()
        Me.cmdZrus = New System.Windows.Forms.Button()
        Me.cmdPotvrd = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPopis = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboRokF = New System.Windows.Forms.ComboBox()
        Me.cboMesiacF = New System.Windows.Forms.ComboBox()
        Me.NetShadowLine1 = New ControlLib.netShadowLine()
        Me.NetShadowLine2 = New ControlLib.netShadowLine()
        Me.lblUpozH = New System.Windows.Forms.Label()
        Me.lblUpoz = New System.Windows.Forms.Label()
        Me.cmdNastav = New System.Windows.Forms.Button()
        Me.chkCasInt = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lstSW
        '
        Me.lstSW.Location = New System.Drawing.Point(8, 152)
        Me.lstSW.Name = "lstSW"
        Me.lstSW.Size = New System.Drawing.Size(440, 121)
        Me.lstSW.TabIndex = 0
        '
        'cmdZrus
        '
        Me.cmdZrus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdZrus.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdZrus.Image = CType(resources.GetObject("cmdZrus.Image"), System.Drawing.Image)
        Me.cmdZrus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZrus.Location = New System.Drawing.Point(464, 373)
        Me.cmdZrus.Name = "cmdZrus"
        Me.cmdZrus.Size = New System.Drawing.Size(75, 28)
        Me.cmdZrus.TabIndex = 20
        Me.cmdZrus.Text = "   Zrušiť"
        '
        'cmdPotvrd
        '
        Me.cmdPotvrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPotvrd.Image = CType(resources.GetObject("cmdPotvrd.Image"), System.Drawing.Image)
        Me.cmdPotvrd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPotvrd.Location = New System.Drawing.Point(464, 341)
        Me.cmdPotvrd.Name = "cmdPotvrd"
        Me.cmdPotvrd.Size = New System.Drawing.Size(75, 28)
        Me.cmdPotvrd.TabIndex = 19
        Me.cmdPotvrd.Text = "O&K"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 24)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "PAM aplikácia"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 320)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 24)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Popis"
        '
        'txtPopis
        '
        Me.txtPopis.Location = New System.Drawing.Point(8, 336)
        Me.txtPopis.Multiline = True
        Me.txtPopis.Name = "txtPopis"
        Me.txtPopis.ReadOnly = True
        Me.txtPopis.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPopis.Size = New System.Drawing.Size(440, 64)
        Me.txtPopis.TabIndex = 25
        Me.txtPopis.TabStop = False
        Me.txtPopis.Text = ""
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(256, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 20)
        Me.Label4.TabIndex = 66
        Me.Label4.Text = "/"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(128, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 20)
        Me.Label1.TabIndex = 67
        Me.Label1.Text = "Obdobie"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRokF
        '
        Me.cboRokF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRokF.Location = New System.Drawing.Point(184, 16)
        Me.cboRokF.Name = "cboRokF"
        Me.cboRokF.Size = New System.Drawing.Size(64, 21)
        Me.cboRokF.TabIndex = 68
        '
        'cboMesiacF
        '
        Me.cboMesiacF.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboMesiacF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMesiacF.Location = New System.Drawing.Point(272, 16)
        Me.cboMesiacF.Name = "cboMesiacF"
        Me.cboMesiacF.Size = New System.Drawing.Size(48, 21)
        Me.cboMesiacF.TabIndex = 69
        '
        'NetShadowLine1
        '
        Me.NetShadowLine1.Location = New System.Drawing.Point(8, 120)
        Me.NetShadowLine1.Name = "NetShadowLine1"
        Me.NetShadowLine1.Size = New System.Drawing.Size(528, 8)
        Me.NetShadowLine1.TabIndex = 70
        '
        'NetShadowLine2
        '
        Me.NetShadowLine2.Location = New System.Drawing.Point(8, 48)
        Me.NetShadowLine2.Name = "NetShadowLine2"
        Me.NetShadowLine2.Size = New System.Drawing.Size(528, 8)
        Me.NetShadowLine2.TabIndex = 71
        '
        'lblUpozH
        '
        Me.lblUpozH.Location = New System.Drawing.Point(8, 61)
        Me.lblUpozH.Name = "lblUpozH"
        Me.lblUpozH.Size = New System.Drawing.Size(176, 16)
        Me.lblUpozH.TabIndex = 72
        Me.lblUpozH.Text = "UPOZORNENIE"
        '
        'lblUpoz
        '
        Me.lblUpoz.Location = New System.Drawing.Point(8, 80)
        Me.lblUpoz.Name = "lblUpoz"
        Me.lblUpoz.Size = New System.Drawing.Size(528, 40)
        Me.lblUpoz.TabIndex = 73
        Me.lblUpoz.Text = "..."
        '
        'cmdNastav
        '
        Me.cmdNastav.Location = New System.Drawing.Point(392, 16)
        Me.cmdNastav.Name = "cmdNastav"
        Me.cmdNastav.Size = New System.Drawing.Size(136, 20)
        Me.cmdNastav.TabIndex = 74
        Me.cmdNastav.Text = "Nastavenie exportu"
        '
        'chkCasInt
        '
        Me.chkCasInt.Location = New System.Drawing.Point(8, 280)
        Me.chkCasInt.Name = "chkCasInt"
        Me.chkCasInt.Size = New System.Drawing.Size(440, 32)
        Me.chkCasInt.TabIndex = 75
        Me.chkCasInt.Text = "Exportovať údaje...."
        Me.chkCasInt.Visible = False
        '
        'frmExportPAM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(546, 407)
        Me.Controls.Add(Me.chkCasInt)
        Me.Controls.Add(Me.cmdNastav)
        Me.Controls.Add(Me.lblUpoz)
        Me.Controls.Add(Me.lblUpozH)
        Me.Controls.Add(Me.NetShadowLine2)
        Me.Controls.Add(Me.NetShadowLine1)
        Me.Controls.Add(Me.cboMesiacF)
        Me.Controls.Add(Me.cboRokF)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPopis)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lstSW)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdZrus)
        Me.Controls.Add(Me.cmdPotvrd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportPAM"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export do PAM"
        Me.ResumeLayout(False)

    End Sub
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Builds the controls through InitializeComponent; the data is loaded later by Init, not here.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit dispose, not during finalisation.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lstSW As System.Windows.Forms.ListBox
    Friend WithEvents cmdZrus As System.Windows.Forms.Button
    Friend WithEvents cmdPotvrd As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPopis As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboRokF As System.Windows.Forms.ComboBox
    Friend WithEvents cboMesiacF As System.Windows.Forms.ComboBox
    Friend WithEvents NetShadowLine1 As ControlLib.netShadowLine
    Friend WithEvents NetShadowLine2 As ControlLib.netShadowLine
    Friend WithEvents lblUpozH As System.Windows.Forms.Label
    Friend WithEvents lblUpoz As System.Windows.Forms.Label
    Friend WithEvents cmdNastav As System.Windows.Forms.Button
    Friend WithEvents chkCasInt As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Returns False only when the demo licence check rejects the period; the caller should not
    ''' show the form in that case.
    ''' </summary>
    Public Function Init() As Boolean

        Dim xVSID As Integer

        'preklad
        Dim xForm As System.Windows.Forms.Form = Me
        [Global].JazykovaVerzia(xForm)

        ' In the attendance mode the month is passed through unchanged; in other modes a zero or
        ' negative month becomes 0.
        If Volanie = CGlobalFrm.eVolanie.eDoch Then
            xVSID = Mesiac
        Else
            If Mesiac > 0 Then
                xVSID = Mesiac
            Else
                xVSID = 0
            End If
        End If

        ' 10.11.2016 Musia byť zachované limity pripravených verzií pre export do PAM (A...Q,0...2), pre iné sa demo verzia nebude pouzivat
        If Not KontrolaPamDemo(xVSID) Then
            Return False
        End If

        chkCasInt.Text = "Exportovať údaje prerušení s kódmi pre PAM začinajúcimi znakom '" & _
                                    GlobalLib.Nastavenia.NastaveniaPAM.PAMKodObd & _
                                    "' s rozpisom v identických intervaloch "

        Dim xPrerusOp As New PrerusenieOp
        xPrerusOp.TableName = "dsPrerusenie"
        xPrerusOp.Init(GlobalLib.DBConnection, False, "", "", False)
        xPrerusOp.LoadData()
        mTPrerusenie = xPrerusOp.cisDataTable

        If GlobalLib.Nastavenia.DB_SumPriplatky Then
            Dim xInePriplOp As New InePriplCisOp
            xInePriplOp.Init(GlobalLib.DBConnection, False, "", "", False)
            xInePriplOp.LoadData()
            mTSumPripl = xInePriplOp.cisDataTable
        End If

        Dim xPrerus() As DataRow

        ' A missing PAM code only triggers message 221; Init still continues.
        xPrerus = mTPrerusenie.Select("KodPAM<>''")
        If xPrerus.Length = 0 Then
            CMsgText.MessageWDS("221", "", "", "")
        End If
        ' When zero or several rows match, the default codes are left unset.
        xPrerus = mTPrerusenie.Select("PrichodAN=0 AND TypPrerus='0'")
        If xPrerus.Length = 1 Then
            mKodPamOdpracDefault = xPrerus(0)("KodPAM") & ""
            mKodPrerusOdprac = xPrerus(0)("KodPrerus") & ""
        End If


        Dim xArrayList1, xArrayList2 As ArrayList

        xArrayList1 = New ArrayList
        xArrayList1.Add(New CStringInt("-", 0))
        ' The year list runs from 2004 to four years past today, after a "-" entry with value 0.
        For i As Integer = 2004 To Date.Today.Year + 4
            Dim xS As String = CStr(i)
            xArrayList1.Add(New CStringInt(xS, i))
        Next
        cboRokF.DataSource = xArrayList1
        cboRokF.DisplayMember = "XString"
        cboRokF.ValueMember = "XInt"
        xArrayList2 = New ArrayList
        xArrayList2.Add(New CStringInt("-", 0))
        For i As Integer = 1 To 12
            ' Pads the month to two digits, e.g. 9 becomes "09" while 12 stays "12".
            Dim xS As String = Strings.Right("0" & CStr(i), 2)
            xArrayList2.Add(New CStringInt(xS, i))
        Next
        cboMesiacF.DataSource = xArrayList2
        cboMesiacF.DisplayMember = "XString"
        cboMesiacF.ValueMember = "XInt"

        ' Each combo index equals its month number, because index 0 is "-". So Month - 1 selects
        ' the previous month: in March, index 2 shows "02". January falls back to December of the
        ' previous year.
        If Volanie = CGlobalFrm.eVolanie.eUzav Then
            If Today.Month > 1 Then
                cboRokF.SelectedValue = Today.Year
                cboMesiacF.SelectedIndex = Today.Month - 1
            Else
                cboRokF.SelectedValue = Today.Year - 1
                cboMesiacF.SelectedIndex = 12
            End If
        Else
            cboRokF.SelectedValue = Rok
            ' Relies on the same index-equals-month layout, so a Mesiac of 0 selects "-".
            cboMesiacF.SelectedIndex = Mesiac
        End If

        lstSW.Items.Add("SOFTIP Profit")
        lstSW.Items.Add("Helios (XML formát)")
        lstSW.Items.Add("Softip PACKET")
        lstSW.Items.Add("MRP")
        lstSW.Items.Add("HUMAN")
        lstSW.Items.Add("Helios (TXT formát)")
        lstSW.Items.Add("SAP")
        lstSW.Items.Add("Datalock/W")
        lstSW.Items.Add("Datalock/Spin")
        lstSW.Items.Add("Kros - OLYMP")
        lstSW.Items.Add("MAGMA HCM")
        lstSW.Items.Add("AMULET")
        lstSW.Items.Add("MAGMA HCM (bez sumárnych údajov prerušení za mesiac)")
        lstSW.Items.Add("Anasoft")
        lstSW.Items.Add("Wéčko")
        lstSW.Items.Add("SAP MS SR 1")
        lstSW.Items.Add("SOMI")
        lstSW.Items.Add("HUMAN 2")
        lstSW.Items.Add("Money S3")
        lstSW.Items.Add("Athos")
        lstSW.Items.Add("Fenix")
        lstSW.Items.Add("Softip 3")
        lstSW.Items.Add("SAP CES")
        lstSW.Items.Add("SOMI (CSV formát)")
        lstSW.Items.Add("Ecosun SunSoft")
        lstSW.Items.Add("SofCom basic.sk")
        '
        Dim xoldX As Integer
        ' Restores the last chosen target index; a non-numeric value or one past the end of the
        ' list falls back to the first entry.
        If IsNumeric(GlobalLib.Nastavenia.LastPAM) Then
            xoldX = CInt(GlobalLib.Nastavenia.LastPAM)
            If xoldX > lstSW.Items.Count - 1 Then
                xoldX = 0
            End If
        Else
            xoldX = 0
        End If
        lstSW.SelectedIndex = xoldX

        '27.11.2006
        If Volanie = CGlobalFrm.eVolanie.eUzav Then
            lblUpoz.Text = "Pri exporte údajov do PAM aplikácie z uzávierok dochádzky nebudú exportované všetky údaje."
        ElseIf Volanie = CGlobalFrm.eVolanie.eUzavRozs Then
            lblUpozH.Visible = False
            lblUpoz.Visible = False
            ' A PAMObdobie setting of "1" pre-ticks the interval option. The box still starts
            ' hidden from InitializeComponent.
            If GlobalLib.Nastavenia.PAMObdobie = "1" Then
                chkCasInt.Checked = True
            End If

        Else
            ' In this mode the period is fixed by the caller, so both combos are locked.
            cboMesiacF.Enabled = False
            cboRokF.Enabled = False
            lblUpoz.Text = "Pri exporte údajov do PAM aplikácie zo spracovanej dochádzky bude položka ""Preplatený nadčas"" exportovaná z uzávierok dochádzky."
            If GlobalLib.Nastavenia.PAMObdobie = "1" Then
                chkCasInt.Checked = True
            End If
        End If


        Return True

    End Function

    ''' <summary>
    ''' Allows the export when the PAM licence value is anything other than "0". With "0", the month
    ''' must appear in the demo list entry for the current licence number.
    ''' </summary>
    Private Function KontrolaPamDemo(ByVal xMesiac As Integer) As Boolean
        '' Ak nie je licencovany subor pre PAM -> vstup iba v pripadoch, ze sa riesi export pre pripravenu verziu
        Dim Xs As String = GlobalLib.Nastavenia.NastaveniaLicenc.PAM
        If Xs = "0" Then ' aj demo 
            ' Entries are separated by "|", and each one splits on "-" into a licence key and a
            ' comma-separated month list.
            Const xVerzieStr As String = "Y00-1,2,3,4,5,6,7,8,9,10,11,12|O70-1,2,3|Q12-3,4,5,6|Q31-1,10,11,12|000-10,11,12,01"
            If xVerzieStr = "" Then
                CMsgText.MessageWDS("222", "", "", "")
                Return False
            Else
                If xMesiac > 0 Then
                    Dim xPom(), xPomVer() As String
                    xPom = Split(xVerzieStr, "|")
                    Dim i As Integer
                    Dim xDemoPAM As Boolean = False ' 10.11.2016 Ak subor bol licencovany pre export do PAM, potom demoverzia sa nasledne nenacitava
                    For i = 0 To xPom.Length - 1
                        xPomVer = Split(xPom(i), "-")
                        ' Only the entry whose key equals the licence number is checked, and the
                        ' loop stops after the first match.
                        If xPomVer(0) = GlobalLib.Nastavenia.NastaveniaLicenc.PoradCisloLic Then
                            xDemoPAM = True
                            Dim DemoMesiace() As String = Split(xPomVer(1), ",")
                            Dim MesiacOK As Boolean = False
                            Dim j As Integer
                            For j = 0 To DemoMesiace.Length - 1
                                ' Under Option Strict Off the string is compared numerically with
                                ' the integer, so "01" matches month 1.
                                If DemoMesiace(j) = xMesiac Then
                                    MesiacOK = True
                                    Exit For
                                End If
                            Next
                            ' The month is not in the matching entry's list, so the export is
                            ' refused with a warning.
                            If Not MesiacOK Then
                                MsgBox("Demoverzia pre PAM nie je určená pre tento mesiac.", vbExclamation)
                                Return False
                            End If
                        End If
                        If xDemoPAM Then ' Ak je jedna zlepa licencovana demoverzia pre export do PAM tak ostatne sa nespracuvavaju
                            Exit For
                        End If
                    Next
                    If xDemoPAM Then
                        MsgBox("Demoverzia pre export do PAM.", vbInformation)
                        Return True
                    Else
                        ' No entry matched the licence number, so the demo export is refused.
                        MsgBox("Demoverzia pre PAM nie je určená pre Vaše licenčné číslo.", vbExclamation)
                        Return False
                    End If

                End If
            End If
        Else
            ' Any licence value other than "0" skips all demo checks.
            Return True
        End If

    End Function

#End Region


End Class
