''' <summary>
''' Shared constants; each cModArg value is a module switch, and a matching constant ending in t
''' holds its display title.
''' </summary>
Public Class CKonst
    ''' <summary>
    ''' The leading space belongs to the value, so any code that matches or strips this marker must
    ''' keep it.
    ''' </summary>
    Public Const cKorCasGrid As String = " K"   'koniec korekovaneno casu v spustaciOsobneCislo

    Public Const cBezKod As String = "rsalfakošice"
    Public Const cNullSnimac As String = ""
    ''' <summary>
    ''' Both widths are 16 but they are separate constants, so one can change without the other.
    ''' </summary>
    Public Const cDlzkaZam As Integer = 16
    Public Const cDlzkaSaldo As Integer = 16

    ''' <summary>
    ''' Print markers are compared as exact strings, so renaming one breaks every text that already
    ''' holds the old spelling.
    ''' </summary>
    Public Const cTlacTab As String = "<-TAB->"
    Public Const cTlacNR As String = "<-NR->"

    Public Const cTlacVed1 As String = "<-VED1->"
    Public Const cTlacPoznZam As String = "<-PZ->"
    Public Const cFileUpdate As String = "Svydo.zip"                                'obsahuje nazov zip suboru verzie aplik. pre priebezny Upd
    ''' <summary>
    ''' One value serves as both the default name and the default password.
    ''' </summary>
    Public Const cDefUP As String = "Admin"                                         'default prihlasovacie meno/heslo
    ''' <summary>
    ''' These flags are strings, not Booleans, so callers compare them as text.
    ''' </summary>
    Public Const cDemoverzia As String = "0"
    Public Const cLicencDemo As String = "0"

    ''' <summary>
    ''' Separators stored inside database fields; text written with one of them must be read back
    ''' with the same constant.
    ''' </summary>
    Public Const cOddelovacHviez As String = "**********************************************************************" 'oddelovac v poliach v DB
    Public Const cOddelovacCiara As String = "----------------------------------------------------------------------" 'oddelovac v poliach v DB
    Public Const cOddelovacCiaraMala As String = "---------------------------------------" 'oddelovac v poliach v DB

    ''' <summary>
    ''' A new module needs both a switch value and a title constant, since captions come from the t
    ''' constant.
    ''' </summary>
    Public Const cModArgCD As String = "CD"                                         'pre modul ZamCDovolenky
    Public Const cModArgCDt As String = "Doplnenie pokračovania celodenných prerušení"
    Public Const cModArgPRIT As String = "PRIT"
    Public Const cModArgPRITt As String = "Prítomnosť zamestnancov"
    Public Const cModArgPRITMAIL As String = "PRITMAIL"
    Public Const cModArgPRITMAILt As String = "Odoslanie prehľadu prítomnosti e-mailom"
    Public Const cModArgNEPRITMAIL As String = "NEPRITMAIL"                         'e-mailom v do 14 co. po zač. pracovnej doby, cez parameter pre Option Package:
    Public Const cModArgNEPRITMAILt As String = "Odoslanie prehľadu neprítomnosti po začiatku pracovnej doby e-mailom"
    Public Const cModArgPREKROCODPR As String = "PREKROCODPR"
    Public Const cModArgPREKROCODPRt As String = "Odoslanie e-mailu po prekročení nastavenej odpracovanej doby"
    Public Const cModArgODPRPREHLAD As String = "ODPRPREHLAD"
    Public Const cModArgODPRPREHLADt As String = "Odoslanie e-mailu s prehľadom odpracovanej doby"
    Public Const cModArgODPRPREHLAD1 As String = "ODPRPREHLAD1"
    Public Const cModArgODPRPREHLAD1t As String = "Odoslanie e-mailu s prehľadom odpracovanej doby zamestnancom"
    Public Const cModArgUZAV As String = "UZAV"                                       'pre modul Uzavierka
    ''' <summary>
    ''' The closing module has an empty title, so any caption built from it is blank.
    ''' </summary>
    Public Const cModArgUZAVt As String = ""
    Public Const cModArgOS As String = "STRSYS"                                       'pre modul OBJEDNAVANIE STRAVY
    Public Const cModArgOSt As String = "Stravovací systém - objednávanie stravy"   'pre modul OBJEDNAVANIE STRAVY
    Public Const cModArgOSE As String = "STRSYSE"                                     'pre modul OBJEDNAVANIE STRAVY (E)
    Public Const cModArgOSte As String = "Stravovací systém - objednávanie stravy (E)" 'pre modul OBJEDNAVANIE STRAVY (E)

    Public Const cModArgEZ1 As String = "EXPORTZAM1"                                     'pre modul Export zamestnancov
    Public Const cModArgEZ1t As String = "Export zamestnancov"                           'pre modul Export zamestmancov

    'simulacneModuly
    Public Const cModArgINFO As String = "INFO"
    ''' <summary>
    ''' The switch text differs from the constant name; callers match on the value NOLOGINWINDOW.
    ''' </summary>
    Public Const cModArgNOLOGWIN As String = "NOLOGINWINDOW"                       'nelogovaný stav
    Public Const cModArgINFOPANEL As String = "INFOPANEL"                       'info panel
    Public Const cModArgINFOPANELt As String = "Mód 'Informačný panel'"                       'info panel
    Public Const cModArgINFOPANEL2 As String = "INFOPANEL2"                       'info panel 2
    Public Const cModArgINFOPANELt2 As String = "Mód 'Informačný panel 2'"                       'info panel 2
    Public Const cModArgINFOPANEL3 As String = "INFOPANEL3"                       'info panel 3
    Public Const cModArgINFOPANEL4 As String = "INFOPANEL4"                       'info panel 4
    Public Const cModArgINFOPANEL5 As String = "INFOPANEL5"                       'info panel 5
    Public Const cModArgINFOPANELt5 As String = "Mód 'Informačný panel 5'"                       'info panel 5
    Public Const cModArgINFOPANEL5E As String = "INFOPANEL5E"                       'info panel 5 (E)
    Public Const cModArgINFOPANELt5E As String = "Mód 'Informačný panel 5 (E)'"                       'info panel 5 (E)
    Public Const cModArgINFOPANEL6 As String = "INFOPANEL6"                       'info panel 6
    Public Const cModArgINFOPANELt6 As String = "Mód 'Informačný panel 6'"                       'info panel 6
    Public Const cModArgOFFLINE As String = "OFFLINE"

End Class
