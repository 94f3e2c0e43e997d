Imports Normeto.Core
Imports Normeto.Inherits

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOptions
    Inherits Normeto.Inherits.Forms.frmOptionsBase

#Region "  Declarations  "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkClearActorImageCache As System.Windows.Forms.CheckBox
    Friend WithEvents cmdTMDBOpenCache As System.Windows.Forms.Button
    Friend WithEvents chkClearImageCache As System.Windows.Forms.CheckBox
    Friend WithEvents chkClearJsonCache As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableTMDB As System.Windows.Forms.CheckBox
    Friend WithEvents cmdTMDBMissing As System.Windows.Forms.Button
    Friend WithEvents lblTMDBMissing As System.Windows.Forms.Label
    Friend WithEvents lvTMDBMissing As Controls.PKListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkTMDBCacheOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lvCatalogs As Controls.PKListViewDnD
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkWatchedSync As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' This field initializer runs before the constructor body, so the color panel already exists
    ''' when InitializeComponent runs and when any event fires during it.
    ''' </summary>
    Private poColorPanel As New ColorPanel

#End Region

#Region "  Form Events  "

#End Region

#Region "  Constructors  "

    ' Purpose : Constructor procedure
    '  Created: 7/21/2010
    ' Modified: 2/22/2018

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is still disposed if releasing the component
        ' container throws, so its handle and child controls are never leaked by that failure.
        Try
            ' The container is only released on an explicit Dispose call, not from the finalizer,
            ' where managed objects it holds may already be finalized. It stays Nothing when
            ' nothing was added to it, hence the null test.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The disposing flag is passed through unchanged so frmOptionsBase can apply the same
            ' managed-versus-finalizer rule to what it owns.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
