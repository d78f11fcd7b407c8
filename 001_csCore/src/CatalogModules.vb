' Reads and writes key/value pairs kept as add elements under configuration/appSettings in an XML
' file, loading the whole file on each call. The resolver is cleared so external resources are not
' fetched during Load. ReadConfig returns an empty string both when the key is missing and on any
' error.
Imports System.IO
Imports System
Imports System.Xml

Public Module CatalogModules

    Public Function ReadConfig(ByVal FilePath As String, ByVal KeyName As String) As String
        Try
            Dim fi As New FileInfo(FilePath)

            Dim dom As New XmlDocument
            dom.XmlResolver = Nothing

            '加载xml文件
            dom.Load(fi.FullName)

            '   遍历appSettings下的所有子节点，
            '   判断找到<add key="" value=""/>中key属性相等的那个XMLNode
            '   然后取得value的全部属性值
            Dim node As XmlNode

            For Each node In dom("configuration")("appSettings")
                ' An add element lacking a key attribute throws here, so the read falls to the
                ' catch even if a later element matches; a missing configuration or appSettings
                ' element also ends there.
                If node.Name = "add" AndAlso node.Attributes.GetNamedItem("key").Value = KeyName Then
                    Return node.Attributes.GetNamedItem("value").Value
                End If
            Next

            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Sub WriteConfig(ByVal FilePath As String, ByVal KeyName As String, ByVal Value As String)
        Try
            Dim isExist As Boolean = False

            Dim fi As New FileInfo(FilePath)
            Dim dom As New XmlDocument
            dom.XmlResolver = Nothing
            dom.Load(fi.FullName)

            For Each node As XmlNode In dom("configuration")("appSettings")
                ' The loop has no exit, so every add element with this key gets the value.
                If node.Name = "add" AndAlso node.Attributes.GetNamedItem("key").Value = KeyName Then
                    isExist = True
                    node.Attributes.GetNamedItem("value").Value = Value

                End If
            Next

            '   如果指定的key不存在，则新增一个节点
            '   需要注意的是，在dom做的任何操作都只存在于内存，
            '   要使操作有效必须在最后把dom显式的保存至文件。


            If Not isExist Then
                ' A new add element is made, so an empty section or a last child that is no add
                ' element takes the key too.
                Dim newNode As XmlElement = dom.CreateElement("add")

                newNode.SetAttribute("key", KeyName)
                newNode.SetAttribute("value", Value)
                dom("configuration")("appSettings").AppendChild(newNode)
            End If

            ' Save is reached only without an exception, so a failed lookup leaves the file
            ' unchanged.
            dom.Save(fi.FullName)

        Catch ex As Exception
        End Try
    End Sub
End Module
