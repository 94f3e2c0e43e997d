' Shows the catalogs returned by the stored procedure spGetCatalogs in a list view and lets the
' user pick one, create a new one, or close. Double-clicking stores the selected item's ID in
' CatalogID and closes the form. Closing or any load error sets CatalogID to 0, so the caller
' should read CatalogID after the form closes. DisableCancelButton is read only inside LoadData,
' so it must be set before the form loads. A catalog created through frmCatalog reloads the list
' only when that dialog reports Completed.
Option Explicit On
Option Strict On

Public Class frmCatalogs
    Inherits Normeto.Inherits.Forms.FormBase

#Region " Private Variables "

    ''' <summary>
    ''' Zero means no catalog was chosen. Only SaveData sets a real ID; cancelling and load failures
    ''' put it back to 0.
    ''' </summary>
    Private piCatalogID As Integer = 0
    Private pbDisableCancelButton As Boolean = False

#End Region

#Region " Public Properties "

    Public Property CatalogID() As Integer
        <DebuggerStepThrough> _
        Get
            Return piCatalogID
        End Get
        <DebuggerStepThrough> _
        Set(ByVal vRightHandSide As Integer)
            piCatalogID = vRightHandSide
        End Set
    End Property

    Public Property DisableCancelButton() As Boolean
        <DebuggerStepThrough> _
        Get
            Return pbDisableCancelButton
        End Get
        <DebuggerStepThrough> _
        Set(ByVal vRightHandSide As Boolean)
            pbDisableCancelButton = vRightHandSide
        End Set
    End Property

#End Region

#Region " Form Events "

    <DebuggerStepThrough> _
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            goLog.StartProc(String.Format("frmCatalogs.frmCatalogs_Load()"))

            ' Load the dataset
            LoadData()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then
                Debugger.Break()
            End If
            ' A failed load closes the dialog with no selection, so the caller sees 0.
            piCatalogID = 0
            Me.Close()
        End Try
    End Sub

#End Region

#Region " Methods "

    <DebuggerStepThrough> _
    Private Sub LoadData()
        Try
            goLog.StartProc(String.Format("frmCatalogs.frmCatalogs_LoadData()"))

            Using loDT As DataTable = goDatabase.GetDataTable("spGetCatalogs", "DT")

                If Not loDT Is Nothing Then
                    If loDT.Rows.Count > 0 Then
                        ' The list is cleared only when rows come back, so a null or empty table
                        ' leaves any existing items in place.
                        Me.lvCatalogs.Items.Clear()
                        For Each loDR As DataRow In loDT.Rows
                            ' The item key and text come from CatalogID and Label. The image index
                            ' is 0 when Password is empty and 1 otherwise; for example, a row with
                            ' Password "" gets image 0.
                            Dim loLI As System.Windows.Forms.ListViewItem = Me.lvCatalogs.Items.Add(loDR.Item("CatalogID").ToString, loDR.Item("Label").ToString, Convert.ToInt32(If(loDR.Item("Password").ToString.Length = 0, 0, 1)))
                            ' The ID is kept as text in Tag, and SaveData parses it back to an
                            ' integer.
                            loLI.Tag = loDR.Item("CatalogID").ToString
                        Next

                        ' Rows.Count > 0 guarantees that index 0 exists. Preselecting it means
                        ' SaveData has an item to read.
                        Me.lvCatalogs.Items(0).Selected = True
                    End If
                End If
            End Using

            ' This runs on every reload, but it only ever disables the button and never re-enables
            ' it.
            If pbDisableCancelButton Then Me.cmdClose.Enabled = False

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then
                Debugger.Break()
            End If
            piCatalogID = 0
            Me.Close()
        End Try
    End Sub

    <DebuggerStepThrough> _
    Private Sub SaveData()
        Try
            goLog.StartProc(String.Format("frmCatalogs.SaveData()"))

            ' With nothing selected, the form stays open and CatalogID keeps its previous value.
            If Me.lvCatalogs.SelectedItems.Count > 0 Then
                ' Tag "12" becomes CatalogID 12. A non-numeric Tag would throw here, and the form
                ' would stay open.
                piCatalogID = Convert.ToInt32(Me.lvCatalogs.SelectedItems(0).Tag)
                Me.Close()
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then
                Debugger.Break()
            End If
        End Try
    End Sub

#End Region

#Region " Page Events "

    <DebuggerStepThrough> _
    Private Sub lnkCreateCatalog_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCreateCatalog.LinkClicked
        Try
            goLog.StartProc(String.Format("frmCatalogs.lnkCreateCatalog_LinkClicked()"))

            Using loFrm As New frmCatalog With {.Action = frmCatalog.Actions.Create}

                loFrm.ShowDialog()

                ' Any other result leaves the current list untouched.
                If loFrm.Result = frmCatalog.Results.Completed Then LoadData()
            End Using

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then
                Debugger.Break()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Only logs entry and exit; no key is acted on.
    ''' </summary>
    <DebuggerStepThrough> _
    Private Sub lvCatalogs_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvCatalogs.KeyUp
        Try
            goLog.StartProc(String.Format("frmCatalogs.lvCatalogs_KeyUp()"))

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then
                Debugger.Break()
            End If
        End Try
    End Sub

    <DebuggerStepThrough> _
    Private Sub lvCatalogs_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvCatalogs.MouseDoubleClick
        Try
            goLog.StartProc(String.Format("frmCatalogs.lvCatalogs_MouseDoubleClick()"))

            Me.SaveData()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then
                Debugger.Break()
            End If
            If gbIsIDE Then
                Debugger.Break()
            End If
        End Try
    End Sub

    <DebuggerStepThrough> _
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            goLog.StartProc(String.Format("frmCatalogs.cmdClose_Click()"))

            ' Zero tells the caller the dialog was cancelled.
            piCatalogID = 0
            Me.Close()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then
                Debugger.Break()
            End If
        End Try
    End Sub

#End Region

End Class
