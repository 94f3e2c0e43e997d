Public Class ObjectCloner(Of T)
#Region "Methods (Clone)"
  Public Function Clone(oObject As T) As T
    Try
      Common.goLog.StartProc("Normeto.ObjectCloner.Clone()")

      ' The check runs before the Nothing test, so a non-serializable T fails even for Nothing
      ' input. The exception is logged below and rethrown to the caller.
      If Not GetType(T).IsSerializable Then
        Throw New ArgumentException("The type must be serializable", "oObject")
      End If

      Dim oRes As T = Nothing
      If oObject IsNot Nothing Then
        Using oStream As New System.IO.MemoryStream()
          Dim oFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
          oFormatter.Serialize(oStream, oObject)
          ' Rewind so Deserialize reads from the first byte written.
          oStream.Seek(0, System.IO.SeekOrigin.Begin)
          oRes = DirectCast(oFormatter.Deserialize(oStream), T)
        End Using
      End If
      Common.goLog.StopProc("", Nothing, Debugging.ErrorState.Notification, True)
      Return oRes
    Catch ex As System.Exception
      Common.goLog.StopProc("", ex, Debugging.ErrorState.Notification, True)
      If Common.gbIsIDE Then Stop
      Throw
    End Try
  End Function
#End Region
End Class
