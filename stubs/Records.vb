' Part of the STAND-INS (Device and OldServer): the records of the program's own classes as the
' program sends them, XML without declaration or namespaces, each ended by "|" on the wire.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Module Records

    Function ToXml(record As Object) As String
        Dim empty As New XmlSerializerNamespaces
        empty.Add("", "")
        Dim text As New StringWriter
        Using writer As XmlWriter = XmlWriter.Create(text, New XmlWriterSettings With {.OmitXmlDeclaration = True})
            Dim serializer As New XmlSerializer(record.GetType)
            serializer.Serialize(writer, record, empty)
        End Using
        Return text.ToString
    End Function

    Function FromXml(Of T)(xml As String) As T
        Return CType(New XmlSerializer(GetType(T)).Deserialize(New StringReader(xml)), T)
    End Function

End Module
