Imports System.Data.SqlClient

Namespace Database
''' <summary>
''' The parameters that SQLServer puts on its next command. With AutoClear they are cleared once a command has run.
''' </summary>
Public Class SQLParameters
	Implements IEnumerable(Of SqlParameter)

	Private ReadOnly poParameters As New List(Of SqlParameter)

	Public Property AutoClear As Boolean = True

	Public ReadOnly Property Count As Integer
		Get
			Return poParameters.Count
		End Get
	End Property

	Public Sub Clear()
		poParameters.Clear()
	End Sub

	''' <summary>
	''' An input parameter whose type follows the value. Enum values go as their integer, Nothing as NULL.
	''' </summary>
	Public Function Add(sName As String, oValue As Object) As SqlParameter
		If TypeOf oValue Is [Enum] Then oValue = Convert.ToInt32(oValue)
		Return AddParameter(New SqlParameter(sName, If(oValue, DBNull.Value)))
	End Function

	Public Function Add(sName As String, oValue As Object, eDirection As ParameterDirection, eType As SqlDbType) As SqlParameter
		If TypeOf oValue Is [Enum] Then oValue = Convert.ToInt32(oValue)
		Return AddParameter(New SqlParameter(sName, eType) With {.Direction = eDirection, .Value = If(oValue, DBNull.Value)})
	End Function

	''' <summary>
	''' A table-valued parameter of the named table type.
	''' </summary>
	Public Function Add(sName As String, oTable As DataTable, sTypeName As String) As SqlParameter
		Return AddParameter(New SqlParameter(sName, SqlDbType.Structured) With {.TypeName = sTypeName, .Value = oTable})
	End Function

	Private Function AddParameter(oParameter As SqlParameter) As SqlParameter
		poParameters.Add(oParameter)
		Return oParameter
	End Function

	Public Function GetEnumerator() As IEnumerator(Of SqlParameter) Implements IEnumerable(Of SqlParameter).GetEnumerator
		Return poParameters.GetEnumerator()
	End Function

	Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
		Return poParameters.GetEnumerator()
	End Function
End Class
End Namespace
