Option Explicit

Imports TSSFL.Main
Imports TSSFL.UIControl
Imports TSSFL.Security
Imports Ionic.Zip
Imports System.Threading
Imports mshtml
Imports System.Net.Mail
Imports Starksoft.Net.Proxy

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lWhC As Label
    Friend WithEvents lAqC As Label
    Friend WithEvents lFuC As Label
    Friend WithEvents lBluC As Label
    Friend WithEvents lYeC As Label
    Friend WithEvents lLiC As Label
    Friend WithEvents lReC As Label
    Friend WithEvents lSiC As Label
    Friend WithEvents lGraC As Label
    Friend WithEvents lTeC As Label
    Friend WithEvents lPuC As Label
    Friend WithEvents lNaC As Label
    Friend WithEvents lOlC As Label
    Friend WithEvents lGrC As Label
    Friend WithEvents lMaC As Label
    Friend WithEvents lBlC As Label
    Friend WithEvents bLine As Button
    Friend WithEvents bBackground As Button
    Friend WithEvents lProgress As Label
    Friend WithEvents lAcc As Label
    Friend WithEvents bViewAccs As Button
    ''' <summary>
    ''' Holds typed recipients and is shown only while rbFile is unchecked. ToneInterface copies its
    ''' width to tbCC, tbBCC and lbFilter. Pressing Enter here while lbFilter shows a selection
    ''' replaces the word at the caret with that suggestion.
    ''' </summary>
    Friend WithEvents lTo As Label
    Friend WithEvents tbTo As TextBox
    Friend WithEvents tbSubject As TextBox
    Friend WithEvents pUseFileButtons As Panel
    ''' <summary>
    ''' Clicking lRecFileTo clicks this button once a file has been chosen. While the label still
    ''' shows the sel_rec text, it clicks bSelRecFileTo instead.
    ''' </summary>
    Friend WithEvents bViewRecFile As Button
    Friend WithEvents bSelRecFileTo As Button
    Friend WithEvents pInputRecButtons As Panel
    Friend WithEvents bSaveRec As Button
    Friend WithEvents bClsRec As Button
    Friend WithEvents bSelRec As Button
    Friend WithEvents pToType As Panel
    Friend WithEvents rbRecs As RadioButton
    ''' <summary>
    ''' When checked, it shows lRecFileTo and pUseFileButtons and hides tbTo, bHelpTo and
    ''' pInputRecButtons. Any change to it marks the template as changed.
    ''' </summary>
    Friend WithEvents rbFile As RadioButton
    Friend WithEvents lRecFileTo As Label
    Friend WithEvents pEmailType As Panel
    Friend WithEvents rbRich As RadioButton
    ''' <summary>
    ''' When checked, tbBody is shown in place of the tab control tcR, and the template is marked as
    ''' changed.
    ''' </summary>
    Friend WithEvents rbPlain As RadioButton
    Friend WithEvents pPriority As Panel
    Friend WithEvents rbHigh As RadioButton
    Friend WithEvents rbNormal As RadioButton
    Friend WithEvents rbLow As RadioButton
    Friend WithEvents lPriority As Label
    Friend WithEvents lType As Label
    ''' <summary>
    ''' Like the priority buttons, toggling it only marks the template as changed.
    ''' </summary>
    Friend WithEvents cbRRR As CheckBox
    Friend WithEvents pAtts As Panel
    Friend WithEvents bCls As Button
    Friend WithEvents bDel As Button
    Friend WithEvents bRun As Button
    Friend WithEvents bFolders As Button
    Friend WithEvents bFiles As Button
    Friend WithEvents lAtts As Label
    ''' <summary>
    ''' Each item's Tag holds the attachment's full path. AttachFiles compares these paths
    ''' case-insensitively to skip duplicates, and each icon index points into ilAtts.
    ''' </summary>
    Friend WithEvents tlvAtts As TListView
    Friend WithEvents msShortcuts As MenuStrip
    Friend WithEvents tsmiShortcuts As ToolStripMenuItem
    Friend WithEvents tsmiSendS As ToolStripMenuItem
    Friend WithEvents tsmiNewS As ToolStripMenuItem
    Friend WithEvents tsmiFindS As ToolStripMenuItem
    Friend WithEvents tsmiOptS As ToolStripMenuItem
    ''' <summary>
    ''' Suggestion list for the recipient boxes, sized to tbTo's width. Every toolbar click hides
    ''' it.
    ''' </summary>
    Friend WithEvents lbFilter As ListBox
    ''' <summary>
    ''' If it has no items when the startup timer fires, the user is asked whether to create an SMTP
    ''' account. Any selection change marks the template as changed.
    ''' </summary>
    Friend WithEvents cbAcc As ComboBox
    Friend WithEvents tsmiLogS As ToolStripMenuItem
    ''' <summary>
    ''' The SizeChanged and SplitterMoved events of all four split containers lay the window out
    ''' again through ToneInterface.
    ''' </summary>
    Friend WithEvents scMain As SplitContainer
    Friend WithEvents scLeft As SplitContainer
    Friend WithEvents scRight As SplitContainer
    Friend WithEvents pHeader As Panel
    Friend WithEvents lCC As Label
    Friend WithEvents bHelpTo As Button
    ''' <summary>
    ''' ToolbarClicked picks its action by the item's Name, so renaming a toolbar button stops its
    ''' case from matching.
    ''' </summary>
    Friend WithEvents tsbSend As ToolStripButton
    Friend WithEvents tsbNew As ToolStripButton
    Friend WithEvents tss2 As ToolStripSeparator
    Friend WithEvents tsddbInsert As ToolStripDropDownButton
    Friend WithEvents tsmiSign As ToolStripMenuItem
    Friend WithEvents tsmiMacro As ToolStripMenuItem
    Friend WithEvents tsmiRec As ToolStripMenuItem
    Friend WithEvents tsmiSend As ToolStripMenuItem
    Friend WithEvents tsmiMy As ToolStripMenuItem
    Friend WithEvents tsmiOth As ToolStripMenuItem
    Friend WithEvents tsmiText As ToolStripMenuItem
    Friend WithEvents tsddbEdit As ToolStripDropDownButton
    Friend WithEvents tsmiAll As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents tsmiCut As ToolStripMenuItem
    Friend WithEvents tsmiCopy As ToolStripMenuItem
    Friend WithEvents tsmiPaste As ToolStripMenuItem
    Friend WithEvents tsmiDel As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents tsmiUndo As ToolStripMenuItem
    Friend WithEvents tsmiRedo As ToolStripMenuItem
    Friend WithEvents tsbFind As ToolStripButton
    Friend WithEvents tsbMacros As ToolStripButton
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents tsbPrompts As ToolStripButton
    Friend WithEvents tsbBR As ToolStripButton
    Friend WithEvents tsbOpt As ToolStripButton
    Friend WithEvents tsddbTools As ToolStripDropDownButton
    Friend WithEvents tsmiSAB As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    ''' <summary>
    ''' LoadQueue fills it from the queue file on a background thread, making every change through
    ''' Invoke. Each item's Tag holds the full scheduled Date, and selecting an item selects the
    ''' template with the same name.
    ''' </summary>
    Friend WithEvents tlvQueue As TListView
    Friend WithEvents chTemp As ColumnHeader
    Friend WithEvents chSTime As ColumnHeader
    ''' <summary>
    ''' Panel1 holds the schedule list and Panel2 the queue list. ToneInterface sizes each list to
    ''' its panel.
    ''' </summary>
    Friend WithEvents scLB As SplitContainer
    Friend WithEvents tsmiODL As ToolStripMenuItem
    Friend WithEvents tsddbLang As ToolStripDropDownButton
    Friend WithEvents tsmiTrans As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents tsddbLogs As ToolStripDropDownButton
    Friend WithEvents tsmiServiceLog As ToolStripMenuItem
    Friend WithEvents tsmiLogViewer As ToolStripMenuItem
    Friend WithEvents tsmiVT As ToolStripMenuItem
    Friend WithEvents tsmiNew As ToolStripMenuItem
    Friend WithEvents zalvinia2 As ToolStripSeparator

    ''' <summary>
    ''' Set to False while tlvTemps_SelectedIndexChanged loads a template, then True again once the
    ''' load is done.
    ''' </summary>
    Private _suggestRecipients As Boolean
    ''' <summary>
    ''' True only inside ni_Click, so that Me_Resize does not hide the window while it is being
    ''' restored.
    ''' </summary>
    Private _showingFromTray As Boolean
    Private _activeTB As TextBox
    ''' <summary>
    ''' While true, selecting a template neither saves nor loads anything.
    ''' </summary>
    Private _saving As Boolean
    ''' <summary>
    ''' Holds the last scLeft splitter distance recorded while both panels had size. _right and
    ''' _main do the same for scRight and scMain.
    ''' </summary>
    Private _left As Integer
    Private _right As Integer
    Private _main As Integer
End Class
