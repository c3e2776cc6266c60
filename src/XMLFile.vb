Imports System.Xml

''' <summary>
''' The settings file. A path such as "xml/config" names an element from the root down; index
''' picks among elements of the same name. A missing element makes GetElementValue throw.
''' </summary>
Public Class XMLFile
    Private Doc As XmlDocument

    Public Sub New()
        Doc = New XmlDocument()
    End Sub

    Public Sub OpenFile(ByVal ipath As String)
        Doc = New XmlDocument()
        Doc.Load(ipath)
    End Sub

    Public Function GetElementValue(ByVal ipath As String, ByVal name As String, ByVal index As Integer) As String
        Return Doc.SelectNodes(ipath + "/" + name).Item(index).InnerText
    End Function

    Public Sub CreateRoot(ByVal name As String)
        Doc = New XmlDocument()
        Doc.AppendChild(Doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        Doc.AppendChild(Doc.CreateElement(name))
    End Sub

    Public Sub CreateAttribute(ByVal ipath As String, ByVal name As String, ByVal value As String, ByVal index As Integer)
        CType(Doc.SelectNodes(ipath).Item(index), XmlElement).SetAttribute(name, value)
    End Sub

    Public Sub CreateElement(ByVal ipath As String, ByVal name As String, ByVal value As String, ByVal index As Integer)
        Dim element As XmlElement = Doc.CreateElement(name)
        If value <> Nothing Then element.InnerText = value
        Doc.SelectNodes(ipath).Item(index).AppendChild(element)
    End Sub

    Public Sub SaveFile(ByVal ipath As String)
        Doc.Save(ipath)
    End Sub

    Public Sub CloseFile()
        Doc = Nothing
    End Sub
End Class
