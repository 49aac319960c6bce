' Hands back, for any URI the XSLT loader requests, the manifest resource stream of this assembly
' whose name is the URI's file name, scoped to this type's namespace.
Imports System.IO
Imports System.Reflection
Imports System.Xml

Public Class EmbeddedResource
    Inherits XmlUrlResolver

    Public Overrides Function GetEntity(ByVal absoluteUri As System.Uri, ByVal role As String, ByVal ofObjectToReturn As System.Type) As Object
        ' Return a stream object from the embedded resource
        Return Assembly.GetExecutingAssembly().GetManifestResourceStream(Me.GetType(), Path.GetFileName(absoluteUri.AbsolutePath))
    End Function
End Class
