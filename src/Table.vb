' Declares the designer half of a Windows Forms window. The constructor builds the window's
' controls through InitializeComponent, and Dispose releases the component container before the
' base form tears down the window. The Friend fields give the rest of the class typed access to
' the window's parts: a menu strip with nested menu items, one button, a rich text box, two group
' boxes and many labels. Each field is WithEvents, so Handles clauses elsewhere in this class can
' attach to its events.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Table
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run before any other code in the constructor, because every control
    ''' field stays Nothing until it has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed if disposing the container
        ' throws.
        Try
            ' When disposing is False, the call comes from the finalizer, and managed objects must
            ' not be touched then. The container is Nothing when the designer added no component
            ' that needs it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call destroys the window handle and disposes the child controls the form
            ' owns.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new instance to any WithEvents field unhooks the old object's Handles-bound
    ''' handlers and hooks up the new one.
    ''' </summary>
    Friend WithEvents CmdNextTrick As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents PlayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewGameToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeNamesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnterYourNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnterWestNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnterNorthNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnterEastNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GameStatisticsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NumberWonLostToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteStatisticsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeSpeedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FastToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MediumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SlowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoSoundToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FullSoundToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblWname As System.Windows.Forms.Label
    Friend WithEvents LblEName As System.Windows.Forms.Label
    Friend WithEvents LblSname As System.Windows.Forms.Label
    Friend WithEvents LbNName As System.Windows.Forms.Label
    Friend WithEvents StatusArea As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LblLowHigh As System.Windows.Forms.Label
    Friend WithEvents LblWinLose As System.Windows.Forms.Label
    Friend WithEvents LblWUnits As System.Windows.Forms.Label
    Friend WithEvents LblSUnits As System.Windows.Forms.Label
    Friend WithEvents LblTarget As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LblTheirTricks As System.Windows.Forms.Label
    Friend WithEvents LblYourTricks As System.Windows.Forms.Label
    Friend WithEvents LblDummy As System.Windows.Forms.Label
    ''' <summary>
    ''' There are four played labels and four dealer labels below, one of each for every compass
    ''' seat, so code that works per seat needs all four.
    ''' </summary>
    Friend WithEvents EastPlayed As System.Windows.Forms.Label
    Friend WithEvents SouthPlayed As System.Windows.Forms.Label
    Friend WithEvents WestPlayed As System.Windows.Forms.Label
    Friend WithEvents NorthPlayed As System.Windows.Forms.Label
    Friend WithEvents DealerWest As System.Windows.Forms.Label
    Friend WithEvents DealerEast As System.Windows.Forms.Label
    Friend WithEvents DealerNorth As System.Windows.Forms.Label
    Friend WithEvents DealerSouth As System.Windows.Forms.Label
    Friend WithEvents TheHelpFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LblInfo As System.Windows.Forms.Label
End Class
