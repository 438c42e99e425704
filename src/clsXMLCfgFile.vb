' Reads and writes string settings in an XML file whose root element is "configuration", with
' sections as its children and keys as grandchildren that hold text. Both public entry points load
' the file with external resolution disabled, and when loading fails with error 53 they save a new
' file holding only an empty root. Both then walk slash-separated paths through GetNode and
' GetChildNode. Reads return a Collection holding a value, the default or child names. Writes add
' any missing section or key element and then save.
Imports System
Imports System.Reflection
Imports System.Xml
Imports System.IO
Imports System.Text

Public Class clsXMLCfgFile

    Private Const prfx As String = "configuration"

    Public Shared Function GetConfigInfo(ByVal aSection As String, ByVal aKey As String, ByVal aDefaultValue As String) As Collection
        Return GetConfigInfo(aSection, aKey, aDefaultValue, GetConfigFileName())
    End Function

    Public Shared Function GetConfigInfo(ByVal aSection As String, ByVal aKey As String, ByVal aDefaultValue As String, ByVal aFileName As String) As Collection

        Dim xmldoc As New XmlDocument
        Dim errstr As Exception
        Dim result As New Collection
        Dim check As Boolean
        Dim node As XmlNode
        Dim path As New StringBuilder

        xmldoc.XmlResolver = Nothing

        Try
            xmldoc.Load(aFileName)
            ' check is set only when Load succeeds, so a file created just now still yields the
            ' default, or an empty collection when aKey is empty.
            check = True
        Catch errstr
            If Err.Number = 53 Then
                ' file does not exist, create a new one
                xmldoc.LoadXml("<" & prfx & "></" & prfx & ">")
                xmldoc.Save(aFileName)
            End If
        End Try

        If Not check Then
            ' return default value back
            If aKey <> "" Then result.Add(aDefaultValue)
            Return result
        End If

        ' Section "db" and key "host" give "configuration/db/host"; a key without a section is
        ' dropped, leaving just "configuration".
        path.Append(prfx)
        If aSection <> "" Then
            path.Append("/" & aSection)
            If aKey <> "" Then
                path.Append("/" & aKey)
            End If
        End If
        node = GetNode(path.ToString, False, xmldoc)
        If node Is Nothing Then
            If aKey <> "" Then result.Add(aDefaultValue)
            Return result
        End If
        ' The name equals aKey only when the key element itself was reached; with an empty key the
        ' section or root node falls through to the child listing below.
        If node.Name = aKey Then
            result.Add(node.InnerText)
            Return result
        End If

        ' Reached when a key is given without a section: the path stops at the root, whose name
        ' differs from aKey.
        If aKey <> "" Then
            result.Add(aDefaultValue)
            Return result
        End If

        ' With no key, this lists the section's children, or the section names when no section was
        ' given either.
        Return ChildNodeNamesAsCollection(node)

    End Function

    Public Shared Function WriteConfigInfo(ByVal aSection As String, ByVal aKey As String, ByVal aValue As String) As Boolean
        Return WriteConfigInfo(aSection, aKey, aValue, GetConfigFileName)
    End Function

    Public Shared Function WriteConfigInfo(ByVal aSection As String, ByVal aKey As String, ByVal aValue As String, ByVal aFileName As String) As Boolean
        Dim xmldoc As New XmlDocument
        Dim parent As System.Xml.XmlNode
        Dim node As System.Xml.XmlNode
        Dim test As String
        Dim errstr As Exception
        Dim result As Boolean

        xmldoc.XmlResolver = Nothing

        Try
            xmldoc.Load(aFileName)
        Catch errstr
            If Err.Number = 53 Then
                ' file does not exist, create a new one
                xmldoc.LoadXml("<" & prfx & "></" & prfx & ">")
                xmldoc.Save(aFileName)
            End If
        End Try

        ' A partial lookup returns the deepest existing node, and its name picks how much to
        ' create; if "db" exists without "host", the aSection case adds the key.
        parent = GetNode(prfx & "/" & aSection & "/" & aKey, True, xmldoc)
        test = parent.Name
        ' Cases are tried in order, so a section or key named like the root, or a key named like
        ' its section, takes the earlier branch.
        Select Case test
            Case prfx
                node = xmldoc.CreateElement(aSection)
                parent.AppendChild(node)
                parent = xmldoc.CreateElement(aKey)
                parent.InnerText = aValue
                node.AppendChild(parent)

            Case aSection
                node = xmldoc.CreateElement(aKey)
                node.InnerText = aValue
                parent.AppendChild(node)

            Case aKey
                parent.InnerText = aValue

            ' Reached when, for example, loading failed for another reason and the document node
            ' itself came back; nothing is saved.
            Case Else
                WriteConfigInfo = False
                Exit Function

        End Select
        result = True
        ' save changes
        xmldoc.Save(aFileName)
        Return result
    End Function

    Private Shared Function GetNode(ByVal aName As String, ByVal [partial] As Boolean, ByVal aXMLDoc As XmlDocument) As XmlNode
        Dim result As XmlNode
        Dim temp As XmlNode
        Dim levels As String()
        Dim name As String


        result = aXMLDoc
        ' Empty segments, such as those from an empty section, make GetChildNode return Nothing
        ' and stop the walk.
        levels = Split(aName, "/", -1, CompareMethod.Text)

        For Each name In levels
            temp = result
            result = GetChildNode(result, name)
            If result Is Nothing Then
                If [partial] Then
                    ' For the first level, temp is the document node itself.
                    Return temp
                Else
                    Return Nothing
                End If
            End If
        Next
        Return result
    End Function

    Private Shared Function GetChildNode(ByVal aNode As XmlNode, ByVal aName As String) As XmlNode
        Dim nnode As XmlNode

        If aName = "" Then Return Nothing

        If Not aNode.HasChildNodes Then Return Nothing

        For Each nnode In aNode.ChildNodes
            ' Names are compared case-sensitively and the first match wins, so later duplicates
            ' are never read or written.
            If nnode.Name = aName Then Return nnode
        Next

        Return Nothing

    End Function

    Private Shared Function ChildNodeNamesAsCollection(ByVal aNode As XmlNode) As Collection
        Dim c As New Collection
        Dim node As XmlNode

        If Not aNode.HasChildNodes Then Return c

        For Each node In aNode.ChildNodes
            ' Every child node is listed, so a comment appears as "#comment".
            c.Add(node.Name)
        Next

        Return (c)
    End Function

    Private Shared Function GetConfigFileName() As String

        ' An assembly at tool.dll maps to tool.config in the same folder.
        Return IO.Path.ChangeExtension(Assembly.GetExecutingAssembly().Location, ".config")

    End Function

End Class
