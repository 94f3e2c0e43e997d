Imports System.Xml

Public Class XML
#Region "Methods (PrettyPrintXML)"
  ''' <returns>A formatted XmlDocument</returns>
  <System.Diagnostics.DebuggerStepThrough()>
  Public Function PrettyPrintXML(ByVal oXML As XmlDocument) As XmlDocument
    ' When the string overload fails it returns an empty string, LoadXml then throws, and this
    ' empty document is returned instead of an exception.
    Dim oResult As New XmlDocument
    Try
      ' Round-trips through the string overload, so indentation comes from the writer settings
      ' there.
      oResult.LoadXml(PrettyPrintXML(oXML.OuterXml))
    Catch ex As Exception                      'Return a blank object upon error
      Common.goLog.StartStopProc("Normeto.XML.PrettyPrintXML()", "", ex, Debugging.ErrorState.Notification, True)
      If Common.gbIsIDE Then Stop
    End Try

    Return oResult
  End Function

  ''' <returns>A formatted XML string</returns>
  ''' <param name="sXML">The document to format</param>
  <System.Diagnostics.DebuggerStepThrough()>
  Public Function PrettyPrintXML(ByVal sXML As String) As String
    Dim oMemoryStream As New System.IO.MemoryStream
    Dim oXmlDoc As New System.Xml.XmlDocument
    Dim oXmlWriter As New System.Xml.XmlTextWriter(oMemoryStream, System.Text.Encoding.Unicode)
    Dim sResults As String = ""

    Try
      ' Every path below ends in a StopProc call that pairs with this StartProc.
      Common.goLog.StartProc("Normeto.XML.PrettyPrintXML()")

      ' read xml string into xml DOM object
      oXmlDoc.LoadXml(sXML)

      ' set formatting to create tabs and newlines
      oXmlWriter.Formatting = System.Xml.Formatting.Indented

      ' write formatted xml into stream object
      oXmlDoc.WriteContentTo(oXmlWriter)

      ' write out all remaining data in buffers and close up everything
      oXmlWriter.Flush()               'write to the memory stream
      oMemoryStream.Flush()       ' write to our buffer

      ' stream contents out to string
      ' seek to beginning of stream so entire stream can be read
      oMemoryStream.Position = 0
      sResults = (New System.IO.StreamReader(oMemoryStream)).ReadToEnd    ' read from the stream into the string
      Common.goLog.StopProc("", Nothing, Debugging.ErrorState.Notification, True)

    Catch ex As System.Exception
      Common.goLog.StopProc("", ex, Debugging.ErrorState.Notification, True)
      If Common.gbIsIDE Then Stop
      ' Malformed input never throws to the caller; it yields an empty string.
      sResults = ""

    Finally
      oMemoryStream.Dispose()
    End Try
    Return sResults
  End Function
#End Region
End Class
