' STAND-IN: replaces Microsoft Word, the COM server "Word.Application" that 005_NorleRo starts
' late-bound (CreateObject in CExportDocTxt.vb) to fill a form template, with the members below, the
' only ones its code calls. The documents are real Office Open XML files (.docx format, under
' whatever name the code gives, also *.doc), read and written by the Open XML SDK
' (DocumentFormat.OpenXml). Find works on the text of the document's body, paragraph by paragraph.
' What it does not do: there is no window, so Visible only records the flag, and a document that the
' code leaves open "for the user" stays as it last saved it; Quit drops the open documents unsaved.
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

Namespace Word

    <ProgId("Word.Application")>
    Public Class Application
        Private ReadOnly mDokumenty As New Documents

        Public Property Visible As Boolean
        ' WdAlertLevel: the code sets False, wdAlertsNone
        Public Property DisplayAlerts As Integer = -1

        Public ReadOnly Property Documents As Documents
            Get
                Return mDokumenty
            End Get
        End Property

        Public Sub Quit()
            mDokumenty.Zatvor()
        End Sub
    End Class

    Public Class Documents
        Private ReadOnly mOtvorene As New List(Of WordprocessingDocument)

        ' The file is read into memory, so the template itself is never written.
        Public Function Open(ByVal FileName As String) As Document
            Dim obsah As Byte() = File.ReadAllBytes(FileName)
            Dim pamat As New MemoryStream
            pamat.Write(obsah, 0, obsah.Length)
            Dim dokument As WordprocessingDocument = WordprocessingDocument.Open(pamat, True)
            mOtvorene.Add(dokument)
            Return New Document(dokument, FileName)
        End Function

        Friend Sub Zatvor()
            For Each dokument In mOtvorene
                dokument.Dispose()
            Next
            mOtvorene.Clear()
        End Sub
    End Class

    Public Class Document
        Private ReadOnly mDokument As WordprocessingDocument
        Private mSubor As String

        Friend Sub New(ByVal dokument As WordprocessingDocument, ByVal subor As String)
            mDokument = dokument
            mSubor = subor
        End Sub

        Public Sub Activate()
        End Sub

        Public ReadOnly Property Content As Range
            Get
                Return New Range(mDokument.MainDocumentPart.Document.Body)
            End Get
        End Property

        Public Sub SaveAs(ByVal FileName As String)
            mSubor = FileName
            Save()
        End Sub

        Public Sub Save()
            Dim pamat As New MemoryStream
            mDokument.Clone(pamat).Dispose()
            File.WriteAllBytes(mSubor, pamat.ToArray())
        End Sub
    End Class

    Public Class Range
        Private ReadOnly mTelo As Body

        Friend Sub New(ByVal telo As Body)
            mTelo = telo
        End Sub

        Public ReadOnly Property Find As Find
            Get
                Return New Find(mTelo)
            End Get
        End Property
    End Class

    Public Class Find
        Private ReadOnly mTelo As Body

        Friend Sub New(ByVal telo As Body)
            mTelo = telo
        End Sub

        ' Finds FindText ignoring case, as Word does by default; Replace 1 (wdReplaceOne) puts
        ' ReplaceWith in place of the first occurrence, 2 (wdReplaceAll) of every one, and without
        ' Replace it only finds. The whole body is searched, so Wrap changes nothing. True when found.
        Public Function Execute(Optional ByVal FindText As String = "", Optional ByVal ReplaceWith As String = "",
                                Optional ByVal Replace As Integer = 0, Optional ByVal Wrap As Integer = 0) As Boolean
            If FindText = "" Then Return False
            Dim nasiel As Boolean = False
            For Each odstavec In mTelo.Descendants(Of Paragraph)()
                Dim texty As List(Of Text) = odstavec.Descendants(Of Text)().ToList()
                Dim poz As Integer = String.Concat(texty.Select(Function(t) t.Text)).IndexOf(FindText, StringComparison.OrdinalIgnoreCase)
                While poz >= 0
                    nasiel = True
                    If Replace = 0 Then Return True
                    Nahrad(texty, poz, FindText.Length, ReplaceWith & "")
                    If Replace = 1 Then Return True
                    poz = String.Concat(texty.Select(Function(t) t.Text)).IndexOf(FindText, poz + (ReplaceWith & "").Length, StringComparison.OrdinalIgnoreCase)
                End While
            Next
            Return nasiel
        End Function

        ' The found text may run over several runs: the first of them takes the replacement, the
        ' others lose their part of the found text.
        Private Shared Sub Nahrad(ByVal texty As List(Of Text), ByVal zaciatok As Integer, ByVal dlzka As Integer, ByVal nahrada As String)
            Dim poz As Integer = 0
            Dim vlozene As Boolean = False
            For Each t In texty
                Dim s As String = t.Text
                Dim od As Integer = Math.Max(zaciatok - poz, 0)
                Dim po As Integer = Math.Min(zaciatok + dlzka - poz, s.Length)
                poz += s.Length
                If od >= s.Length OrElse po <= 0 Then Continue For
                t.Text = s.Substring(0, od) & If(vlozene, "", nahrada) & s.Substring(po)
                t.Space = DocumentFormat.OpenXml.SpaceProcessingModeValues.Preserve
                vlozene = True
            Next
        End Sub
    End Class

End Namespace
