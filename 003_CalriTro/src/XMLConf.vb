' Holds one XmlDocument in memory and exposes text-valued settings stored under its root element.
' LoadXMLDoc or CreateNewConf fills the document, the read and write methods query or change nodes
' below root, and SaveXMLDoc writes it back to disk. Lookups start from the public root field,
' which LoadXMLDoc assigns. While root is Nothing, the read methods return an empty string, and
' WriteValue, AddNewNode and Delete report failure.
Imports System.Xml

Public Class XMLConf

    Private doc As New XmlDocument()
    Public root As XmlElement

    ''' <summary>
    ''' Any load or parse failure is swallowed and reported only as False; root then keeps whatever
    ''' it held before.
    ''' </summary>
    Public Function LoadXMLDoc(xmlfilepath As String) As Boolean
        Try
            doc.Load(xmlfilepath)
            root = doc.DocumentElement
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub CreateNewConf()
        Me.doc.AppendChild(doc.CreateElement("cfg"))
    End Sub

    ''' <summary>
    ''' Chyba receives the exception message only when saving fails; on success it is left
    ''' untouched.
    ''' </summary>
    Public Function SaveXMLDoc(xmlfilepath As String, ByRef Chyba As String) As Boolean
        Try
            doc.Save(xmlfilepath)
            Return True
        Catch ex As Exception
            Chyba = ex.Message
            Return False
        End Try
    End Function

    Public Function SelectNodes(xpath As String) As Xml.XmlNodeList
        Return root.SelectNodes(xpath)
    End Function

    ''' <summary>
    ''' Returns the value of the first child of the first node that xpath matches relative to n, or
    ''' relative to root by default. For &lt;port&gt;80&lt;/port&gt; and xpath "port" the result is
    ''' "80". A missing node or an empty element gives an empty string, and so does an element first
    ''' child, whose Value is Nothing.
    ''' </summary>
    Public Function ReadValueXPath(xpath As String, Optional n As XmlNode = Nothing) As String
        Dim val As String = ""
        If n Is Nothing Then
            n = Me.root
        End If
        If n Is Nothing Then Return val

        Dim node As Xml.XmlNode
        node = n.SelectSingleNode(xpath)
        If node Is Nothing Then
            Return val
        End If
        If node.FirstChild Is Nothing Then
            Return val
        End If
        val = If(node.FirstChild.Value, "")

        Return val
    End Function

    Public Function ReadValue(elementname As String) As String
        Dim val As String = ""
        If root Is Nothing Then
            Return val
        End If
        ' GetElementsByTagName searches descendants at every depth in document order. With
        ' <cfg><a><x>1</x></a><x>2</x></cfg>, the name "x" returns "1", whereas the XPath-based
        ' methods see only direct children for a plain name.
        Dim nl As Xml.XmlNodeList = Me.root.GetElementsByTagName(elementname)
        If nl Is Nothing Then
            Return val
        End If
        If nl.Count < 1 Then
            Return val
        End If
        Dim n As Xml.XmlNode = nl.Item(0)
        If n.FirstChild Is Nothing Then
            Return val
        End If
        val = If(n.FirstChild.Value, "")
        Return val
    End Function

    'hodnotu uzla zapise node.FirstChild.Value = hodnota
    Public Function WriteValue(elementname As String, value As String, Optional n As XmlNode = Nothing) As Boolean
        If n Is Nothing Then
            n = root
        End If
        If n Is Nothing Then
            Return False
        End If
        Dim node As Xml.XmlNode
        ' The name is evaluated as an XPath relative to n, so a plain name matches only direct
        ' children. When none exists, a new element holding the text is appended to n.
        node = n.SelectSingleNode(elementname)
        If node Is Nothing Then
            Return AddNewTextValue(elementname, value, n)
        End If
        If node.FirstChild Is Nothing Then
            Dim t As XmlText = doc.CreateTextNode(value)
            node.AppendChild(t)
            Return True
        Else
            ' An existing text first child is overwritten. If the first child is some other kind
            ' of node, a new text node is appended after the existing children instead.
            If node.FirstChild.NodeType = XmlNodeType.Text Then
                node.FirstChild.Value = value
                Return True
            Else
                Dim t As XmlText = doc.CreateTextNode(value)
                node.AppendChild(t)
                Return True
            End If
        End If
    End Function

    Private Function AddNewTextValue(elementname As String, value As String, Optional n As XmlNode = Nothing) As Boolean
        If n Is Nothing Then
            n = root
        End If
        ' Nodes are created from the shared doc so that they belong to it and can be appended to
        ' its elements.
        Dim prvok As XmlElement = doc.CreateElement(elementname)
        Dim t As XmlText = doc.CreateTextNode(value)
        Try
            prvok.AppendChild(t)
            n.AppendChild(prvok)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function AddNewNode(name As String, Optional n As XmlNode = Nothing) As XmlNode
        If n Is Nothing Then
            n = root
        End If
        If n IsNot Nothing Then
            Dim prvok As XmlElement = doc.CreateElement(name)
            n.AppendChild(prvok)
            Return prvok
        End If
        Return Nothing

    End Function

    ''' <summary>
    ''' Only the first node matched by xpath is removed. RemoveAll clears its children and
    ''' attributes before the node is detached from its parent.
    ''' </summary>
    Public Function Delete(xpath As String) As Boolean
        If root Is Nothing Then Return False
        Dim n As XmlNode = root.SelectSingleNode(xpath)
        If n IsNot Nothing Then
            n.RemoveAll()
            n.ParentNode.RemoveChild(n)
            Return True
        End If
        Return False
    End Function

End Class
