' Shares one XML document with its root, current element and text node, plus an update flag.
Namespace VelbeVan.NX
Module Module2
    Public hoseiXmlDoc As System.Xml.XmlDocument
    Public hoseiXmlRoot As System.Xml.XmlElement
    Public hoseiXmlNode As System.Xml.XmlElement
    Public hoseiXmlText As System.Xml.XmlText
    Public updateSw As Boolean
End Module
End Namespace
