' Stand-in for the maker's solraTra XML binding library: the base that every element type of
' these stubs inherits. A type's public fields name its schema members: e<Name> a child element,
' e<Name>Col the repeated child, a<Name> an attribute and v<Type> the element's text.
Imports System.Reflection
Imports System.Xml

Public MustInherit Class xElement

    Private ReadOnly m_strName As String
    Private ReadOnly m_strNamespace As String

    Protected Sub New()
    End Sub

    ''' <summary>
    ''' Types that are loaded or written on their own name their element and schema namespace.
    ''' </summary>
    Protected Sub New(ByVal strName As String, ByVal strNamespace As String)
        m_strName = strName
        m_strNamespace = strNamespace
    End Sub

    ''' <summary>
    ''' The encoding that Save declares and writes.
    ''' </summary>
    Protected Overridable ReadOnly Property Encoding As System.Text.Encoding
        Get
            Return New System.Text.UTF8Encoding(False)
        End Get
    End Property

    Public Function GetXmlDOM() As XmlDocument
        Dim xmlDoc As New XmlDocument
        Dim xmlElement As XmlElement = Write(xmlDoc, m_strName, m_strNamespace)
        If xmlElement Is Nothing Then xmlElement = xmlDoc.CreateElement(m_strName, m_strNamespace)
        xmlDoc.AppendChild(xmlElement)
        Return xmlDoc
    End Function

    Public ReadOnly Property xmlNode As XmlNode
        Get
            Return GetXmlDOM().DocumentElement
        End Get
    End Property

    Public Sub Save(ByVal strPath As String)
        Dim xmlSettings As New XmlWriterSettings With {.Encoding = Encoding, .Indent = True}
        Using xmlWriter As XmlWriter = XmlWriter.Create(strPath, xmlSettings)
            GetXmlDOM().Save(xmlWriter)
        End Using
    End Sub

    ''' <summary>
    ''' No schema ships with these stubs, so blnValidate checks nothing.
    ''' </summary>
    Public Sub LoadXML(ByVal strXML As String, ByVal blnValidate As Boolean)
        Dim xmlDoc As New XmlDocument
        xmlDoc.LoadXml(strXML)
        LoadXMLNode(xmlDoc)
    End Sub

    ''' <summary>
    ''' Loads the node itself when it is this type's element, else its first descendant of that
    ''' name, because a web service's reply arrives wrapped.
    ''' </summary>
    Public Sub LoadXMLNode(ByVal xmlNode As XmlNode)
        Dim xmlElement As XmlElement = TryCast(xmlNode, XmlElement)
        If xmlElement Is Nothing OrElse xmlElement.LocalName <> m_strName Then
            xmlElement = xmlNode.SelectSingleNode(".//*[local-name()='" & m_strName & "']")
        End If
        Load(xmlElement)
    End Sub

    ''' <summary>
    ''' Fills the fields from the element's text, attributes and children, matched by local name in
    ''' any namespace.
    ''' </summary>
    Protected Friend Overridable Sub Load(ByVal xmlElement As XmlElement)
        For Each objField As FieldInfo In Me.GetType.GetFields()
            Dim strName As String = objField.Name.Substring(1)
            Select Case objField.Name(0)
                Case "v"c
                    Dim objType As Type = If(Nullable.GetUnderlyingType(objField.FieldType), objField.FieldType)
                    If xmlElement.InnerText.Length > 0 OrElse objType Is GetType(String) Then
                        objField.SetValue(Me, Convert.ChangeType(xmlElement.InnerText, objType, Globalization.CultureInfo.InvariantCulture))
                    End If
                Case "a"c
                    For Each xmlAttribute As XmlAttribute In xmlElement.Attributes
                        If xmlAttribute.LocalName = strName Then objField.SetValue(Me, xmlAttribute.Value)
                    Next
                Case "e"c
                    Dim colChildren As IxCollection = TryCast(objField.GetValue(Me), IxCollection)
                    If Not colChildren Is Nothing Then strName = strName.Substring(0, strName.Length - 3)
                    For Each xmlChild As XmlNode In xmlElement.ChildNodes
                        If xmlChild.NodeType = XmlNodeType.Element AndAlso xmlChild.LocalName = strName Then
                            If colChildren Is Nothing Then
                                CType(objField.GetValue(Me), xElement).Load(xmlChild)
                                Exit For
                            End If
                            colChildren.AddNew().Load(xmlChild)
                        End If
                    Next
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Writes the element with what was set in it, in the namespace of the whole document, or
    ''' returns Nothing when nothing was set.
    ''' </summary>
    Protected Friend Overridable Function Write(ByVal xmlDoc As XmlDocument, ByVal strName As String, ByVal strNamespace As String) As XmlElement
        Dim xmlElement As XmlElement = xmlDoc.CreateElement(strName, strNamespace)
        Dim blnSet As Boolean = False
        For Each objField As FieldInfo In Me.GetType.GetFields()
            Dim objValue As Object = objField.GetValue(Me)
            If objValue Is Nothing Then Continue For
            Select Case objField.Name(0)
                Case "v"c
                    xmlElement.InnerText = If(TypeOf objValue Is Boolean, XmlConvert.ToString(CBool(objValue)), CStr(objValue))
                    blnSet = True
                Case "a"c
                    xmlElement.SetAttribute(objField.Name.Substring(1), CStr(objValue))
                    blnSet = True
                Case "e"c
                    Dim strChildName As String = objField.Name.Substring(1)
                    Dim colChildren As IEnumerable = TryCast(objValue, IxCollection)
                    If colChildren Is Nothing Then
                        colChildren = New xElement() {objValue}
                    Else
                        strChildName = strChildName.Substring(0, strChildName.Length - 3)
                    End If
                    For Each objChild As xElement In colChildren
                        Dim xmlChild As XmlElement = objChild.Write(xmlDoc, strChildName, strNamespace)
                        If Not xmlChild Is Nothing Then
                            xmlElement.AppendChild(xmlChild)
                            blnSet = True
                        End If
                    Next
            End Select
        Next
        Return If(blnSet, xmlElement, Nothing)
    End Function

End Class

Public Interface IxCollection
    Inherits IEnumerable
    Function AddNew() As xElement
End Interface

''' <summary>
''' A repeated child element (e&lt;Name&gt;Col).
''' </summary>
Public Class xCollection(Of T As {xElement, New})
    Inherits List(Of T)
    Implements IxCollection

    ''' <summary>
    ''' The key names the entry in the maker's collection; entries are kept in order here.
    ''' </summary>
    Public Sub AddObject(ByVal objItem As T, ByVal strKey As String)
        Add(objItem)
    End Sub

    Private Function AddNew() As xElement Implements IxCollection.AddNew
        Dim objItem As New T
        Add(objItem)
        Return objItem
    End Function

End Class
