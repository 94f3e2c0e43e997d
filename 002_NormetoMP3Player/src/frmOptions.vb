' Declares the controls of the options form, which inherits a shared options base form, along with
' a color panel created for each instance, and handles the form's construction and disposal. The
' constructor calls the base constructor first and then InitializeComponent. Dispose frees the
' component container only on explicit disposal and passes the call on to the base class in every
' case.
Option Explicit On

Imports Normeto.Core
Imports Microsoft.Win32
Imports System.Windows.Forms.ColorDialog
Imports Normeto.Audio

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmOptions
    Inherits Global.Normeto.[Inherits].Forms.frmOptionsBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are declared WithEvents, so any handler bound through a Handles clause is
    ''' attached automatically whenever a control is assigned to its field.
    ''' </summary>
    Friend WithEvents lblPlaying As System.Windows.Forms.Label
    Friend WithEvents chkShowNotification As System.Windows.Forms.CheckBox
    Friend WithEvents pnlTrayIcon As Normeto.Controls.Panel
    Friend WithEvents lblTrayIconCatalogName As System.Windows.Forms.Label
    Friend WithEvents lblTrayIcon As System.Windows.Forms.Label
    Friend WithEvents imgTrayTop As System.Windows.Forms.PictureBox
    Friend WithEvents imgTraySkipAlbum As System.Windows.Forms.PictureBox
    Friend WithEvents imgTraySkipArtist As System.Windows.Forms.PictureBox
    Friend WithEvents imgTrayBookmark As System.Windows.Forms.PictureBox
    Friend WithEvents imgTraySep2 As System.Windows.Forms.PictureBox
    Friend WithEvents imgTrayBottom As System.Windows.Forms.PictureBox
    Friend WithEvents imgTrayDelete As System.Windows.Forms.PictureBox
    Friend WithEvents imgTrayExclude As System.Windows.Forms.PictureBox
    Friend WithEvents imgTraySep3 As System.Windows.Forms.PictureBox
    Friend WithEvents imgTrayExcludeAlbum As System.Windows.Forms.PictureBox
    Friend WithEvents imgTrayExcludeArtist As System.Windows.Forms.PictureBox
    Friend WithEvents imgTrayOpenFolder As System.Windows.Forms.PictureBox
    Friend WithEvents imgTraySep1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlMetadataSync As System.Windows.Forms.GroupBox
    Friend WithEvents cmdMetadataSyncExport As System.Windows.Forms.Button
    Friend WithEvents lblMetadataSync As System.Windows.Forms.Label
    Friend WithEvents cmdMetadataSyncImport As System.Windows.Forms.Button
    Friend WithEvents lvTracksObject As Normeto.Controls.ListView
    Friend WithEvents lvOptionsObject As Normeto.Controls.ListView
    Friend WithEvents txtShufflePlusCount As System.Windows.Forms.TextBox
    Friend WithEvents chkShufflePlus As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

    ''' <summary>
    ''' As a field initializer, this runs for each new form after the base constructor returns and
    ''' before InitializeComponent is called.
    ''' </summary>
    Private poColorPanel As New ColorPanel

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' The container is only touched on explicit disposal, not during finalization. The
            ' Nothing check covers a container that was never assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
