' Holds the main form's shared state: lists of text entries, flags for loading, scanning and
' alerts, and text counters. Seven WebClient fields are declared WithEvents, each paired by name
' with a Boolean that starts True. The constructor builds the designer controls, and Dispose
' releases the designer's component container before the base form.
Imports System.Net
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Management
Imports System.Drawing.Drawing2D
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public autoquarfile As String = ""


    ''' <summary>
    ''' Numeric initializers are converted here, so this field holds "0".
    ''' </summary>
    Private sigdetect1 As String = 0
    Private loadcomplete As Integer = 0
    Private canceled As Integer = 0
    Public partial1 As String = "Protection is partially disabled"
    ''' <summary>
    ''' Like sigdetect1, this String field starts as the text "0".
    ''' </summary>
    Private properform As String = 0
    Private skipregscan As Boolean = False
    Private vendorupdatec As Boolean = True
    Private silent As String = "1"


    Public isscanning As Boolean = False

    Private showscanner As Boolean = False

    ''' <summary>
    ''' The path is resolved once, when the form is constructed, to the current user's roaming
    ''' application data folder.
    ''' </summary>
    Private appData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    Private usbdb As New List(Of String)
    Private behdb As New List(Of String)
    Private rtpfs As New List(Of String)
    Private rtpremove As New List(Of String)
    Public md5s As New List(Of String)
    Private weblist As New List(Of String)
    Private weblist2 As New List(Of String)

    Private bytelist As New List(Of String)
    Private whitelist As New List(Of String)
    Private reglist As New List(Of String)
    Public rtpdb As New List(Of String)
    Public localwhitelist As New List(Of String)

    ''' <summary>
    ''' WithEvents lets methods of this class handle each client's events through Handles clauses;
    ''' separate instances matter because one WebClient cannot run two operations at once.
    ''' </summary>
    Private WithEvents ddownload As New WebClient
    Private WithEvents mdownload As New WebClient
    Private WithEvents hdownload As New WebClient
    Private WithEvents wdownload As New WebClient
    Private WithEvents webdownload As New WebClient
    Private WithEvents regdownload As New WebClient
    Private WithEvents vendordownload As New WebClient
    Private mupdatec As Boolean = True
    Private dupdatec As Boolean = True
    Private hupdatec As Boolean = True
    Private wupdatec As Boolean = True
    Private regupdatec As Boolean = True

    Private malvendor As New List(Of String)
    Private scannerlist As New List(Of String)

    Private watch As New Stopwatch
    Private loadset As Boolean = True
    ''' <summary>
    ''' The value 0 converts to False, so these Boolean flags start off.
    ''' </summary>
    Public startupalertb As Boolean = 0

    Public rtpalert As Boolean = 0
    Public cloudal As Boolean = 0
    Private isloading As Boolean = True
    ''' <summary>
    ''' These counters are Strings that start as "0", so any numeric use needs conversion back from
    ''' text.
    ''' </summary>
    Private rcount As String = 0
    Private r2count As String = 0
    Private r3count As String = 0
    Private r4count As String = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, when disposing is True, not
            ' during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this is in the Finally block, the base form is disposed even if
            ' components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
