' Assigns logins and, optionally, passwords in bulk to the employees picked by the dialog's filter
' options, when the user confirms the OK button. The confirm handler loads the matching employees,
' asks the user to confirm the count, then opens one transaction through the shared DBConnection.
' For each row it builds a login, checks it against other employees' logins and writes it. It
' commits at the end or rolls everything back on the first error, using the mTransNumber handle
' kept by the FrmTrans helpers.
Option Compare Text

Imports CalriTro
Imports Main.GlobalLib

Public Class frmZamestnanciLogin
    Inherits AfrmOkZrusit

    Public Pamat As ZamestnanecFilter
    Public WhereStringFilter As String
    ''' <summary>
    ''' Transaction handle returned by TransBegin; rollback resets it to -1, and commit and rollback
    ''' only touch the connection while it is above -1.
    ''' </summary>
    Private mTransNumber As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Setting pokracuj to False keeps the dialog open on every early exit; only the full success
    ''' path sets it to True and returns DialogResult.OK.
    ''' </summary>
    Private Sub frmZamestnanciLogin_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim ZamestnanciClsOP As New ZamestnanecOp
        ' A second operation object is used for the per-employee duplicate lookups, so the loaded
        ' employee list in ZamestnanciClsOP is not reloaded while it is being iterated.
        Dim ZamestnanecClsOP As New ZamestnanecOp
        Dim ZamestnanciDataTable As New DataTable
        Dim LoginWhere As String
        Dim ZamestnanecCls As Zamestnanec
        Dim ZamestnanciDR As DataRow
        Dim NoveLogin As String
        Dim Zamestnancov As String
        Dim UspesnychZamestnancovS As String
        Dim NeuspesnychZamestnancov As Integer

        ZamestnanciClsOP.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        ZamestnanciClsOP.TableName = "dsZamestnanec"
        If opLenBez.Checked Then
            LoginWhere = "(Login IS NULL or Login ='')"
        ElseIf opPravoZamest.Checked Then
            LoginWhere = "(PristupPrava='0' or PristupPrava='Z')"
        End If
        ' If neither filter option is checked, LoginWhere is still Nothing, which VB treats as
        ' equal to "", so no " AND " is added and the filter is just PristupPrava<>'4'.
        If LoginWhere <> "" Then
            LoginWhere &= " AND "
        End If
        LoginWhere &= "PristupPrava<>'4'"
        ZamestnanciClsOP.WhereString = LoginWhere

        ZamestnanecClsOP.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        ZamestnanecClsOP.TableName = "dsZamestnanec"

        Try
            ZamestnanciClsOP.LoadData()
            ZamestnanciDataTable = ZamestnanciClsOP.cisDataTable
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        Catch oEx As Exception
            CGlobalFrm.MessageException(New CDSException(oEx.Message, oEx, Me.Name & "-Init"))
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        End Try

        ' Message 227 is shown when no employee matches, and nothing is started.
        If ZamestnanciDataTable.Rows.Count = 0 Then
            CMsgText.MessageWDS("227", "", "", "")
            pokracuj = False
            Exit Sub
        End If

        prbPriebeh.Minimum = 0

        ' Only the count text differs here: 1 gives "1 zamestnancovi" and 5 gives "5
        ' zamestnancom". In both branches the progress bar maximum equals the row count.
        If ZamestnanciDataTable.Rows.Count = 1 Then
            Zamestnancov = "1 zamestnancovi"
            prbPriebeh.Maximum = 1
        Else
            Zamestnancov = CStr(ZamestnanciDataTable.Rows.Count) & " zamestnancom"
            prbPriebeh.Maximum = ZamestnanciDataTable.Rows.Count
        End If

        ' Message 226 shows the count text; answering No leaves the data untouched because no
        ' transaction is open yet.
        If CMsgText.MessageWDS("226", Zamestnancov, "", "") = vbNo Then
            pokracuj = False
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If Not FrmTransBegin() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Exit Sub
        End If

        Dim pocPrebehnuty As Integer = 0
        NeuspesnychZamestnancov = 0
        Dim prihNum As Integer = 0

        Try
            For Each ZamestnanciDR In ZamestnanciDataTable.Rows

                pocPrebehnuty = pocPrebehnuty + 1
                ' The counter reaches at most the row count, so Value never exceeds the Maximum
                ' set above.
                prbPriebeh.Value = pocPrebehnuty

                ZamestnanecCls = New Zamestnanec

                ' A row that cannot be turned into a Zamestnanec object aborts the whole batch and
                ' rolls back the logins already written.
                If Not Me.FrmCreateCisObj(ZamestnanciDR, ZamestnanecCls, ZamestnanciClsOP) Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    pokracuj = False
                    Call FrmTransRollBack()
                    Exit Sub
                End If

                ' The checked option picks the login scheme; with the prefix scheme, prefix "X"
                ' and OsCislo "123" give "X123". With no scheme option checked, the bare OsCislo
                ' is used.
                If opPriezBezDiak.Checked Then
                    NoveLogin = CGlobalLibrary.ZhodenieDiak(Trim(ZamestnanecCls.Priezvisko)).ToLower
                ElseIf opPrM.Checked Then
                    NoveLogin = CGlobalLibrary.ZhodenieDiak(Trim(ZamestnanecCls.Priezvisko)).ToLower
                    NoveLogin &= CGlobalLibrary.ZhodenieDiak(Mid(Trim(ZamestnanecCls.Meno), 1, 1).ToLower)
                ElseIf opPriezSDiak.Checked Then
                    NoveLogin = ZamestnanecCls.Priezvisko
                ElseIf opPrefixOscislo.Checked Then
                    NoveLogin = ePrefix.Text & ZamestnanecCls.OsCislo
                Else
                    NoveLogin = ZamestnanecCls.OsCislo
                End If
                ' Logins are capped at 40 characters, so a 45-character result keeps only its
                ' first 40.
                If Len(NoveLogin) > 40 Then
                    NoveLogin = Mid(NoveLogin, 1, 40)
                End If

                ' Clears rows left from the previous employee's lookup before reloading.
                If Not (ZamestnanecClsOP.cisDataTable Is Nothing) Then
                    ZamestnanecClsOP.cisDataTable.Clear()
                End If
                ' Quotes are doubled so names containing an apostrophe stay valid SQL. The
                ' employee's own OsCislo is excluded, so a login they already hold does not count
                ' as a clash.
                ZamestnanecClsOP.WhereString = "Login ='" & Replace(NoveLogin, "'", "''") & "' AND OsCislo <> '" & Replace(ZamestnanecCls.OsCislo, "'", "''") & "'"
                ZamestnanecClsOP.LoadData()
                If ZamestnanecClsOP.cisDataTable.Rows.Count = 0 Then
                    ZamestnanecCls.Login = NoveLogin
                    ' The password source is the typed text, the personal number, or otherwise the
                    ' card number, each passed through CodeDecodePwdZam with True.
                    If opHesloText.Checked Then
                        ZamestnanecCls.Heslo = CGlobalLibrary.CodeDecodePwdZam(True, eHeslo.tbText)
                    ElseIf opHesloOC.Checked Then
                        ZamestnanecCls.Heslo = CGlobalLibrary.CodeDecodePwdZam(True, ZamestnanecCls.OsCislo)
                    Else
                        ZamestnanecCls.Heslo = CGlobalLibrary.CodeDecodePwdZam(True, ZamestnanecCls.CisloKartyZam)
                    End If
                    ' The password is computed either way, but it is only stored through
                    ' OpravaLoginPwd when cboHeslo is checked; otherwise only the login is
                    ' updated.
                    If cboHeslo.Checked Then
                        ZamestnanciClsOP.OpravaLoginPwd(ZamestnanecCls)
                    Else
                        ZamestnanciClsOP.OpravaLogin(ZamestnanecCls)
                    End If
                    prihNum = prihNum + 1
                Else
                    ' An employee whose login would clash is skipped and counted, not treated as
                    ' an error.
                    NeuspesnychZamestnancov = NeuspesnychZamestnancov + 1
                End If

                ZamestnanecCls = Nothing

            Next
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Call FrmTransRollBack()
            Exit Sub
        Catch oEx As Exception
            CGlobalFrm.MessageException(New CDSException(oEx.Message, oEx, Me.Name & "-OnOK"))
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Call FrmTransRollBack()
            Exit Sub
        End Try

        ' A failed commit is followed by a rollback attempt, and the dialog stays open.
        If Not FrmTransCommit() Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
            Call FrmTransRollBack()
            Exit Sub
        End If

        If prihNum = 1 Then
            UspesnychZamestnancovS = "1 zamestnancovi"
        Else
            UspesnychZamestnancovS = CStr(prihNum) & " zamestnancom"
        End If
        If NeuspesnychZamestnancov = 1 Then
            Zamestnancov = "1 zamestnancovi"
        Else
            Zamestnancov = CStr(NeuspesnychZamestnancov) & " zamestnancom"
        End If
        ' Message 228 reports both counts using the same singular/plural wording as above, e.g. 3
        ' assigned and 1 skipped.
        CMsgText.MessageWDS("228", UspesnychZamestnancovS, Zamestnancov, "")

        pokracuj = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' CisOp is late-bound, so CreateCisObj is resolved at run time on whatever operation object is
    ''' passed in. Errors are shown to the user and turned into False.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Try
            NewObj = CisOp.CreateCisObj(o)
            Return True
        Catch oEx As CDSException
            CGlobalFrm.MessageException(oEx)
            Return False
        Catch oEx As Exception
            CGlobalFrm.MessageException(New CDSException(oEx.Message, oEx, Me.Name & "-FrmCreateCisObj"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The handle is stored only when TransBegin succeeds, and a False result stops the caller
    ''' before any row is processed.
    ''' </summary>
    Private Function FrmTransBegin() As Boolean
        Try
            mTransNumber = Main.GlobalLib.DBConnection.TransBegin
            Return True
        Catch oEx As CDSException
            CGlobalFrm.MessageException(oEx)
            Return False
        Catch oEx As Exception
            CGlobalFrm.MessageException(New CDSException(oEx.Message, oEx, Me.Name & "-FrmTransBegin"))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' If mTransNumber is -1, no commit is tried and the function falls through to its default
    ''' return of False.
    ''' </summary>
    Private Function FrmTransCommit() As Boolean
        If mTransNumber > -1 Then
            Try
                Main.GlobalLib.DBConnection.TransCommit(mTransNumber)
                Return True
            Catch oEx As CDSException
                CGlobalFrm.MessageException(oEx)
                Return False
            Catch oEx As Exception
                CGlobalFrm.MessageException(New CDSException(oEx.Message, oEx, Me.Name & "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' After a successful rollback the handle is reset to -1, so a repeated rollback call does
    ''' nothing.
    ''' </summary>
    Private Function FrmTransRollBack() As Boolean
        If mTransNumber > -1 Then
            Try
                Main.GlobalLib.DBConnection.TransRollBack(mTransNumber)
                mTransNumber = -1
                Return True
            Catch oEx As CDSException
                CGlobalFrm.MessageException(oEx)
                Return False
            Catch oEx As Exception
                CGlobalFrm.MessageException(New CDSException(oEx.Message, oEx, Me.Name & "-FrmTransRollBack"))
                Return False
            End Try
        End If
    End Function

    Private Sub opPriezBezDiak_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles opPriezBezDiak.CheckedChanged

    End Sub

End Class
