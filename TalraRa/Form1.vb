' Holds the state of the main Windows Forms window: designer-created controls, a large set of
' String fields, worker Thread references, and two native entry points. The controls are declared
' WithEvents, so any method with a matching Handles clause is wired to their events when the field
' is assigned. The String fields start as Nothing, and the Thread fields stay Nothing until code
' assigns a started or new Thread to them. MoveFileEx and ZwTerminateProcess give direct access to
' Win32 file moves and native process termination. No methods or event handlers are declared here,
' so no order of calls is imposed by these declarations.
Imports System.IO
Imports System.Threading
Imports Microsoft.Win32
Imports System.Net
Imports System.Security.Cryptography
Imports System.Management
Imports System.Runtime.InteropServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes each of these fields a property underneath: assigning a new control to one
    ''' detaches Handles-clause handlers from the old instance and attaches them to the new one, and
    ''' setting it to Nothing unhooks them entirely.
    ''' </summary>
    Friend WithEvents FormMenu As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents settingstab As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyClipToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    ''' <summary>
    ''' FileSystemWatcher raises Changed, Created, Deleted and Renamed events on a thread-pool
    ''' thread unless its SynchronizingObject is set, so a handler touching controls from that
    ''' thread must marshal through Invoke or BeginInvoke.
    ''' </summary>
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    ''' <summary>
    ''' A NotifyIcon left visible when the process ends can linger in the notification area until
    ''' the mouse passes over it; setting Visible to False or disposing it removes the icon
    ''' immediately.
    ''' </summary>
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    ''' <summary>
    ''' A ContextMenuStrip shows only when attached to a control's ContextMenuStrip property, to a
    ''' NotifyIcon, or when its Show method is called; the ToolStripMenuItem fields around it are
    ''' its entries.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSystemWatcher2 As System.IO.FileSystemWatcher
    Friend WithEvents updatetab As System.Windows.Forms.Panel
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Panel37 As System.Windows.Forms.Panel
    Friend WithEvents Panel38 As System.Windows.Forms.Panel
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    ''' <summary>
    ''' System.Windows.Forms.Timer ticks on the UI thread through the message loop, so Tick handlers
    ''' may update controls directly, but any long work inside them freezes the window until it
    ''' returns.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents threatstab As System.Windows.Forms.Panel
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    ''' <summary>
    ''' ListView items take one text per column: the item's own Text fills ColumnHeader1, and each
    ''' SubItems entry fills the next column such as ColumnHeader2.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents AddToWhitelistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents scannertab As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents timesec As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    ''' <summary>
    ''' ProgressBar.Value must stay within Minimum and Maximum (0 and 100 unless changed); for
    ''' example, assigning 101 with the default range throws ArgumentOutOfRangeException, so
    ''' computed percentages need clamping before assignment.
    ''' </summary>
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents files As System.Windows.Forms.Label
    Friend WithEvents threats As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents AddToWhitelistToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents scantab As System.Windows.Forms.Panel
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Panel39 As System.Windows.Forms.Panel
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Panel40 As System.Windows.Forms.Panel
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Timer6 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ChangeToToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScanNowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeeProtectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolboxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GoToSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip5 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdatesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProtectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnableGameModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer7 As System.Windows.Forms.Timer
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Panel31 As System.Windows.Forms.Panel
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Button23 As System.Windows.Forms.Button
    ''' <summary>
    ''' A ComboBox's SelectedIndex is -1 when nothing is selected, so reading SelectedItem in that
    ''' state gives Nothing.
    ''' </summary>
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label

    'Labels to show the language result
    Dim adwaredetection As String
    ''' <summary>
    ''' Unlike the controls above, these fields are set only by code, so each is Nothing until
    ''' assigned; the VB = operator and &amp; concatenation treat Nothing like an empty string, but
    ''' calling a String method on one throws NullReferenceException.
    ''' </summary>
    Dim updatingstate As String
    Dim siteblocked As String
    Dim dbloadfail As String
    ''' <summary>
    ''' Enable, unsecure, secure and Disabled are Public so code outside the form can read them
    ''' through a form instance, while every field declared with Dim at class level is Private.
    ''' </summary>
    Public enable As String
    Public unsecure As String
    Public secure As String
    ''' <summary>
    ''' Corrupt is the only Integer in this block and starts at 0, so a check against 0 is true
    ''' until code assigns a value.
    ''' </summary>
    Dim corrupt As Integer
    Dim loaderror As String
    Dim outdated2 As String
    Dim cancelscan_confirmation As String
    Dim lngfile As String
    Dim quickscan1 As String
    Dim secure2 As String
    Public Disabled As String
    Dim never As String
    Dim Complete As String
    Dim selectdir As String
    Dim lastscan2 As String
    Dim Quarantined As String
    Dim path1 As String
    Dim tname As String
    Dim Malware As String
    Dim Registryscan As String
    Dim Low As String
    Dim Medium As String
    Dim High As String
    Dim HighestP As String
    Dim HighP As String
    Dim NormalP As String
    Dim LowP As String
    Dim LowestP As String
    Dim Inprogress As String
    Dim Alreadychecking As String
    Dim Threatsquarantined As String
    Dim connectfail As String
    Dim internetcheck As String
    Dim MenuItem2 As String
    Dim MenuItem3 As String
    Dim AddtoWhitelistMenuItem1 As String
    Dim AddtoWhitelistMenuItem As String
    Dim MenuItem4 As String
    Dim CopyClipMenuItem As String
    Dim ChangeToMenuItem As String
    Dim CheckForUpdatesMenuItem As String
    Dim CheckForUpdatesMenuItem1 As String
    Dim CloseMenuItem As String
    Dim EnableGameModeMenuItem As String
    Dim GoToSettingsMenuItem As String
    Dim HistoryMenuItem As String
    Dim ProtectionMenuItem As String
    Dim ScanNowMenuItem As String
    Dim SeeProtectionMenuItem As String
    Dim ToolboxMenuItem As String
    Dim contextmenuitem As String
    Dim lng As String
    Dim MenuItem1 As String
    Dim MenuItem10 As String
    Dim MenuItem11 As String
    Dim MenuItem12 As String
    Dim MenuItem13 As String
    Dim MenuItem14 As String
    Dim MenuItem15 As String
    Dim MenuItem16 As String
    Dim MenuItem17 As String
    Dim MenuItem18 As String
    Dim MenuItem5 As String
    Dim MenuItem6 As String
    Dim MenuItem7 As String
    Dim MenuItem8 As String
    Dim MenuItem9 As String
    Dim quickaction_settings As String
    Dim quickaction_toolbox As String
    Dim quickaction_protection As String
    Dim quickaction_history As String
    Dim quickaction_update As String
    Dim quickaction_scan As String
    Dim erroroccurred As String
    Dim updating As String
    Dim Clean As String
    Dim Remove As String
    Dim Quarantine1 As String
    Dim Askuser As String
    Dim removed As String
    Dim selectfile As String
    Dim pause As String
    Dim resumescan As String
    Dim whitelisted As String
    Dim uptodate As String
    Dim outdated As String
    Dim heurdbcorruption As String
    Dim loadingscan As String
    Dim detectedthreats As String
    Dim scannedfiles As String
    Dim datetime1 As String
    Dim scanreport As String
    Dim checkingforupd As String
    Dim fullscan1 As String
    Dim restored As String
    Dim rscan As String
    ''' <summary>
    ''' Drag, mousex and mousey are fields rather than locals, so their values persist between
    ''' separate event-handler calls; drag starts False and both coordinates start at 0.
    ''' </summary>
    Dim drag As Boolean
    Dim vendorupd As String
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' A Thread object can be started only once; calling Start again on a finished thread throws
    ''' ThreadStateException, so rerunning work needs a New Thread stored back into the field, and a
    ''' field still Nothing throws NullReferenceException if used.
    ''' </summary>
    Dim behaviorguard As Thread
    Dim fileguard As Thread
    Dim behaviorrtp As Thread
    Dim updatework As Thread
    Dim fixdb As Thread
    ''' <summary>
    ''' Value 4 is the Win32 flag that queues the move for the next system start instead of doing it
    ''' now; with a Nothing destination, MoveFileEx queues the source file for deletion at that
    ''' start.
    ''' </summary>
    Public Const MOVEFILE_DELAY_UNTIL_REBOOT As Integer = &H4
    ''' <summary>
    ''' The Alias targets the ANSI export, and a Declare without Ansi or Unicode marshals String
    ''' parameters as ANSI, which matches it; the function returns nonzero on success and zero on
    ''' failure, and VB Declare sets SetLastError so Marshal.GetLastWin32Error gives the cause.
    ''' </summary>
    Declare Function MoveFileEx Lib "kernel32" Alias "MoveFileExA" (ByVal lpExistingFileName As String, ByVal lpNewFileName As String, ByVal dwFlags As Integer) As Integer
    ''' <summary>
    ''' Returns an NTSTATUS code rather than a Boolean: 0 means success and negative values mean
    ''' failure; the handle must carry terminate access to the target process, and ExitStatus
    ''' becomes that process's exit code.
    ''' </summary>
    <DllImport("ntdll.dll")> _
    Public Shared Function ZwTerminateProcess(<[In](), [Optional]()> ByVal ProcessHandle As System.IntPtr, <[In]()> ByVal ExitStatus As Integer) As Integer
    End Function
    ''' <summary>
    ''' Like the other Thread fields, this holds only a reference; it is Nothing until code assigns
    ''' a Thread to it.
    ''' </summary>
    Dim scannerThread As Thread
    ''' <summary>
    ''' One Dim with a trailing As clause gives every listed name that type, so both bytes and byt
    ''' are Strings, not a byte array.
    ''' </summary>
    Dim bytes, byt As String
    ''' <summary>
    ''' The list itself is not created here, so rslts is Nothing until code assigns New List(Of
    ''' String); calling Add before then throws NullReferenceException.
    ''' </summary>
    Dim rslts As List(Of String)
    ''' <summary>
    ''' Quick, full and custom are three separate Thread slots, so one holding a running thread does
    ''' not stop code from starting another in a different slot; any check that only one runs at a
    ''' time must look at all three.
    ''' </summary>
    Dim quick As Thread
    Dim full As Thread
    Dim custom As Thread
    Dim webguard As Thread
    ''' <summary>
    ''' Both names are Strings because the single As clause applies to each.
    ''' </summary>
    Dim scanstatus, scanned As String
    ''' <summary>
    ''' All six names share the one As String clause and start as Nothing, so comparing any of them
    ''' with a value read elsewhere before assignment compares against Nothing.
    ''' </summary>
    Dim mupd, dupd, hupd, webupd, whiteupd, regupd As String


End Class
