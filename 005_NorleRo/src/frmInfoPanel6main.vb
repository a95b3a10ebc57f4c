' Full-screen info panel that reconnects to the database on a repeating timer, rebuilds two
' presence tables from the server's current time and lays out one label per row of mTableShow in a
' five-column grid. TimerVstup drives each refresh cycle and stops itself while it works. When the
' connection fails, TimerChybaDB runs a countdown with keyboard preview off, then hands control
' back to TimerVstup. UvolniZam clears the grid before each rebuild and when a refresh fails.
Imports ControlLib
Imports CalriTro


Public Class frmInfoPanel6main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used both as the number of TimerChybaDB ticks to wait after a failed connection and as the
    ''' pixel margin of pnlMain in the Load handler.
    ''' </summary>
    Const cCasChybaDB As Integer = 20

    ''' <summary>
    ''' Remaining ticks of the reconnect countdown. It is set in TimerVstup_Tick and counted down in
    ''' TimerChybaDB_Tick.
    ''' </summary>
    Private mStartCasChybaDB As Integer

    ''' <summary>
    ''' Filled by the second SpracujPritomnost call. Its rows become the grid labels, and the table
    ''' is also passed to the staff form.
    ''' </summary>
    Private mTableShow As DataTable
    Private mTableShowPrit As DataTable


    ''' <summary>
    ''' Sizes the layout from the first screen's working area and starts both timers. For example, a
    ''' 1920-wide area gives lblCas 1640 pixels centred between 140-pixel margins, and pnlMain 1880
    ''' pixels inset 20 on each side.
    ''' </summary>
    Private Sub frmInfoPanel6main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim W As Drawing.Rectangle

        W = Windows.Forms.Screen.AllScreens(0).WorkingArea

        lblCas.Top = 0
        lblCas.Left = 140
        lblCas.Width = W.Width - 280

        lblPocetStav.Top = lblCas.Top + lblCas.Height + 10
        lblPocetStav.Left = 0
        lblPocetStav.Width = W.Width
        lblPocetStav.Text = ""

        pnlMain.Top = lblPocetStav.Top + lblPocetStav.Height + 10
        pnlMain.Left = cCasChybaDB
        pnlMain.Width = W.Width - 40
        pnlMain.Height = W.Height - pnlMain.Top - cCasChybaDB
        pnlZam.Width = pnlMain.Width - 40

        pnlChybaConn.Top = 10
        ' Centres the error panel horizontally.
        pnlChybaConn.Left = (W.Width - pnlChybaConn.Width) \ 2

        Me.BackColor = Drawing.Color.FromArgb(GlobalLib.Nastavenia.FarbaIPpoz)
        lblCas.ForeColor = Drawing.Color.FromArgb(GlobalLib.Nastavenia.FarbaIPpis)
        lblDatum.ForeColor = Drawing.Color.FromArgb(GlobalLib.Nastavenia.FarbaIPpis)


        TimerCas.Start()
        TimerVstup.Start()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub TimerCas_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerCas.Tick
        lblCas.Text = Date.Now.ToLongTimeString & "    " & Date.Today & "   " & GlobalLib.Den(Date.Today, False)
        lblCas.Refresh()
    End Sub

    ''' <summary>
    ''' After cCasChybaDB ticks (20), hides the error panel, turns keyboard preview back on and
    ''' restarts the refresh cycle.
    ''' </summary>
    Private Sub TimerChybaDB_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerChybaDB.Tick
        mStartCasChybaDB -= 1
        If mStartCasChybaDB = 0 Then
            TimerChybaDB.Stop()
            Me.KeyPreview = True
            pnlChybaConn.Visible = False
            TimerVstup.Start()
        End If
    End Sub

    Private Sub TimerVstup_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerVstup.Tick
        Dim xTable As DataTable
        Dim xTable2 As DataTable
        Dim xQUERY As String
        Dim xErrorText As String
        Dim VstupOp As VstupOp

        Dim xPrerus As String
        Dim cisDBPrerus As CBaseClass

        Dim TestCDSException As CDSException
        Dim TestException As Exception
        Dim xTime As Date

        Dim PritomnostOp As PritomnostOp

        ' Stopped at once so a slow load cannot overlap the next tick. It is started again at the
        ' end of a successful pass or a caught failure, or by TimerChybaDB after a connection
        ' failure.
        TimerVstup.Stop()


        lblPosledne.Text = ""
        lblPosledne.Refresh()

        pnlChybaConn.Visible = False

        ' A fresh connection is opened on every cycle, so any connection left from the last pass
        ' is closed first.
        If GlobalLib.DBConnection IsNot Nothing Then
            GlobalLib.CloseDBConnection()
        End If


        If Not GlobalLib.OpenDBConnection(xErrorText, "20060511", True) Then

            pnlChybaConn.Visible = True
            pnlChybaConn.Refresh()
            Me.KeyPreview = False
            mStartCasChybaDB = cCasChybaDB
            TimerChybaDB.Start()

        Else

            Try

                PritomnostOp = New PritomnostOp
                PritomnostOp.Nastavenia = GlobalLib.Nastavenia
                PritomnostOp.GlobalLibX = GlobalLib
                PritomnostOp.Init(GlobalLib.DBConnection, False, "", "", False)
                PritomnostOp.VytvorTablePritShow(mTableShow)
                PritomnostOp.VytvorTablePritShow(mTableShowPrit)

                cisDBPrerus = New PrerusenieOp
                cisDBPrerus.Init(GlobalLib.DBConnection, False, "", "", False)
                cisDBPrerus.LoadData()
                xTable2 = cisDBPrerus.cisDataTable

                VstupOp = New VstupOp
                VstupOp.Init(GlobalLib.DBConnection, False, "", "", False)

                ' Local time is the fallback. It is used if the server-time query throws or does
                ' not return exactly one row.
                xTime = Date.Now

                xQUERY = "SELECT GETDATE() as cas"
                Try

                    VstupOp.LoadData(xQUERY)

                    xTable = VstupOp.cisDataTable
                    If xTable.Rows.Count = 1 Then
                        xTime = xTable.Rows(0)("cas")
                    End If

                Catch TestCDSException
                Catch TestException
                End Try

                ' Both tables are cleared before refilling, so rows from the previous cycle do not
                ' pile up.
                mTableShowPrit.Clear()

                PritomnostOp.SpracujPritomnost(xTime, xTime.Date, "", "", True, "", "", "", "", Nothing, Nothing, True, False, False, "", Nothing, Nothing, Nothing, Nothing, mTableShowPrit, xTable2, "", "", "", Nothing, "-", False, "")

                mTableShow.Clear()
                ' Differs from the call above in one flag, in the PrerusIP6 setting and in its
                ' last two arguments. This call also returns the text in xPrerus that is shown in
                ' lblPosledne.
                PritomnostOp.SpracujPritomnost(xTime, xTime.Date, "", "", True, "", "", "", "", Nothing, Nothing, False, False, False, GlobalLib.Nastavenia.PrerusIP6, Nothing, Nothing, Nothing, Nothing, mTableShow, xTable2, "", "", "", Nothing, "-", True, xPrerus)

                ' Addition binds tighter than concatenation, so 3 rows in mTableShowPrit and 7 in
                ' mTableShow display as "10 / 7".
                lblPocetStav.Text = mTableShowPrit.Rows.Count + mTableShow.Rows.Count & " / " & mTableShow.Rows.Count
                lblPocetStav.Refresh()

                lblPosledne.Text = xPrerus
                lblPosledne.Refresh()


                Dim pOCET As Integer = mTableShow.Rows.Count
                Dim PocStlp As Integer = 5
                Dim LabelVyska As Integer = 34
                Dim LabelMedziera As Integer = 1

                Dim PocRiadkov As Integer
                Dim i As Integer
                Dim k As Integer
                Dim LabelWidth As Integer
                Dim nTime As Label
                Dim xIndex As Integer

                LabelWidth = (pnlZam.Width \ PocStlp)

                ' Ceiling division for the row count: 12 entries give 12\5 = 2, which is less than
                ' 2.4, so 3 rows. 10 entries give exactly 2 rows. Zero entries give 0 rows, and no
                ' labels are built.
                If pOCET \ PocStlp < pOCET / PocStlp Then
                    PocRiadkov = 1 + pOCET \ PocStlp
                Else
                    PocRiadkov = pOCET \ PocStlp
                End If

                ' The panel height fits the rows exactly, with each row 34 pixels plus a 1-pixel
                ' gap.
                pnlZam.Height = (LabelVyska + LabelMedziera) * PocRiadkov
                UvolniZam()

                xIndex = 0


                For i = 0 To PocRiadkov - 1
                    For k = 0 To PocStlp - 1


                        nTime = New Label

                        nTime.Font = New Drawing.Font("Arial", 18, Drawing.FontStyle.Bold)
                        nTime.Size = New Drawing.Size(LabelWidth, LabelVyska)
                        nTime.BackColor = Drawing.Color.FromArgb(GlobalLib.Nastavenia.FarbaIPpoz)
                        nTime.ForeColor = Drawing.Color.FromArgb(GlobalLib.Nastavenia.FarbaIPpis)
                        nTime.Location = New Point(k * LabelWidth, (LabelVyska + LabelMedziera) * i)

                        nTime.Name = "xxx" & CStr(xIndex)

                        nTime.TextAlign = Drawing.ContentAlignment.MiddleLeft
                        nTime.Text = mTableShow.Rows(xIndex).Item("PriezMeno")

                        pnlZam.Controls.Add(nTime)


                        xIndex = xIndex + 1
                        ' Leaves the inner loop once every row is placed, so the last row may be
                        ' partly filled. The outer loop also ends at that point, because it was
                        ' the final row.
                        If xIndex = pOCET Then
                            Exit For
                        End If
                    Next
                Next


            Catch ex As Exception

                UvolniZam()
                lblPocetStav.Text = "-/-"
                lblPocetStav.Refresh()

                lblPosledne.Text = "-"
                lblPosledne.Refresh()
            End Try

            TimerVstup.Start()

        End If

    End Sub

    ''' <summary>
    ''' Passes the current display table by reference to the staff form, then gives focus back to
    ''' the login button.
    ''' </summary>
    Private Sub cmdPocet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim xForm As frmInfoPanel6zam
        xForm = New frmInfoPanel6zam
        xForm.TableShow = mTableShow
        xForm.ShowDialog(Me)
        cmdLogin.Focus()
    End Sub

    Private Sub cmdLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogin.Click

        Dim xForm As frmInfoPanel6login
        xForm = New frmInfoPanel6login

        xForm.ShowDialog(Me)
        xForm.Dispose()
        cmdLogin.Focus()
    End Sub

    Private Sub TimerVstup_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerVstup.Disposed

    End Sub

    ''' <summary>
    ''' Removes and disposes every grid label, along with its font. Each label receives its own Font
    ''' in TimerVstup_Tick, so the font is released here too, unless the label still shares the
    ''' panel's own font.
    ''' </summary>
    Private Sub UvolniZam()
        Dim xCtl As Windows.Forms.Control
        Dim xFont As Drawing.Font
        While pnlZam.Controls.Count > 0
            xCtl = pnlZam.Controls(0)
            xFont = xCtl.Font
            pnlZam.Controls.Remove(xCtl)
            xCtl.Dispose()
            If xFont IsNot pnlZam.Font Then
                xFont.Dispose()
            End If
        End While
    End Sub


End Class
