''' <summary>
''' Records a meal issue or return for an employee, date and meal number, optionally against an
''' existing order. The caller sets the public fields and then calls Init. For an existing order
''' (IDObj greater than zero), Init fills and locks the controls; it hides the sign choice when
''' nothing has been issued yet or when there is no such order. On confirmation, a return on an
''' existing order is checked against the quantity already issued. When IDObj is negative, a
''' zero-quantity order is inserted first. An issue row is then saved, with the quantity negated for
''' a return.
''' </summary>
Public Class frmOSVydajDetail
    Inherits AfrmOkZrusit

    Public OsCislo As String
    Public Datum As Date
    Public CisloJedla As String
    Public MnozstvoVyd As Integer
    Public IDObj As Long
    ''' <summary>
    ''' Upper bound for a return on an existing order; zero makes Init hide the sign choice.
    ''' </summary>
    Public MnozstvoUzVydane As Integer

    Public Sub Init()
        If IDObj > 0 Then
            eDatum.DateValue = Datum
            CGlobalFrm.NacitajZam(eZam, OsCislo, Nothing)
            eCisloJedla.tbText = CisloJedla
            ' A zero or negative preset quantity leaves the quantity field untouched.
            If MnozstvoVyd > 0 Then eMnozstvo.tbText = MnozstvoVyd
            eZam.EnableEdit = False
            eDatum.EnableEdit = False
            eCisloJedla.EnableEdit = False
            If MnozstvoUzVydane = 0 Then
                pmVydaj.Visible = False
            End If
        Else
            pmVydaj.Visible = False
        End If
    End Sub

    Private Sub eZam_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eZam.OnDataValidating
        ' Skipping the lookup while the cancel button has focus lets the form be cancelled without
        ' validating the employee.
        If Not ButtonZrusit.Focused Then
            ' The two calls differ only in two flags, chosen by whether the employee field is
            ' locked.
            If Not eZam.EnableEdit Then
                CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, True, False, Nothing, True, False, False)
            Else
                CGlobalFrm.VyberZam(Me, eZam, text, popis, validate, focusTextBox, False, True, Nothing, True, False, False)
            End If
        End If
    End Sub

    Private Sub frmOSVydajDetail_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' Only a return on an existing order is limited: with 4 already issued, entering 5 shows
        ' the message and stops without saving, while 4 passes.
        If IDObj > 0 And Not pmVydaj.KladnaHodnota Then
            Dim zadane As Integer = 0
            Try
                zadane = CInt(eMnozstvo.tbText)
            Catch ex As Exception
                ' An unreadable quantity is reported by the conversion in the save below.
            End Try
            If MnozstvoUzVydane < zadane Then
                MsgBox("Zníženie množstva vydaných jedál môže byť maximálne o " & MnozstvoUzVydane, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If
        Dim err As Boolean = False
        Try
            ' A negative IDObj means no order exists yet, so a zero-quantity order for the entered
            ' employee, date and meal is inserted before the issue row, with IDObj handed to
            ' InsertRecord.
            If IDObj < 0 Then
                Dim objed As New CalriTro.OSObjed
                objed.OsCislo = eZam.tbText
                objed.DatumObj = eDatum.DateValue
                objed.CisloJedlaJL = eCisloJedla.tbText
                objed.MnozstvoObj = 0
                objed.OsCisloPoslZmenaObj = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
                objed.TypZmena = ""
                Dim OSObjedOp As New CalriTro.OSObjedOp
                OSObjedOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
                OSObjedOp.InsertRecord(objed, IDObj)
            End If
            Dim vydaj As New CalriTro.OSVydaj
            vydaj.OsCisloVyd = Main.GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo
            vydaj.DatumVyd = eDatum.DateValue
            vydaj.CisloJedlaJL = eCisloJedla.tbText
            If Not pmVydaj.KladnaHodnota Then
                ' A return is stored as a negative quantity, so entering 3 saves -3.
                vydaj.MnozstvoVyd = CInt(eMnozstvo.tbText) * -1
            Else
                vydaj.MnozstvoVyd = eMnozstvo.tbText
            End If
            vydaj.IDObj = IDObj
            Dim OSVydajOp As New CalriTro.OSVydajOp
            OSVydajOp.Init(Main.GlobalLib.DBConnection, False, "", "", False)
            OSVydajOp.InsertRecord(vydaj)
        Catch exception As CalriTro.CDSException
            exception.InfoText = ""
            CGlobalFrm.MessageException(exception)
            err = True
        Catch e As Exception
            ' Other exceptions are wrapped so both paths report through the same message, naming
            ' this form and handler as the source.
            CGlobalFrm.MessageException(New CalriTro.CDSException(e.Message, e, Me.Name & "-frmOSVydajDetail_OnPotvrdClick") With {.InfoText = ""})
            err = True
        End Try

        ' pokracuj reports the outcome to the base form's confirm handling; an error sets it to
        ' false.
        If err Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = False
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            pokracuj = True

        End If

    End Sub
End Class
