Imports System.Xml

''' <summary>
''' Nastavenia v XML subore v tvare INI: koren, pod nim element sekcie a v nej element kluca s
''' hodnotou, napr. &lt;ZaltaZo&gt;&lt;trans&gt;&lt;Interval&gt;1&lt;/Interval&gt;&lt;/trans&gt;&lt;/ZaltaZo&gt;.
''' ChybaXML je True, ak subor chyba alebo sa neda precitat. SaveSetting zapise subor hned.
''' </summary>
Public Class CXMLINI
    Private mSubor As String
    Private mDoc As New XmlDocument
    Public ChybaXML As Boolean

    Public Sub New(ByVal Subor As String)
        mSubor = Subor
        Try
            mDoc.Load(Subor)
        Catch ex As Exception
            ChybaXML = True
        End Try
    End Sub

    Public Function GetSetting(ByVal Sekcia As String, ByVal Kluc As String, Optional ByVal Predvolene As String = "") As String
        If ChybaXML OrElse mDoc.DocumentElement Is Nothing Then Return Predvolene
        Dim uzol As XmlNode = mDoc.DocumentElement.SelectSingleNode(Sekcia & "/" & Kluc)
        If uzol Is Nothing Then Return Predvolene
        Return uzol.InnerText
    End Function

    Public Sub SaveSetting(ByVal Sekcia As String, ByVal Kluc As String, ByVal Hodnota As String)
        If mDoc.DocumentElement Is Nothing Then
            mDoc = New XmlDocument
            mDoc.AppendChild(mDoc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
            mDoc.AppendChild(mDoc.CreateElement("ZaltaZo"))
        End If
        Dim sek As XmlNode = mDoc.DocumentElement.SelectSingleNode(Sekcia)
        If sek Is Nothing Then sek = mDoc.DocumentElement.AppendChild(mDoc.CreateElement(Sekcia))
        Dim uzol As XmlNode = sek.SelectSingleNode(Kluc)
        If uzol Is Nothing Then uzol = sek.AppendChild(mDoc.CreateElement(Kluc))
        uzol.InnerText = Hodnota & ""
        mDoc.Save(mSubor)
        ChybaXML = False
    End Sub
End Class
