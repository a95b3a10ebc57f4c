' Dialog for editing a comma-separated list of period codes kept in the database parameter
' ZoznamDobExp21. Init reads the parameter into eDoby, confirming writes the box back and closes
' with OK, cancelling closes with Cancel, and F1 opens the help topic. Every validation of eDoby
' goes through VyberDob, which either appends a code picked from the period list or rebuilds the
' typed list from the codes that look up, then drops repeats.
Option Compare Text
Imports System.Data.OleDb
Imports ControlLib
Imports CalriTro
Imports CalriTro.GlobalHMIni.CConst
Imports CalriTro.HRCIS
Imports CalriTro.GlobalHMIni
Imports System.Web
Imports cqGlobalOfficeCIS
Public Class frmDochZamExp21

    Private WithEvents frmP As frmPrerusenia

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Sets the form's language, then puts the saved parameter value into eDoby.
    ''' </summary>
    Public Function Init() As Boolean
        Dim param As String
        [Global].JazykovaVerzia(Me)
        GlobalLib.ReadDBParam("ZoznamDobExp21", param, False, False)
        eDoby.tbText = param
    End Function
    Private Sub frmDochZamExp21_OnZrusClick() Handles Me.OnZrusClick
        DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub frmDochZamExp21_OnPotvrdClick(ByRef pokracuj As Boolean) Handles Me.OnPotvrdClick
        ' The box text is stored before the OK result closes the dialog, so the list is saved only
        ' on confirm.
        CGlobalFrm.WriteDBParamOznam("ZoznamDobExp21", eDoby.tbText)
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmDochZamExp21_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                ZobrazPomoc()
        End Select
    End Sub
    Private Sub ZobrazPomoc()
        System.Windows.Forms.Help.ShowHelp(Me, [Global].AppHelpPath, HelpNavigator.Topic, "/pg/frmDochZamExp21.htm")

    End Sub

    Private Sub eDoby_OnDataValidating(ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean) Handles eDoby.OnDataValidating
        VyberDob(eDoby, text, popis, validate, focusTextBox)
    End Sub

    ''' <summary>
    ''' The result goes back through the ByRef text; validate chooses between the picker path and
    ''' the check of typed codes, and both paths end in the same de-duplication when more than one
    ''' code is involved.
    ''' </summary>
    Private Sub VyberDob(ByRef Edit As ControlLib.netEditBox, ByRef text As String, ByRef popis As String, ByVal validate As Boolean, ByRef focusTextBox As Boolean)
        Dim zaznamDoby As Doba
        Dim ar1() As String
        Dim ar2() As String
        Dim t2 As String
        Dim viacKodov As Boolean
        Dim i, J As Integer
        Dim Prezentacia As Boolean
        Dim nasla As Boolean
        Prezentacia = False
        ' Prezentacia is the inverse of EnableEdit; a picked code is put into text only while the
        ' box is editable.
        If (Not Edit.EnableEdit) Then Prezentacia = True
        t2 = ""
        viacKodov = False
        If Not validate Then
            zaznamDoby = New Doba
            ' Opens the period picker bound to Edit; the chosen record comes back in zaznamDoby.
            CGlobalFrm.VyberZCiselnika(Me, True, Edit, "CalriTro.DobyOp", "WDSForm.frmDoby", "dsDoba", "", "KodDoba", "", "", "", "", "", "", True, False, False, zaznamDoby, "", False, False, "", "")
            If Not Prezentacia Then
                If Not zaznamDoby Is Nothing Then
                    If text = "" Then
                        text = zaznamDoby.KodDoba 'kod
                    Else
                        ' Appending to an existing list sets viacKodov so the combined list is
                        ' de-duplicated below.
                        text = text & "," & zaznamDoby.KodDoba 'zoznam
                        viacKodov = True
                    End If
                End If
            End If

        Else
            ' Reads the box's own text rather than the incoming text. Each code is trimmed and has
            ' single quotes doubled before going into the KodDoba filter, and only codes that
            ' return a record are kept, written as the record's KodDoba.
            ar2 = Split(Edit.tbText, ",")
            If ar2.Length > 0 Then
                If ar2.Length > 1 Then viacKodov = True
                For i = 0 To ar2.Length - 1
                    zaznamDoby = New Doba
                    CGlobalFrm.NacitanieZCiselnika(Nothing, "CalriTro.DobaOp", "dsDoba", "KodDoba='" & Replace(Trim(ar2(i)), "'", "''") & "'", zaznamDoby, "", "", "", "", "", False, "")
                    If Not zaznamDoby Is Nothing Then
                        If t2 = "" Then
                            t2 = zaznamDoby.KodDoba
                        Else
                            t2 = t2 & "," & zaznamDoby.KodDoba
                        End If
                    End If
                Next i
                text = t2
            Else
                text = "" : Exit Sub

            End If
        End If

        ' Keeps the first occurrence of each code, compared trimmed and upper-cased against what
        ' is already in t2. For example "A, b,a" gives "A", then "A,b", and the last "a" matches
        ' "A" and is dropped, leaving "A,b".
        If viacKodov Then
            ar2 = Split(text, ",")
            If ar2.Length > 0 Then
                Dim delka As Integer
                delka = ar2.Length
                t2 = ""
                For i = 0 To delka - 1
                    ar1 = Split(t2, ",")
                    nasla = False
                    For J = 0 To ar1.Length - 1
                        If Trim(ar2(i)).ToUpper = Trim(ar1(J)).ToUpper Then
                            nasla = True
                            Exit For
                        End If
                    Next J
                    If Not nasla Then
                        If t2 = "" Then
                            t2 = Trim(ar2(i))
                        Else
                            t2 = t2 & "," & Trim(ar2(i))
                        End If
                    End If

                Next i

                text = t2
            End If
        End If
    End Sub

End Class
