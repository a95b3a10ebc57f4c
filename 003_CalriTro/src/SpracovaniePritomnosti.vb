''' <summary>
''' Runs one presence evaluation for the current moment and leaves the result in a table supplied by
''' the caller. SpracujPrit loads the interruption table through PrerusenieOp and prepares a
''' PritomnostOp with the settings and library. It then lets that PritomnostOp shape sTabShow before
''' calling SpracujPritomnost with the current time and today's date. Failures are reported through
''' events and a False return rather than thrown.
''' </summary>
Public Class SpracovaniePritomnosti
    Public Nastavenia As CNastavenia
    Public DBConn As CDBConnection
    Public GlobalLibX As CGlobalLibrary


    Public Event Log(ByRef s As String)
    Public Event OnMessageException(ByVal excp As CDSException)
    Public Event OnAfterEnd()
    Private mAktualnyCas As Date


    ''' <summary>
    ''' Returns False when there is no usable connection or when anything throws, and True
    ''' otherwise. The caller reads the outcome from sTabShow.
    ''' </summary>
    Public Function SpracujPrit(ByRef sTabShow As DataTable) As Boolean

        Dim tTableM As DataTable
        Dim tTableMLast As DataTable
        Dim tTableZamKal As DataTable
        Dim tTableKorekciaDoba As DataTable
        Dim tTableDobyKal As DataTable
        Dim tTableDoby As DataTable

        If DBConn Is Nothing Then
            RaiseEvent Log("No connect to DB")
            Return False
        End If

        ' Only the Closed state is rejected here.
        If DBConn.GetStateConn() = ConnectionState.Closed Then
            RaiseEvent Log("No connect to DB")
            Return False
        End If

        RaiseEvent Log("Spracovanie prítomnosti")

        Try


            Dim PritomnostOp As PritomnostOp = New PritomnostOp
            Dim tableOp As PrerusenieOp
            Dim tablePrerusenia As DataTable

            tableOp = New PrerusenieOp
            tableOp.Init(DBConn, False, "", "", False)
            tableOp.LoadData()
            tablePrerusenia = tableOp.cisDataTable


            PritomnostOp.Init(DBConn, False, "", "", False)
            PritomnostOp.GlobalLibX = GlobalLibX
            PritomnostOp.Nastavenia = Nastavenia


            ' The display table is prepared before SpracujPritomnost receives it in the call
            ' below.
            PritomnostOp.VytvorTablePritShow(sTabShow)

            ' Date.Now and Date.Today come from the local clock, not from the database server.
            PritomnostOp.SpracujPritomnost(Date.Now, _
                                      Date.Today, _
                                      "", _
                                      "", _
                                      False, _
                                      "", _
                                      "", _
                                      "", _
                                      "", _
                                      tTableM, _
                                      tTableMLast, _
                                      True, _
                                      True, _
                                      True, _
                                      "", _
                                      tTableZamKal, _
                                      tTableKorekciaDoba, _
                                      tTableDobyKal, _
                                      tTableDoby, _
                                      sTabShow, _
                                      tablePrerusenia, _
                                      "", _
                                      "", _
                                      "", _
                                      Nothing, _
                                      "-", _
                                      False, _
                                      "")

            ' Jumps past the Catch block to the label and returns True, exactly as falling through
            ' would.
            GoTo koniec


        Catch ex As Exception
            ' There is a single Catch, so even a CDSException is wrapped in a new one with this
            ' tag.
            Dim ds As CDSException
            ds = New CDSException(ex.Message, ex, "SP-1")
            RaiseEvent OnMessageException(ds)
            Return False
        End Try

koniec:
        Return True
    End Function

End Class
