' Holds the main form's control fields, grouped by screen area, as Friend WithEvents members of a
' partial class derived from the Windows Forms Form class; nothing here creates, places or wires
' them, so each field stays Nothing until assigned, and any handler in the class naming one in a
' Handles clause is attached to whatever control the field holds and re-attached when the field is
' reassigned.
Partial Public Class InstantForm
    Inherits System.Windows.Forms.Form

#Region "Property form"
    ''' <summary>
    ''' Friend scope lets any code in the same assembly read or replace these controls, not only
    ''' this form; replacing one through its WithEvents field moves the Handles-bound events to the
    ''' new instance.
    ''' </summary>
    Friend WithEvents TextPropertyPassword As System.Windows.Forms.TextBox
    Friend WithEvents LabelPropertyPassword As System.Windows.Forms.Label
    Friend WithEvents LabelPropertyTitle As System.Windows.Forms.Label
    Friend WithEvents TextPropertyTitle As System.Windows.Forms.TextBox
    Friend WithEvents LabelPropertyUser As System.Windows.Forms.Label
    Friend WithEvents TextPropertyUser As System.Windows.Forms.TextBox
    Friend WithEvents TextPropertyConfirm As System.Windows.Forms.TextBox
    Friend WithEvents LabelDateInfoChange As System.Windows.Forms.Label
    Friend WithEvents LabelDateChange As System.Windows.Forms.Label
    Friend WithEvents LabelDateInfoCreate As System.Windows.Forms.Label
    Friend WithEvents LabelDateCreate As System.Windows.Forms.Label
    Friend WithEvents PictureProperty As System.Windows.Forms.PictureBox
    Friend WithEvents TextPropertyNote As System.Windows.Forms.TextBox
    Friend WithEvents PanelPropertyCommand As System.Windows.Forms.Panel
    Friend WithEvents ButtonOkProperty As System.Windows.Forms.Button
    ''' <summary>
    ''' An ImageList only stores images; a control shows one of them only after its ImageList
    ''' property and an image index or key are set to point here.
    ''' </summary>
    Friend WithEvents ImageListIcon As System.Windows.Forms.ImageList
    Friend WithEvents PicturePasswordStrength As System.Windows.Forms.PictureBox
#End Region

#Region "Automatic update"
    Friend WithEvents LabelNewRelease As System.Windows.Forms.Label
    Friend WithEvents LabelBeta As System.Windows.Forms.Label
#End Region

#Region "About form"
    Friend WithEvents AboutSplitPanel As System.Windows.Forms.SplitContainer
    Friend WithEvents WebCopyright As System.Windows.Forms.WebBrowser
    Friend WithEvents WebAbout As System.Windows.Forms.WebBrowser
    Friend WithEvents ApplicationDescription As System.Windows.Forms.Label
    Friend WithEvents ApplicationVersion As System.Windows.Forms.Label
    Friend WithEvents ApplicationCopyright As System.Windows.Forms.Label
    Friend WithEvents ApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents AboutMainPicture As System.Windows.Forms.PictureBox
#End Region

#Region "Info form"
    ''' <summary>
    ''' Unlike the other regions, these fields use the short names WebBrowser, Button and
    ''' PictureBox, which resolve to the Windows Forms types only through a project-level import,
    ''' since the file itself has no Imports statement.
    ''' </summary>
    Friend WithEvents WebBrowserInfo As WebBrowser
    Friend WithEvents InfoButtonDonation As Button
    Friend WithEvents InfoButtonInfo As Button
    Friend WithEvents InfoButtonVersion As Button
    Friend WithEvents InfoButtonHelp As Button
    Friend WithEvents InfoMainPicture As PictureBox
#End Region

#Region "Toolbar"
    Friend WithEvents ImageListTree As System.Windows.Forms.ImageList
    Friend WithEvents ToolMainSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolMainAbout As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolMainHelp As System.Windows.Forms.ToolStripButton
#End Region

#Region "Local option button"
    Friend WithEvents ButtonStatusOpenLastFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonStatusOptionSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonStatusMyDocuments As System.Windows.Forms.ToolStripMenuItem
#End Region

#Region "Trash tab"
    ''' <summary>
    ''' Declaring a TabPage field does not put the page on any tab control; it appears only once
    ''' code adds it to a control's TabPages collection.
    ''' </summary>
    Friend WithEvents TabPageTrash As System.Windows.Forms.TabPage
    Friend WithEvents TrashLabelInformation As System.Windows.Forms.Label
    Friend WithEvents TrashPanelCommand As System.Windows.Forms.Panel
    Friend WithEvents TrashButtonEmpty As System.Windows.Forms.Button
#End Region

#Region "Database option"
    Friend WithEvents DatabaseOptionPanelCommand As System.Windows.Forms.Panel
    Friend WithEvents DatabaseOptionButtonOk As System.Windows.Forms.Button
#End Region

#Region "Activity tab"
    Friend WithEvents TabPageActivity As System.Windows.Forms.TabPage
    Friend WithEvents DataGridActivity As System.Windows.Forms.DataGridView
    Friend WithEvents ToolActivity As System.Windows.Forms.ToolStrip
    Friend WithEvents ButtonActivityAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonActivityChange As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonActivityDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolActivitySeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonActivityExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonActivityImport As System.Windows.Forms.ToolStripButton
#End Region

#Region "Activity Statistic"
    Friend WithEvents TabPageStat As System.Windows.Forms.TabPage
    ''' <summary>
    ''' This is the only field typed outside System.Windows.Forms, so its events can be bound with
    ''' Handles only if ControlTabLess.TabLessControl itself declares them.
    ''' </summary>
    Friend WithEvents TabStatisticActivity As ControlTabLess.TabLessControl
    Friend WithEvents TabStatActivitiesUser As System.Windows.Forms.TabPage
#End Region

#Region "Setting tab"
    Friend WithEvents TabPageSetting As System.Windows.Forms.TabPage
    Friend WithEvents PanelSettingCommand As Panel
    Friend WithEvents ButtonOkSetting As Button
    Friend WithEvents TabControlSetting As TabControl
    Friend WithEvents TabPageSettingType As TabPage
    Friend WithEvents ToolSetDefaultListType As ToolStrip
    Friend WithEvents ToolSetDefaultListTypeLabel As ToolStripLabel
#End Region

End Class
