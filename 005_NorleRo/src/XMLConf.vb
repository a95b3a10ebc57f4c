' Keeps one XmlDocument as a configuration store whose values are the text of named elements. The
' constructor creates an empty document; LoadXMLDoc or CreateNewConf must then set root, which
' lookups use unless another node is passed. Reads return "" rather than Nothing when a value is
' missing. Writes change only the in-memory document until SaveXMLDoc is called.
Imports System.Xml

Public Class XMLConf
	Private doc As XmlDocument
	Public root As XmlElement

	Public Function LoadXMLDoc(xmlfilepath As String) As Boolean
		Try
			' If loading fails, root keeps its previous value and False is returned without a
			' message, unlike SaveXMLDoc.
			doc.Load(xmlfilepath)
			root = doc.DocumentElement
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function


	Public Function SaveXMLDoc(xmlfilepath As String) As Boolean
		Try
			doc.Save(xmlfilepath)
			Return True
		Catch ex As Exception
			MsgBox(ex.Message)
			Return False
		End Try
	End Function

	Public Function SelectNodes(xpath As String) As XmlNodeList
		Return root.SelectNodes(xpath)
	End Function


	Public Function ReadValueXPath(xpath As String, Optional n As XmlNode = Nothing) As String

		Dim ret As String = ""
		Dim nod As XmlNode

		If n Is Nothing Then
			n = root
		End If

		If n IsNot Nothing Then
			nod = n.SelectSingleNode(xpath)

			If nod IsNot Nothing Then
				' Only the first child is read: <a>x</a> gives "x", but if the first child is an
				' element its Value is Nothing, so "" is returned.
				If nod.FirstChild IsNot Nothing Then
					ret = If(nod.FirstChild.Value, "")
				End If
			End If
		End If

		Return ret
	End Function

	Public Function ReadValue(elementname As String) As String
		Dim ret As String = ""

		If root Is Nothing Then
		Else
			' GetElementsByTagName searches descendants at any depth, so this returns the first
			' match in document order, not only a direct child of root.
			Dim nodelist As XmlNodeList = root.GetElementsByTagName(elementname)
			If nodelist Is Nothing Then
			Else
				If nodelist.Count > 0 Then
					Dim n As XmlNode = nodelist.Item(0)
					If n.FirstChild Is Nothing Then
					Else
						ret = If(n.FirstChild.Value, "")
					End If
				Else
				End If
			End If
		End If

		Return ret
	End Function

	Public Function WriteValue(elementname As String, value As String, Optional n As XmlNode = Nothing) As Boolean

		If n Is Nothing Then
			n = root
		End If

		If n Is Nothing Then
			Return False
		End If

		' With a plain name, this XPath matches only a direct child of n; if there is none, a new
		' element holding the text is appended.
		Dim nod As XmlNode = n.SelectSingleNode(elementname)

		If nod Is Nothing Then
			If AddNewTextValue(elementname, value, n) Then
				Return True
			End If
		Else
			If nod.FirstChild Is Nothing Then
				Dim xt As XmlText = doc.CreateTextNode(value)
				Call nod.AppendChild(xt)
				Return True
			Else
				If nod.FirstChild.NodeType = XmlNodeType.Text Then
					nod.FirstChild.Value = value
					Return True
				Else
					' The first child is not text, so the value is added after the existing
					' children instead of replacing anything.
					Dim xt As XmlText = doc.CreateTextNode(value)
					Call nod.AppendChild(xt)
					Return True
				End If
			End If
		End If

		Return False
	End Function

	Private Function AddNewTextValue(elementname As String, value As String, Optional n As XmlNode = Nothing) As Boolean

		If n Is Nothing Then
			n = root
		End If

		Dim xe As XmlElement = doc.CreateElement(elementname)
		Dim xt As XmlText = doc.CreateTextNode(value)
		Try
			xe.AppendChild(xt)
			n.AppendChild(xe)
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
			Dim xe As XmlElement = doc.CreateElement(name)
			n.AppendChild(xe)
			Return xe
		End If
		Return Nothing
	End Function

	Public Function Delete(xpath As String) As Boolean
		Dim nod As XmlNode
		nod = root.SelectSingleNode(xpath)
		If nod Is Nothing Then
		Else
			' Only the first match is removed, after its children and attributes are cleared.
			nod.RemoveAll()
			nod.ParentNode.RemoveChild(nod)
			Return True
		End If
		Return False
	End Function

	Public Sub New()
		doc = New XmlDocument
		' With no resolver, external resources referenced by a loaded file are not fetched.
		doc.XmlResolver = Nothing
	End Sub

	Public Sub CreateNewConf()
		' XmlDocument allows one document element, so call this only on a document that has none.
		doc.AppendChild(doc.CreateElement("cfg"))
		root = doc.DocumentElement
	End Sub

End Class
