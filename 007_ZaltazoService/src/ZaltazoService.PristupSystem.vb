' Looks up the employee whose card number matches an access-system entry, first in the primary
' database and then, if a connection is given, in the secondary one, and writes the entry through
' ZapisDBPristupSystem. Rows loaded from the primary are tagged PRI and rows added from the
' secondary are tagged SEC, so the source of the first matching row decides which connection
' receives the write. A write result of -99 is retried once after 30 seconds, and a second -99
' becomes -2. The mPlatneKarty or mNeplatneKarty counter is incremented according to how many
' employees matched.
Imports System.Runtime.InteropServices
Imports System.Data.Odbc
Imports System.Threading
Imports System.Math


Partial Public Class ZaltazoService
    Inherits System.ServiceProcess.ServiceBase

    ''' <summary>
    ''' Returns -3 when a lookup throws while the connection in use is missing or not open.
    ''' Otherwise it returns the write result; when no employee matches, it returns 0 whatever the
    ''' writes report.
    ''' </summary>
    Private Function ZapisDoDBPristupSystem(ByVal riadok As String, ByVal zaznamPS As CZaznamPS, ByRef DBConnPRI As SqlClient.SqlConnection, ByRef DBConnSEC As SqlClient.SqlConnection) As Integer

        Dim dtZamestnanec As DataTable

        Dim sPrikaz As String
        Dim DBConn As SqlClient.SqlConnection

        Dim sMsg As String = ""
        Dim sMsgDescr As String = ""
        Dim iRes As Integer = 0
        Dim i As Integer

        Try
            dtZamestnanec = New DataTable

            ' The empty DBCONN column is added only to hold the tag of the database each row came
            ' from.
            sPrikaz = "SELECT dsZamestnanec.*, '' as DBCONN "
            sPrikaz = sPrikaz & "FROM dsZamestnanec "
            sPrikaz = sPrikaz & "WHERE CisloKartyZam = @CisloKarty"

            Dim daAdapter As SqlClient.SqlDataAdapter
            daAdapter = New SqlClient.SqlDataAdapter(sPrikaz, DBConnPRI)
            daAdapter.SelectCommand.Parameters.AddWithValue("@CisloKarty", zaznamPS.CisloKarty & "")
            ' DBConn follows the connection being queried, so the error handling below checks the
            ' state of the one that failed.
            DBConn = DBConnPRI
            daAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
            daAdapter.Fill(dtZamestnanec)
            daAdapter.Dispose()
            ' Tagging must happen before the secondary Fill, because that Fill appends to the same
            ' table.
            For i = 0 To dtZamestnanec.Rows.Count - 1
                dtZamestnanec.Rows(i).Item("DBCONN") = "PRI"
            Next

            If DBConnSEC IsNot Nothing Then
                DBConn = DBConnSEC
                daAdapter = New SqlClient.SqlDataAdapter(sPrikaz, DBConnSEC)
                daAdapter.SelectCommand.Parameters.AddWithValue("@CisloKarty", zaznamPS.CisloKarty & "")
                daAdapter.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                daAdapter.Fill(dtZamestnanec)
                daAdapter.Dispose()

                For i = 0 To dtZamestnanec.Rows.Count - 1
                    ' Only rows still untagged, which are the ones just appended from the
                    ' secondary, get SEC.
                    If dtZamestnanec.Rows.Item(i).Item("DBCONN") & "" = "" Then
                        dtZamestnanec.Rows(i).Item("DBCONN") = "SEC"
                    End If
                Next

            End If

        Catch ex As SqlClient.SqlException
            sMsg = ex.Number & " - " & ex.Message
        Catch ex As System.Exception
            sMsg = ex.Message
        End Try

        If sMsg <> "" Then
            If DBConn Is Nothing Then
                Return (-3)
            ElseIf DBConn.State <> ConnectionState.Open Then
                Return (-3)
            Else
                ' When the connection is still open, the error is only logged, and processing
                ' continues with whatever rows were loaded.
                sMsgDescr = "Pri načítaní zamestnanca došlo k chybe k chybe!" & vbCrLf & "[" & sMsg & "]"
                ZapisLogFile("#err(lzps)# " & sMsgDescr, False, EventLogEntryType.Error, "")
            End If
        End If

        Select Case dtZamestnanec.Rows.Count
            ' With no match, the entry is written to both connections without OsCislo, and the
            ' results are ignored.
            Case 0
                ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                mNeplatneKarty += 1
            Case 1
                With dtZamestnanec.Rows(0)
                    zaznamPS.OsCislo = .Item("OsCislo") & ""
                    ' A primary match wins, because primary rows come first in the table.
                    If (dtZamestnanec.Rows(0).Item("DBCONN") & "") <> "SEC" Then
                        iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                    Else
                        iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                    End If
                    ' For example, if the first write returns -99 and the retry returns 0, iRes
                    ' ends as 0. If the retry also returns -99, iRes ends as -2.
                    If iRes = -99 Then
                        System.Threading.Thread.Sleep(30000)
                        If (dtZamestnanec.Rows(0).Item("DBCONN") & "") <> "SEC" Then
                            iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                        Else
                            iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                        End If
                        If iRes = -99 Then
                            iRes = -2
                        End If
                    End If
                    mPlatneKarty += 1
                End With
            ' With several matches the card is ambiguous, so OsCislo is cleared, the entry still
            ' goes to the first row's source, and the card is counted in mNeplatneKarty.
            Case Else
                zaznamPS.OsCislo = ""
                If (dtZamestnanec.Rows(0).Item("DBCONN") & "") <> "SEC" Then
                    iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                Else
                    iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                End If
                If iRes = -99 Then
                    System.Threading.Thread.Sleep(30000)
                    If (dtZamestnanec.Rows(0).Item("DBCONN") & "") <> "SEC" Then
                        iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnPRI)
                    Else
                        iRes = ZapisDBPristupSystem(riadok, zaznamPS, DBConnSEC)
                    End If
                    If iRes = -99 Then
                        iRes = -2
                    End If
                End If
                mNeplatneKarty += 1
        End Select

        dtZamestnanec = Nothing

        ' Any nonzero write result, such as -2, is passed back to the caller.
        If iRes <> 0 Then
            Return (iRes)
        Else
            Return (0)
        End If
    End Function


End Class
