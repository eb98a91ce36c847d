'**********************************************************************************************
'  Stand-in for the XMLSettings library, which can't be had on this machine. A small working
'  replacement: it keeps string settings by section and key in an XML file and really reads and
'  writes that file.
'**********************************************************************************************
Namespace XMLSettings
    Public Class Settings
        Private strAppName As String
        Private strFilePath As String

        Public Sub New(ByVal appName As String, ByVal filePath As String)
            strAppName = appName
            strFilePath = filePath
        End Sub

        '******************************************************************************************
        '  Name: GetSettingStr
        '  Description: Returns the stored value, or strDefault when the file, section or key is
        '               missing.
        '******************************************************************************************
        Public Function GetSettingStr(ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
            Dim xmlDoc As XmlDocument = LoadFile()
            If xmlDoc Is Nothing Then Return strDefault
            Dim keyNode As XmlElement = FindKey(xmlDoc, strSection, strKey, False)
            If keyNode Is Nothing Then Return strDefault
            Return keyNode.GetAttribute("value")
        End Function

        '******************************************************************************************
        '  Name: SaveSettingStr
        '  Description: Stores the value, creating the file, section and key when missing.
        '******************************************************************************************
        Public Sub SaveSettingStr(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
            Dim xmlDoc As XmlDocument = LoadFile()
            If xmlDoc Is Nothing Then
                xmlDoc = New XmlDocument
                Dim rootNode As XmlElement = xmlDoc.CreateElement("settings")
                rootNode.SetAttribute("application", strAppName)
                xmlDoc.AppendChild(rootNode)
            End If
            FindKey(xmlDoc, strSection, strKey, True).SetAttribute("value", strValue)
            xmlDoc.Save(strFilePath)
        End Sub

        ' Returns the file's document, or Nothing when there is no file. It opens the file rather
        ' than asking File.Exists, which under Mono ignores MONO_IOMAP's mapping of backslashes.
        Private Function LoadFile() As XmlDocument
            Dim xmlDoc As New XmlDocument
            Try
                Using fileStream As New FileStream(strFilePath, FileMode.Open, FileAccess.Read)
                    xmlDoc.Load(fileStream)
                End Using
            Catch ex As IOException
                Return Nothing
            End Try
            Return xmlDoc
        End Function

        ' Finds <section name="..."><key name="..." value="..."/></section> under the root,
        ' adding what is missing when boolCreate is True.
        Private Function FindKey(ByVal xmlDoc As XmlDocument, ByVal strSection As String, ByVal strKey As String, ByVal boolCreate As Boolean) As XmlElement
            Dim sectionNode As XmlElement = FindChild(xmlDoc.DocumentElement, "section", strSection, boolCreate)
            If sectionNode Is Nothing Then Return Nothing
            Return FindChild(sectionNode, "key", strKey, boolCreate)
        End Function

        Private Function FindChild(ByVal parentNode As XmlElement, ByVal strElement As String, ByVal strName As String, ByVal boolCreate As Boolean) As XmlElement
            For Each childNode As XmlNode In parentNode.ChildNodes
                If TypeOf childNode Is XmlElement AndAlso childNode.Name = strElement AndAlso _
                   CType(childNode, XmlElement).GetAttribute("name") = strName Then
                    Return CType(childNode, XmlElement)
                End If
            Next
            If Not boolCreate Then Return Nothing
            Dim newNode As XmlElement = parentNode.OwnerDocument.CreateElement(strElement)
            newNode.SetAttribute("name", strName)
            parentNode.AppendChild(newNode)
            Return newNode
        End Function
    End Class
End Namespace
