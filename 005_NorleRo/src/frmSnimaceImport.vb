' Imports a pipe-delimited file of terminal definitions and brings the database's terminal records
' in line with it. The user picks a file with the browse button. On confirm, the handler parses
' the lines into an in-memory table. It then inserts or updates one record per row, and finally
' deletes every stored record whose ID no row supplies. The public Chyba flag reports the outcome:
' True after cancel or an exception, False after a finished import. Option Compare Text makes the
' string comparisons in this form case-insensitive.
Option Compare Text

Imports CalriTro
Imports System.IO

Public Class frmSnimaceImport
    Inherits AfrmOkZrusit

    Private Const cPocetStlpcov As Integer = 13
    Dim mCisM As ZamestnanecOp
    Dim mTableM As DataTable
    ''' <summary>
    ''' True after cancel or a failed import, False after a successful one, so code holding the form
    ''' can check the result once it closes.
    ''' </summary>
    Public Chyba As Boolean

    Private Sub cmdFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileOpen.Click
        ' The dialog may return a name that does not exist; the confirm handler checks existence
        ' itself.
        dlgOpen.CheckFileExists = False
        dlgOpen.Title = "Otvoriť"
        dlgOpen.DefaultExt = "dat"
        dlgOpen.Filter = "Súbory dat (*.dat)|*.dat|Všetky súbory (*.*)|*.*"
        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
            eSubor.Text = dlgOpen.FileName
        End If
    End Sub

    ''' <summary>
    ''' Sets the ByRef pokracuj for the base form: False when the file is missing or an exception
    ''' occurs, True on success.
    ''' </summary>
    Private Sub frmSnimaceImport_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        ' A missing file shows message 165 and returns before any control is disabled.
        If File.Exists(eSubor.Text) = False Then
            CMsgText.MessageWDS("165", "", "", "")
            pokracuj = False
            Exit Sub
        End If
        ' Locks the form during the import; only the Catch branch unlocks it again.
        ZakazPotvrdit(True)

        Dim FileName As String = eSubor.Text
        Dim f As StreamReader
        Dim sLine As String
        Dim sR As DataRow
        Dim sTable As DataTable
        Dim lenLine As String()

        ZakazPotvrdit(True)
        ' Thirteen string columns, one per pipe-delimited field, in file order.
        sTable = New DataTable
        sTable.Columns.Add("CLOCK", GetType(System.String))
        sTable.Columns.Add("PEP", GetType(System.String))
        sTable.Columns.Add("TYPPRIPOJ", GetType(System.String))
        sTable.Columns.Add("RYCHLOST", GetType(System.String))
        sTable.Columns.Add("PORT", GetType(System.String))
        sTable.Columns.Add("IPADRESA", GetType(System.String))
        sTable.Columns.Add("KARTY", GetType(System.String))
        sTable.Columns.Add("SALDODAT", GetType(System.String))
        sTable.Columns.Add("AKTIVNY", GetType(System.String))
        sTable.Columns.Add("POPIS", GetType(System.String))
        sTable.Columns.Add("INTCLOCK", GetType(System.String))
        sTable.Columns.Add("CARDDOWN", GetType(System.String))
        sTable.Columns.Add("PRERUSDOWN", GetType(System.String))
        Try
            If Not sTable Is Nothing Then
                sTable.Clear()
            End If

            f = File.OpenText(FileName)
            sLine = f.ReadLine
            While Not sLine Is Nothing
                ' Lines starting with "#" are skipped. An empty line splits into one field and is
                ' dropped by the length check below.
                If Mid(sLine, 1, 1) <> "#" Then
                    lenLine = Split(sLine, "|", -1, CompareMethod.Text)
                    ' Lines with fewer than seven fields are dropped without notice. Missing
                    ' fields 7–10 stay DBNull, and 11–12 default to "1". Example: "5|A|B|C|D|E|F"
                    ' gives CLOCK "05", a null INTCLOCK, and CARDDOWN and PRERUSDOWN "1".
                    If lenLine.Length >= 7 Then
                        sR = sTable.NewRow
                        ' The padding check runs before Trim, so "5" becomes "05" but " 5" is two
                        ' characters and ends up as "5".
                        If Len(lenLine(0)) = 1 Then
                            lenLine(0) = "0" & lenLine(0)
                        End If
                        sR("CLOCK") = Trim(lenLine(0))
                        sR("PEP") = Trim(lenLine(1))
                        sR("TYPPRIPOJ") = Trim(lenLine(2))
                        sR("RYCHLOST") = Trim(lenLine(3))
                        sR("PORT") = Trim(lenLine(4))
                        sR("IPADRESA") = Trim(lenLine(5))
                        sR("KARTY") = Trim(lenLine(6))
                        If lenLine.Length > 7 Then sR("SALDODAT") = Trim(lenLine(7))
                        If lenLine.Length > 8 Then sR("AKTIVNY") = Trim(lenLine(8))
                        If lenLine.Length > 9 Then sR("POPIS") = Trim(lenLine(9))
                        If lenLine.Length > 10 Then sR("INTCLOCK") = Trim(lenLine(10))
                        If lenLine.Length > 11 Then
                            sR("CARDDOWN") = Trim(lenLine(11))
                        Else
                            sR("CARDDOWN") = "1"
                        End If
                        If lenLine.Length > 12 Then
                            sR("PRERUSDOWN") = Trim(lenLine(12))
                        Else
                            sR("PRERUSDOWN") = "1"
                        End If

                        sTable.Rows.Add(sR)
                    End If
                End If
                sLine = f.ReadLine
            End While

            Dim cOp As SnimacOp
            Dim cItemI As Snimac
            Dim cTable As DataTable
            Dim piINTCLOCK As Boolean

            ' First pass: each row upserts one record keyed by INTCLOCK when it is non-empty,
            ' otherwise by CLOCK. Appending "" turns DBNull into "", and single quotes are doubled
            ' for the WHERE string. Two rows with the same key hit the same record, so the later
            ' row's values win.
            For Each sR In sTable.Rows
                cOp = New SnimacOp
                cOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                If (sR("INTCLOCK") & "") <> "" Then
                    cOp.WhereString = "IDSnimac='" & Replace(sR("INTCLOCK") & "", "'", "''") & "'"
                    piINTCLOCK = True
                Else
                    cOp.WhereString = "IDSnimac='" & Replace(sR("CLOCK") & "", "'", "''") & "'"
                    piINTCLOCK = False
                End If
                cOp.LoadData()
                cTable = cOp.cisDataTable
                ' No stored record: insert one whose name is the first 50 characters of POPIS and
                ' whose note is "T|".
                If cTable.Rows.Count = 0 Then
                    cItemI = New Snimac
                    If piINTCLOCK = False Then
                        cItemI.IDSnimac = sR("CLOCK")
                    Else
                        cItemI.IDSnimac = sR("INTCLOCK")
                    End If
                    cItemI.NazovSnimac = Mid(sR("POPIS") & "", 1, 50)
                    cItemI.PoznamkaSnimac = "T|"
                    cOp.InsertRecord(cItemI)

                    cItemI = Nothing
                Else
                    ' Existing record: the name is rewritten from POPIS, and the stored note is
                    ' kept unless it is empty, in which case it becomes "T|".
                    cItemI = New Snimac

                    If piINTCLOCK = False Then
                        cItemI.IDSnimac = sR("CLOCK")
                    Else
                        cItemI.IDSnimac = sR("INTCLOCK")
                    End If
                    cItemI.NazovSnimac = Mid(sR("POPIS") & "", 1, 50)
                    If cTable.Rows(0)("PoznamkaSnimac") & "" = "" Then
                        cItemI.PoznamkaSnimac = "T|"
                    Else
                        cItemI.PoznamkaSnimac = cTable.Rows(0)("PoznamkaSnimac") & ""
                    End If

                    cOp.UpdateRecord(cItemI)
                    cItemI = Nothing
                End If
                cOp = Nothing

            Next

            ' Second pass. Loads terminals through a fresh SnimacOp without setting WhereString,
            ' then deletes each one whose ID was not used by the first pass (INTCLOCK, or CLOCK
            ' for rows without INTCLOCK).
            cOp = New SnimacOp
            cOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)

            cOp.LoadData()
            cTable = cOp.cisDataTable

            For Each sR In cTable.Rows
                ' Keeps a stored record if some row has that INTCLOCK, or has an empty INTCLOCK
                ' and that CLOCK. This mirrors the key choice of the first pass; a record matching
                ' neither is deleted.
                If sTable.Select("INTCLOCK = '" & Replace(sR("IDSnimac") & "", "'", "''") & "' OR (ISNULL(INTCLOCK, '') = '' AND CLOCK = '" & Replace(sR("IDSnimac") & "", "'", "''") & "')").Length = 0 Then
                    cItemI = New Snimac
                    cItemI.IDSnimac = sR("IDSnimac")
                    cOp.DeleteRecord(cItemI)
                    cItemI = Nothing
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
            ZakazPotvrdit(False)
            pokracuj = False
            Chyba = True
            Exit Sub
        Finally
            ' Runs after both the success path and the Catch's Exit Sub, so the reader is closed
            ' either way.
            If Not (f Is Nothing) Then
                f.Close()
            End If
        End Try
        ' Shows success message 171 before reporting success.
        CMsgText.MessageWDS("171", "", "", "")
        pokracuj = True
        Chyba = False
    End Sub

    Private Sub frmSnimaceImport_OnZrusClick() Handles MyBase.OnZrusClick
        Chyba = True
    End Sub

    ''' <summary>
    ''' Passing True disables the file box, browse button, OK and Cancel; passing False enables
    ''' them.
    ''' </summary>
    Private Sub ZakazPotvrdit(ByVal zakaz As Boolean)
        eSubor.Enabled = Not zakaz
        Me.cmdFileOpen.Enabled = Not zakaz
        ButtonOK.Enabled = Not zakaz
        ButtonZrusit.Enabled = Not zakaz
    End Sub

    ''' <summary>
    ''' Calls CreateCisObj on CisOp through late binding and hands the result back in NewObj. On any
    ''' exception it shows the error and returns False, leaving NewObj unchanged. A CDSException is
    ''' shown as is; any other exception is wrapped with the form name plus "-FrmCreateCisObj" as
    ''' its source.
    ''' </summary>
    Private Function FrmCreateCisObj(ByVal o As Object, ByRef NewObj As Object, ByVal CisOp As Object) As Boolean
        Dim mObj As Object

        Try
            mObj = CisOp.CreateCisObj(o)
            NewObj = mObj
            FrmCreateCisObj = True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            FrmCreateCisObj = False

        Catch ex As Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name & "-FrmCreateCisObj"))
            FrmCreateCisObj = False
        End Try
    End Function

    Private Sub eSubor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eSubor.TextChanged

    End Sub

    Private Sub lblSubor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSubor.Click

    End Sub
End Class
