Imports System.Xml
Namespace XmlDocument
''' <summary>
''' Inside AlmeVik, XmlDocument names this namespace, so write System.Xml.XmlDocument in full
''' there.
''' </summary>
Class XmlDocument

End Class
End Namespace
