' A dialog that copies holidays from a source year (txtPodla) into a target year (txtPre). Init
' fills in default years. The Leave handlers force each year into the range 1980–2100. On confirm,
' every holiday of the source year is loaded, its date is moved by the difference between the two
' years, and it is then inserted or updated in the target year.
Option Compare Text

Public Class frmSviatokNovy
    Inherits NorleRo.AfrmOkZrusit

#Region "Deklaracie"

#Region "decl premennych"
#End Region

#Region "decl objektov"
#End Region

#End Region

#Region "Konstruktor - destruktor"
#End Region

#Region "Event handlers"
#End Region

#Region "Public, Protected and Friend Methods"

    ''' <summary>
    ''' Applies the language version to the form, then defaults the target to the next year and the
    ''' source to the current year. If the current year is N, txtPre gets N+1 and txtPodla gets N.
    ''' It always returns True.
    ''' </summary>
    Public Function Init() As Boolean

        Main.Global.JazykovaVerzia(Me)

        Me.txtPre.Text = Year(DateAdd(DateInterval.Year, 1, System.DateTime.Now()))
        Me.txtPodla.Text = Year(System.DateTime.Now())

        Return True

    End Function

    Private Sub txtPre_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre.Leave
        If IsNumeric(Me.txtPre.tbText) Then
            ' Int truncates fractions and "0000" pads the result, so "25.7" becomes "0025", which
            ' then fails the range check and is reset.
            Me.txtPre.tbText = Format(Int(Me.txtPre.tbText), "0000")
            If Int(Me.txtPre.tbText) < 1980 Or Int(Me.txtPre.tbText) > 2100 Then
                Me.txtPre.tbText = Year(DateAdd(DateInterval.Year, 1, System.DateTime.Now()))
            End If
        Else
            Me.txtPre.tbText = Year(DateAdd(DateInterval.Year, 1, System.DateTime.Now()))
        End If
    End Sub

    ''' <summary>
    ''' Same rule as txtPre_Leave, but invalid input falls back to the current year instead of the
    ''' next one.
    ''' </summary>
    Private Sub txtPodla_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPodla.Leave
        If IsNumeric(Me.txtPodla.tbText) Then
            Me.txtPodla.tbText = Format(Int(Me.txtPodla.tbText), "0000")
            If Int(Me.txtPodla.tbText) < 1980 Or Int(Me.txtPodla.tbText) > 2100 Then
                Me.txtPodla.tbText = Year(System.DateTime.Now())
            End If
        Else
            Me.txtPodla.tbText = Year(System.DateTime.Now())
        End If
    End Sub

    Private Sub frmSviatokNovy_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        Dim aSviatkyRoka As CalriTro.SviatokOp
        Dim aSviatkyRokaOld As CalriTro.SviatokOp
        Dim L As System.Data.DataTable
        Dim J As System.Data.DataTable
        Dim existuje As Boolean
        Dim sKriterium As String
        Dim sOrderBy As String
        Dim aRow As System.Data.DataRow
        Dim objSviatok As CalriTro.Sviatok
        Dim objSviatokNew As CalriTro.Sviatok
        Dim nRozdielRokov As Integer
        Dim e As CalriTro.CDSException
        Dim ex As System.Exception
        Dim source As String

        '----------------------------------------------------------------

        aSviatkyRokaOld = New CalriTro.SviatokOp
        L = New System.Data.DataTable
        ' Compares DatumSv with text in year-month-day form, so year text Y selects 'Y0101'
        ' through 'Y1231', sorted by date.
        sKriterium = "DatumSv >='" & Me.txtPodla.tbText & "0101' AND DatumSv <='" & Me.txtPodla.tbText & "1231'"
        sOrderBy = "DatumSv ASC"

        aSviatkyRokaOld.Init(Main.GlobalLib.DBConnection, False, sKriterium, sOrderBy, False)
        Try
            aSviatkyRokaOld.LoadData()
            J = aSviatkyRokaOld.cisDataTable
        Catch e
            CGlobalFrm.MessageException(e)
            ' On a load failure the message is shown and the handler returns without setting
            ' DialogResult, so the form stays open.
            Return
        Catch ex
            source = Me.Name & "-Init"
            CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, source))
            Return
        End Try

        '----------------------------------------------------------------------

        nRozdielRokov = Me.txtPre.tbText - Me.txtPodla.tbText

        aSviatkyRoka = New CalriTro.SviatokOp
        aSviatkyRoka.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        ' The target object starts on an empty table. Each Refresh in the loop reloads it using
        ' only the current WhereString.
        aSviatkyRoka.cisDataTable = L

        ' For each source holiday the date is shifted by nRozdielRokov, the target minus the
        ' source year. Source Y and target Y+1 give a shift of 1.
        For Each aRow In J.Rows

            objSviatok = New CalriTro.Sviatok
            objSviatok = aSviatkyRokaOld.CreateCisObj(aRow)
            existuje = False
            ' DateAdd by years turns 29 February into 28 February when the target year is not a
            ' leap year.
            aSviatkyRoka.WhereString = "DatumSv ='" & CalriTro.CGlobalLibrary.MakeSQLDateFormat(DateAdd(DateInterval.Year, nRozdielRokov, objSviatok.DatumSv)) & "'"

            Try
                aSviatkyRoka.Refresh("")
                If aSviatkyRoka.cisDataTable.Rows.Count = 0 Then
                    existuje = False
                Else
                    existuje = True
                End If
            Catch e
                CGlobalFrm.MessageException(e)
                Return
            Catch ex
                source = Me.Name & "-Init"
                CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, source))
                Return
            End Try


            objSviatokNew = New CalriTro.Sviatok

            objSviatokNew.DatumSv = DateAdd(DateInterval.Year, nRozdielRokov, objSviatok.DatumSv)
            objSviatokNew.NazovSv = objSviatok.NazovSv

            ' When a row with the shifted date already exists, it is updated with the new object
            ' passed as both arguments. Otherwise a new row with the copied name is inserted.
            If existuje Then
                aSviatkyRoka.UpdateRecord(objSviatokNew, objSviatokNew)
            Else
                aSviatkyRoka.InsertRecord(objSviatokNew)
            End If

            objSviatokNew = Nothing
            objSviatok = Nothing

        Next

        aSviatkyRokaOld = Nothing

        ' Message "104" is shown once, after every row has been processed. Setting DialogResult to
        ' OK then closes the dialog.
        CMsgText.MessageWDS("104", "", "", "")
        Me.DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' Cancel closes the dialog without copying anything.
    ''' </summary>
    Private Sub frmSviatokNovy_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = DialogResult.Cancel
    End Sub

#End Region

#Region "Private Methods"

#End Region

End Class
