' Read-only dialog that shows the master-info table in a grid. Init first builds a collection of
' column styles, then starts the grid in display mode on gTableMasterInfo with those styles. The
' last column does not show text; it draws one of two images chosen by FormatujStav from the cell
' value. Column widths are auto-sized once during Init and again on every grid repaint. The only
' action that closes the form is the cancel button.
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class frmMasterInfo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Data-member-y formulára"

    ''' <summary>
    ''' Set to True only while Init runs and reset to False just before it returns.
    ''' </summary>
    Private mInit As Boolean

#End Region

#Region "Init formulára"

    ''' <summary>
    ''' Always returns True, because no step here reports a failure. Column styles must be added
    ''' before gridUpozPS.Init, since the grid takes the finished collection as an argument.
    ''' </summary>
    Public Function Init() As Boolean
        Dim colstylesSP As Collection

        mInit = True

        colstylesSP = New Collection
        NastavGridMasmanInfo(colstylesSP)
        ' Multi-selection is turned off before the grid is initialised, so the grid starts with
        ' single-row selection.
        gridUpozPS.EnableMultiSelection = False
        gridUpozPS.Init(eBrowseDetailMod.modZobraz, gTableMasterInfo, colstylesSP)
        gridUpozPS.SetAutoColWidth(4)

        mInit = False
        Return True
    End Function

    ''' <summary>
    ''' Adds seven columns in display order, from DNI through EMAILSMSERR. The caller must pass a
    ''' collection that already exists, because this method only adds to it.
    ''' </summary>
    Private Sub NastavGridMasmanInfo(ByRef colstylesSP As Collection)
        Dim TextCol As CDataGridAColumn

        TextCol = New CDataGridAColumn
        With TextCol
            .MappingName = "DNI"
            .HeaderText = "Dni"
            .Width = 50
            .NullText = ""
        End With
        colstylesSP.Add(TextCol)
        TextCol = Nothing

        TextCol = New CDataGridAColumn
        With TextCol
            .MappingName = "CASOD"
            .HeaderText = "Čas od"
            .Width = 50
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
        End With
        colstylesSP.Add(TextCol)
        TextCol = Nothing

        TextCol = New CDataGridAColumn
        With TextCol
            .MappingName = "CASDO"
            .HeaderText = "Čas do"
            .Width = 50
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
        End With
        colstylesSP.Add(TextCol)
        TextCol = Nothing

        TextCol = New CDataGridAColumn
        With TextCol
            .MappingName = "TYPY"
            .HeaderText = "Typy záznamov"
            .Width = 150
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
        End With
        colstylesSP.Add(TextCol)
        TextCol = Nothing

        TextCol = New CDataGridAColumn
        With TextCol
            .MappingName = "SMS"
            .HeaderText = "Tel. číslo"
            .Width = 150
            .NullText = ""
        End With
        colstylesSP.Add(TextCol)
        TextCol = Nothing

        TextCol = New CDataGridAColumn
        With TextCol
            .MappingName = "EMAIL"
            .HeaderText = "E-mail"
            .Width = 150
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
        End With
        colstylesSP.Add(TextCol)
        TextCol = Nothing

        TextCol = New CDataGridAColumn
        With TextCol
            .MappingName = "EMAILSMSERR"
            .HeaderText = "E-mail ak SMS chyba"
            .Width = 120
            .ImageAlignment = HorizontalAlignment.Center
            ' The formatter runs for each cell of this column and picks which image from
            ' ImageList1 is drawn.
            .DataFormatter = AddressOf FormatujStav
            .ImageList = ImageList1
            .ImageIndex = 0
            .NullText = ""
            .DrawImage = True
        End With
        colstylesSP.Add(TextCol)
        TextCol = Nothing
    End Sub

    ''' <summary>
    ''' Chooses the image from the cell value: a value that trims to "1" gives image 0, and any
    ''' other value gives image 1. For example, " 1 " gives 0 and "0" gives 1. It returns Nothing,
    ''' so only the image is drawn in the cell.
    ''' </summary>
    Private Function FormatujStav(ByRef CelyObjekt As Object, ByRef o As Object, _
                                                    ByRef imgIndex As Integer) As String
        If Trim(o) = "1" Then
            imgIndex = 0
        Else
            imgIndex = 1
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Replaces whatever collection the caller passed with a new one holding two columns, KodPrerus
    ''' and NazovPrerus. Because the parameter is ByRef, the caller's variable ends up pointing to
    ''' the new collection.
    ''' </summary>
    Private Sub NastavGridPrer(ByRef colstyles As Collection)
        Dim TextCol As CDataGridAColumn

        colstyles = New Collection

        TextCol = New CDataGridAColumn
        With TextCol
            .MappingName = "KodPrerus"
            .HeaderText = "Kód"
            .Width = 40
            .NullText = ""
        End With
        colstyles.Add(TextCol)

        TextCol = New CDataGridAColumn
        With TextCol
            .MappingName = "NazovPrerus"
            .HeaderText = "Názov prerušenia"
            .Width = 2
            .NullText = ""
        End With
        colstyles.Add(TextCol)
    End Sub

#End Region

#Region "Funkcie ovládacích prvkov"

    Private Sub cmdUlozit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUlozit.Click

    End Sub

#End Region

#Region "Auto resizing columns"

    Private Sub frmMasterInfo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

    End Sub

#End Region

#Region "NetBrowseDet"

    Private Sub NetBrowseDet1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridUpozPS.Paint
        ' Re-applies automatic column widths each time the grid repaints, so the columns adjust
        ' after resizing or new data.
        gridUpozPS.SetAutoColWidth(6)
    End Sub

#End Region

#Region "Zrus"

    Private Sub cmdZrus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZrus.Click
        ' Closing with Cancel is the form's only way to return a result; no OK result is set
        ' anywhere in this form.
        Me.DialogResult = DialogResult.Cancel
    End Sub

#End Region

#Region "NetBrowseDet1"

    Private Sub NetBrowseDet1_OnShowDetail(ByVal current As Object)

    End Sub

#End Region
End Class
