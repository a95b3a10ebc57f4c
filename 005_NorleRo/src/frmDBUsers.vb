' Shows who is connected to the application's configured SQL Server database. It reads
' sys.sysprocesses and lists one row per host, NT domain, NT user and login, with its session
' count. Init must run first: it checks the shared connection, builds the query into mSql, loads
' it through a fresh CBaseClass into mTableM, and binds that table to NetBrowseDetail1 using the
' column styles from NastavGrid. The refresh button reruns the same mSql through the same mCisM,
' so it depends on what Init leaves behind.
Imports CalriTro
Public Class frmDBUsers
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region
    ''' <summary>
    ''' Taken from the shared library when the form is built; Init refuses to continue if it is
    ''' Nothing or closed.
    ''' </summary>
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    Private mCisM As New CBaseClass
    Private mTableM As New DataTable
    Private mSql As String

    ''' <summary>
    ''' Returns True only after the grid has been bound; any earlier exit shows a message and
    ''' returns False.
    ''' </summary>
    Public Function Init() As Boolean
        Dim colstyles As Collection

        If dbConn Is Nothing Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        If dbConn.GetStateConn = ConnectionState.Closed Then
            CMsgText.MessageWDS("110", "", "", "")
            Return False
        End If
        Application.DoEvents()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Grouping by the session columns collapses sessions, so two processes from the same host
        ' and login on this database become one row with NumberOfConnections 2. Single quotes in
        ' the database name are doubled so the name stays inside the string literal.
        mSql = "SELECT DB_NAME(dbid) AS DBName, hostname, nt_domain, nt_username, loginame, " _
            & " COUNT(dbid) AS NumberOfConnections FROM sys.sysprocesses " _
            & " WHERE DB_NAME(dbid)='" & Replace(Main.GlobalLib.Nastavenia.NastaveniaConn.Databaza, "'", "''") & "'" _
            & " GROUP BY dbid, hostname,nt_domain, nt_username,loginame ORDER BY hostname"
        ' A new instance replaces the previous one, so a repeated Init starts from a fresh loader.
        mCisM = New CBaseClass
        mCisM.Init(dbConn, False, "", "", False)

        If dbConn.GetStateConn = ConnectionState.Open Then 'zisti stav spojenia

            Try
                mCisM.LoadData(mSql)
                mTableM = mCisM.cisDataTable
            Catch excp As CDSException
                CGlobalFrm.MessageException(excp)
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            Catch ex As Exception
                ' Other exceptions are wrapped with the form name and method, so both cases are
                ' reported the same way.
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-Init"))
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End Try

            ' NastavGrid creates the collection itself, which is why colstyles is passed ByRef.
            Call NastavGrid(colstyles)
            NetBrowseDetail1.Init(ControlLib.eBrowseDetailMod.modEditacia, mTableM, colstyles)
        Else
            CMsgText.MessageWDS("110", "", "", "")
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If
        Return True
    End Function

    Private Sub netBrowseDetail1_OnFirstPaint() Handles NetBrowseDetail1.OnFirstPaint
        NetBrowseDetail1.SetAutoColWidth(1, False)
    End Sub

    ''' <summary>
    ''' Each MappingName must match a column alias from the query in Init. The last column holds the
    ''' connection count and has no header text.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim tbcolst As ControlLib.CDataGridAColumn
        colstyles = New Collection

        tbcolst = New ControlLib.CDataGridAColumn
        tbcolst.MappingName = "DBName"
        tbcolst.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Databáza", "")
        tbcolst.Width = 70
        tbcolst.NullText = ""
        colstyles.Add(tbcolst)

        tbcolst = New ControlLib.CDataGridAColumn
        tbcolst.MappingName = "hostname"
        tbcolst.HeaderText = "Hostname"
        tbcolst.Width = 110
        tbcolst.NullText = ""
        colstyles.Add(tbcolst)

        tbcolst = New ControlLib.CDataGridAColumn
        tbcolst.MappingName = "nt_domain"
        tbcolst.HeaderText = "NT Domain"
        tbcolst.Width = 120
        tbcolst.NullText = ""
        colstyles.Add(tbcolst)

        tbcolst = New ControlLib.CDataGridAColumn
        tbcolst.MappingName = "nt_username"
        tbcolst.HeaderText = "NT Username"
        tbcolst.Width = 120
        tbcolst.NullText = ""
        colstyles.Add(tbcolst)

        tbcolst = New ControlLib.CDataGridAColumn
        tbcolst.MappingName = "Loginame"
        tbcolst.HeaderText = "Login name"
        tbcolst.Width = 80
        tbcolst.NullText = ""
        colstyles.Add(tbcolst)

        tbcolst = New ControlLib.CDataGridAColumn
        tbcolst.MappingName = "NumberOfConnections"
        tbcolst.HeaderText = ""
        tbcolst.Width = 30
        tbcolst.NullText = ""
        colstyles.Add(tbcolst)

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call MyCisAndControlRefresh()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Function MyCisAndControlRefresh() As Boolean
        MyCisAndControlRefresh = False
        ' Binding stays suspended while the data reloads and is resumed in Finally, even when
        ' Refresh throws.
        NetBrowseDetail1.SuspendBinding()
        Try
            mCisM.Refresh(mSql)
            NetBrowseDetail1.SetAutoColWidth(1, False)
            Return True
        Catch excp As CDSException
            CGlobalFrm.MessageException(excp)
            Return False
        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-MyCisAndControlRefresh"))
            Return False
        Finally
            NetBrowseDetail1.ResumeBinding()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Function
End Class
