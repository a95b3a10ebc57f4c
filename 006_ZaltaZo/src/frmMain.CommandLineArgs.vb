Imports System.Security.Cryptography
Imports System.Data.SqlClient

Partial Public Class frmMain


    Inherits System.Windows.Forms.Form

    Private WithEvents mFrmChyba As frmChyba


    ''' <summary>
    ''' Quoted arguments break apart at spaces; repeated spaces give empty entries, and an empty
    ''' command line returns one empty string.
    ''' </summary>
    Public Shadows Function GetCommandLineArgs() As String()
        Dim StringsList As String = " "
        'NIe, zcela zdaleka, úspěšnost 100%! Ale lepšího řešení jsme nenašli. Vysvětlení viz
        'http://www.dotnetperls.com/split
        'https://www.youtube.com/watch?v=3jhtEAgbBpI
        Return Command().Split(StringsList.ToCharArray)
    End Function


End Class
