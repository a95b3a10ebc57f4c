''' <summary>
''' Holds the shared string constants: the application names, the backup file prefix, the default
''' database name, the two authentication mode codes, a parameter name, the four cleanup codes "0"
''' to "3", a version text, and the strings ck1 and ck2.
''' </summary>
Module AppConst
    Public Const cAppName As String = "DBBR"
    Public Const cAppNameFull As String = "Aplikácia pre zálohovanie a obnovu databázy"

    Public Const ck1 As String = "ds1mk2$ka"

    Public Const cZalohaName1 As String = "ZalohaDB_"

    Public Const cDB As String = "Svydo"

    Public Const cWinAut As String = "WIN"
    Public Const cSQLAut As String = "SQL"

    Public Const cParamVerDB As String = "VerDB"

    Public Const ck2 As String = "5%sl&*6"


    Public Const cDeleteNo As String = "0"
    Public Const cDeleteAll As String = "1"
    Public Const cDeleteWeek As String = "2"
    Public Const cDeleteMonth As String = "3"
    Public Const cVer As String = "10.00"

End Module
