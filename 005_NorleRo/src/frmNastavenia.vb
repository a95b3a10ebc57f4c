' Declares the fields of a Windows Forms dialog that inherits AfrmOkZrusit: the controls spread
' over its tab pages, two nested TabControl instances, folder and save-file dialogs, and private
' CalriTro operation objects declared next to DataTable fields. Every control field is Friend
' WithEvents, so any event handler bound to one with a Handles clause follows whatever control is
' currently assigned to that field. The DataTable and operation-object fields start as Nothing and
' the numeric fields start at zero until code assigns them. The Imports line lets members of
' CalriTro.DBKonfig be written without qualification.
Imports CalriTro.DBKonfig
Partial Public Class frmNastavenia
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Container for non-visual components. It is a plain field, not WithEvents, because IContainer
    ''' raises no events. It stays Nothing until assigned, so code that disposes it has to test it
    ''' for Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend makes each control reachable from any code in the same assembly. WithEvents means
    ''' that assigning a new control to the field detaches Handles-bound handlers from the old
    ''' instance and attaches them to the new one. Assigning Nothing leaves the handlers unbound.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdDirExport As System.Windows.Forms.Button
    Friend WithEvents eDirExport As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkEmulator As System.Windows.Forms.CheckBox
    Friend WithEvents eSuborXMLDB As System.Windows.Forms.TextBox
    Friend WithEvents eSuborXMLApp As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkAutUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDirUpdate As System.Windows.Forms.Button
    Friend WithEvents eDirUpdate As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A single FolderBrowserDialog field. ShowDialog returns DialogResult.OK only when the user
    ''' confirms a choice, and SelectedPath holds the chosen folder. On Cancel, SelectedPath keeps
    ''' its earlier value, so the result must be checked before that value is trusted.
    ''' </summary>
    Friend WithEvents DirDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' A SaveFileDialog only returns a path. It does not create or write the file itself. FileName
    ''' should be read only after ShowDialog returns DialogResult.OK, because on Cancel it still
    ''' holds whatever was set before the dialog opened.
    ''' </summary>
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' A TabPage is shown only after it is added to a TabControl's TabPages collection. Only the
    ''' controls on the SelectedTab are visible at any moment, but controls on hidden pages still
    ''' keep and expose their values.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabApp As System.Windows.Forms.TabPage
    Friend WithEvents TabSpr As System.Windows.Forms.TabPage
    ''' <summary>
    ''' With the default AutoCheck, checking a RadioButton clears every other RadioButton in the
    ''' same parent container. Mutual exclusion therefore depends on which GroupBox or TabPage a
    ''' button is placed in, not on how the fields are declared.
    ''' </summary>
    Friend WithEvents opFondKal As System.Windows.Forms.RadioButton
    Friend WithEvents opFondDoba As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkManualEvid As System.Windows.Forms.CheckBox
    Friend WithEvents chkSkutPauza As System.Windows.Forms.CheckBox
    Friend WithEvents chkPauzaAjIneNeodprac As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents eCisloKarty As ControlLib.netEditBox
    Friend WithEvents eZamCD As ControlLib.netEditBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TabTrans As System.Windows.Forms.TabPage
    Friend WithEvents eZaltaZo As System.Windows.Forms.TextBox
    Friend WithEvents cmdZaltaZo As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabDoch As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboZalDB As System.Windows.Forms.ComboBox
    Friend WithEvents chkZobrazPoPripl As System.Windows.Forms.CheckBox
    Friend WithEvents chkZobrazNoPripl As System.Windows.Forms.CheckBox
    Friend WithEvents TabPaM As System.Windows.Forms.TabPage
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cmdPAMprerus As System.Windows.Forms.Button
    Friend WithEvents GridPAM As ControlLib.netBrowseDet
    Friend WithEvents ePAMOdpracSvPp As ControlLib.netEditBox
    Friend WithEvents ePAMOdpracPp As ControlLib.netEditBox
    Friend WithEvents ePAMOdpracSv As ControlLib.netEditBox
    Friend WithEvents ePAMNadcCel As ControlLib.netEditBox
    Friend WithEvents ePAMNoPripl As ControlLib.netEditBox
    Friend WithEvents ePAMPpPripl As ControlLib.netEditBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TabTlac As System.Windows.Forms.TabPage
    Friend WithEvents picNahlad As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents opT1NaSirku As System.Windows.Forms.RadioButton
    Friend WithEvents opT1NaVysku As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPauzaAjIneOdprac As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPauzaAjIneNahr As System.Windows.Forms.CheckBox
    Friend WithEvents ePauzaPoOdpracovani As ControlLib.netTimeBox
    Friend WithEvents lblPauzaPoOdpr As System.Windows.Forms.Label
    Friend WithEvents chkAbsenAkoPozn As System.Windows.Forms.CheckBox
    Friend WithEvents opT2Pismo7 As System.Windows.Forms.RadioButton
    Friend WithEvents opT2Pismo8 As System.Windows.Forms.RadioButton
    Friend WithEvents opT2FontArialNarrow As System.Windows.Forms.RadioButton
    Friend WithEvents opT2FontArial As System.Windows.Forms.RadioButton
    Friend WithEvents chkWarnNoTrans As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents opKartAuto As System.Windows.Forms.RadioButton
    Friend WithEvents opKartUpoz As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkSledNadcasPripl As System.Windows.Forms.CheckBox
    Friend WithEvents opT2Pismo6 As System.Windows.Forms.RadioButton
    Friend WithEvents chkCD00 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBezDatVyst As System.Windows.Forms.CheckBox
    Friend WithEvents chkT2TlacOsCislo As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents eZamEvidovanieCD As ControlLib.netEditBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents chkNeodSvVyh As System.Windows.Forms.CheckBox
    Friend WithEvents chkNeodSvZnizNePr As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKalZaokNieOdpr As System.Windows.Forms.CheckBox
    Friend WithEvents chkKalZaokNieNadcas As System.Windows.Forms.CheckBox
    Friend WithEvents chkKalZaokNiePripl As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents opKlzPrvyPrichod As System.Windows.Forms.RadioButton
    Friend WithEvents opKlzFiktivne As System.Windows.Forms.RadioButton
    Friend WithEvents chkExcelEn As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents opAutDobaInOut As System.Windows.Forms.RadioButton
    Friend WithEvents opAutDobaLenIn As System.Windows.Forms.RadioButton
    Friend WithEvents opAutDobaOutIn As System.Windows.Forms.RadioButton
    Friend WithEvents chkAutPriradLenPD As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutPriradNulFond As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between Minimum and Maximum, which default to 0 and
    ''' 100. Assigning a value outside that range, such as 150 with the default Maximum, throws
    ''' ArgumentOutOfRangeException. Stored settings should be clamped before they are assigned.
    ''' </summary>
    Friend WithEvents numExcelPocDesM As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabExcel As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents opExcFontVNas As System.Windows.Forms.RadioButton
    Friend WithEvents opExcFontVStd As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Follows the same Decimal range rule as numExcelPocDesM. Converting Value with CInt rounds
    ''' halves to the even neighbour, so a Value of 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Friend WithEvents numExcFontV As System.Windows.Forms.NumericUpDown
    Friend WithEvents opExcFontNAN As System.Windows.Forms.RadioButton
    Friend WithEvents opExcFontNStd As System.Windows.Forms.RadioButton
    Friend WithEvents chkPritZobrNeakt As System.Windows.Forms.CheckBox
    Friend WithEvents chkPritZobrNepDoby As System.Windows.Forms.CheckBox
    Friend WithEvents chkVyhDenNE As System.Windows.Forms.CheckBox
    Friend WithEvents ePrerDoplnCDKazdyDen As ControlLib.netEditBox
    Friend WithEvents lblPrerDoplnCDKazdyDen As System.Windows.Forms.Label
    Friend WithEvents ePrerDoplnCDPoPiSv As ControlLib.netEditBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents gridPamNahrad As ControlLib.netBrowseDet
    Friend WithEvents chkFT1IntDoba As System.Windows.Forms.CheckBox
    Friend WithEvents chkZobrazPovDoba As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents chkT240Rozdiel1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkStrListkyVzdyPrDen As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A second TabControl with its own SelectedTab and TabPages collection. Switching pages in it
    ''' does not change which page of TabControl1 is selected.
    ''' </summary>
    Friend WithEvents TabSubEmail As System.Windows.Forms.TabControl
    Friend WithEvents tabSubEmailLoc As System.Windows.Forms.TabPage
    Friend WithEvents tabSubEmailSys As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox41 As System.Windows.Forms.GroupBox
    Friend WithEvents chkMailSysUseSSL As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The port is held as free text, so any consumer has to parse it. For example,
    ''' Integer.TryParse turns "587" into 587 and returns False for an empty or non-numeric entry.
    ''' </summary>
    Friend WithEvents eMailSysPort As System.Windows.Forms.TextBox
    Friend WithEvents Label172 As System.Windows.Forms.Label
    Friend WithEvents chkMailSysOver As System.Windows.Forms.CheckBox
    Friend WithEvents eMailSysOdos As System.Windows.Forms.TextBox
    Friend WithEvents lblMailSysOdos As System.Windows.Forms.Label
    Friend WithEvents eMailSysSMTP As System.Windows.Forms.TextBox
    Friend WithEvents lblMailSysSMTP As System.Windows.Forms.Label
    Friend WithEvents cmdTestMailSys As System.Windows.Forms.Button
    Friend WithEvents GroupBox42 As System.Windows.Forms.GroupBox
    Friend WithEvents eMailSysOverKonto As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TextBox.Text returns the typed characters in plain form even when PasswordChar or
    ''' UseSystemPasswordChar masks the display. Masking only changes what is drawn on screen.
    ''' </summary>
    Friend WithEvents eMailSysOverPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label175 As System.Windows.Forms.Label
    Friend WithEvents Label176 As System.Windows.Forms.Label
    Friend WithEvents tabSubEmailNastav As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox43 As System.Windows.Forms.GroupBox
    Friend WithEvents Label173 As System.Windows.Forms.Label
    Friend WithEvents eNotifPrerSchval As ControlLib.netEditBox
    Friend WithEvents eNotifPrerZiad As ControlLib.netEditBox
    Friend WithEvents Label178 As System.Windows.Forms.Label
    Friend WithEvents chkTelepVypoc As System.Windows.Forms.CheckBox
    Friend WithEvents ePrerusTelep As ControlLib.netEditBox
    Friend WithEvents Label174 As System.Windows.Forms.Label
    Friend WithEvents chkEmulatorAdres As System.Windows.Forms.CheckBox
    Friend WithEvents eElZiadPrer As ControlLib.netEditBox
    Friend WithEvents Label177 As System.Windows.Forms.Label
    Friend WithEvents Label179 As System.Windows.Forms.Label
    Friend WithEvents opMailSysTypNetMail As System.Windows.Forms.RadioButton
    Friend WithEvents opMailSysTypWebMail As System.Windows.Forms.RadioButton
    Friend WithEvents chkPrerusNVNieUzav As System.Windows.Forms.CheckBox
    Friend WithEvents TabRoz8 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox44 As System.Windows.Forms.GroupBox
    Friend WithEvents eRozsPrerusSumar As ControlLib.netEditBox
    Friend WithEvents Label181 As System.Windows.Forms.Label
    Friend WithEvents eRozsPrerusZoznam As ControlLib.netEditBox
    Friend WithEvents Label180 As System.Windows.Forms.Label
    Friend WithEvents eMailPortTyp As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Operation object declared beside mTablePAM. Like the other CalriTro fields here, it is
    ''' Nothing until code creates it.
    ''' </summary>
    Private mCisPAM As CalriTro.PrerusenieOp
    ''' <summary>
    ''' A reference field that defaults to Nothing. Reading Rows or Columns before a DataTable is
    ''' assigned throws NullReferenceException.
    ''' </summary>
    Private mTablePAM As DataTable
    Private mTableSumarPrerUzav As DataTable

    Private mCisNeexportPAM As CalriTro.PrerusenieNeexportPAMOp
    Private mTableNeexportPAM As DataTable

    Private mCisAthosPAM As CalriTro.PAMAthosOp
    Private mTableAthosPAM As DataTable
    Private mCisNahradPAM As CalriTro.PAMNahradKodOp
    Private mTableNahradPAM As DataTable

    ''' <summary>
    ''' The only Public field. Code outside the form can set it, so it has to be set before whatever
    ''' code reads it runs. Until then it holds the Boolean default, False.
    ''' </summary>
    Public ZobrazNastaveniePAM As Boolean

    ''' <summary>
    ''' Defaults to 0. Any code that divides by it or uses it as a loop bound has to allow for that
    ''' value.
    ''' </summary>
    Private mPocetTerm As Integer

    'Elektronické žiadosti :
    Private mCisElZiadPozn As CalriTro.ElZiadostPoznOp
    ''' <summary>
    ''' Declared after the ElZiadostPoznOp operation object mCisElZiadPozn, and like it, Nothing
    ''' until assigned.
    ''' </summary>
    Private mTableElZiadPozn As DataTable

    ''' <summary>
    ''' Both tables start as Nothing, and neither is tied to a control by these declarations.
    ''' </summary>
    Private mTableTlac1Zoznam As DataTable
    Private mTableTlac2Zoznam As DataTable

End Class
