' Base class for database back ends. It supplies SQL literal formatting for text and dates, and
' leaves opening, closing, executing, fetching data and locking or deleting rows to derived
' classes. SQLText and the SQLDate overloads build literals that are spliced into the SQL text
' passed to Execute, GetDataSet or GetDataTable.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Globalization
Imports Normeto.Generics
Imports Normeto.Debugging

Namespace Database

  Public MustInherit Class IDatabase

    Protected Sub New()
      ' Instances start out marked available.
      Available = True
    End Sub


    Public Property Available As Boolean

    ''' <summary>
    ''' Takes a String and returns a MSSQL Compatible Text.
    ''' This method will wrap text in single quotes and escape single quotes to 2 single quotes
    ''' </summary>
    ''' <param name="sText">String to be escaped</param>
    ''' <returns>Returns a String</returns>
    ''' <remarks>Most useful when passing in Text SQL</remarks>
    <DebuggerStepThrough>
    Public Function SQLText(ByVal sText As String) As String

      ' Doubling each single quote keeps an embedded quote inside the literal, so it's becomes
      ' 'it''s'.
      sText = "'" & sText.Replace("'", "''") & "'"
      Return sText

    End Function

    <DebuggerStepThrough>
    Public Function SQLDate(ByVal sDate As String) As String
      Try

        ' An empty string, or the text of Date.MinValue as formatted with the current culture,
        ' becomes the SQL NULL keyword. Any other text is quoted and escaped without checking that
        ' it is a date.
        If sDate <> "" AndAlso sDate <> Date.MinValue.ToString Then
          sDate = "'" & sDate.Replace("'", "''") & "'"
        Else
          sDate = "NULL"
        End If

        Return sDate

      Catch ex As Exception
        ' On an exception the error goes to goLog.StartStopProc, execution halts when gbIsIDE is
        ' set, and an empty string is returned.
        goLog.StartStopProc("Normeto.Database.SQLServer.SQLDate(" & sDate & ")", "", ex, ErrorState.Notification, True)
        If gbIsIDE Then Stop
        Return ""
      End Try
    End Function

    <DebuggerStepThrough>
    Public Function SQLDate(ByVal dtDate As Nullable(Of Date)) As String
      Try

        If dtDate.HasValue Then
          ' Nothing and Date.MinValue both map to NULL, so MinValue works as an empty-date marker.
          If dtDate = Date.MinValue Then
            Return "NULL"
          Else
            ' The date text uses an invariant ISO 8601 format.
            Return "'" & dtDate.Value.ToString("yyyy-MM-ddTHH:mm:ss.fff", CultureInfo.InvariantCulture) & "'"
          End If
        Else
          Return "NULL"
        End If

      Catch ex As Exception
        goLog.StartStopProc("Normeto.Database.SQLServer.SQLDate(" & If(dtDate.HasValue, dtDate.ToString, "[Nothing]") & ")", "", ex, ErrorState.Notification, True)
        If gbIsIDE Then Stop
        Return "NULL"
      End Try
    End Function

    Public MustOverride Function Close(Optional ByVal bOverrideKeepAlive As Boolean = False) As Boolean
    Public MustOverride Function Execute(ByVal sSQL As String) As Boolean
    Public MustOverride Function Open() As Boolean
    Public MustOverride Function GetDataSet(ByVal sSQL As String, Optional ByVal sName As String = "DS") As DataSet
    Public MustOverride Function GetDataTable(ByVal sSQL As String, Optional ByVal sTableName As String = "DT") As DataTable

    Public MustOverride Sub LockRow(ByVal sTable As String, ByVal sPKField As String, ByVal sID As String)
    Public MustOverride Sub UnLockRow(ByVal sTable As String, ByVal sPKField As String, ByVal sID As String)
    Public MustOverride Sub DeleteRow(ByVal sTable As String, ByVal sPKField As String, ByVal sID As String, Optional ByVal sExtraWhereClause As String = "", Optional ByVal bSoftDelete As Boolean = True)
    Public MustOverride Sub UnDeleteRow(ByVal sTable As String, ByVal sPKField As String, ByVal sID As String)

  End Class

End Namespace
