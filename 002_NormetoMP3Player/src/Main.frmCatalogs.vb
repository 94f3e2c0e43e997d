' Lets the user pick, delete or create a catalog from a list, and hands the chosen ID back through
' CatalogID. Form_Load fills the list view from the spGetCatalogs result. Creating a catalog
' through frmCatalog saves it and then calls Form_Load again to refresh the list. OK or a
' double-click stores the selected item's key as the ID and closes; Cancel or a load failure sets
' it to 0. DisableCancelButton must be set before the form loads to take effect.
Imports Normeto
Imports Normeto.Debugging
Imports Normeto.Audio

Public Class frmCatalogs
    Inherits Normeto.Inherits.Forms.FormBase

    ''' <summary>
    ''' Holds -1 until something changes it; 0 means cancelled or failed to load; otherwise it is
    ''' the selected CatalogID. Closing the form any other way leaves whatever value it already
    ''' held.
    ''' </summary>
    Private piCatalogID As Integer = -1
    ''' <summary>
    ''' Read only in Form_Load, so the caller must set it before the form is shown.
    ''' </summary>
    Private pbDisableCancelButton As Boolean

    <DebuggerStepThrough()>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            goLog.StartProc("frmListCatalogs.frmListCatalogs_Load()")

            Using dt As DataTable = goDatabase.GetDataTable("spGetCatalogs", "DT")
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    ' The list is cleared only when rows came back, so a refresh that returns no
                    ' rows leaves the old items in place.
                    lvCatalogs.Items.Clear()
                    For Each row As DataRow In dt.Rows
                        ' The item key (Name) is the CatalogID, which cmdOK_Click parses back to
                        ' an integer. The image index is 1 for a catalog with a non-empty password
                        ' and 0 otherwise; for example, Password "" gives icon 0.
                        Dim item As ListViewItem = lvCatalogs.Items.Add(row("CatalogID").ToString, row("Label").ToString, CInt(If(row("Password").ToString.Length = 0, 0, 1)))
                        item.Tag = row("CatalogID").ToString
                        item.SubItems.Add(row("Playlists").ToString & " Playlists")
                    Next
                    ' Preselects the first row so OK works without the user clicking an item
                    ' first.
                    lvCatalogs.Items(0).Selected = True
                End If
            End Using


            If pbDisableCancelButton Then
                cmdCancel.Enabled = False
            End If


            goLog.StopProc("", Nothing, Nothing, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Nothing, True)
            If gbIsIDE Then Stop
            ' 0 tells the caller the dialog ended without a choice.
            piCatalogID = 0
            Close()
        End Try
    End Sub

    <DebuggerStepThrough()>
    Private Sub lvCatalogs_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvCatalogs.KeyUp
        Try
            goLog.StartProc("frmListCatalogs.lvCatalogs_KeyUp()")

            If e.KeyCode = Windows.Forms.Keys.Delete Then
                Dim vCatalogIDList As String = ""
                For Each item As ListViewItem In lvCatalogs.SelectedItems
                    ' Builds a list with a trailing comma, for example "3,7," for two selected
                    ' items, and passes it as one value to DeleteRow.
                    vCatalogIDList &= item.Tag.ToString & ","
                Next
                goDatabase.DeleteRow("Catalogs", "CatalogID", vCatalogIDList, "", False)
                ' Removing an item shrinks SelectedItems, so the loop keeps taking index 0 until
                ' none remain.
                Do While lvCatalogs.SelectedItems.Count > 0
                    lvCatalogs.SelectedItems(0).Remove()
                Loop

            End If


            goLog.StopProc("", Nothing, Nothing, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Nothing, True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()>
    Private Sub lvCatalogs_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvCatalogs.MouseDoubleClick
        Try
            goLog.StartProc("frmListCatalogs.lvCatalogs_MouseDoubleClick()")
            ' Shares OK's path, so a double-click with nothing selected leaves the form open.
            cmdOK_Click(Nothing, Nothing)
            goLog.StopProc("", Nothing, Nothing, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Nothing, True)
            If gbIsIDE Then Stop
            If gbIsIDE Then Stop
        End Try
    End Sub


    <DebuggerStepThrough()>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            goLog.StartProc("frmListCatalogs.cmdOK_Click()")

            If lvCatalogs.SelectedItems.Count > 0 Then
                ' Name carries the CatalogID key set in Form_Load; Tag holds the same text.
                piCatalogID = CInt(lvCatalogs.SelectedItems(0).Name)
                Close()
            End If

            goLog.StopProc("", Nothing, Nothing, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Nothing, True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            goLog.StartProc("frmListCatalogs.cmdCancel_Click()")
            piCatalogID = 0
            Close()
            goLog.StopProc("", Nothing, Nothing, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Nothing, True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    <DebuggerStepThrough()>
    Private Sub lnkCreateCatalog_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCreateCatalog.LinkClicked
        Try
            goLog.StartProc("frmListCatalogs.lnkCreateCatalog_LinkClicked()")

            Using frm As New frmCatalog
                frm.Action = frmCatalog.Actions.Create
                frm.ShowDialog()

                ' An empty name is treated as nothing to save, so no stored procedure runs.
                If frm.CatalogName.Length > 0 Then
                    goDatabase.Parameters.Add("@Label", frm.CatalogName)
                    goDatabase.Parameters.Add("@BookID", frm.CatalogBookID)
                    goDatabase.Execute("spSaveCatalog")
                End If
            End Using

            ' Reloads the list so the new catalog appears; this also resets the selection to the
            ' first row.
            Form_Load(Nothing, Nothing)

            goLog.StopProc("", Nothing, Nothing, True)
        Catch ex As Exception
            goLog.StopProc("", ex, Nothing, True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Public Property CatalogID As Integer
        <DebuggerStepThrough()>
        Get
            Return piCatalogID
        End Get
        <DebuggerStepThrough()>
        Set(value As Integer)
            piCatalogID = value
        End Set
    End Property

    Public Property DisableCancelButton As Boolean
        <DebuggerStepThrough()>
        Get
            Return pbDisableCancelButton
        End Get
        <DebuggerStepThrough()>
        Set(value As Boolean)
            pbDisableCancelButton = value
        End Set
    End Property
End Class
