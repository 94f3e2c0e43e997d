' Keeps rows of a database table as ExampleCollectionItem objects in a dictionary keyed by primary
' key. The collection is filled either from a DataTable handed in or by querying the table itself,
' and each row becomes an item through the item's Load. Items without a stored key get temporary
' negative keys from the overridden Add. Save asks every item to save itself, then rebuilds the
' dictionary from each item's current ID, so the keys follow IDs that changed during saving.
Namespace BaseClasses

    Friend Class ExampleCollectionExtension
        Inherits Dictionary(Of Integer, Normeto.BaseClasses.ExampleCollectionItem)

        ' Empty constructor so inheriting classes can have this overload
        <DebuggerStepThrough>
        Public Sub New()
            MyBase.New()
        End Sub

        ' Copy-constructor
        <DebuggerStepThrough>
        Public Sub New(oDatabase As Normeto.Database.SQLServer, dtItems As DataTable)

            ' Rows go through the overloaded Add below, so a row whose PrimaryKey is 0 or less
            ' gets a fresh negative key instead of being stored under that value.
            For Each drRow As DataRow In dtItems.Rows
                Me.Add(Convert.ToInt32(drRow("PrimaryKey")), New ExampleCollectionItem(oDatabase, drRow))
            Next

        End Sub

        ' Be sure to have also the empty constructor
        <DebuggerStepThrough>
        Public Sub New(oDatabase As Normeto.Database.SQLServer)
            MyBase.New()

            Try

                ' This inner handler passes query and load errors on to the outer logging catch,
                ' and the collection keeps whatever rows were added before the failure.
                Try

                    Dim sSQL As String

                    sSQL = "SELECT * FROM MyTable"

                    ' A Nothing result from GetDataTable leaves the collection empty without
                    ' raising an error.
                    Using dtItems As DataTable = oDatabase.GetDataTable(sSQL, "Items")
                        If dtItems IsNot Nothing Then
                            For Each drRow As DataRow In dtItems.Rows
                                Me.Add(Convert.ToInt32(drRow("PrimaryKey")), New ExampleCollectionItem(oDatabase, drRow))
                            Next
                        End If
                    End Using

                Catch ex As Exception
                    Throw
                End Try

            Catch ex As Exception
                ' The constructor never throws to its caller: the failure is logged as a
                ' notification, and under the IDE execution stops in the debugger.
                goLog.StartStopProc("Normeto.BaseClasses.ExampleCollectionExtension.New()", "", ex, Debugging.ErrorState.Notification, True)
                If gbIsIDE Then Debugger.Break()
            End Try

        End Sub

        ' Always overload Add method so that it ignores setting the ID (key) in code!
        Public Overloads Function Add(ByVal iID As Integer, oObject As ExampleCollectionItem) As Boolean
            Try
                ' Find a new negative PK, start with count, add, if in collection subtract 1 and try again
                If iID < 1 Then
                    ' Example: with three items held under keys 5, -4 and -5, the first guess is
                    ' -4; it and -5 are taken, so the loop settles on -6. Starting from the count
                    ' makes a free key likely on the first try.
                    iID = -(Me.Count + 1)
                    Do While Me.ContainsKey(iID)
                        iID -= 1
                    Loop
                    ' The item's own ID is updated to match its key; the ID setter accepts this
                    ' only while the item's ID is 0 or already negative. Positive keys are stored
                    ' as given without touching the item's ID.
                    oObject.ID = iID
                End If

                ' A key already present makes Dictionary.Add throw, which is caught below and
                ' becomes a False result instead of an exception.
                MyBase.Add(iID, oObject)
                Return True
            Catch ex As Exception
                goLog.StartStopProc($"ExampleCollectionExtension.Add({iID})", "", ex, Debugging.ErrorState.Notification, True)
                If gbIsIDE Then Debugger.Break()
                Return False
            End Try
        End Function

        Public Function Save() As Boolean
            Try
                Dim aItems As ExampleCollectionItem()
                Dim bResult As Boolean = True

                For Each oItem As ExampleCollectionItem In Me.Values()
                    ' An item's Save returning False does not stop the loop, but makes the result False.
                    If Not oItem.Save() Then bResult = False
                Next

                ' The values must be copied out before Clear, because clearing the dictionary also
                ' empties the Values view being read.
                ReDim aItems(Me.Values.Count - 1)
                Me.Values.CopyTo(aItems, 0)

                Me.Clear()

                ' Re-key with the proper PK
                For Each oItem As ExampleCollectionItem In aItems
                    ' An item whose ID is still 0 or below after saving goes back through the
                    ' negative-key search and keeps a temporary key; the others are keyed by their
                    ' saved ID.
                    Me.Add(oItem.ID, oItem)
                Next

                Return bResult
            Catch ex As Exception
                goLog.StartStopProc("Normeto.BaseClasses.ExampleCollectionExtension.Save()", "", ex, Debugging.ErrorState.Notification, True)
                If gbIsIDE Then Debugger.Break()
                Return False
            End Try
        End Function

    End Class

    Friend Class ExampleCollectionItem
        Inherits CollectionItem

        Private psValue As String = ""

        Public Property Value() As String
            Get
                Return Me.psValue
            End Get
            Set(ByVal Value As String)
                Me.psValue = Value
            End Set
        End Property

        <DebuggerStepThrough>
        Public Sub New()
            MyBase.New()
        End Sub
        <DebuggerStepThrough>
        Public Sub New(oDatabase As Normeto.Database.SQLServer, drItem As DataRow)
            MyBase.New()
            ' Load sets the fields directly and clears the dirty flag, so an item built from a row
            ' starts clean.
            Load(drItem)
        End Sub

        <DebuggerStepThrough>
        Public Sub New(oDatabase As Normeto.Database.SQLServer, ByVal iItemPrimaryKey As Integer)
            MyBase.New()

            Try
                ' Keys of 0 or less skip the query and leave the item with ID 0 and an empty
                ' Value; the same holds when no row matches.
                If iItemPrimaryKey > 0 Then
                    Dim sSQL As String

                    sSQL = $"SELECT * FROM MyTable WHERE ItemPrimaryKey = {iItemPrimaryKey.ToString}"

                    Using dtItem As DataTable = oDatabase.GetDataTable(sSQL, "Item")

                        If dtItem IsNot Nothing AndAlso dtItem.Rows.Count > 0 Then
                            ' Bypass the extra SQL statement
                            Me.Load(dtItem.Rows(0))
                        End If

                    End Using
                End If
            Catch ex As Exception
                goLog.StartStopProc("Normeto.BaseClasses.ExampleCollectionItem.New()", "", ex, Debugging.ErrorState.Notification, True)
                If gbIsIDE Then Debugger.Break()
            End Try

        End Sub

        Overrides Function Load(drItem As DataRow) As Boolean
            Try
                ' Prefixing "0" makes an empty or DBNull key parse as 0, while for example "12"
                ' becomes "012", which parses as 12. Writing piID directly skips the ID setter's
                ' rule about positive values.
                piID = Convert.ToInt32("0" & drItem("PrimaryKey").ToString)
                psID = piID.ToString
                psValue = If(drItem("Value").ToString, "")

                ' Freshly loaded fields match the row, so the item is not dirty.
                pbDirty = False
                Return True
            Catch ex As Exception
                goLog.StartStopProc("Normeto.BaseClasses.ExampleCollectionItem.Load()", "", ex, Debugging.ErrorState.Notification, True)
                If gbIsIDE Then Debugger.Break()
                Return False
            End Try
        End Function

        Overrides Function Save() As Boolean
            Try
                ' Clean items return True without doing anything; an ID above 0 selects the update
                ' branch, 0 or below the insert branch.
                If pbDirty Then
                    If piID > 0 Then

                        ' Update

                    Else

                        ' Insert

                    End If

                    pbDirty = False
                End If

                Return True
            Catch ex As Exception
                goLog.StartStopProc("Normeto.BaseClasses.ExampleCollectionItem.Save()", "", ex, Debugging.ErrorState.Notification, True)
                If gbIsIDE Then Debugger.Break()
                Return False
            End Try
        End Function

    End Class

End Namespace
