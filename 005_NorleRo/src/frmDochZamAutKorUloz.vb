' Shows a list of rows from TableZoznam in a browse grid and, on confirm, writes one KorekciaDoba
' record per row inside one database transaction. Init builds the column styles and binds the
' grid, so TableZoznam must be set first. The confirm handler asks the user, opens the
' transaction, and for each row deletes that person's existing records for the row's date before
' inserting the new one. The first error stops the loop and rolls everything back. Otherwise the
' transaction is committed. Cell colouring for the day and date columns is driven by each row's
' Sviatok value.
Option Compare Text
Imports CalriTro
Public Class frmDochZamAutKorUloz
    Inherits NorleRo.AfrmOkZrusit

#Region " Windows Form Designer generated code "
#End Region

#Region " Premenne "
    ''' <summary>
    ''' Rows to display and save; each needs OsCislo, PriezMeno, Den, Datum, KodDoba and Sviatok
    ''' columns, since the grid and the save loop read them by name.
    ''' </summary>
    Public TableZoznam As DataTable
    Private ModFormulara As ControlLib.eBrowseDetailMod
    Private dbConn As CDBConnection = Main.GlobalLib.DBConnection
    ' TransNumber
    Private mTransNumber As Integer
    ' paint
    Private mPaintPrvyKrat As Boolean = True
#End Region

#Region " Init "
    Public Function Init() As Boolean
        Dim colstyles As Collection

        Main.Global.JazykovaVerzia(Me)

        ' NastavGrid creates the collection itself through the ByRef argument, so colstyles is
        ' Nothing until this call.
        NastavGrid(colstyles)

        ModFormulara = ControlLib.eBrowseDetailMod.modVyber

        netBrowseDetail1.Init(ModFormulara, TableZoznam, colstyles)
        netBrowseDetail1.SetLastColWidth()

        Return True
    End Function
#End Region

#Region " OnPotvrdClick "
    Private Sub frmDochZamAutKorUloz_OnPotvrdClick(ByRef pokracuj As Boolean) Handles MyBase.OnPotvrdClick
        Dim i As Integer
        Dim chyba As Boolean
        Dim rw As DataRow
        Dim KorekciaDoba As KorekciaDoba
        Dim KorekciaDobaOp As KorekciaDobaOp = New KorekciaDobaOp

        ' Answering No leaves with pokracuj False, so the caller is told not to go on; nothing has
        ' been written at this point.
        If CMsgText.MessageWDS("291", "", "", "") = MsgBoxResult.No Then
            pokracuj = False ' chce sa zrusit form
            Return
        End If

        If Not FrmTransBegin() Then
            FrmTransRollBack()

            KorekciaDobaOp = Nothing
            Cursor.Current = Cursors.Default
            pokracuj = False 'neda sa zrusit form
            Return
        End If
        ' The operation object is bound to the same connection whose transaction was just opened,
        ' so its deletes and inserts run inside that transaction.
        KorekciaDobaOp.Init(dbConn, False, "", "", False)

        For Each rw In TableZoznam.Rows

            KorekciaDoba = New KorekciaDoba()

            KorekciaDoba.DatKorekciaDoba = rw.Item("Datum")
            KorekciaDoba.OsCislo = rw.Item("OsCislo")
            KorekciaDoba.KodDoba = rw.Item("KodDoba")
            ' The record is stamped with the logged-in employee's number rather than anything from
            ' the row.
            KorekciaDoba.ZmenaKorekciaDoba = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo

            Try
                ' Start and end are the same date, so the delete covers a single day. For a row
                ' with OsCislo 123, that person's records for that one day are removed and then
                ' replaced by the insert below.
                KorekciaDobaOp.DeleteInterval(rw.Item("OsCislo"), rw.Item("Datum"), rw.Item("Datum"))
                If (Not KorekciaDobaOp.InsertRecord(KorekciaDoba, i)) Then
                    chyba = True
                End If

            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                chyba = True
            Catch ex As System.Exception
                ' Any exception that is not a CDSException is wrapped, with the form name plus
                ' "-OnPotvrdClick" as the source text, so both kinds go through the same message
                ' routine.
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-OnPotvrdClick"))
                chyba = True
            End Try

            ' Rows already written stay inside the open transaction and are undone by the rollback
            ' below, so no partial save is kept.
            If chyba Then Exit For

            KorekciaDoba = Nothing
        Next

        If chyba Then
            KorekciaDobaOp = Nothing

            Me.FrmTransRollBack()

            Cursor.Current = Cursors.Default
            pokracuj = False 'neda sa zrusit form
            Return
        Else
            ' A failed commit is followed by a rollback, and the form stays open in the same way
            ' as a row error.
            If Not Me.FrmTransCommit() Then
                KorekciaDobaOp = Nothing

                Me.FrmTransRollBack()

                Cursor.Current = Cursors.Default
                pokracuj = False 'neda sa zrusit form
                Return
            End If

            CMsgText.MessageWDS("292", "", "", "")
        End If
    End Sub
#End Region

#Region " FrmTransBegin "
    Private Function FrmTransBegin() As Boolean

        Try
            mTransNumber = dbConn.TransBegin

            Return True
        Catch ex As CDSException
            CGlobalFrm.MessageException(ex)
            Return False
        Catch ex As System.Exception
            CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransBegin"))
            Return False
        End Try

    End Function

#End Region

#Region " FrmTransCommit "
    Private Function FrmTransCommit() As Boolean

        ' When the handle is -1 or lower, the Try block is skipped and the function returns its
        ' default value, False.
        If mTransNumber > -1 Then
            Try
                dbConn.TransCommit(mTransNumber)
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As System.Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransCommit"))
                Return False
            End Try
        End If
    End Function
#End Region

#Region " FrmTransRollBack "
    Private Function FrmTransRollBack() As Boolean

        If mTransNumber > -1 Then
            Try
                dbConn.TransRollBack(mTransNumber)
                ' The handle is reset only after a successful rollback, so a later commit or
                ' rollback call becomes a no-op.
                mTransNumber = -1
                Return True
            Catch ex As CDSException
                CGlobalFrm.MessageException(ex)
                Return False
            Catch ex As System.Exception
                CGlobalFrm.MessageException(New CDSException(ex.Message, ex, Me.Name + "-FrmTransRollBack"))
                Return False
            End Try
        End If

    End Function

#End Region

#Region " form_Keydown "
    Private Sub frmDochZamAutKorUloz_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub
#End Region

#Region " ZobrazPomoc "
    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, Main.Global.AppHelpPath, HelpNavigator.Topic, "/pg/frmdochzamautkoruloz.htm")
    End Sub
#End Region

#Region " NastavGrid "
    ''' <summary>
    ''' The order of the Add calls is the order of the columns in the grid. Both the Den and Datum
    ''' columns share the FormatujColorSviatok colour callback.
    ''' </summary>
    Private Sub NastavGrid(ByRef colstyles As Collection)
        Dim fgColumnTextBoxColumn As ControlLib.CDataGridAColumn

        colstyles = New Collection

        'OsCislo
        fgColumnTextBoxColumn = New ControlLib.CDataGridAColumn
        fgColumnTextBoxColumn.MappingName = "OsCislo"
        fgColumnTextBoxColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Os. číslo", "")
        fgColumnTextBoxColumn.Width = 60
        fgColumnTextBoxColumn.NullText = ""
        colstyles.Add(fgColumnTextBoxColumn)

        'Meno
        fgColumnTextBoxColumn = New ControlLib.CDataGridAColumn
        fgColumnTextBoxColumn.MappingName = "PriezMeno"
        fgColumnTextBoxColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Priezvisko, meno, titul", "")
        fgColumnTextBoxColumn.Width = 180
        fgColumnTextBoxColumn.NullText = ""
        colstyles.Add(fgColumnTextBoxColumn)

        'Den
        fgColumnTextBoxColumn = New ControlLib.CDataGridAColumn
        fgColumnTextBoxColumn.MappingName = "Den"
        fgColumnTextBoxColumn.HeaderText = ""
        fgColumnTextBoxColumn.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColorSviatok)
        fgColumnTextBoxColumn.Width = 25
        fgColumnTextBoxColumn.NullText = ""
        colstyles.Add(fgColumnTextBoxColumn)

        'Datum
        fgColumnTextBoxColumn = New ControlLib.CDataGridAColumn
        fgColumnTextBoxColumn.MappingName = "Datum"
        fgColumnTextBoxColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Dátum", "")
        fgColumnTextBoxColumn.Width = 65
        fgColumnTextBoxColumn.DataColorFormatter = New ControlLib.CDataGridAColumn.DataColorFormatterDelegate(AddressOf FormatujColorSviatok)
        fgColumnTextBoxColumn.NullText = ""
        fgColumnTextBoxColumn.Format = "dd.MM.yyyy"
        colstyles.Add(fgColumnTextBoxColumn)

        'KodDoba
        fgColumnTextBoxColumn = New ControlLib.CDataGridAColumn
        fgColumnTextBoxColumn.MappingName = "KodDoba"
        fgColumnTextBoxColumn.HeaderText = Main.GlobalLib.PrelozTextSlovnik("Pracovná doba", "")
        fgColumnTextBoxColumn.Width = 100
        fgColumnTextBoxColumn.NullText = ""
        colstyles.Add(fgColumnTextBoxColumn)

    End Sub
#End Region

#Region "Format Colors"
    ''' <summary>
    ''' Grid colour callback. It changes only the background brush and returns no text. For any
    ''' Sviatok value other than "1", "2" or "3", and for any other column, the brushes are left as
    ''' the grid passed them.
    ''' </summary>
    Private Function FormatujColorSviatok(ByRef CelyObjekt As Object, ByRef o As Object, _
                                    ByRef BrushF As System.Drawing.Brush, _
                                        ByRef brushB As System.Drawing.Brush, _
                                          ByVal MappingName As String, ByVal bounds As Rectangle) As String
        Dim strSviatok As String

        ' Option Compare Text makes these name checks case-insensitive.
        If (MappingName = "Datum") Or (MappingName = "Den") Then
            ' CelyObjekt is late-bound, and the Sviatok value of the row is read as a string.
            strSviatok = CelyObjekt.ITEM("Sviatok")
            If strSviatok = "1" Then
                brushB = Main.GlobalLib.gBrushSN
            ElseIf strSviatok = "3" Then
                ' Unlike the other two brushes, this one is built from the cell's bounds.
                brushB = Main.GlobalLib.gBrushSNSvi(bounds)
            ElseIf strSviatok = "2" Then 'sviatok
                brushB = Main.GlobalLib.gBrushSvi
            End If
        End If

    End Function
#End Region

#Region "Form_Paint"
    Private Sub frmDochZamAutKorUloz_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The last column width is already set in Init; this repeats it once, on the first paint,
        ' when the form is on screen with its final layout.
        If mPaintPrvyKrat Then
            mPaintPrvyKrat = False
            netBrowseDetail1.SetLastColWidth()
        End If
    End Sub
#End Region

End Class
