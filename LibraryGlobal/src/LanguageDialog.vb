' Declares part of a Windows Forms dialog: the toolbar, menu, status-bar, panel, label and
' text-box controls it holds, plus a reference to a Language object from the imported LanguageMgnt
' namespace. Each control field is Friend WithEvents, so a method in this partial class that names
' it in a Handles clause is wired to its events, and assigning a new control to the field moves
' those handlers to it. These fields only hold references and create no controls.
Imports LanguageMgnt

''' <summary>
''' Class for displaying the form for managing language for the application
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LanguageDialog
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolSeparatorLanguage2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A ToolStripSplitButton has its own click area plus a drop-down arrow, so a click on the
    ''' button and a choice from its drop-down items are separate events.
    ''' </summary>
    Friend WithEvents ButtonBingConfigurationCountry As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ButtonBingConfigurationCountrySource As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonBingConfigurationCountryDestination As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonBingTranslateCountApplication As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonBingTranslateCountMessage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonBingTranslateCountClass As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonBingTranslateCountControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusMain As System.Windows.Forms.StatusStrip
    Friend WithEvents LabelStatusInfo As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' This is a status label rather than a button type, so clicks on it come through the label's
    ''' Click event.
    ''' </summary>
    Friend WithEvents ButtonStatusError As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so a Tick handler can change the status
    ''' labels directly.
    ''' </summary>
    Friend WithEvents TimerStatusError As System.Windows.Forms.Timer
    Friend WithEvents ToolMessageLabelSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WindowNameLabelCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ClassNameLabelCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolClassSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonImportControlINI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonImportControlPHP As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The combo box is hosted in a ToolStrip, so its items are read and changed through its Items
    ''' collection.
    ''' </summary>
    Friend WithEvents CountryList As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ButtonMergeDatabase As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSeparatorLanguage3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelInfoCountry As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CountryNote As System.Windows.Forms.TextBox
    Friend WithEvents CountryNoteLabel As System.Windows.Forms.Label
    Friend WithEvents DatabaseFileLabel As System.Windows.Forms.Label
    Friend WithEvents DatabaseLabelVersion As System.Windows.Forms.Label
    Friend WithEvents PanelInfoVersion As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' The major and minor version boxes hold plain text, so code reading a version from them must
    ''' parse it and handle blank or non-numeric input.
    ''' </summary>
    Friend WithEvents TextVersionMajor As System.Windows.Forms.TextBox
    Friend WithEvents TextVersionMinor As System.Windows.Forms.TextBox
    Friend WithEvents CountryTitleLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents CountryTitle As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ButtonApplyInformationChange As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSeparatorLanguage4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonSearchControlID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonSearchControlSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonSearchMessageSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonSearchClassSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonSearchApplicationSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonImportClassLNG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonImportClassSep1 As System.Windows.Forms.ToolStripSeparator

    'Label Info definition
    Private Const InfoLabel As String = "LanguageDialog"
    ''' <summary>
    ''' Not declared WithEvents, so no Handles clause can bind to this object's events, and it stays
    ''' Nothing until something assigns it.
    ''' </summary>
    Private theLanguageDB As Language

End Class
