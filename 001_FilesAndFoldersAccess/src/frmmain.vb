' Main window class holding the shared state for access-control work: folder and file security
' objects, rule collections, user and login state, a log buffer and file format version strings.
' The constructor builds the controls through InitializeComponent, and Dispose releases the
' component container before handing off to the base form.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Windows.Forms
Imports System.Security
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports Microsoft.Win32
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that handlers with Handles clauses attach to these menu items
    ''' automatically.
    ''' </summary>
    Friend WithEvents OpenItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangePathToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogInInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenItemPathToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AuthenticateAsSytemLastHopeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddATempListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveATempListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VisitTheHomePageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisitTheOfficialForumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Public UserID As SecurityIdentifier
    Public FolderAcc As DirectorySecurity
    Public FileAcc As FileSecurity
    Public Rules As AuthorizationRuleCollection
    Public ProgPath As String = ""
    Public SaveFile As List
    Public UsersFile As UsersList
    Public NotLogged As User
    Public LoggedUser As User
    Public Logged As Boolean = False
    Public Everyone As SecurityIdentifier
    Public LangID As Integer = 0
    Public Page As Integer = 0
    Public LineN As Integer = 0
    ''' <summary>
    ''' Field initializers run inside the constructor, so this records the moment the form instance
    ''' is created.
    ''' </summary>
    Public PringtingStartProcess As DateTime = Now
    ''' <summary>
    ''' An upper bound of -1 makes this a zero-length array rather than Nothing, so reading Length
    ''' gives 0 and a loop over it runs no times.
    ''' </summary>
    Public AddedUsers(-1) As frmsidmanager.User
    Public DoChangeUser As Boolean = False
    Public RAS As Boolean = False
    Public WinSize As Sizes
    Public AddedTmpList As Boolean = False
    ''' <summary>
    ''' Same as AddedUsers: the log starts as an empty array, not Nothing.
    ''' </summary>
    Public Log(-1) As String
    Public SaveLog As Boolean = False
    Public LogPath As String = ""

    'Versions
    Public Const ListFileVer As String = "2.0"
    ''' <summary>
    ''' As a Const, this version string is fixed at compile time.
    ''' </summary>
    Public Const UsersFileVer As String = "2.0"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container may be Nothing when the form holds no components that need disposing; the
        ' check prevents a NullReferenceException.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether or not disposing is true, so the base form always releases its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
