' Form1 is the main window. Its constructor builds the designer controls, and its Dispose releases
' them. It also holds the state shared by its handlers (speech delays from settings, round
' counters, name and winner lists, a Random and a riddle dictionary) and binds native text and
' speech functions from vzdapi.dll.
Imports System.Threading
Imports System.Security.Permissions

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run before any handler or field access touches the designer-created
    ''' controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' Managed components are released only on an explicit Dispose; on the finalizer path
            ' (disposing False) they are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents SubtractAPointToSelectedPlayerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ListPlayersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ListPlayersToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TiebreakerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JackpotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OverrideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Both delays are copied from My.Settings once, when the form is constructed, so later
    ''' settings changes do not reach them.
    ''' </summary>
    Public TalkDelay As Double = My.Settings.TalkDelay
    Public ESPDelay As Double = My.Settings.ESPDelay

    Public eachRound As Integer
    Dim intRound As Integer = 0
    Dim WorldNotFound As Boolean = False
    ''' <summary>
    ''' ArrayList items are untyped Objects, so readers must cast them.
    ''' </summary>
    Dim names As New ArrayList
    Dim dpWinners As New ArrayList
    ''' <summary>
    ''' One shared Random keeps successive draws from repeating a time-based seed.
    ''' </summary>
    Dim rnd As New Random


    Private GetHost As String

    Dim dicRiddles As New Dictionary(Of Integer, RiddleClass)
    Dim m_SortingColumn As ColumnHeader

    ''' <summary>
    ''' Declare entries bind lazily, so a missing vzdapi.dll raises DllNotFoundException only at the
    ''' first call, not when the form loads.
    ''' </summary>
    Private Declare Function DapiStart Lib "vzdapi.dll" (ByVal AppName As String) As Boolean
    Private Declare Function DapiStop Lib "vzdapi.dll" () As Integer
    Private Declare Function DapiIsVZThere Lib "vzdapi.dll" () As Boolean
    Private Declare Function DapiGetText Lib "vzdapi.dll" (ByVal Buffer As String, ByVal length As Integer, ByVal Timeout As Integer) As String
    Private Declare Function DapiSpeak Lib "vzdapi.dll" (ByVal txt As String, ByVal Timeout As Integer) As Boolean
    Private Declare Function DapiESP Lib "vzdapi.dll" (ByVal Avatar As String, ByVal txt As String, ByVal Timeout As Integer) As Boolean

End Class
