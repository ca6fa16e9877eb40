' Declares the fields of the InstantForm window class: the Windows Forms controls it uses, and
' string and integer constants that serve as icon keys, setting keys, XML names, web paths and
' list indexes. Because the class is Partial, these declarations merge at compile time with every
' other Partial InstantForm declaration, so any method in the class can read them as ordinary
' members. The controls are Friend WithEvents, so methods that name them in a Handles clause
' attach to whatever object is stored in the field. The constants are fixed at compile time, so
' code that uses them rather than repeated literals stays consistent when a value changes.
Imports System.Globalization.CultureInfo
Imports System.Threading

Imports LibraryGlobal
Imports LibraryGlobal.Utility
Imports LibraryGlobal.UtilityWinForm
Imports LibraryGlobal.UtilityCrypt
Imports LibraryGlobal.UtilityCrypt.CryptEnum

Imports LibraryOffice.Spreadsheet

Imports ControlTabLess

Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports Microsoft.Win32

Imports Forms = System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class InstantForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the designer's non-visual components. It is Private, while the controls below are
    ''' Friend and so visible to the whole assembly.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' With WithEvents, assigning a new control to one of these fields moves every Handles-bound
    ''' handler to the new object, and setting the field to Nothing unhooks them.
    ''' </summary>
    Friend WithEvents ActivityBaseButtonOptionPublic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolActivitySeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LabelActivityCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ButtonUserStatOptionSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonUserStatOptionHideData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonUserStatOptionHideChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatabaseOptionMainLabel As System.Windows.Forms.Label
    Friend WithEvents AdminOptionMainLabel As System.Windows.Forms.Label
    Friend WithEvents ButtonUserStatOptionSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonUserStatOptionSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonUserStatOptionPeriodAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonUserStatOptionPeriodStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonUserStatOptionPeriodEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabStatActivitiesTop As System.Windows.Forms.TabPage
    Friend WithEvents ListTopTen As System.Windows.Forms.ListView
    ''' <summary>
    ''' Declared as a TabControl, not a TabPage, despite its prefix, so code using it gets
    ''' TabControl members such as TabPages and SelectedIndex.
    ''' </summary>
    Friend WithEvents TabPageInfoManual As System.Windows.Forms.TabControl
    Friend WithEvents TabPageIconHelp As System.Windows.Forms.TabPage
    Friend WithEvents TabPageUserHelp As System.Windows.Forms.TabPage
    Friend WithEvents GroupIconHelpMain As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each Panel, Label and PictureBox with the same digit forms a set. Panel5 matches Label5 and
    ''' PictureBox5, so keep the digits aligned when adding or renaming one.
    ''' </summary>
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupIconHelpActivity As System.Windows.Forms.GroupBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelInfoSetting As System.Windows.Forms.Label
    Friend WithEvents TabPageSettingStatus As System.Windows.Forms.TabPage
    ''' <summary>
    ''' There are seven numbered status sets, 1 through 7, each with a Color panel, a Text box and a
    ''' Label. Code that loops over them by number must cover all seven.
    ''' </summary>
    Friend WithEvents ActivityStatus1Color As System.Windows.Forms.Panel
    Friend WithEvents ActivityStatus1Text As System.Windows.Forms.TextBox
    Friend WithEvents ActivityStatus1Label As System.Windows.Forms.Label
    Friend WithEvents ActivityStatus2Label As System.Windows.Forms.Label
    Friend WithEvents ActivityStatus2Color As System.Windows.Forms.Panel
    Friend WithEvents ActivityStatus2Text As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Label13 has no matching Panel13 or PictureBox13, unlike the numbered sets above it.
    ''' </summary>
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ActivityStatus3Label As System.Windows.Forms.Label
    Friend WithEvents ActivityStatus3Color As System.Windows.Forms.Panel
    Friend WithEvents ActivityStatus3Text As System.Windows.Forms.TextBox
    Friend WithEvents ActivityStatus4Label As System.Windows.Forms.Label
    Friend WithEvents ActivityStatus4Color As System.Windows.Forms.Panel
    Friend WithEvents ActivityStatus4Text As System.Windows.Forms.TextBox
    Friend WithEvents ActivityStatus5Label As System.Windows.Forms.Label
    Friend WithEvents ActivityStatus5Color As System.Windows.Forms.Panel
    Friend WithEvents ActivityStatus5Text As System.Windows.Forms.TextBox
    Friend WithEvents ActivityStatus6Label As System.Windows.Forms.Label
    Friend WithEvents ActivityStatus6Color As System.Windows.Forms.Panel
    Friend WithEvents ActivityStatus6Text As System.Windows.Forms.TextBox
    Friend WithEvents ActivityStatus7Label As System.Windows.Forms.Label
    Friend WithEvents ActivityStatus7Color As System.Windows.Forms.Panel
    Friend WithEvents ActivityStatus7Text As System.Windows.Forms.TextBox
    Friend WithEvents ColumnActDate As DataGridViewTextBoxColumn
    Friend WithEvents ColumnActTime As DataGridViewTextBoxColumn
    Friend WithEvents ColumnActType As DataGridViewTextBoxColumn
    Friend WithEvents ColumnActCustomer As DataGridViewTextBoxColumn
    Friend WithEvents ColumnActPartner As DataGridViewTextBoxColumn
    Friend WithEvents ColumnActProject As DataGridViewTextBoxColumn
    Friend WithEvents ColumnActStatus As DataGridViewTextBoxColumn
    Friend WithEvents ColumnActNote As DataGridViewTextBoxColumn
    Friend WithEvents Id As DataGridViewTextBoxColumn
    Friend WithEvents ButtonActivityOption As ToolStripSplitButton
    Friend WithEvents ButtonActivityOptionCustomer As ToolStripMenuItem
    Friend WithEvents ButtonActivityOptionPartner As ToolStripMenuItem
    Friend WithEvents ButtonActivityOptionProject As ToolStripMenuItem
    Friend WithEvents ButtonActivityOptionStatus As ToolStripMenuItem
    Friend WithEvents ButtonActivityOptionNote As ToolStripMenuItem
    Friend WithEvents ToolActivitySeparator6 As ToolStripSeparator
    Friend WithEvents ButtonUserStatOptionSeparator4 As ToolStripSeparator
    Friend WithEvents ButtonUserStatOptionPeriodAM As ToolStripMenuItem
    Friend WithEvents ButtonUserStatOptionPeriodPM As ToolStripMenuItem
    Friend WithEvents DatabaseOptionCheckAutoSaving As CheckBox
    Friend WithEvents ButtonActivityCalendarVue As ToolStripButton
    Friend WithEvents ToolActivitySeparator7 As ToolStripSeparator

    ''' <summary>
    ''' InfoLabel and TitleLabel hold the same text but are separate constants, so changing one
    ''' leaves the other unchanged.
    ''' </summary>
    Private Const InfoLabel As String = "Instant"
    Private Const TitleLabel As String = "Instant"
    ''' <summary>
    ''' The value ends with a hyphen, so any text joined after it follows the hyphen with no space.
    ''' </summary>
    Private Const ActivityLabel As String = "Activity-"
    Private Const ActivitiesLabel As String = "Activities"
    ''' <summary>
    ''' These four fields start as Nothing. Code that reads them before they are assigned gets
    ''' Nothing, so string calls on them would throw a NullReferenceException.
    ''' </summary>
    Private theFormName As String
    Private currentActivityNode As TreeNode
    Private currentCredential As String
    Private currentRights As String
    ''' <summary>
    ''' The cIco constants are string keys that name icons. Two constants with the same value select
    ''' the same entry.
    ''' </summary>
    Private Const cIcoMain As String = "Main"
    Private Const cIcoOwn As String = "Own"
    Private Const cIcoOwnPrivate As String = "OwnPrivate"
    Private Const cIcoOwnRead As String = "OwnRead"
    Private Const cIcoGroup As String = "Group"
    Private Const cIcoActivities As String = "ActivityRecord"
    Private Const cIcoInfo As String = "Info"
    Private Const cIcoProfile As String = "Profile"
    Private Const cIcoStat As String = "Stat"
    Private Const cIcoOption As String = "Option"
    Private Const cIcoSetting As String = "Setting"
    Private Const cIcoProperty As String = "Property"
    Private Const cIcoType As String = "Type"
    Private Const cIcoCustomer As String = "Customer"
    Private Const cIcoPartner As String = "Partner"
    Private Const cIcoProject As String = "Project"
    Private Const cIcoTrash As String = "Trash"
    Private Const cIcoUser As String = "User"
    Private Const cIcoUserError As String = "UserError"
    Private Const cIcoColor As String = "Color"
    Private Const cIcoCustom As String = "Custom"
    Private Const cIcoRadio As String = "Radio"
    Private Const cIcoDate As String = "Date"
    Private Const cIcoWeb As String = "Web"
    Private Const cIcoLogin As String = "Login"
    ''' <summary>
    ''' The constant is named cIcoPassword but its value is "Key", so lookups use "Key".
    ''' </summary>
    Private Const cIcoPassword As String = "Key"
    Private Const cIcoNote As String = "Note"
    Private Const cIcoQuote As String = "Quote"
    ''' <summary>
    ''' cIcoStatus has the same value as cIcoNote ("Note"), so status and note entries get the same
    ''' key. Editing one constant does not change the other.
    ''' </summary>
    Private Const cIcoStatus As String = "Note"
    ''' <summary>
    ''' The cTag constants are fixed string keys. Renaming a value means any entry stored under the
    ''' old key is no longer found.
    ''' </summary>
    Private Const cTagBrowser As String = "DefaultBrowser"
    Private Const cTagCheckRelease As String = "LastCheckRelease"
    Private Const cTagLastDatabase As String = "LastDatabase"
    ''' <summary>
    ''' XmlLogin has the same value as cIcoLogin ("Login"), but the two are independent and can be
    ''' changed separately.
    ''' </summary>
    Private Const XmlLogin As String = "Login"
    Private Const XmlNotes As String = "Notes"
    ''' <summary>
    ''' These paths start with "/" and have no scheme or host, so they only form a full address once
    ''' joined to a base. For example, a base ending without a slash plus cWebProgramLink gives
    ''' "&lt;base&gt;/Instant/help/".
    ''' </summary>
    Private Const cWebProgramLink As String = "/Instant/help/"
    Private Const cWebProgramRelease As String = "/Version/instant.htm"
    Private Const cWebProgramHistory As String = "/Instant/help/version.html"
    ''' <summary>
    ''' groupData and groupTotal are index values 0 and 1. groupTopDuration also equals 0, so it
    ''' refers to the same position as groupData wherever both are used as indexes into one
    ''' collection.
    ''' </summary>
    Private Const groupData As Integer = 0
    Private Const groupTotal As Integer = 1
    Private Const groupTopDuration As Integer = 0
    ''' <summary>
    ''' The column indexes start at 1, so no constant here names column 0. Index 2 is colHour and
    ''' index 3 is colRatio; inserting a column before them shifts every index used with these
    ''' constants.
    ''' </summary>
    Private Const colCount As Integer = 1
    Private Const colHour As Integer = 2
    Private Const colRatio As Integer = 3
End Class
