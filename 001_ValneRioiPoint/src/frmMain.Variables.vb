Imports System.ComponentModel
Imports System.Resources
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables"


    Private _canconnect As Boolean = True

    Private _running As Boolean = False

    'the _firsttimeconnect variable is true at the 
    'firs program execution, and serve to show
    'the connection splash message, and is become
    'false after the first connection is established
    Private _firsttimeconnect As Boolean = True

    'this variable serve for manage more device of
    'connection states lost => messagebox screen,
    '
    Private _firsttimeconnectionerror As Boolean = True

    Private _LastWindowState As FormWindowState = FormWindowState.Normal

    'this var is used to store the last added player  name
    Private _lastcreatedplayer As String = ""

    'this var is used to store the last added group  name
    Private _lastcreatedgroup As String = ""

    'this var is used to store the last created playlist name
    Private _lastcreatedplaylist As String = ""

    'this var is used to store the last created ticker name
    Private _lastcreatedticker As String = ""

    Private _televisionset As Boolean = False

#End Region

    ''' <summary>
    ''' InitializeComponent has to run before any designer-created control is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose, not from the finalizer,
            ' and components stays Nothing when the designer adds none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form still runs its cleanup even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
