' Shows and edits twelve monthly fund values (PlanKalFond) of one calendar for one year. Init
' picks the year from RKP or today, and ZobrazRok loads that year's rows into the month boxes eM01
' to eM12. The year button asks for another year and reloads the boxes. Confirm writes every month
' with Zapis inside one transaction and savepoint, and rolls both back on an error. Kalendar must
' be set before Init, because every load and write uses its KodKal.
Option Compare Text

Imports CalriTro

Public Class frmKalendarePlanFondu
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Must be set before Init is called; its KodKal filters the loaded rows and keys each written
    ''' row.
    ''' </summary>
    Public Kalendar As Kalendar
    ''' <summary>
    ''' Optional. Only PlanKalRok is read, and only to choose the first year shown.
    ''' </summary>
    Public RKP As KalPlan

    ''' <summary>
    ''' The year that ZobrazRok loads and Zapis writes. It is changed together with the eRok box.
    ''' </summary>
    Private mRok As Integer
    Private mSavePoint As String = "frmKalendarePlanFondu"
    ''' <summary>
    ''' Holds the result of the last TransSave, so FrmTransRollBackToSave tries a rollback to the
    ''' savepoint only when one was made.
    ''' </summary>
    Private mExistujeSavePoint As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Always returns True. Without RKP the year defaults to today and that year's months are
    ''' loaded.
    ''' </summary>
    Public Function Init() As Boolean

        Main.Global.JazykovaVerzia(Me)

        ' Shows the code and name joined by " - ", e.g. code A1 with name Shift gives "A1 -
        ' Shift".
        eKal.tbText = Kalendar.KodKal & " - " & Kalendar.NazovKal

        If RKP Is Nothing Then
            eRok.Text = Today.Year
            mRok = Today.Year

            Call ZobrazRok()
        Else
            eRok.Text = RKP.PlanKalRok
            mRok = RKP.PlanKalRok

            Call ZobrazRok()
        End If

        Return True
    End Function

    ''' <summary>
    ''' Quotes in KodKal are doubled so the filter stays valid. Code A'1 with year 2024 gives
    ''' "KodKal='A''1' AND PlanKalRok=2024".
    ''' </summary>
    Private Sub ZobrazRok()
        Dim planOp As CBaseClass = New KalPlanOp
        Dim row() As DataRow
        planOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        planOp.WhereString = "KodKal='" & Replace(Kalendar.KodKal, "'", "''") & "' AND PlanKalRok=" & mRok
        planOp.LoadData()

        ' Clearing first keeps a month that has no row in the new year from showing the value of
        ' the year shown before.
        eM01.TimeValue = ""
        eM02.TimeValue = ""
        eM03.TimeValue = ""
        eM04.TimeValue = ""
        eM05.TimeValue = ""
        eM06.TimeValue = ""
        eM07.TimeValue = ""
        eM08.TimeValue = ""
        eM09.TimeValue = ""
        eM10.TimeValue = ""
        eM11.TimeValue = ""
        eM12.TimeValue = ""

        ' A box is filled only when exactly one row matches its month. With zero or several rows
        ' the box stays empty.
        row = planOp.cisDataTable.Select("PlanKalMesiac=1")
        If row.Length = 1 Then
            ' Joining with "" turns a database null into an empty string, so the box is left
            ' blank.
            eM01.TimeValue = row(0).Item("PlanKalFond") & ""
        End If

        row = planOp.cisDataTable.Select("PlanKalMesiac=2")
        If row.Length = 1 Then
            eM02.TimeValue = row(0).Item("PlanKalFond") & ""
        End If

        row = planOp.cisDataTable.Select("PlanKalMesiac=3")
        If row.Length = 1 Then
            eM03.TimeValue = row(0).Item("PlanKalFond") & ""
        End If

        row = planOp.cisDataTable.Select("PlanKalMesiac=4")
        If row.Length = 1 Then
            eM04.TimeValue = row(0).Item("PlanKalFond") & ""
        End If

        row = planOp.cisDataTable.Select("PlanKalMesiac=5")
        If row.Length = 1 Then
            eM05.TimeValue = row(0).Item("PlanKalFond") & ""
        End If

        row = planOp.cisDataTable.Select("PlanKalMesiac=6")
        If row.Length = 1 Then
            eM06.TimeValue = row(0).Item("PlanKalFond") & ""
        End If

        row = planOp.cisDataTable.Select("PlanKalMesiac=7")
        If row.Length = 1 Then
            eM07.TimeValue = row(0).Item("PlanKalFond") & ""
        End If

        row = planOp.cisDataTable.Select("PlanKalMesiac=8")
        If row.Length = 1 Then
            eM08.TimeValue = row(0).Item("PlanKalFond") & ""
        End If

        row = planOp.cisDataTable.Select("PlanKalMesiac=9")
        If row.Length = 1 Then
            eM09.TimeValue = row(0).Item("PlanKalFond") & ""
        End If

        row = planOp.cisDataTable.Select("PlanKalMesiac=10")
        If row.Length = 1 Then
            eM10.TimeValue = row(0).Item("PlanKalFond") & ""
        End If

        row = planOp.cisDataTable.Select("PlanKalMesiac=11")
        If row.Length = 1 Then
            eM11.TimeValue = row(0).Item("PlanKalFond") & ""
        End If

        row = planOp.cisDataTable.Select("PlanKalMesiac=12")
        If row.Length = 1 Then
            eM12.TimeValue = row(0).Item("PlanKalFond") & ""
        End If
    End Sub
    ''' <summary>
    ''' Closes with Cancel and writes nothing.
    ''' </summary>
    Private Sub frmKalendarePlanFondu_OnZrusClick() Handles Me.OnZrusClick
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' pokracuj is passed by reference and is set to False on failure. DialogResult becomes OK only
    ''' after a commit.
    ''' </summary>
    Private Sub frmKalendarePlanFondu_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        Dim planOp As CBaseClass = New KalendarOp
        planOp.TableName = "dsKalPlan"
        planOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
        planOp.Nastavenia = Main.GlobalLib.Nastavenia
        ' Stays 0 if TransBegin throws before returning a handle.
        Dim lTrans As Integer = 0

        Try

            ' Months are written in order 1 to 12 after a savepoint in a transaction. An exception
            ' stops the rest, rolls back to the savepoint and ends the transaction.
            lTrans = Main.GlobalLib.DBConnection.TransBegin
            Call FrmMakeTransSavePoint()
            ' Empty boxes are written too, so after a commit all twelve months of the year have a
            ' row.
            Call Zapis(1, eM01.TimeValueText)
            Call Zapis(2, eM02.TimeValueText)
            Call Zapis(3, eM03.TimeValueText)
            Call Zapis(4, eM04.TimeValueText)
            Call Zapis(5, eM05.TimeValueText)
            Call Zapis(6, eM06.TimeValueText)
            Call Zapis(7, eM07.TimeValueText)
            Call Zapis(8, eM08.TimeValueText)
            Call Zapis(9, eM09.TimeValueText)
            Call Zapis(10, eM10.TimeValueText)
            Call Zapis(11, eM11.TimeValueText)
            Call Zapis(12, eM12.TimeValueText)
            Main.GlobalLib.DBConnection.TransCommit(lTrans)

            Me.DialogResult = DialogResult.OK

        Catch dsExp As CDSException
            ' Rolls back to the savepoint first, then ends the whole transaction.
            Call FrmTransRollBackToSave()
            Main.GlobalLib.DBConnection.TransRollBack(lTrans)
            pokracuj = False
            CGlobalFrm.MessageException(dsExp)
            Windows.Forms.Cursor.Current = Cursors.Default
        Catch Exp As Exception
            Call FrmTransRollBackToSave()
            Main.GlobalLib.DBConnection.TransRollBack(lTrans)
            pokracuj = False
            ' Other exceptions are wrapped with the form name plus "-OnPotvrdClick" as their
            ' source before they are shown.
            CGlobalFrm.MessageException(New CDSException(Exp.Message, Exp, Me.Name & "-OnPotvrdClick"))
        End Try

    End Sub

    Private Sub frmKalendarePlanFondu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Call ZobrazPomoc()
        End If
    End Sub
    Private Sub ZobrazPomoc()
        ' Opens this form's topic page in the application's help file.
        Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmKalendarePlanFondu.htm")
    End Sub

    ''' <summary>
    ''' Returns True when TransSave does not throw and stores its result. On an exception it shows
    ''' the message, leaves the flag unchanged and returns False.
    ''' </summary>
    Private Function FrmMakeTransSavePoint() As Boolean
        Try
            mExistujeSavePoint = Main.GlobalLib.DBConnection.TransSave(mSavePoint)
            Return True
        Catch dsExp As CDSException
            CGlobalFrm.MessageException(dsExp)
            Return False
        Catch Exp As Exception
            CGlobalFrm.MessageException(New CDSException(Exp.Message, Exp, Me.Name & "-FrmMakeTransSavePoint"))
            Return False
        End Try
    End Function

    Private Function FrmTransRollBackToSave() As Boolean
        If mExistujeSavePoint = True Then
            Try
                Main.GlobalLib.DBConnection.TransRollBackToSave(mSavePoint)
                Return True
            Catch dsExp As CDSException
                CGlobalFrm.MessageException(dsExp)
                Return False
            Catch Exp As Exception
                CGlobalFrm.MessageException(New CDSException(Exp.Message, Exp, Me.Name & "-FrmTransRollBackToSave"))
                Return False
            End Try
        End If
    End Function

    Private Sub cmdPotvrd_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Replaces one month's row. The delete by calendar, month and year comes before the insert, so
    ''' saving again never leaves two rows per month. It uses the same DBConnection that holds the
    ''' open transaction.
    ''' </summary>
    Private Sub Zapis(ByVal mesiac As Integer, ByVal hodnota As String)

        Dim KP As New KalPlan
        Dim KpO As New KalPlanOp
        KpO.Init(Main.GlobalLib.DBConnection, False, "", "", False)

        KP.KodKal = Kalendar.KodKal
        KP.PlanKalMesiac = mesiac
        KP.PlanKalRok = mRok

        ' Only the key fields are set at this point. The fund value is added afterwards, just for
        ' the insert.
        KpO.DeleteRecord(KP)

        KP.PlanKalFond = hodnota
        KpO.InsertRecord(KP)


        KP = Nothing
    End Sub

    Private Sub cmdZmenitRok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdZmenitRok.Click
        ' InputBox returns an empty string on Cancel, so the next line ends without a change.
        Dim rnew As String = InputBox("Zadajte rok")

        If rnew = "" Then Exit Sub
        ' IsNumeric also accepts decimals. "2024.5" passes, and CInt rounds it to 2024.
        If Not IsNumeric(rnew) Then Exit Sub

        Dim rstr As Integer = CInt(rnew)

        ' Both bounds are strict, so only 2011 to 2049 is accepted. 2010 or 2050 is ignored
        ' without a message.
        If (rstr > 2010) And (rstr < 2050) Then
            eRok.tbText = (rstr)
            mRok = rstr
            ' Reloading replaces the boxes, so unsaved edits for the previous year are lost.
            ZobrazRok()
        End If
    End Sub
End Class
