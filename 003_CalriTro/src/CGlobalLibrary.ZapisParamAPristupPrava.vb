' Writes OS settings into the database one key at a time, and checks whether a font is installed
' and whether an employee is employed on a given date. It also decides whether the signed-in
' employee may view or edit another employee, and builds SQL WHERE fragments limiting rows to
' employees a given superior may see. The access checks use a scope condition, narrow it to one
' OsCislo and load ZamestnanecOp: any returned row grants access. WherePrePristupVedZam never
' returns an empty condition. Option Strict Off lets late-bound comparisons such as row("Podriad")
' <> "1" and implicit conversions compile.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.Drawing
Imports System

Partial Public Class CGlobalLibrary


    '------------------------------------------------------------------------------
    Public Function UlozNastaveniaOSDoDB() As Boolean
        ' Each setting goes under its own parameter key, and each call creates and initialises its
        ' own OSParamOp. If a call throws part way through, the keys written before it stay
        ' written and the later ones are not written.
        WriteDBParamOS("ObjPondVPiatok", Nastavenia.NastaveniaOS.ObjPondVPiatok)
        WriteDBParamOS("VedZmenaObj", Nastavenia.NastaveniaOS.VedZmenaObj)
        WriteDBParamOS("SprZmenaObj", Nastavenia.NastaveniaOS.SprZmenaObj)
        WriteDBParamOS("VydajSoNe", Nastavenia.NastaveniaOS.VydajSoNe)
        WriteDBParamOS("PoUlozObjZatv", Nastavenia.NastaveniaOS.PoUlozObjZatv)
        WriteDBParamOS("ZobrPocetObjVPrit", Nastavenia.NastaveniaOS.ZobrPocetObjVPrit)
        WriteDBParamOS("NezobrazitCisloJL", Nastavenia.NastaveniaOS.NezobrazitCisloJL)
        WriteDBParamOS("CislaJLFarba1Z", Nastavenia.NastaveniaOS.CislaJLFarba1Z)
        WriteDBParamOS("CislaJLFarba1F", Nastavenia.NastaveniaOS.CislaJLFarba1F)
        WriteDBParamOS("Kontr1a", Nastavenia.NastaveniaOS.Kontr1a)
        WriteDBParamOS("Kontr1b", Nastavenia.NastaveniaOS.Kontr1b)
        WriteDBParamOS("Kontr1Oznam", Nastavenia.NastaveniaOS.Kontr1Oznam)
        WriteDBParamOS("CislaJedal1a", Nastavenia.NastaveniaOS.CislaJedal1a)
        WriteDBParamOS("CislaJedal1b", Nastavenia.NastaveniaOS.CislaJedal1b)
        WriteDBParamOS("MaxPocetJedal", Nastavenia.NastaveniaOS.MaxPocetJedal)
        WriteDBParamOS("MaxPocetObj1Den", Nastavenia.NastaveniaOS.MaxPocetObj1Den)
        WriteDBParamOS("ObjedFontVelk", Nastavenia.NastaveniaOS.ObjedFontVelk)
        WriteDBParamOS("ObjedFontNazov", Nastavenia.NastaveniaOS.ObjedFontNazov)
        WriteDBParamOS("NarokZobrazit", Nastavenia.NastaveniaOS.NarokZobrazit)
        WriteDBParamOS("NarokPodlaPracDni", Nastavenia.NastaveniaOS.NarokPodlaPracDni)
        WriteDBParamOS("NarokAjSviatok", Nastavenia.NastaveniaOS.NarokAjSviatok)
        WriteDBParamOS("NarokOdpOdprDni04", Nastavenia.NastaveniaOS.NarokOdpOdprDni04)
        WriteDBParamOS("PocetVydajPolovica", Nastavenia.NastaveniaOS.PocetVydajPolovica)
        ' The results of the calls above are not checked. A failed write reaches the caller as an
        ' exception from WriteDBParamOS, not as a False result.
        Return True

    End Function

    ''' <summary>
    ''' Replaces one OS parameter by passing the key and value to OSParamOp.DeleteInsertRecord over
    ''' the shared DBConnection. Callers such as UlozNastaveniaOSDoDB depend on it throwing when the
    ''' write fails.
    ''' </summary>
    Public Function WriteDBParamOS(ByVal KodParam As String, ByVal hodnota As String) As Boolean
        Dim pOp As OSParamOp
        Dim Err As Boolean
        pOp = New OSParamOp
        Err = False

        pOp.Init(DBConnection, False, "", "", False)
        Try
            pOp.DeleteInsertRecord(KodParam, hodnota, False)
        Catch ex As Exception
            Err = True
            ' Callers receive a plain Exception. The caught exception is not attached to it, so
            ' its message is not passed on.
            Throw New Exception

        Finally
            pOp = Nothing
        End Try

        ' Because the catch block always rethrows, this line is reached only when Err is still
        ' False, so it returns True whenever it returns.
        Return Not Err
    End Function

    'zapisuje parametre do Firemnej DB!!
    Public Function WriteDBParam(ByVal KodParam As String, ByVal hodnota As String) As Boolean
        Dim pOp As ParamOp
        Dim Err As Boolean
        pOp = New ParamOp
        Err = False

        pOp.Init(DBConnection, False, "", "", False)
        Try
            pOp.DeleteInsertRecord(KodParam, hodnota, False)
        Catch ex As Exception
            Err = True
            Throw New Exception

        Finally
            pOp = Nothing
        End Try

        Return Not Err
    End Function

    'zapisuje parametre do Firemnej DB!!
    'vymaze vsetky kody kodParam + _xy, kde xy je max number
    'zapisuje sa bez ohladu na max number
    Public Function WriteDBParam2(ByVal KodParam As String, ByVal hodnota As String, ByVal max As Integer) As Boolean
        Dim pOp As ParamOp
        Dim Err As Boolean
        pOp = New ParamOp
        Err = False

        pOp.Init(DBConnection, False, "", "", False)
        Try
            ' The max argument is passed to DeleteInsertRecord2 unchanged, and the removal of the
            ' suffixed keys happens there.
            pOp.DeleteInsertRecord2(KodParam, hodnota, max)
        Catch ex As Exception
            Err = True
            Throw New Exception

        Finally
            pOp = Nothing
        End Try

        Return Not Err
    End Function

    'zapisuje parametre do Firemnej DB!!
    'vymaze vsetky kody kodParam + _xy, kde xy je max number
    'ak mozno zapise bez ohladu na max/min number
    Public Function WriteDBParam3(ByVal KodParam As String, ByVal hodnota As String, ByVal max As Integer) As Boolean
        Dim pOp As ParamOp
        Dim Err As Boolean
        pOp = New ParamOp
        Err = False

        pOp.Init(DBConnection, False, "", "", False)
        Try
            ' Differs from WriteDBParam2 only in calling DeleteInsertRecord3.
            pOp.DeleteInsertRecord3(KodParam, hodnota, max)
        Catch ex As Exception
            Err = True
            Throw New Exception

        Finally
            pOp = Nothing
        End Try

        Return Not Err
    End Function

    ''' <summary>
    ''' Scans the installed font families in order and stops at the first name that matches. Both
    ''' names are upper-cased, so "arial" matches "Arial".
    ''' </summary>
    Public Function JeFontNaPC(ByVal fontName As String) As Boolean
        For Each item As FontFamily In FontFamily.Families
            If item.Name.ToUpper = fontName.ToUpper Then
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' An employee counts as employed on AktDatum when they have started by that day and have not
    ''' left before it. Starting on AktDatum itself still passes.
    ''' </summary>
    Public Shared Function KontrolaZamDatumNastupVystup(ByVal DatNastup As Date, ByVal DatVystup As Date, ByVal AktDatum As Date) As Boolean
        Dim OK As Boolean
        OK = True

        If DatNastup > AktDatum Then OK = False
        ' A Date compared with Nothing is compared with the default Date, so an unset DatVystup
        ' never fails this test. A leaving date equal to AktDatum also passes, because the test is
        ' strictly less than.
        If ((DatVystup > Nothing) AndAlso (DatVystup < AktDatum)) Then OK = False
        Return OK

    End Function

    ''' <summary>
    ''' Grants viewing by the signed-in user's PristPrava code. Codes 4 to 6 see everyone, codes 1
    ''' to 3 see employees inside their scope condition, and 0 and Z see only themselves.
    ''' </summary>
    Public Function PristupPravaPrezeranie(ByVal sOsCislo As String) As Boolean
        Dim where As String
        Dim Op As ZamestnanecOp
        Try
            Select Case Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "4", "5", "6"
                    'administrator - zamestnanec by mal zvladat vediet
                    Return True
                Case "1", "2", "3"
                    'manazeri, vedeuci alebo asistent v nastaveniach vidi aj ostatnych
                    'pozrie ci na modifikovaneho mame pravo
                    where = WherePrePristupKZamestnancom("dsZamestnanec")
                    ' Adding the OsCislo filter reduces the scope query to a yes/no test on one
                    ' employee. Quotes are doubled so the number stays inside one SQL literal.
                    where = where & " AND dsZamestnanec.OsCislo='" & Replace(sOsCislo, "'", "''") & "'"

                    Op = New ZamestnanecOp
                    Op.Init(DBConnection, False, "", "", False)
                    Op.WhereString = where
                    Op.LoadData()
                    ' Zero rows means the employee lies outside the scope condition, so viewing is
                    ' refused.
                    If Op.cisDataTable.Rows.Count = 0 Then
                        'nema
                        Return False
                    Else
                        'mame pravo
                        Return True
                    End If

                Case "0", "Z"
                    'pravo vidiet len seba
                    If sOsCislo.ToUpper = Nastavenia.NastaveniaPrihlasZam.OsCislo.ToUpper Then
                        Return True
                    Else
                        Return False
                    End If

                ' An unrecognised code leaves the Select without a Return, so the function returns
                ' the default False.
                Case Else

            End Select
        Catch ex As Exception
            ' Any failure, for example while loading data, refuses access instead of raising the
            ' error to the caller.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Editing rules are stricter than viewing rules. Codes 5 and 1 may view but not edit, and code
    ''' 0 falls to Case Else, so it cannot edit even its own record, while Z can.
    ''' </summary>
    Public Function PristupPravaEditacia(ByVal sOsCisloEditZam As String) As Boolean
        'asi treba este specialne zaobchadzat s oscislom
        Dim where As String
        Dim Op As ZamestnanecOp
        Try
            Select Case Nastavenia.NastaveniaPrihlasZam.PristPrava
                Case "4", "6"
                    'administrator alebo PAM-administrator - zamestnanec by mal zvladat vediet
                    Return True
                Case "5", "1"
                    'manazer alebo mzdar?? - vidi aj administratora
                    Return False
                Case "2", "3"
                    'vedeuci alebo asistent

                    If Nastavenia.PPVBezEviPrer = "1" Then
                        'agendu nepodriadene
                        Return False
                    End If

                    ' This uses the PreOpravu variant of the scope condition, which is separate
                    ' from the one used for viewing.
                    where = WherePrePristupKZamestnancomPreOpravu("dsZamestnanec")
                    where = where & " AND dsZamestnanec.OsCislo='" & Replace(sOsCisloEditZam, "'", "''") & "'"

                    Op = New ZamestnanecOp
                    Op.Init(DBConnection, False, "", "", False)
                    Op.WhereString = where
                    Op.LoadData()
                    If Op.cisDataTable.Rows.Count = 0 Then
                        'nema
                        Return False
                    Else
                        'mame pravo
                        Return True
                    End If

                ' The OsCislo comparison ignores case, as in the viewing check.
                Case "Z"
                    'pravo vidiet a editovat len seba
                    If sOsCisloEditZam.ToUpper = Nastavenia.NastaveniaPrihlasZam.OsCislo.ToUpper Then
                        Return True
                    Else
                        Return False
                    End If

                Case Else
                    'zamestnanec alebo IS administrator - zam sa nemoze prepinat medzi zamestnancami
                    Return False
            End Select
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Single quotes are doubled so the value stays inside one SQL string literal. DBNull converts
    ''' to an empty string.
    ''' </summary>
    'Private Shared Function SqlText(ByVal value As Object) As String   'deklarovane v CGlobalLibrary.PristupNaUtvareASkupiny.vb
        'Return Replace(Convert.ToString(value), "'", "''")
    'End Function

    Public Function WherePrePristupVedZam(ByVal TableName As String, ByVal OsCislo As String) As String
        'vytvori Where condition z POV prislusneho dsVedOs. Pouziva pri nacitavani skupiny, organizacie, strediska
        'pri vytvarani odfiltrovaneho zoznamu vedeucich zamestnancov
        'pri vyhladavani vedeuceho napr v prerazkovom kalendari a turniketoch
        'pripadne aj pre zamestnanca pre skupinu v turniketoch a prerazkovom kalendari
        'TableName - nazov tabulky - prAdsZamestnanec
        Dim row As DataRow
        Dim OrgIn, OrgLike, where, WhereTotoOp As String
        Dim ZamListOperation As ZamListOp
        Dim ZamOrgOperation As ZamOrgOp
        Dim ZamSkupOperation As ZamSkupOp
        Dim OsCisloString As String

        ' Adding the dot lets every column below be written as TableName & "KodOrg". An empty
        ' TableName gives unqualified columns, and "dsZamestnanec" gives "dsZamestnanec.KodOrg".
        If TableName <> "" Then TableName = TableName & "."

        ' With the list right, the condition comes from the superior's assigned organisations or
        ' groups plus individually listed employees. Otherwise it comes only from the superior's
        ' own employee record.
        If Nastavenia.PrPZoznam = "1" Then
            'len ak ma pravo vidiet zoznam

            If Nastavenia.PPVedOS = "1" Then
                ' When PPVedOS is "1", the scope is built from organisation units loaded from
                ' ZamOrgOp. Otherwise it is built from groups.
                ZamOrgOperation = New ZamOrgOp
                ZamOrgOperation.Init(DBConnection, False, "", "", False)
                ZamOrgOperation.WhereString = "OsCislo='" & Replace(OsCislo, "'", "''") & "'"
                ZamOrgOperation.LoadData()
                For Each row In ZamOrgOperation.cisDataTable.Rows
                    ' A row with Podriad other than "1" matches its code exactly through IN. A row
                    ' with Podriad "1" matches by prefix through LIKE, which also takes in units
                    ' whose codes start with it.
                    If row("Podriad") <> "1" Then
                        If OrgIn <> "" Then OrgIn = OrgIn & ","
                        OrgIn = OrgIn & "'" & SqlText(row("KodOrg")) & "'"
                    Else
                        If OrgLike <> "" Then OrgLike = OrgLike & " OR "
                        OrgLike = OrgLike & TableName & "KodOrg like '" & SqlText(row("KodOrg")) & "%'"
                    End If
                Next

                If OrgIn <> "" Then OrgIn = TableName & "KodOrg IN (" & OrgIn & ")"
                If OrgLike <> "" Then OrgLike = "(" & OrgLike & ")"

                If OrgIn <> "" Then WhereTotoOp = OrgIn
                If OrgLike <> "" Then
                    If WhereTotoOp <> "" Then
                        ' Example: with TableName "T", a row A1 with Podriad "0" and a row B2 with
                        ' Podriad "1" give "(T.KodOrg IN ('A1')) OR (T.KodOrg like 'B2%')".
                        WhereTotoOp = "(" & WhereTotoOp & ")" & " OR " & OrgLike
                    Else
                        WhereTotoOp = OrgLike
                    End If

                End If

                ZamOrgOperation = Nothing
            Else
                OrgIn = ""
                ' Each assigned group is matched exactly. This branch never uses a prefix match.
                ZamSkupOperation = New ZamSkupOp
                ZamSkupOperation.Init(DBConnection, False, "", "", False)
                ZamSkupOperation.WhereString = "OsCislo='" & Replace(OsCislo, "'", "''") & "'"
                ZamSkupOperation.LoadData()
                For Each row In ZamSkupOperation.cisDataTable.Rows
                    If OrgIn <> "" Then OrgIn = OrgIn & ","
                    OrgIn = OrgIn & "'" & SqlText(row("KodSkup")) & "'"
                Next

                If OrgIn <> "" Then
                    OrgIn = TableName & "KodSkup IN (" & OrgIn & ")"
                    WhereTotoOp = OrgIn
                End If

                ZamSkupOperation = Nothing

            End If

            ' Employees listed one by one in ZamListOp are ORed onto the organisation or group
            ' condition, so they are included even when outside it.
            ZamListOperation = New ZamListOp
            ZamListOperation.Init(DBConnection, False, "", "", False)
            ZamListOperation.WhereString = "OsCislo='" & Replace(OsCislo, "'", "''") & "'"
            ZamListOperation.LoadData()
            For Each row In ZamListOperation.cisDataTable.Rows
                If OsCisloString <> "" Then OsCisloString = OsCisloString & ","
                OsCisloString = OsCisloString & "'" & SqlText(row("OsCisloL")) & "'"
            Next

            If OsCisloString <> "" Then
                If WhereTotoOp <> "" Then
                    ' The parentheses keep the earlier ORs as one term before the next OR is
                    ' added.
                    WhereTotoOp = "(" & WhereTotoOp & ")"
                    WhereTotoOp = WhereTotoOp & " OR " & TableName & "OsCislo IN (" & OsCisloString & ")"
                Else
                    WhereTotoOp = TableName & "OsCislo IN (" & OsCisloString & ")"
                End If
            End If

            ZamListOperation = Nothing

        Else
            'pre pr agendu vraciame len vlastnu org
            Dim ZamOp As ZamestnanecOp
            ' The superior's own KodOrg (as a prefix) or KodSkup (exactly) becomes the whole
            ' condition. If several rows come back, only the first is used.
            ZamOp = New ZamestnanecOp
            ZamOp.Init(DBConnection, False, "", "", False)
            ZamOp.WhereString = "OsCislo='" & Replace(OsCislo, "'", "''") & "'"
            ZamOp.LoadData()
            'zoberam len prveho!!
            If ZamOp.cisDataTable.Rows.Count > 0 Then
                If Nastavenia.PPVedOS = "1" Then
                    WhereTotoOp = TableName & "KodOrg like '" & SqlText(ZamOp.cisDataTable.Rows(0)("KodOrg")) & "%'"
                Else
                    WhereTotoOp = TableName & "KodSkup = '" & SqlText(ZamOp.cisDataTable.Rows(0)("KodSkup")) & "'"
                End If
            End If
            ZamOp = Nothing

        End If

        ' "0=1" keeps the fragment valid SQL when further AND conditions are appended, while
        ' ensuring it selects no row when no scope was found.
        If WhereTotoOp = "" Then WhereTotoOp = "0=1"
        Return WhereTotoOp

    End Function


End Class
