' Keeps one XML configuration document in memory and reads, writes, adds and removes its elements
' by name or XPath. LoadXMLDoc or CreateNewConf must run first so that root is set, because every
' lookup starts from root, and so does every write that has no explicit parent node. SaveXMLDoc
' then writes the edited tree back to a file.
Imports System.Xml

''' <summary>
''' Thin wrapper over one XmlDocument. root is set by a successful LoadXMLDoc or by CreateNewConf.
''' </summary>
Public Class XMLConf2

    ''' <summary>
    ''' Created with the instance, so new elements and text nodes are always built by the same
    ''' document they are appended to, which AppendChild requires.
    ''' </summary>
    Dim doc As New XmlDocument
    Public root As XmlElement

    ''' <summary>
    ''' Returns False instead of throwing on a missing or malformed file, and in that case root is
    ''' not reassigned.
    ''' </summary>
    Public Function LoadXMLDoc(xmlfilepath As String) As Boolean
        Try
            Me.doc.Load(xmlfilepath)
            Me.root = Me.doc.DocumentElement
            LoadXMLDoc = True
        Catch ex As Exception
            LoadXMLDoc = False
        End Try
    End Function

    ''' <summary>
    ''' Chyba receives the exception message only on failure and is left untouched on success.
    ''' </summary>
    Public Function SaveXMLDoc(xmlfilepath As String, ByRef Chyba As String) As Boolean
        Try
            Me.doc.Save(xmlfilepath)
            SaveXMLDoc = True
        Catch ex As Exception
            Chyba = ex.Message
            SaveXMLDoc = False
        End Try
    End Function
    Public Function SelectNodes(xpath As String) As XmlNodeList
        SelectNodes = Me.root.SelectNodes(xpath)
    End Function

    ''' <summary>
    ''' Takes the first match of xpath under n (or root) and returns its first child's value, so
    ''' &lt;port&gt;80&lt;/port&gt; with xpath "port" gives "80". A missing node, an empty element,
    ''' or a first child that is itself an element all give "".
    ''' </summary>
    Public Function ReadValueXPath(xpath As String, Optional n As XmlNode = Nothing) As String
        ReadValueXPath = ""
        If n Is Nothing Then
            n = Me.root
        End If

        If n IsNot Nothing Then
            Dim nodeXY As XmlNode = n.SelectSingleNode(xpath)
            If (nodeXY IsNot Nothing) AndAlso (nodeXY.FirstChild IsNot Nothing) Then
                ReadValueXPath = If(nodeXY.FirstChild.Value, "")
            End If
        End If
    End Function


    ''' <summary>
    ''' Searches all descendants of root, not only its direct children, and uses the first element
    ''' with that tag in document order.
    ''' </summary>
    Public Function ReadValue(elementname As String) As String
        ReadValue = ""
        If Me.root IsNot Nothing Then

            Dim elements As XmlNodeList = Me.root.GetElementsByTagName(elementname)
            If (elements IsNot Nothing) AndAlso (elements.Count() > 0) Then
                Dim element As XmlNode = elements.Item(0)
                If element.FirstChild IsNot Nothing Then
                    ReadValue = If(element.FirstChild.Value, "")
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' elementname is used both as an XPath for the lookup and as the name of a new element, so
    ''' only plain child names round-trip. An existing text first child is overwritten; otherwise a
    ''' new text node is appended after the current children.
    ''' </summary>
    Public Function WriteValue(elementname As String, value As String, Optional n As XmlNode = Nothing) As Boolean
        If n Is Nothing Then
            n = Me.root
        End If
        If n Is Nothing Then
            Return False
        End If
        Dim nodeXY As XmlNode = n.SelectSingleNode(elementname)
        If nodeXY IsNot Nothing Then
            If (nodeXY.FirstChild IsNot Nothing) Then      'ak element existuje
                'zapis
                If nodeXY.FirstChild.NodeType = XmlNodeType.Text Then
                    nodeXY.FirstChild.Value = value
                    WriteValue = True
                Else
                    Dim x As XmlText = doc.CreateTextNode(value)
                    nodeXY.AppendChild(x)
                    WriteValue = True
                End If
            Else
                Dim x As XmlText = doc.CreateTextNode(value)
                nodeXY.AppendChild(x)
                WriteValue = True
            End If
        Else
            WriteValue = AddNewTextValue(elementname, value, n)
        End If
    End Function

    Private Function AddNewTextValue(elementname As String, value As String, Optional n As XmlNode = Nothing) As Boolean
        If n Is Nothing Then
            n = Me.root
        End If
        Dim p As XmlElement = doc.CreateElement(elementname)
        Dim x As XmlText = doc.CreateTextNode(value)
        Try
            p.AppendChild(x)
            n.AppendChild(p)
            AddNewTextValue = True
        Catch ex As Exception
            AddNewTextValue = False
        End Try
    End Function

    Public Function AddNewNode(name As String, Optional n As XmlNode = Nothing) As XmlNode
        If n Is Nothing Then
            n = Me.root
        End If
        If n IsNot Nothing Then
            Dim p As XmlElement = doc.CreateElement(name)
            n.AppendChild(p)
            AddNewNode = p
        Else
            AddNewNode = Nothing
        End If
    End Function

    ''' <summary>
    ''' Requires root to be set. Clears the node's children and attributes, detaches it from its
    ''' parent and returns True. When nothing matches, the function's default False is returned.
    ''' </summary>
    Public Function Delete(xpath As String) As Boolean
        Dim nodeXY As XmlNode = Me.root.SelectSingleNode(xpath)
        If nodeXY IsNot Nothing Then
            nodeXY.RemoveAll()
            nodeXY.ParentNode.RemoveChild(nodeXY)
            Delete = True
        End If
    End Function

    Public Sub New()
    End Sub

    Public Sub CreateNewConf()
        ' Valid only on an empty document, because an XmlDocument allows one document element;
        ' root becomes the new cfg element.
        Me.root = Me.doc.AppendChild(doc.CreateElement("cfg"))
    End Sub
End Class
