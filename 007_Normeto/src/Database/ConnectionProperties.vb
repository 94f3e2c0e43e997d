Imports System
Imports System.Transactions
Imports System.Data.SqlClient
Imports Normeto.Generics

Namespace Database

  ''' <summary>
  ''' Class for storing different Database Connection properties
  ''' </summary>
  Public Class ConnectionProperties

#Region " Constructors "

    ''' <summary>
    ''' Every text setting starts empty and the mode starts as SQL, so a fresh instance yields a
    ''' connection string with blank server and database values.
    ''' </summary>
    Public Sub New()
      Server = ""
      Database = ""
      WinAuth = False
      User = ""
      Password = ""
      SQLMode = SQLModes.SQL
    End Sub


#End Region

#Region " Methods "

    ''' <summary>
    ''' With WinAuth set, User and Password are left out of the string and a trusted connection is
    ''' requested instead.
    ''' </summary>
    Public ReadOnly Property ToString() As String
      Get

        If WinAuth Then
          Return "Server=" & Server & ";Database=" & Database & ";Trusted_Connection=True"
        Else
          ' Values are joined exactly as stored, so the credentials appear as plain text in the
          ' returned string.
          Return "Server=" & Server & ";Database=" & Database & ";UID=" & User & ";PWD=" & Password
        End If

      End Get
    End Property

#End Region

#Region " Public Properties "

    Public Property Server() As String
    Public Property Database() As String

    ''' <summary>
    ''' If True, then Trusted or Integrated Security is used in Connection String and Password & User are ignored.  
    ''' </summary>
    Public Property WinAuth() As Boolean
    Public Property User() As String
    Public Property Password() As String

    ''' <summary>
    ''' Mode - SQL, Express, or Azure...
    ''' </summary>
    Public Property SQLMode As SQLModes

#End Region

  End Class

End Namespace
