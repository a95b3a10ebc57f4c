' Edits or inserts a single interruption-duration summary row for a month and year, working
' directly on the DataRow supplied by the caller. The caller sets drUzavPrer, Novy and
' CopyTableUzavPrer, then calls Init, which fills the fields from the row. Confirming runs
' Kontrola and, only if every check passes, writes the values back into the row and sets its
' change flags. Picking an interruption code fills a hidden short code that confirm later saves.
Option Compare Text
Option Explicit Off
Imports CalriTro
Imports ControlLib
Imports System.Data.SqlClient

Public Class frmUzavPrerDetail2

    Inherits AfrmOkZrusit

#Region "Premenne"

    Private mTransNumber As Integer
    Dim mSavePoint As String = "frmUzavPrerDetail2"
    Dim mExistujeSavePoint As Boolean

#End Region

#Region "Attributes"
    ''' <summary>
    ''' Row being edited in place; it must be set before Init and receives the entered values on
    ''' confirm.
    ''' </summary>
    Public drUzavPrer As DataRow
    Dim dbConn As CDBConnection = Main.GlobalLib.DBConnection

    ''' <summary>
    ''' Used only to reject a duplicate code when inserting.
    ''' </summary>
    Public CopyTableUzavPrer As DataTable
    ''' <summary>
    ''' True selects insert mode; False selects edit mode with a locked code.
    ''' </summary>
    Public Novy As Boolean


    Private mPaintPrvyKrat As Boolean = True


#End Region


    ' Initializes the form and supplies default data values
    Public Function Init() As Boolean

        ' Set the language version of the form
        Main.Global.JazykovaVerzia(Me)

        ' Refresh the form
        Application.DoEvents()

        ' Display a prompt for wait state
        Cursor.Current = Cursors.WaitCursor

        ' Appending "" turns a DBNull value into empty text.
        eMesiac.Text = drUzavPrer.Item("MesiacUzav") & ""
        eRok.Text = drUzavPrer.Item("RokUzav") & ""

        If Novy = False Then
            Me.Text = "Oprava uzávierky prerušenia"
            eCas.TimeValue = drUzavPrer.Item("DlzkaUzavPrer")

            ' The name is looked up from the stored code; the code field is then locked because
            ' confirm writes the code back only for new rows.
            ePrerus.tbText = drUzavPrer.Item("KodPrerus") & ""
            CGlobalFrm.NacitanieZCiselnika(ePrerus, "CalriTro.PrerusenieOp", "dsPrerusenie", "KodPrerus='" & Replace(ePrerus.tbText, "'", "''") & "'", Nothing, _
                                "KodPrerus", "NazovPrerus", "", "", "", False, "")

            ePrerus.EnableEdit = False

        Else
            Me.Text = "Vloženie uzávierky prerušenia"
        End If


        Return True

    End Function

    ''' <summary>
    ''' Checks run in order: duration, code, then duplicate; the first failure shows a message,
    ''' focuses its field and returns False.
    ''' </summary>
    Private Function Kontrola() As Boolean

        If eCas.TimeValueText = "" Then
            CMsgText.MessageWDS("100", Me.lblCas.Text, "", "")
            eCas.Focus()
            Return False
        End If
        If ePrerus.tbText = "" Then
            CMsgText.MessageWDS("100", Me.lblPrerus.Text, "", "")
            ePrerus.TextBoxFocus()
            Return False
        End If

        If Novy Then
            ' Quotes in text values are doubled, while year and month are inserted unquoted as
            ' numbers.
            Dim filter As String = "OsCislo ='" & Replace(drUzavPrer.Item("OsCislo") & "", "'", "''") & "' AND " & _
                                   "KodPrerus ='" & Replace(ePrerus.tbText, "'", "''") & "' AND " & _
                                   "RokUzav =" & drUzavPrer.Item("RokUzav") & " AND " & _
                                   "MesiacUzav =" & drUzavPrer.Item("MesiacUzav")

            If CopyTableUzavPrer.Select(filter).Length > 0 Then
                MsgBox("Pre dané prerušenie už je zadaná sumarizácia trvania.", vbExclamation)
                Return False
            End If
        End If

        Return True

    End Function

    Private Sub frmUzavPrerDetail2_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick

        ' Starting False keeps the dialog open unless every step below succeeds.
        pokracuj = False

        If Kontrola() = False Then
            pokracuj = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        If Novy Then
            drUzavPrer.Item("KodPrerus") = ePrerus.tbText
            drUzavPrer.Item("NazovPrerusX") = ePrerus.CeleCaption
            drUzavPrer.Item("SkratkaPrerus") = ePrerus.KodString2
        End If

        drUzavPrer.Item("DlzkaUzavPrer") = Trim(eCas.TimeValue.ToString)

        ' Every confirmed row is marked changed; only new rows are also marked new.
        drUzavPrer.Item("zmena") = 1 'Zmena polozka

        If Novy Then
            drUzavPrer.Item("novy") = 1
        End If

        pokracuj = True
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ePrerus_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles ePrerus.OnDataValidating

        ' Skips the lookup while Cancel has focus, so cancelling does not trigger code validation.
        If Me.cmdZrus.Focused = False Then
            Dim where As String = "(TypPrerus = '1' OR TypPrerus = '2') AND PrichodAN = 0 "

            Dim pPrerusenie As New Prerusenie()
            CGlobalFrm.VyberPrerusenie(Me, ePrerus, text, popis, validate, focusTextBox, False, where, True, pPrerusenie)
            ' The short code is kept on the control until confirm copies it into SkratkaPrerus.
            If pPrerusenie IsNot Nothing Then
                ePrerus.KodString2 = pPrerusenie.SkratkaPrerus
            End If
        End If

    End Sub
   

    Private Sub frmUzavPrerDetail2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In edit mode the code is locked, so focus starts on the duration.
        If Novy = False Then
            Me.eCas.Focus()
        End If
    End Sub
End Class
