' Moves the records kept under one employee's personal number (Zam.OsCislo) onto another number
' typed into eNew1. Init must run after Zam is assigned, because it copies that number into eOld.
' On confirm, the handler asks for a code built from today's date. It then lets the user confirm
' the target employee and calls ZamestnanecOp.PresunUdajovANJA, closing with OK only when that
' succeeds. Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text
Option Explicit On

Imports System.Windows.Forms
Imports CalriTro
Imports SelvelioCalc

Public Class frmZamestnanciZluc
    Inherits AfrmOkZrusit

    ''' <summary>
    ''' Public properties
    ''' </summary>
    Public Zam As CalriTro.Zamestnanec
    ''' <summary>
    ''' Gets the target number just before the move is attempted, so it is filled in even when the
    ''' move then fails.
    ''' </summary>
    Public NoveCislo As String

    ''' <summary>
    ''' Private properties
    ''' </summary>
    Private mSavePoint As String = "frmZamestnanciZluc" 'savepoint pre rollback a commit
    Private mExistujeSavePoint As Boolean 'True - pre urceny savepoint sa zacalo vytvarat spec, takze sa da neskor robit rollback

    Public Function Init() As Boolean
        [Global].JazykovaVerzia(Me)

        eNew1.AcceptableChars = "0123456789abcdefghijklmnopqrstuvwzxyABCDEFGHIJKLMNOPQRSTUVWZXY"

        ' A setting value of "1" allows hyphens in personal numbers, so the hyphen is added to the
        ' accepted characters.
        If GlobalLib.Nastavenia.NastaveniaPAM.PAMRozOsCislo = "1" Then
            eNew1.AcceptableChars = eNew1.AcceptableChars & "-"
        End If

        eOld.tbText = Me.Zam.OsCislo

        Return True

    End Function

    Private Sub frmZamestnanciZluc_OnZrusClick() Handles Me.OnZrusClick

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub frmZamestnanciZluc_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        Dim vSCD As String
        Dim vExcept As Boolean

        Dim vBezpCislo As String = InputBox("Bezpečnostný kód:")

        If vBezpCislo = "" Then
            Exit Sub
        End If
        ' Prefixing a zero and keeping the last two characters gives a two-digit string, which is
        ' then stored as an Integer: day 7 gives "07" and then 7, and day 15 gives "15".
        Dim vDen As Integer = Microsoft.VisualBasic.Right("D0" & DateTime.Today.Day, 2)
        Dim vMesiac As Integer = Microsoft.VisualBasic.Right("M0" & DateTime.Today.Month, 2)

        ' InStr turns the integers back into text, so the code passes when it contains the day and
        ' the month anywhere inside it; on 7 March, "37" passes because it contains both "7" and
        ' "3".
        If InStr(vBezpCislo, vDen) > 0 AndAlso InStr(vBezpCislo, vMesiac) > 0 Then

            vSCD = Me.Zam.OsCislo

            'vykonat zmenu
            If eNew1.tbText.ToUpper = "" Then
                CMsgText.MessageWDS("100", Label1.Text, "", "")
                pokracuj = False
                eNew1.TextBoxFocus()
            Else

                Dim vZamOlt As New CalriTro.Zamestnanec

                'stary zamestnanec
                Dim vMsgOLT As String

                ' Loads the employee who already holds the new number, so the user can confirm the
                ' target by name, start date, unit and group.
                If CGlobalFrm.NacitanieZCiselnika(Nothing, "Calritro.ZamestnanecOP", "dsZamestnanec", "OsCislo='" & eNew1.tbText & "'", vZamOlt, "", "", "", "", "", False, "") > 0 Then
                    If Not vZamOlt Is Nothing Then
                        vMsgOLT = vbCrLf & vbCrLf & _
                            "Meno a priezvisko: " & vZamOlt.Meno & " " & vZamOlt.Priezvisko & vbCrLf & _
                            "Dátum nástupu: " & vZamOlt.DatNastup & vbCrLf & _
                            "Organizačný útvar: " & vZamOlt.KodOrg & vbCrLf & _
                            "Skupina: " & vZamOlt.KodSkup

                        If MsgBox("Presunúť zaevidované údaje zamestnancovi: " & vbCrLf & vMsgOLT, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                            pokracuj = False
                            Exit Sub
                        End If
                    Else
                        MsgBox("Zamestnanec s osobným číslom " & eNew1.tbText & " nebol nájdený.", MsgBoxStyle.Exclamation)
                        pokracuj = False
                        Exit Sub

                    End If
                End If

                Dim vZamOp As New CalriTro.ZamestnanecOp
                'pripojenie k db
                vZamOp.TableName = "dsZamestnanec"

                vZamOp.Init(GlobalLib.DBConnection, False, "", "", False)
                vZamOp.Nastavenia = GlobalLib.Nastavenia

                Try
                    Me.NoveCislo = eNew1.tbText
                    ' A False return and any thrown exception are both recorded in vExcept as a
                    ' failed move.
                    If Not vZamOp.PresunUdajovANJA(Me.Zam.OsCislo, eNew1.tbText) Then vExcept = True

                Catch ex As CalriTro.CDSException
                    CGlobalFrm.MessageException(ex)
                    Cursor.Current = Cursors.Default
                    vExcept = True
                Catch ex As Exception
                    ' Other errors are wrapped with the form name and handler name so they are
                    ' reported through the same routine.
                    CGlobalFrm.MessageException(New CalriTro.CDSException(ex.Message, ex, Name & "-" & "OnPotvrdClick"))
                    vExcept = True
                End Try
                vZamOp = Nothing

                If vExcept Then
                    Cursor.Current = Cursors.Default
                    pokracuj = False
                ElseIf vSCD = GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo Then
                    GlobalLib.Nastavenia.NastaveniaPrihlasZam.OsCislo = eNew1.tbText
                End If

                If vExcept = False Then
                    CMsgText.MessageWDS("245", "", "", "")
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK

                End If
            End If
        Else
            MsgBox("Chybný bezpečnostný kód.", MsgBoxStyle.Exclamation)
            pokracuj = False
        End If
    End Sub

    Private Sub frmZamestnanciZluc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens this form's topic in the application help file.
        If e.KeyCode = Keys.F1 Then
            ZobrazPomoc()
        End If
    End Sub

    Private Sub ZobrazPomoc()
        Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/" & "frmZamestnanciZluc.htm")
    End Sub
End Class
