Namespace JS_Serialize1
    ''' <summary>
    ''' Base of the objects that JS_Network sends to remote clients as XML text.
    ''' </summary>
    <Serializable()> Public Class Serialization
        Public Function SerializeToXmlString(ByVal obj As Object) As String
            Dim serializer As New System.Xml.Serialization.XmlSerializer(obj.GetType())
            Dim writer As New System.IO.StringWriter
            serializer.Serialize(writer, obj)
            Return writer.ToString()
        End Function
    End Class
End Namespace
