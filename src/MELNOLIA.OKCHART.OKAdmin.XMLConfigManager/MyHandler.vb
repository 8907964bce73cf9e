' Turns a configuration section into a Hashtable keyed by element name, whose values are
' Hashtables mapping attribute names to values for the section itself and for each child element.
Imports System.Configuration
Imports System.Xml

Public Class MyHandler
    Implements IConfigurationSectionHandler

    Public Function Create(ByVal parent As Object, ByVal configContext As Object, ByVal section As Xml.XmlNode) As Object Implements IConfigurationSectionHandler.Create

        ' 읽어온 데이타를 보관할 collection을 선언
        Dim sections As New Hashtable
        ' section의 attribute를 처리
        Dim attr As New Hashtable
        ' section 속성 처리
        For Each attribute As XmlAttribute In section.Attributes
            If attribute.NodeType = XmlNodeType.Attribute Then
                attr.Add(attribute.Name, attribute.Value)
            End If
        Next

        ' The section's attributes are stored under its own name, so a child with that name, or
        ' two children sharing a name, makes Hashtable.Add throw ArgumentException.
        sections.Add(section.Name, attr)
        ' section에 있는 tag를 처리하기 위해서 반복
        For Each child As XmlNode In section.ChildNodes
            ' Text, comment and whitespace nodes are skipped.
            If child.NodeType = XmlNodeType.Element Then
                Dim attrs As New Hashtable
                ' elements에 있는 attribute를 처리
                For Each attribute As XmlAttribute In child.Attributes
                    If attribute.NodeType = XmlNodeType.Attribute Then
                        attrs.Add(attribute.Name, attribute.Value)
                    End If
                Next
                sections.Add(child.Name, attrs)
            End If
        Next

        Return sections
    End Function

End Class
