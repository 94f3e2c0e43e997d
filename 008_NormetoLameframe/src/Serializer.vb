Option Explicit On
Option Strict On

Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports Newtonsoft.Json

Namespace Global.Normeto.Core.Serializer

    ''' <summary>
    ''' Turns objects into XML (XmlSerializer) or JSON (Newtonsoft.Json) and reads lists of them back,
    ''' in the form frmProfilePort exports: XML elements one after another, or JSON objects joined by
    ''' commas with or without the enclosing brackets.
    ''' </summary>
    Public Class Serializer
        Implements IDisposable

        ''' <summary>
        ''' Every caller passes Nothing; the serializer keeps no state.
        ''' </summary>
        Public Sub New(oOwner As Object)
        End Sub

        ''' <summary>
        ''' Terse output has no XML declaration and no xsi/xsd namespaces.
        ''' </summary>
        Public Function ToXML(Of T)(oObject As T, Optional bTerse As Boolean = False) As String
            Dim oSettings As New XmlWriterSettings With {.Indent = True, .OmitXmlDeclaration = bTerse}
            Dim oNamespaces As New XmlSerializerNamespaces
            If bTerse Then oNamespaces.Add("", "")
            Using oText As New StringWriter, oWriter As XmlWriter = XmlWriter.Create(oText, oSettings)
                Call New XmlSerializer(GetType(T)).Serialize(oWriter, oObject, oNamespaces)
                oWriter.Flush()
                Return oText.ToString
            End Using
        End Function

        Public Function ToJSON(Of T)(oObject As T) As String
            Return JsonConvert.SerializeObject(oObject, Newtonsoft.Json.Formatting.Indented)
        End Function

        Public Function FromXMLList(Of T)(sXML As String) As List(Of T)
            Dim oList As New List(Of T)
            Dim oSerializer As New XmlSerializer(GetType(T))
            Using oReader As XmlReader = XmlReader.Create(New StringReader(sXML.Trim), New XmlReaderSettings With {.ConformanceLevel = ConformanceLevel.Fragment, .IgnoreWhitespace = True})
                ' Deserialize reads one element and leaves the reader on whatever follows it.
                While oReader.MoveToContent = XmlNodeType.Element
                    oList.Add(CType(oSerializer.Deserialize(oReader), T))
                End While
            End Using
            Return oList
        End Function

        Public Function FromJSONList(Of T)(sJSON As String) As List(Of T)
            sJSON = sJSON.Trim
            If Not sJSON.StartsWith("[") Then sJSON = "[" & sJSON & "]"
            Return JsonConvert.DeserializeObject(Of List(Of T))(sJSON)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
