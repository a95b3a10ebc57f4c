' Loads every row of osDruhStrava when the form opens and turns each one into a coloured
' ucVyberDruh tile in pnlArea, then adds one white "ALL" tile centred below them. Tiles are sized
' from the primary screen's working area. All tiles share one click handler, which receives the
' tile's meal-type code and colour and opens frmOSVydaj modally for that type. A separate button
' opens the order overview form in the same modal way.
Imports System.Data.SqlClient

Public Class frmOSVyberDruh
    Private boxes() As ucVyberDruh

    Private Sub cmdZatvorit_Click(sender As Object, e As EventArgs) Handles cmdZatvorit.Click
        End
    End Sub

    Private Sub frmOSVyberDruh_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim DbConn As SqlConnection
        If DBConnectionOPEN(Me, DbConn, eTypConn.PRIMARY, True, True, "") = True Then
            Try
                Dim DT As DataTable
                Dim DR As DataRow
                Dim Sel As String
                Dim row As Integer
                Dim SqlDA_ As SqlDataAdapter
                Dim panelWidth As Integer
                Dim panelHeight As Integer
                Dim CurrPos As Integer
                Dim k As Integer
                Dim sirkaDlazdice As Integer
                Dim medzera As Integer
                Dim newControl As ucVyberDruh

                pnlArea.Controls.Clear()

                DT = New DataTable
                ' The query has no ORDER BY, so tiles are placed left to right in whatever order
                ' the rows come back.
                Sel = "SELECT * FROM osDruhStrava "
                'argument into SqlDataAdapter is like argument in SqlCommand Constructor
                SqlDA_ = New SqlDataAdapter(Sel, DbConn)
                'set TimeOut for command select on SqlDataAdapter 
                SqlDA_.SelectCommand.CommandTimeout = gParamXMLConfig.CmdTimeout
                'fill DataTable
                SqlDA_.Fill(DT)
                SqlDA_.Dispose()
                ' Indexes 0 to Count-1 hold the row tiles and index Count holds the "ALL" tile
                ' added after the loop.
                ReDim Preserve boxes(DT.Rows.Count + 1)

                pnlArea.Width = Screen.PrimaryScreen.WorkingArea.Width

                ' The panel is 80 px shorter than the working area, while the tile sizes below use
                ' the full height.
                pnlArea.Height = Screen.PrimaryScreen.WorkingArea.Height - 80
                row = DT.Rows.Count
                medzera = 100
                panelHeight = Screen.PrimaryScreen.WorkingArea.Height
                panelWidth = Screen.PrimaryScreen.WorkingArea.Width
                ' Tile width leaves a 100 px gap before each tile and after the last one. For
                ' example, a 1280 px wide screen with 3 meal types gives (1280 - 400) \ 3 = 293.
                ' With no rows the width is computed as for one row, so the "ALL" tile is still
                ' shown.
                sirkaDlazdice = (panelWidth - ((row + 1) * medzera)) \ Math.Max(row, 1)
                ' k is the tile height: half the working-area height minus 200, so a 1024 px high
                ' area gives 512 - 200 = 312.
                k = (panelHeight \ 2) - 200
                CurrPos = 0
                For Each DR In DT.Rows
                    newControl = New ucVyberDruh
                    newControl.Size = New System.Drawing.Size(sirkaDlazdice, k)
                    ' Tile i starts at x = width*i + 100*(i+1); with 293 px tiles that gives x =
                    ' 100, 493 and 886 for three tiles.
                    newControl.Location = New System.Drawing.Point(sirkaDlazdice * CurrPos + (medzera * (CurrPos + 1)), 10)
                    newControl.Name = "TextBox" & CurrPos
                    newControl.DruhStravyKod = DR("KodDruhStrava")
                    newControl.DruhStravyText = DR("NazovDruhStrava")
                    ' FarbaRGB is read as one packed ARGB integer, so its high byte becomes the
                    ' alpha of the tile colour.
                    newControl.Farba = System.Drawing.Color.FromArgb(DR("FarbaRGB"))
                    AddHandler newControl.OnVyberClick, AddressOf ucVyberDruh_OnVyberClick
                    boxes(CurrPos) = newControl
                    pnlArea.Controls.Add(newControl)

                    CurrPos += 1
                Next

                newControl = New ucVyberDruh
                newControl.Size = New System.Drawing.Size(sirkaDlazdice, k)
                ' The "ALL" tile is centred horizontally and placed 60 px below the bottom of the
                ' first row of tiles.
                newControl.Location = New System.Drawing.Point((panelWidth - sirkaDlazdice) \ 2, k + 10 + 50)
                newControl.Name = "TextBoxV"
                newControl.DruhStravyKod = "ALL"
                newControl.DruhStravyText = "Všetky jedlá pre daný deň"
                newControl.Farba = System.Drawing.Color.White
                AddHandler newControl.OnVyberClick, AddressOf ucVyberDruh_OnVyberClick
                boxes(CurrPos) = newControl
                pnlArea.Controls.Add(newControl)
            Catch ex As Exception
                ' On any failure the error is logged and the tiles already added stay on screen.
                ZapisDoProtokolSuboru("Chyba" & vbCrLf & "#err(os01)# " & ex.Message, "", False)
            End Try
        End If
        DBConnectionCLOSE(DbConn)
    End Sub

    ''' <summary>
    ''' DruhStravy and FarbaDruhu come from the clicked tile; the issue form is shown only if its
    ''' Init returns True, and it is disposed in both cases.
    ''' </summary>
    Private Sub ucVyberDruh_OnVyberClick(ByRef DruhStravy As String, ByRef FarbaDruhu As Integer)
        Dim frmDV_ As frmOSVydaj
        frmDV_ = New frmOSVydaj
        frmDV_.DruhStravy = DruhStravy
        frmDV_.FarbaDruhu = FarbaDruhu
        If frmDV_.Init = True Then
            frmDV_.ShowDialog(Me)
        End If
        frmDV_.Dispose()
        frmDV_ = Nothing
    End Sub

    ''' <summary>
    ''' Opens frmOSPrehladObj modally when its Init succeeds, and disposes it afterwards.
    ''' </summary>
    Private Sub cmdPrehladObj_Click(sender As Object, e As EventArgs) Handles cmdPrehladObj.Click
        Dim frmPO_ As frmOSPrehladObj
        frmPO_ = New frmOSPrehladObj
        If frmPO_.Init = True Then
            frmPO_.ShowDialog(Me)
        End If
        frmPO_.Dispose()
        frmPO_ = Nothing
    End Sub
End Class
