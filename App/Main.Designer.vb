Partial Class Main
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.ts = New System.Windows.Forms.ToolStrip()
        Me.tsbNew = New System.Windows.Forms.ToolStripButton()
        Me.tsddbSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbSend = New System.Windows.Forms.ToolStripButton()
        Me.zalvinia2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsddbInsert = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiSign = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMacro = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSend = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOth = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiText = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsddbEdit = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbFind = New System.Windows.Forms.ToolStripButton()
        Me.tsddbToggle = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiTemps = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSche = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHeader = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiContent = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbMacros = New System.Windows.Forms.ToolStripButton()
        Me.tsddbLogs = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiLogViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiServiceLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbPrompts = New System.Windows.Forms.ToolStripButton()
        Me.tsbBR = New System.Windows.Forms.ToolStripButton()
        Me.tsbOpt = New System.Windows.Forms.ToolStripButton()
        Me.tsddbTools = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiSAB = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsddbLicense = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiLView = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLBuy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLRetrieve = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSteps = New System.Windows.Forms.ToolStripButton()
        Me.tsddbHelp = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVT = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSteps = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiODL = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFAQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiBlog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiTrans = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRecommend = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCheckVer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiHFB = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiHTwitter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsddbLang = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsc = New System.Windows.Forms.ToolStripContainer()
        Me.scMain = New System.Windows.Forms.SplitContainer()
        Me.scLeft = New System.Windows.Forms.SplitContainer()
        Me.pTemps = New System.Windows.Forms.Panel()
        Me.lTL = New System.Windows.Forms.Label()
        Me.bRename = New System.Windows.Forms.Button()
        Me.bAdd = New System.Windows.Forms.Button()
        Me.bRemove = New System.Windows.Forms.Button()
        Me.tlvTemps = New TSSFL.UIControl.TListView()
        Me.chName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.scLB = New System.Windows.Forms.SplitContainer()
        Me.pSche = New System.Windows.Forms.Panel()
        Me.lSche = New System.Windows.Forms.Label()
        Me.bDelS = New System.Windows.Forms.Button()
        Me.bAddS = New System.Windows.Forms.Button()
        Me.bClsS = New System.Windows.Forms.Button()
        Me.tlvSche = New TSSFL.UIControl.TListView()
        Me.chType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chRepeat = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.pQueue = New System.Windows.Forms.Panel()
        Me.lQueue = New System.Windows.Forms.Label()
        Me.bDelQ = New System.Windows.Forms.Button()
        Me.bClsQ = New System.Windows.Forms.Button()
        Me.tlvQueue = New TSSFL.UIControl.TListView()
        Me.chTemp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chSTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.scRight = New System.Windows.Forms.SplitContainer()
        Me.pHeader = New System.Windows.Forms.Panel()
        Me.bHelpTime = New System.Windows.Forms.Button()
        Me.cbOBO = New System.Windows.Forms.CheckBox()
        Me.rbCustom = New System.Windows.Forms.RadioButton()
        Me.rbActual = New System.Windows.Forms.RadioButton()
        Me.dtpT = New System.Windows.Forms.DateTimePicker()
        Me.dtpD = New System.Windows.Forms.DateTimePicker()
        Me.bHelpBCC = New System.Windows.Forms.Button()
        Me.pBCCType = New System.Windows.Forms.Panel()
        Me.rbRecsBCC = New System.Windows.Forms.RadioButton()
        Me.rbFileBCC = New System.Windows.Forms.RadioButton()
        Me.tbBCC = New System.Windows.Forms.TextBox()
        Me.lRecFileBCC = New System.Windows.Forms.Label()
        Me.lBCC = New System.Windows.Forms.Label()
        Me.bHelpCC = New System.Windows.Forms.Button()
        Me.pCCType = New System.Windows.Forms.Panel()
        Me.rbRecsCC = New System.Windows.Forms.RadioButton()
        Me.rbFileCC = New System.Windows.Forms.RadioButton()
        Me.tbCC = New System.Windows.Forms.TextBox()
        Me.lRecFileCC = New System.Windows.Forms.Label()
        Me.bHelpTo = New System.Windows.Forms.Button()
        Me.lCC = New System.Windows.Forms.Label()
        Me.lAcc = New System.Windows.Forms.Label()
        Me.pAtts = New System.Windows.Forms.Panel()
        Me.bRun = New System.Windows.Forms.Button()
        Me.bCls = New System.Windows.Forms.Button()
        Me.bFiles = New System.Windows.Forms.Button()
        Me.bFolders = New System.Windows.Forms.Button()
        Me.bDel = New System.Windows.Forms.Button()
        Me.lTo = New System.Windows.Forms.Label()
        Me.tlvAtts = New TSSFL.UIControl.TListView()
        Me.ilAtts = New System.Windows.Forms.ImageList(Me.components)
        Me.tbSubject = New System.Windows.Forms.TextBox()
        Me.lAtts = New System.Windows.Forms.Label()
        Me.pToType = New System.Windows.Forms.Panel()
        Me.rbRecs = New System.Windows.Forms.RadioButton()
        Me.rbFile = New System.Windows.Forms.RadioButton()
        Me.lbFilter = New System.Windows.Forms.ListBox()
        Me.lSubject = New System.Windows.Forms.Label()
        Me.pPriority = New System.Windows.Forms.Panel()
        Me.rbHigh = New System.Windows.Forms.RadioButton()
        Me.rbNormal = New System.Windows.Forms.RadioButton()
        Me.rbLow = New System.Windows.Forms.RadioButton()
        Me.bViewAccs = New System.Windows.Forms.Button()
        Me.pEmailType = New System.Windows.Forms.Panel()
        Me.rbRich = New System.Windows.Forms.RadioButton()
        Me.rbPlain = New System.Windows.Forms.RadioButton()
        Me.cbAcc = New System.Windows.Forms.ComboBox()
        Me.tbTo = New System.Windows.Forms.TextBox()
        Me.lDT = New System.Windows.Forms.Label()
        Me.lPriority = New System.Windows.Forms.Label()
        Me.cbRRR = New System.Windows.Forms.CheckBox()
        Me.lType = New System.Windows.Forms.Label()
        Me.lRecFileTo = New System.Windows.Forms.Label()
        Me.pUseFileButtonsCC = New System.Windows.Forms.Panel()
        Me.bClsFileCC = New System.Windows.Forms.Button()
        Me.bViewRecFileCC = New System.Windows.Forms.Button()
        Me.bSelRecFileCC = New System.Windows.Forms.Button()
        Me.pUseFileButtonsBCC = New System.Windows.Forms.Panel()
        Me.bClsFileBCC = New System.Windows.Forms.Button()
        Me.bViewRecFileBCC = New System.Windows.Forms.Button()
        Me.bSelRecFileBCC = New System.Windows.Forms.Button()
        Me.pUseFileButtons = New System.Windows.Forms.Panel()
        Me.bClsFileTo = New System.Windows.Forms.Button()
        Me.bViewRecFile = New System.Windows.Forms.Button()
        Me.bSelRecFileTo = New System.Windows.Forms.Button()
        Me.pInputRecButtonsCC = New System.Windows.Forms.Panel()
        Me.bSaveRecCC = New System.Windows.Forms.Button()
        Me.bSelRecCC = New System.Windows.Forms.Button()
        Me.bClsRecCC = New System.Windows.Forms.Button()
        Me.pInputRecButtons = New System.Windows.Forms.Panel()
        Me.bSaveRec = New System.Windows.Forms.Button()
        Me.bSelRec = New System.Windows.Forms.Button()
        Me.bClsRec = New System.Windows.Forms.Button()
        Me.pInputRecButtonsBCC = New System.Windows.Forms.Panel()
        Me.bSaveRecBCC = New System.Windows.Forms.Button()
        Me.bSelRecBCC = New System.Windows.Forms.Button()
        Me.bClsRecBCC = New System.Windows.Forms.Button()
        Me.pBody = New System.Windows.Forms.Panel()
        Me.tcR = New System.Windows.Forms.TabControl()
        Me.tpDesign = New System.Windows.Forms.TabPage()
        Me.pColor = New System.Windows.Forms.Panel()
        Me.lMore = New System.Windows.Forms.Label()
        Me.lWh = New System.Windows.Forms.Label()
        Me.lAq = New System.Windows.Forms.Label()
        Me.lFu = New System.Windows.Forms.Label()
        Me.lBlu = New System.Windows.Forms.Label()
        Me.lYe = New System.Windows.Forms.Label()
        Me.lLi = New System.Windows.Forms.Label()
        Me.lRe = New System.Windows.Forms.Label()
        Me.lSi = New System.Windows.Forms.Label()
        Me.lGra = New System.Windows.Forms.Label()
        Me.lTe = New System.Windows.Forms.Label()
        Me.lPu = New System.Windows.Forms.Label()
        Me.lNa = New System.Windows.Forms.Label()
        Me.lOl = New System.Windows.Forms.Label()
        Me.lGr = New System.Windows.Forms.Label()
        Me.lMa = New System.Windows.Forms.Label()
        Me.lBl = New System.Windows.Forms.Label()
        Me.lWhC = New System.Windows.Forms.Label()
        Me.lAqC = New System.Windows.Forms.Label()
        Me.lFuC = New System.Windows.Forms.Label()
        Me.lBluC = New System.Windows.Forms.Label()
        Me.lYeC = New System.Windows.Forms.Label()
        Me.lLiC = New System.Windows.Forms.Label()
        Me.lReC = New System.Windows.Forms.Label()
        Me.lSiC = New System.Windows.Forms.Label()
        Me.lGraC = New System.Windows.Forms.Label()
        Me.lTeC = New System.Windows.Forms.Label()
        Me.lPuC = New System.Windows.Forms.Label()
        Me.lNaC = New System.Windows.Forms.Label()
        Me.lOlC = New System.Windows.Forms.Label()
        Me.lGrC = New System.Windows.Forms.Label()
        Me.lMaC = New System.Windows.Forms.Label()
        Me.lBlC = New System.Windows.Forms.Label()
        Me.wbDesign = New System.Windows.Forms.WebBrowser()
        Me.pHTMLToolbar = New System.Windows.Forms.Panel()
        Me.bBackground = New System.Windows.Forms.Button()
        Me.bLine = New System.Windows.Forms.Button()
        Me.bImg = New System.Windows.Forms.Button()
        Me.bLink = New System.Windows.Forms.Button()
        Me.bRLink = New System.Windows.Forms.Button()
        Me.bRight = New System.Windows.Forms.Button()
        Me.bLeft = New System.Windows.Forms.Button()
        Me.bCenter = New System.Windows.Forms.Button()
        Me.bInc = New System.Windows.Forms.Button()
        Me.bSymbol = New System.Windows.Forms.Button()
        Me.bNum = New System.Windows.Forms.Button()
        Me.bDec = New System.Windows.Forms.Button()
        Me.bBack = New System.Windows.Forms.Button()
        Me.bUnderline = New System.Windows.Forms.Button()
        Me.bFore = New System.Windows.Forms.Button()
        Me.bItalic = New System.Windows.Forms.Button()
        Me.cbFontSize = New System.Windows.Forms.ComboBox()
        Me.cbFontName = New System.Windows.Forms.ComboBox()
        Me.bBold = New System.Windows.Forms.Button()
        Me.tpSource = New System.Windows.Forms.TabPage()
        Me.tbSource = New System.Windows.Forms.TextBox()
        Me.tpPreview = New System.Windows.Forms.TabPage()
        Me.wbPreview = New System.Windows.Forms.WebBrowser()
        Me.ilTabs = New System.Windows.Forms.ImageList(Me.components)
        Me.tbBody = New System.Windows.Forms.TextBox()
        Me.lProgress = New System.Windows.Forms.Label()
        Me.msShortcuts = New System.Windows.Forms.MenuStrip()
        Me.tsmiShortcuts = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSendS = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNewS = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFindS = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLogS = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOptS = New System.Windows.Forms.ToolStripMenuItem()
        Me.tt = New System.Windows.Forms.ToolTip(Me.components)
        Me.cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiPic = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSound = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiRPic = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRSound = New System.Windows.Forms.ToolStripMenuItem()
        Me.t = New System.Windows.Forms.Timer(Me.components)
        Me.ni = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.tStart = New System.Windows.Forms.Timer(Me.components)
        Me.ts.SuspendLayout()
        Me.tsc.ContentPanel.SuspendLayout()
        Me.tsc.TopToolStripPanel.SuspendLayout()
        Me.tsc.SuspendLayout()
        Me.scMain.Panel1.SuspendLayout()
        Me.scMain.Panel2.SuspendLayout()
        Me.scMain.SuspendLayout()
        Me.scLeft.Panel1.SuspendLayout()
        Me.scLeft.Panel2.SuspendLayout()
        Me.scLeft.SuspendLayout()
        Me.pTemps.SuspendLayout()
        Me.scLB.Panel1.SuspendLayout()
        Me.scLB.Panel2.SuspendLayout()
        Me.scLB.SuspendLayout()
        Me.pSche.SuspendLayout()
        Me.pQueue.SuspendLayout()
        Me.scRight.Panel1.SuspendLayout()
        Me.scRight.Panel2.SuspendLayout()
        Me.scRight.SuspendLayout()
        Me.pHeader.SuspendLayout()
        Me.pBCCType.SuspendLayout()
        Me.pCCType.SuspendLayout()
        Me.pAtts.SuspendLayout()
        Me.pToType.SuspendLayout()
        Me.pPriority.SuspendLayout()
        Me.pEmailType.SuspendLayout()
        Me.pUseFileButtonsCC.SuspendLayout()
        Me.pUseFileButtonsBCC.SuspendLayout()
        Me.pUseFileButtons.SuspendLayout()
        Me.pInputRecButtonsCC.SuspendLayout()
        Me.pInputRecButtons.SuspendLayout()
        Me.pInputRecButtonsBCC.SuspendLayout()
        Me.pBody.SuspendLayout()
        Me.tcR.SuspendLayout()
        Me.tpDesign.SuspendLayout()
        Me.pColor.SuspendLayout()
        Me.pHTMLToolbar.SuspendLayout()
        Me.tpSource.SuspendLayout()
        Me.tpPreview.SuspendLayout()
        Me.msShortcuts.SuspendLayout()
        Me.cms.SuspendLayout()
        Me.SuspendLayout()
        '
        'ts
        '
        Me.ts.Dock = System.Windows.Forms.DockStyle.None
        Me.ts.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.ts.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbNew, Me.tsddbSave, Me.tsbSend, Me.zalvinia2, Me.tsddbInsert, Me.tsddbEdit, Me.tsbFind, Me.tsddbToggle, Me.ToolStripSeparator8, Me.tsbMacros, Me.tsddbLogs, Me.tsbPrompts, Me.tsbBR, Me.tsbOpt, Me.tsddbTools, Me.ToolStripSeparator9, Me.tsddbLicense, Me.ToolStripSeparator13, Me.tsbSteps, Me.tsddbHelp, Me.tsddbLang})
        Me.ts.Location = New System.Drawing.Point(3, 0)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(1081, 70)
        Me.ts.TabIndex = 0
        '
        'tsbNew
        '
        Me.tsbNew.AccessibleDescription = "add_be"
        Me.tsbNew.AccessibleName = "new_temp"
        Me.tsbNew.Image = Global.My.Resources.Resources.new48
        Me.tsbNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbNew.Name = "tsbNew"
        Me.tsbNew.Size = New System.Drawing.Size(52, 67)
        Me.tsbNew.Text = "New"
        Me.tsbNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsddbSave
        '
        Me.tsddbSave.AccessibleDescription = "save"
        Me.tsddbSave.AccessibleName = "save_t"
        Me.tsddbSave.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSave, Me.tsmiSaveAs})
        Me.tsddbSave.Image = Global.My.Resources.Resources.save48
        Me.tsddbSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsddbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbSave.Name = "tsddbSave"
        Me.tsddbSave.Size = New System.Drawing.Size(61, 67)
        Me.tsddbSave.Text = "Save"
        Me.tsddbSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsmiSave
        '
        Me.tsmiSave.AccessibleDescription = "save_c"
        Me.tsmiSave.Name = "tsmiSave"
        Me.tsmiSave.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmiSave.Size = New System.Drawing.Size(252, 22)
        Me.tsmiSave.Text = "Save current template"
        '
        'tsmiSaveAs
        '
        Me.tsmiSaveAs.AccessibleDescription = "save_a"
        Me.tsmiSaveAs.Name = "tsmiSaveAs"
        Me.tsmiSaveAs.Size = New System.Drawing.Size(252, 22)
        Me.tsmiSaveAs.Text = "Save current template as..."
        '
        'tsbSend
        '
        Me.tsbSend.AccessibleDescription = "send"
        Me.tsbSend.AccessibleName = "send_i"
        Me.tsbSend.Image = Global.My.Resources.Resources.send48
        Me.tsbSend.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSend.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSend.Name = "tsbSend"
        Me.tsbSend.Size = New System.Drawing.Size(52, 67)
        Me.tsbSend.Text = "Send"
        Me.tsbSend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'zalvinia2
        '
        Me.zalvinia2.Name = "zalvinia2"
        Me.zalvinia2.Size = New System.Drawing.Size(6, 70)
        '
        'tsddbInsert
        '
        Me.tsddbInsert.AccessibleDescription = "insert"
        Me.tsddbInsert.AccessibleName = "insert_temp"
        Me.tsddbInsert.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSign, Me.tsmiMacro, Me.tsmiText})
        Me.tsddbInsert.Image = Global.My.Resources.Resources.insert48
        Me.tsddbInsert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsddbInsert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbInsert.Name = "tsddbInsert"
        Me.tsddbInsert.Size = New System.Drawing.Size(61, 67)
        Me.tsddbInsert.Text = "Insert"
        Me.tsddbInsert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsmiSign
        '
        Me.tsmiSign.AccessibleDescription = "signa"
        Me.tsmiSign.Image = Global.My.Resources.Resources.sign32
        Me.tsmiSign.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiSign.Name = "tsmiSign"
        Me.tsmiSign.Size = New System.Drawing.Size(168, 38)
        Me.tsmiSign.Text = "Signature"
        '
        'tsmiMacro
        '
        Me.tsmiMacro.AccessibleDescription = "mac"
        Me.tsmiMacro.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiRec, Me.tsmiSend, Me.tsmiMy, Me.tsmiOth})
        Me.tsmiMacro.Image = Global.My.Resources.Resources.macro32
        Me.tsmiMacro.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiMacro.Name = "tsmiMacro"
        Me.tsmiMacro.Size = New System.Drawing.Size(168, 38)
        Me.tsmiMacro.Text = "Macro"
        '
        'tsmiRec
        '
        Me.tsmiRec.AccessibleDescription = "rec_info"
        Me.tsmiRec.Name = "tsmiRec"
        Me.tsmiRec.Size = New System.Drawing.Size(189, 22)
        Me.tsmiRec.Text = "Recipient information"
        '
        'tsmiSend
        '
        Me.tsmiSend.AccessibleDescription = "send_dt"
        Me.tsmiSend.Name = "tsmiSend"
        Me.tsmiSend.Size = New System.Drawing.Size(189, 22)
        Me.tsmiSend.Text = "Sending date time"
        '
        'tsmiMy
        '
        Me.tsmiMy.AccessibleDescription = "my_info"
        Me.tsmiMy.Name = "tsmiMy"
        Me.tsmiMy.Size = New System.Drawing.Size(189, 22)
        Me.tsmiMy.Text = "My information"
        '
        'tsmiOth
        '
        Me.tsmiOth.AccessibleDescription = "other_info"
        Me.tsmiOth.Name = "tsmiOth"
        Me.tsmiOth.Size = New System.Drawing.Size(189, 22)
        Me.tsmiOth.Text = "Other information"
        '
        'tsmiText
        '
        Me.tsmiText.AccessibleDescription = "text_file"
        Me.tsmiText.Image = Global.My.Resources.Resources.all32
        Me.tsmiText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiText.Name = "tsmiText"
        Me.tsmiText.Size = New System.Drawing.Size(168, 38)
        Me.tsmiText.Text = "Text from file..."
        '
        'tsddbEdit
        '
        Me.tsddbEdit.AccessibleDescription = "edit"
        Me.tsddbEdit.AccessibleName = "edit_cmds"
        Me.tsddbEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAll, Me.ToolStripSeparator4, Me.tsmiCut, Me.tsmiCopy, Me.tsmiPaste, Me.tsmiDel, Me.ToolStripSeparator7, Me.tsmiUndo, Me.tsmiRedo})
        Me.tsddbEdit.Image = Global.My.Resources.Resources.edit48
        Me.tsddbEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsddbEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbEdit.Name = "tsddbEdit"
        Me.tsddbEdit.Size = New System.Drawing.Size(61, 67)
        Me.tsddbEdit.Text = "Edit"
        Me.tsddbEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsmiAll
        '
        Me.tsmiAll.AccessibleDescription = "sel_all"
        Me.tsmiAll.AccessibleName = "all_text"
        Me.tsmiAll.Image = Global.My.Resources.Resources.all32
        Me.tsmiAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiAll.Name = "tsmiAll"
        Me.tsmiAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.tsmiAll.Size = New System.Drawing.Size(178, 38)
        Me.tsmiAll.Text = "Select all"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(175, 6)
        '
        'tsmiCut
        '
        Me.tsmiCut.AccessibleDescription = "cut"
        Me.tsmiCut.AccessibleName = "cut_tip"
        Me.tsmiCut.Image = Global.My.Resources.Resources.cut32
        Me.tsmiCut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiCut.Name = "tsmiCut"
        Me.tsmiCut.ShortcutKeyDisplayString = "Ctrl+X"
        Me.tsmiCut.Size = New System.Drawing.Size(178, 38)
        Me.tsmiCut.Text = "Cut"
        '
        'tsmiCopy
        '
        Me.tsmiCopy.AccessibleDescription = "copy"
        Me.tsmiCopy.AccessibleName = "copy_t"
        Me.tsmiCopy.Image = Global.My.Resources.Resources.copy32
        Me.tsmiCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiCopy.Name = "tsmiCopy"
        Me.tsmiCopy.ShortcutKeyDisplayString = "Ctrl+C"
        Me.tsmiCopy.Size = New System.Drawing.Size(178, 38)
        Me.tsmiCopy.Text = "Copy"
        '
        'tsmiPaste
        '
        Me.tsmiPaste.AccessibleDescription = "paste"
        Me.tsmiPaste.AccessibleName = "paste_t"
        Me.tsmiPaste.Image = Global.My.Resources.Resources.paste32
        Me.tsmiPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiPaste.Name = "tsmiPaste"
        Me.tsmiPaste.ShortcutKeyDisplayString = "Ctrl+V"
        Me.tsmiPaste.Size = New System.Drawing.Size(178, 38)
        Me.tsmiPaste.Text = "Paste"
        '
        'tsmiDel
        '
        Me.tsmiDel.AccessibleDescription = "del"
        Me.tsmiDel.AccessibleName = "del_t"
        Me.tsmiDel.Image = Global.My.Resources.Resources.del32
        Me.tsmiDel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiDel.Name = "tsmiDel"
        Me.tsmiDel.ShortcutKeyDisplayString = "Delete"
        Me.tsmiDel.Size = New System.Drawing.Size(178, 38)
        Me.tsmiDel.Text = "Delete"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(175, 6)
        '
        'tsmiUndo
        '
        Me.tsmiUndo.AccessibleDescription = "undo"
        Me.tsmiUndo.AccessibleName = "undo_t"
        Me.tsmiUndo.Image = Global.My.Resources.Resources.undo32
        Me.tsmiUndo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiUndo.Name = "tsmiUndo"
        Me.tsmiUndo.ShortcutKeyDisplayString = "Ctrl+Z"
        Me.tsmiUndo.Size = New System.Drawing.Size(178, 38)
        Me.tsmiUndo.Text = "Undo"
        '
        'tsmiRedo
        '
        Me.tsmiRedo.AccessibleDescription = "redo"
        Me.tsmiRedo.AccessibleName = "redo_t"
        Me.tsmiRedo.Image = Global.My.Resources.Resources.redo32
        Me.tsmiRedo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiRedo.Name = "tsmiRedo"
        Me.tsmiRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.tsmiRedo.Size = New System.Drawing.Size(178, 38)
        Me.tsmiRedo.Text = "Redo"
        '
        'tsbFind
        '
        Me.tsbFind.AccessibleDescription = "search"
        Me.tsbFind.AccessibleName = "find_text"
        Me.tsbFind.Image = Global.My.Resources.Resources.find48
        Me.tsbFind.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFind.Name = "tsbFind"
        Me.tsbFind.Size = New System.Drawing.Size(52, 67)
        Me.tsbFind.Text = "Find"
        Me.tsbFind.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsddbToggle
        '
        Me.tsddbToggle.AccessibleDescription = "toggle"
        Me.tsddbToggle.AccessibleName = "toggle_t"
        Me.tsddbToggle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTemps, Me.tsmiSche, Me.tsmiHeader, Me.tsmiContent, Me.tsmiLeft, Me.tsmiRight})
        Me.tsddbToggle.Image = Global.My.Resources.Resources.toggle48
        Me.tsddbToggle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsddbToggle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbToggle.Name = "tsddbToggle"
        Me.tsddbToggle.Size = New System.Drawing.Size(61, 67)
        Me.tsddbToggle.Text = "Toggle"
        Me.tsddbToggle.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsmiTemps
        '
        Me.tsmiTemps.AccessibleDescription = "templates"
        Me.tsmiTemps.Checked = True
        Me.tsmiTemps.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiTemps.Name = "tsmiTemps"
        Me.tsmiTemps.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.tsmiTemps.Size = New System.Drawing.Size(304, 22)
        Me.tsmiTemps.Text = "Templates"
        '
        'tsmiSche
        '
        Me.tsmiSche.AccessibleDescription = "sche_que"
        Me.tsmiSche.Checked = True
        Me.tsmiSche.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiSche.Name = "tsmiSche"
        Me.tsmiSche.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmiSche.Size = New System.Drawing.Size(304, 22)
        Me.tsmiSche.Text = "Schedule && Queue"
        '
        'tsmiHeader
        '
        Me.tsmiHeader.AccessibleDescription = "header"
        Me.tsmiHeader.Checked = True
        Me.tsmiHeader.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiHeader.Name = "tsmiHeader"
        Me.tsmiHeader.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.tsmiHeader.Size = New System.Drawing.Size(304, 22)
        Me.tsmiHeader.Text = "Header"
        '
        'tsmiContent
        '
        Me.tsmiContent.AccessibleDescription = "content"
        Me.tsmiContent.Checked = True
        Me.tsmiContent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiContent.Name = "tsmiContent"
        Me.tsmiContent.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.tsmiContent.Size = New System.Drawing.Size(304, 22)
        Me.tsmiContent.Text = "Content"
        '
        'tsmiLeft
        '
        Me.tsmiLeft.AccessibleDescription = "temp_sche_que"
        Me.tsmiLeft.Checked = True
        Me.tsmiLeft.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiLeft.Name = "tsmiLeft"
        Me.tsmiLeft.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.tsmiLeft.Size = New System.Drawing.Size(304, 22)
        Me.tsmiLeft.Text = "Templates, Schedule && Queue"
        '
        'tsmiRight
        '
        Me.tsmiRight.AccessibleDescription = "head_con"
        Me.tsmiRight.Checked = True
        Me.tsmiRight.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiRight.Name = "tsmiRight"
        Me.tsmiRight.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.tsmiRight.Size = New System.Drawing.Size(304, 22)
        Me.tsmiRight.Text = "Header && Content"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 70)
        '
        'tsbMacros
        '
        Me.tsbMacros.AccessibleDescription = "macros"
        Me.tsbMacros.AccessibleName = "macros_t"
        Me.tsbMacros.Image = Global.My.Resources.Resources.macro48
        Me.tsbMacros.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbMacros.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbMacros.Name = "tsbMacros"
        Me.tsbMacros.Size = New System.Drawing.Size(52, 67)
        Me.tsbMacros.Text = "Macros"
        Me.tsbMacros.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsddbLogs
        '
        Me.tsddbLogs.AccessibleDescription = "log_viewer"
        Me.tsddbLogs.AccessibleName = "log_viewer"
        Me.tsddbLogs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiLogViewer, Me.tsmiServiceLog})
        Me.tsddbLogs.Image = Global.My.Resources.Resources.log48
        Me.tsddbLogs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsddbLogs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbLogs.Name = "tsddbLogs"
        Me.tsddbLogs.Size = New System.Drawing.Size(61, 67)
        Me.tsddbLogs.Text = "Logs"
        Me.tsddbLogs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsmiLogViewer
        '
        Me.tsmiLogViewer.AccessibleDescription = "open_log"
        Me.tsmiLogViewer.Name = "tsmiLogViewer"
        Me.tsmiLogViewer.ShortcutKeyDisplayString = "F8"
        Me.tsmiLogViewer.Size = New System.Drawing.Size(204, 22)
        Me.tsmiLogViewer.Text = "Opens the log viewer"
        '
        'tsmiServiceLog
        '
        Me.tsmiServiceLog.AccessibleDescription = "service_log"
        Me.tsmiServiceLog.Name = "tsmiServiceLog"
        Me.tsmiServiceLog.Size = New System.Drawing.Size(204, 22)
        Me.tsmiServiceLog.Text = "View service log"
        '
        'tsbPrompts
        '
        Me.tsbPrompts.AccessibleDescription = "proms"
        Me.tsbPrompts.AccessibleName = "proms_t"
        Me.tsbPrompts.Image = Global.My.Resources.Resources.prompts48
        Me.tsbPrompts.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbPrompts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrompts.Name = "tsbPrompts"
        Me.tsbPrompts.Size = New System.Drawing.Size(56, 67)
        Me.tsbPrompts.Text = "Prompts"
        Me.tsbPrompts.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbBR
        '
        Me.tsbBR.AccessibleDescription = "back_re"
        Me.tsbBR.AccessibleName = "back_re_t"
        Me.tsbBR.Image = Global.My.Resources.Resources.backup48
        Me.tsbBR.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbBR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBR.Name = "tsbBR"
        Me.tsbBR.Size = New System.Drawing.Size(94, 67)
        Me.tsbBR.Text = "Back up/restore"
        Me.tsbBR.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsbOpt
        '
        Me.tsbOpt.AccessibleDescription = "options"
        Me.tsbOpt.AccessibleName = "options_t"
        Me.tsbOpt.Image = Global.My.Resources.Resources.options48
        Me.tsbOpt.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbOpt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbOpt.Name = "tsbOpt"
        Me.tsbOpt.Size = New System.Drawing.Size(53, 67)
        Me.tsbOpt.Text = "Options"
        Me.tsbOpt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsddbTools
        '
        Me.tsddbTools.AccessibleDescription = "tools"
        Me.tsddbTools.AccessibleName = "tools_t"
        Me.tsddbTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSAB})
        Me.tsddbTools.Image = Global.My.Resources.Resources.tools48
        Me.tsddbTools.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsddbTools.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbTools.Name = "tsddbTools"
        Me.tsddbTools.Size = New System.Drawing.Size(61, 67)
        Me.tsddbTools.Text = "Tools"
        Me.tsddbTools.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsmiSAB
        '
        Me.tsmiSAB.AccessibleDescription = "sab"
        Me.tsmiSAB.Name = "tsmiSAB"
        Me.tsmiSAB.Size = New System.Drawing.Size(216, 22)
        Me.tsmiSAB.Text = "Open system address book"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 70)
        '
        'tsddbLicense
        '
        Me.tsddbLicense.AccessibleDescription = "license"
        Me.tsddbLicense.AccessibleName = "license_t"
        Me.tsddbLicense.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiLView, Me.tsmiLBuy, Me.tsmiLRetrieve})
        Me.tsddbLicense.Image = Global.My.Resources.Resources.license48
        Me.tsddbLicense.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsddbLicense.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbLicense.Name = "tsddbLicense"
        Me.tsddbLicense.Size = New System.Drawing.Size(61, 67)
        Me.tsddbLicense.Text = "License"
        Me.tsddbLicense.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsmiLView
        '
        Me.tsmiLView.AccessibleDescription = "view_up_license"
        Me.tsmiLView.Name = "tsmiLView"
        Me.tsmiLView.Size = New System.Drawing.Size(233, 22)
        Me.tsmiLView.Text = "View/upgrade license..."
        '
        'tsmiLBuy
        '
        Me.tsmiLBuy.AccessibleDescription = "renew"
        Me.tsmiLBuy.Name = "tsmiLBuy"
        Me.tsmiLBuy.Size = New System.Drawing.Size(233, 22)
        Me.tsmiLBuy.Text = "Purchase/renew license"
        '
        'tsmiLRetrieve
        '
        Me.tsmiLRetrieve.AccessibleDescription = "retrieve_key"
        Me.tsmiLRetrieve.Name = "tsmiLRetrieve"
        Me.tsmiLRetrieve.Size = New System.Drawing.Size(233, 22)
        Me.tsmiLRetrieve.Text = "Get/retrieve your license (free)"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 70)
        '
        'tsbSteps
        '
        Me.tsbSteps.AccessibleDescription = "step"
        Me.tsbSteps.AccessibleName = "step_t"
        Me.tsbSteps.Image = Global.My.Resources.Resources.steps48
        Me.tsbSteps.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbSteps.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSteps.Name = "tsbSteps"
        Me.tsbSteps.Size = New System.Drawing.Size(52, 67)
        Me.tsbSteps.Text = "Steps"
        Me.tsbSteps.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsddbHelp
        '
        Me.tsddbHelp.AccessibleDescription = "help_btn"
        Me.tsddbHelp.AccessibleName = "help_t"
        Me.tsddbHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiHelp, Me.tsmiVT, Me.tsmiSteps, Me.tsmiNew, Me.tsmiSupport, Me.tsmiODL, Me.ToolStripSeparator2, Me.tsmiHome, Me.tsmiSHome, Me.tsmiCHome, Me.tsmiFAQ, Me.tsmiBlog, Me.ToolStripSeparator10, Me.tsmiTrans, Me.ToolStripSeparator5, Me.tsmiRecommend, Me.tsmiCheckVer, Me.ToolStripSeparator11, Me.tsmiHFB, Me.tsmiHTwitter, Me.ToolStripSeparator12, Me.tsmiAbout})
        Me.tsddbHelp.Image = Global.My.Resources.Resources.help48
        Me.tsddbHelp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsddbHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbHelp.Name = "tsddbHelp"
        Me.tsddbHelp.Size = New System.Drawing.Size(61, 67)
        Me.tsddbHelp.Text = "Help"
        Me.tsddbHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsmiHelp
        '
        Me.tsmiHelp.AccessibleDescription = "online_help"
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.tsmiHelp.Size = New System.Drawing.Size(320, 22)
        Me.tsmiHelp.Text = "Online help"
        '
        'tsmiVT
        '
        Me.tsmiVT.AccessibleDescription = "video_t3"
        Me.tsmiVT.Name = "tsmiVT"
        Me.tsmiVT.Size = New System.Drawing.Size(320, 22)
        Me.tsmiVT.Text = "Video tutorials"
        '
        'tsmiSteps
        '
        Me.tsmiSteps.AccessibleDescription = "steps"
        Me.tsmiSteps.Name = "tsmiSteps"
        Me.tsmiSteps.Size = New System.Drawing.Size(320, 22)
        Me.tsmiSteps.Text = "Operation steps"
        '
        'tsmiNew
        '
        Me.tsmiNew.AccessibleDescription = "update_his"
        Me.tsmiNew.Name = "tsmiNew"
        Me.tsmiNew.Size = New System.Drawing.Size(320, 22)
        Me.tsmiNew.Text = "Update history"
        '
        'tsmiSupport
        '
        Me.tsmiSupport.AccessibleDescription = "support"
        Me.tsmiSupport.Name = "tsmiSupport"
        Me.tsmiSupport.Size = New System.Drawing.Size(320, 22)
        Me.tsmiSupport.Text = "Request support"
        '
        'tsmiODL
        '
        Me.tsmiODL.AccessibleDescription = "data_folder"
        Me.tsmiODL.Name = "tsmiODL"
        Me.tsmiODL.Size = New System.Drawing.Size(320, 22)
        Me.tsmiODL.Text = "Open database location (for technical support)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(317, 6)
        '
        'tsmiHome
        '
        Me.tsmiHome.AccessibleDescription = "prod_home"
        Me.tsmiHome.Name = "tsmiHome"
        Me.tsmiHome.Size = New System.Drawing.Size(320, 22)
        Me.tsmiHome.Text = "Product homepage"
        '
        'tsmiSHome
        '
        Me.tsmiSHome.AccessibleDescription = "msh"
        Me.tsmiSHome.Name = "tsmiSHome"
        Me.tsmiSHome.Size = New System.Drawing.Size(320, 22)
        Me.tsmiSHome.Text = "Mail solution homepage"
        '
        'tsmiCHome
        '
        Me.tsmiCHome.AccessibleDescription = "comp_home"
        Me.tsmiCHome.Name = "tsmiCHome"
        Me.tsmiCHome.Size = New System.Drawing.Size(320, 22)
        Me.tsmiCHome.Text = "Company homepage"
        '
        'tsmiFAQ
        '
        Me.tsmiFAQ.AccessibleDescription = "online_faq"
        Me.tsmiFAQ.Name = "tsmiFAQ"
        Me.tsmiFAQ.Size = New System.Drawing.Size(320, 22)
        Me.tsmiFAQ.Text = "Online FAQ"
        '
        'tsmiBlog
        '
        Me.tsmiBlog.AccessibleDescription = "blog"
        Me.tsmiBlog.Name = "tsmiBlog"
        Me.tsmiBlog.Size = New System.Drawing.Size(320, 22)
        Me.tsmiBlog.Text = "Official blog"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(317, 6)
        '
        'tsmiTrans
        '
        Me.tsmiTrans.AccessibleDescription = "free_key"
        Me.tsmiTrans.Name = "tsmiTrans"
        Me.tsmiTrans.Size = New System.Drawing.Size(320, 22)
        Me.tsmiTrans.Text = "Get Free License Key via Translation"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(317, 6)
        '
        'tsmiRecommend
        '
        Me.tsmiRecommend.AccessibleDescription = "recommend_menu"
        Me.tsmiRecommend.Name = "tsmiRecommend"
        Me.tsmiRecommend.Size = New System.Drawing.Size(320, 22)
        Me.tsmiRecommend.Text = "Recommend to friends"
        '
        'tsmiCheckVer
        '
        Me.tsmiCheckVer.AccessibleDescription = "check_new"
        Me.tsmiCheckVer.Name = "tsmiCheckVer"
        Me.tsmiCheckVer.Size = New System.Drawing.Size(320, 22)
        Me.tsmiCheckVer.Text = "Check the latest version"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(317, 6)
        '
        'tsmiHFB
        '
        Me.tsmiHFB.AccessibleDescription = "facebook_menu"
        Me.tsmiHFB.Name = "tsmiHFB"
        Me.tsmiHFB.Size = New System.Drawing.Size(320, 22)
        Me.tsmiHFB.Text = "Find us on Facebook"
        '
        'tsmiHTwitter
        '
        Me.tsmiHTwitter.AccessibleDescription = "twitter_menu"
        Me.tsmiHTwitter.Name = "tsmiHTwitter"
        Me.tsmiHTwitter.Size = New System.Drawing.Size(320, 22)
        Me.tsmiHTwitter.Text = "Find us on Twitter"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(317, 6)
        '
        'tsmiAbout
        '
        Me.tsmiAbout.Name = "tsmiAbout"
        Me.tsmiAbout.Size = New System.Drawing.Size(320, 22)
        Me.tsmiAbout.Text = "关于关于"
        '
        'tsddbLang
        '
        Me.tsddbLang.AccessibleDescription = "lang_tip"
        Me.tsddbLang.AccessibleName = "set_lang"
        Me.tsddbLang.Image = Global.My.Resources.Resources.lang48
        Me.tsddbLang.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsddbLang.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbLang.Name = "tsddbLang"
        Me.tsddbLang.Size = New System.Drawing.Size(72, 67)
        Me.tsddbLang.Text = "Language"
        Me.tsddbLang.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsc
        '
        '
        'tsc.ContentPanel
        '
        Me.tsc.ContentPanel.Controls.Add(Me.scMain)
        Me.tsc.ContentPanel.Controls.Add(Me.lProgress)
        Me.tsc.ContentPanel.Size = New System.Drawing.Size(1184, 637)
        Me.tsc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsc.Location = New System.Drawing.Point(0, 0)
        Me.tsc.Name = "tsc"
        Me.tsc.Size = New System.Drawing.Size(1184, 707)
        Me.tsc.TabIndex = 8
        Me.tsc.Text = "ToolStripContainer1"
        '
        'tsc.TopToolStripPanel
        '
        Me.tsc.TopToolStripPanel.Controls.Add(Me.ts)
        '
        'scMain
        '
        Me.scMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scMain.Location = New System.Drawing.Point(0, 0)
        Me.scMain.Name = "scMain"
        '
        'scMain.Panel1
        '
        Me.scMain.Panel1.Controls.Add(Me.scLeft)
        Me.scMain.Panel1MinSize = 0
        '
        'scMain.Panel2
        '
        Me.scMain.Panel2.Controls.Add(Me.scRight)
        Me.scMain.Panel2MinSize = 0
        Me.scMain.Size = New System.Drawing.Size(1184, 637)
        Me.scMain.SplitterDistance = 208
        Me.scMain.TabIndex = 134
        '
        'scLeft
        '
        Me.scLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scLeft.Location = New System.Drawing.Point(0, 0)
        Me.scLeft.Name = "scLeft"
        Me.scLeft.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'scLeft.Panel1
        '
        Me.scLeft.Panel1.Controls.Add(Me.pTemps)
        Me.scLeft.Panel1.Controls.Add(Me.tlvTemps)
        Me.scLeft.Panel1MinSize = 0
        '
        'scLeft.Panel2
        '
        Me.scLeft.Panel2.Controls.Add(Me.scLB)
        Me.scLeft.Panel2MinSize = 0
        Me.scLeft.Size = New System.Drawing.Size(208, 637)
        Me.scLeft.SplitterDistance = 437
        Me.scLeft.TabIndex = 0
        '
        'pTemps
        '
        Me.pTemps.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pTemps.Controls.Add(Me.lTL)
        Me.pTemps.Controls.Add(Me.bRename)
        Me.pTemps.Controls.Add(Me.bAdd)
        Me.pTemps.Controls.Add(Me.bRemove)
        Me.pTemps.Location = New System.Drawing.Point(0, 0)
        Me.pTemps.Name = "pTemps"
        Me.pTemps.Size = New System.Drawing.Size(200, 24)
        Me.pTemps.TabIndex = 900
        '
        'lTL
        '
        Me.lTL.AccessibleDescription = "templates"
        Me.lTL.AutoSize = True
        Me.lTL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lTL.Location = New System.Drawing.Point(0, 5)
        Me.lTL.Name = "lTL"
        Me.lTL.Size = New System.Drawing.Size(60, 15)
        Me.lTL.TabIndex = 901
        Me.lTL.Text = "Templates"
        '
        'bRename
        '
        Me.bRename.AccessibleName = "rename_t"
        Me.bRename.AutoSize = True
        Me.bRename.FlatAppearance.BorderSize = 0
        Me.bRename.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bRename.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bRename.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bRename.Image = Global.My.Resources.Resources.edit16
        Me.bRename.Location = New System.Drawing.Point(97, 1)
        Me.bRename.Name = "bRename"
        Me.bRename.Size = New System.Drawing.Size(22, 22)
        Me.bRename.TabIndex = 903
        Me.bRename.UseVisualStyleBackColor = True
        '
        'bAdd
        '
        Me.bAdd.AccessibleName = "new_temp"
        Me.bAdd.AutoSize = True
        Me.bAdd.FlatAppearance.BorderSize = 0
        Me.bAdd.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bAdd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bAdd.Image = Global.My.Resources.Resources.add16
        Me.bAdd.Location = New System.Drawing.Point(75, 1)
        Me.bAdd.Name = "bAdd"
        Me.bAdd.Size = New System.Drawing.Size(22, 22)
        Me.bAdd.TabIndex = 902
        Me.bAdd.UseVisualStyleBackColor = True
        '
        'bRemove
        '
        Me.bRemove.AccessibleName = "del_temp2"
        Me.bRemove.AutoSize = True
        Me.bRemove.FlatAppearance.BorderSize = 0
        Me.bRemove.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bRemove.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bRemove.Image = Global.My.Resources.Resources.del16
        Me.bRemove.Location = New System.Drawing.Point(119, 1)
        Me.bRemove.Name = "bRemove"
        Me.bRemove.Size = New System.Drawing.Size(22, 22)
        Me.bRemove.TabIndex = 904
        Me.bRemove.UseVisualStyleBackColor = True
        '
        'tlvTemps
        '
        Me.tlvTemps.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chName})
        Me.tlvTemps.FullRowSelect = True
        Me.tlvTemps.GridLines = True
        Me.tlvTemps.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.tlvTemps.HideSelection = False
        Me.tlvTemps.Location = New System.Drawing.Point(0, 0)
        Me.tlvTemps.Name = "tlvTemps"
        Me.tlvTemps.ShowItemToolTips = True
        Me.tlvTemps.Size = New System.Drawing.Size(200, 282)
        Me.tlvTemps.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.tlvTemps.TabIndex = 905
        Me.tlvTemps.UseCompatibleStateImageBehavior = False
        Me.tlvTemps.View = System.Windows.Forms.View.Details
        '
        'chName
        '
        Me.chName.Width = 240
        '
        'scLB
        '
        Me.scLB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scLB.Location = New System.Drawing.Point(0, 0)
        Me.scLB.Name = "scLB"
        Me.scLB.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'scLB.Panel1
        '
        Me.scLB.Panel1.Controls.Add(Me.pSche)
        Me.scLB.Panel1.Controls.Add(Me.tlvSche)
        '
        'scLB.Panel2
        '
        Me.scLB.Panel2.Controls.Add(Me.pQueue)
        Me.scLB.Panel2.Controls.Add(Me.tlvQueue)
        Me.scLB.Size = New System.Drawing.Size(208, 196)
        Me.scLB.SplitterDistance = 98
        Me.scLB.TabIndex = 102
        '
        'pSche
        '
        Me.pSche.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pSche.Controls.Add(Me.lSche)
        Me.pSche.Controls.Add(Me.bDelS)
        Me.pSche.Controls.Add(Me.bAddS)
        Me.pSche.Controls.Add(Me.bClsS)
        Me.pSche.Location = New System.Drawing.Point(0, 0)
        Me.pSche.Name = "pSche"
        Me.pSche.Size = New System.Drawing.Size(200, 24)
        Me.pSche.TabIndex = 906
        '
        'lSche
        '
        Me.lSche.AccessibleDescription = "sche"
        Me.lSche.AutoSize = True
        Me.lSche.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lSche.Location = New System.Drawing.Point(0, 5)
        Me.lSche.Name = "lSche"
        Me.lSche.Size = New System.Drawing.Size(55, 15)
        Me.lSche.TabIndex = 907
        Me.lSche.Text = "Schedule"
        '
        'bDelS
        '
        Me.bDelS.AccessibleName = "del_sche"
        Me.bDelS.AutoSize = True
        Me.bDelS.FlatAppearance.BorderSize = 0
        Me.bDelS.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bDelS.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bDelS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bDelS.Image = Global.My.Resources.Resources.del16
        Me.bDelS.Location = New System.Drawing.Point(89, 1)
        Me.bDelS.Name = "bDelS"
        Me.bDelS.Size = New System.Drawing.Size(22, 22)
        Me.bDelS.TabIndex = 909
        Me.bDelS.UseVisualStyleBackColor = True
        '
        'bAddS
        '
        Me.bAddS.AccessibleName = "add_sche"
        Me.bAddS.AutoSize = True
        Me.bAddS.FlatAppearance.BorderSize = 0
        Me.bAddS.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bAddS.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bAddS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bAddS.Image = Global.My.Resources.Resources.add16
        Me.bAddS.Location = New System.Drawing.Point(67, 1)
        Me.bAddS.Name = "bAddS"
        Me.bAddS.Size = New System.Drawing.Size(22, 22)
        Me.bAddS.TabIndex = 908
        Me.bAddS.UseVisualStyleBackColor = True
        '
        'bClsS
        '
        Me.bClsS.AccessibleName = "cls_sche"
        Me.bClsS.AutoSize = True
        Me.bClsS.FlatAppearance.BorderSize = 0
        Me.bClsS.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsS.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bClsS.Image = Global.My.Resources.Resources.clear16
        Me.bClsS.Location = New System.Drawing.Point(111, 1)
        Me.bClsS.Name = "bClsS"
        Me.bClsS.Size = New System.Drawing.Size(22, 22)
        Me.bClsS.TabIndex = 910
        Me.bClsS.UseVisualStyleBackColor = True
        '
        'tlvSche
        '
        Me.tlvSche.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chType, Me.chTime, Me.chRepeat})
        Me.tlvSche.FullRowSelect = True
        Me.tlvSche.GridLines = True
        Me.tlvSche.HideSelection = False
        Me.tlvSche.Location = New System.Drawing.Point(0, 0)
        Me.tlvSche.Name = "tlvSche"
        Me.tlvSche.ShowItemToolTips = True
        Me.tlvSche.Size = New System.Drawing.Size(124, 102)
        Me.tlvSche.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.tlvSche.TabIndex = 911
        Me.tlvSche.UseCompatibleStateImageBehavior = False
        Me.tlvSche.View = System.Windows.Forms.View.Details
        '
        'chType
        '
        Me.chType.Tag = "90"
        Me.chType.Text = "Type"
        Me.chType.Width = 90
        '
        'chTime
        '
        Me.chTime.Text = "Time"
        Me.chTime.Width = 70
        '
        'chRepeat
        '
        Me.chRepeat.Tag = "80"
        Me.chRepeat.Text = "Repeat"
        Me.chRepeat.Width = 80
        '
        'pQueue
        '
        Me.pQueue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pQueue.Controls.Add(Me.lQueue)
        Me.pQueue.Controls.Add(Me.bDelQ)
        Me.pQueue.Controls.Add(Me.bClsQ)
        Me.pQueue.Location = New System.Drawing.Point(0, 0)
        Me.pQueue.Name = "pQueue"
        Me.pQueue.Size = New System.Drawing.Size(200, 24)
        Me.pQueue.TabIndex = 912
        '
        'lQueue
        '
        Me.lQueue.AccessibleDescription = "que2"
        Me.lQueue.AutoSize = True
        Me.lQueue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lQueue.Location = New System.Drawing.Point(0, 5)
        Me.lQueue.Name = "lQueue"
        Me.lQueue.Size = New System.Drawing.Size(42, 15)
        Me.lQueue.TabIndex = 913
        Me.lQueue.Text = "Queue"
        '
        'bDelQ
        '
        Me.bDelQ.AccessibleName = "del_que"
        Me.bDelQ.AutoSize = True
        Me.bDelQ.FlatAppearance.BorderSize = 0
        Me.bDelQ.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bDelQ.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bDelQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bDelQ.Image = Global.My.Resources.Resources.del16
        Me.bDelQ.Location = New System.Drawing.Point(50, 1)
        Me.bDelQ.Name = "bDelQ"
        Me.bDelQ.Size = New System.Drawing.Size(22, 22)
        Me.bDelQ.TabIndex = 914
        Me.bDelQ.UseVisualStyleBackColor = True
        '
        'bClsQ
        '
        Me.bClsQ.AccessibleName = "cls_que"
        Me.bClsQ.AutoSize = True
        Me.bClsQ.FlatAppearance.BorderSize = 0
        Me.bClsQ.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsQ.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bClsQ.Image = Global.My.Resources.Resources.clear16
        Me.bClsQ.Location = New System.Drawing.Point(72, 1)
        Me.bClsQ.Name = "bClsQ"
        Me.bClsQ.Size = New System.Drawing.Size(22, 22)
        Me.bClsQ.TabIndex = 915
        Me.bClsQ.UseVisualStyleBackColor = True
        '
        'tlvQueue
        '
        Me.tlvQueue.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chTemp, Me.chSTime})
        Me.tlvQueue.FullRowSelect = True
        Me.tlvQueue.GridLines = True
        Me.tlvQueue.HideSelection = False
        Me.tlvQueue.Location = New System.Drawing.Point(0, 0)
        Me.tlvQueue.Name = "tlvQueue"
        Me.tlvQueue.ShowItemToolTips = True
        Me.tlvQueue.Size = New System.Drawing.Size(267, 102)
        Me.tlvQueue.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.tlvQueue.TabIndex = 916
        Me.tlvQueue.UseCompatibleStateImageBehavior = False
        Me.tlvQueue.View = System.Windows.Forms.View.Details
        '
        'chTemp
        '
        Me.chTemp.Tag = "60"
        Me.chTemp.Text = "Template"
        Me.chTemp.Width = 140
        '
        'chSTime
        '
        Me.chSTime.Tag = "85"
        Me.chSTime.Text = "Schedule"
        Me.chSTime.Width = 85
        '
        'scRight
        '
        Me.scRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scRight.Location = New System.Drawing.Point(0, 0)
        Me.scRight.Name = "scRight"
        '
        'scRight.Panel1
        '
        Me.scRight.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.scRight.Panel1.Controls.Add(Me.pHeader)
        Me.scRight.Panel1MinSize = 0
        '
        'scRight.Panel2
        '
        Me.scRight.Panel2.Controls.Add(Me.pBody)
        Me.scRight.Panel2MinSize = 0
        Me.scRight.Size = New System.Drawing.Size(972, 637)
        Me.scRight.SplitterDistance = 405
        Me.scRight.TabIndex = 2
        '
        'pHeader
        '
        Me.pHeader.BackColor = System.Drawing.SystemColors.Control
        Me.pHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pHeader.Controls.Add(Me.bHelpTime)
        Me.pHeader.Controls.Add(Me.cbOBO)
        Me.pHeader.Controls.Add(Me.rbCustom)
        Me.pHeader.Controls.Add(Me.rbActual)
        Me.pHeader.Controls.Add(Me.dtpT)
        Me.pHeader.Controls.Add(Me.dtpD)
        Me.pHeader.Controls.Add(Me.bHelpBCC)
        Me.pHeader.Controls.Add(Me.pBCCType)
        Me.pHeader.Controls.Add(Me.tbBCC)
        Me.pHeader.Controls.Add(Me.lRecFileBCC)
        Me.pHeader.Controls.Add(Me.lBCC)
        Me.pHeader.Controls.Add(Me.bHelpCC)
        Me.pHeader.Controls.Add(Me.pCCType)
        Me.pHeader.Controls.Add(Me.tbCC)
        Me.pHeader.Controls.Add(Me.lRecFileCC)
        Me.pHeader.Controls.Add(Me.bHelpTo)
        Me.pHeader.Controls.Add(Me.lCC)
        Me.pHeader.Controls.Add(Me.lAcc)
        Me.pHeader.Controls.Add(Me.pAtts)
        Me.pHeader.Controls.Add(Me.lTo)
        Me.pHeader.Controls.Add(Me.tlvAtts)
        Me.pHeader.Controls.Add(Me.tbSubject)
        Me.pHeader.Controls.Add(Me.lAtts)
        Me.pHeader.Controls.Add(Me.pToType)
        Me.pHeader.Controls.Add(Me.lbFilter)
        Me.pHeader.Controls.Add(Me.lSubject)
        Me.pHeader.Controls.Add(Me.pPriority)
        Me.pHeader.Controls.Add(Me.bViewAccs)
        Me.pHeader.Controls.Add(Me.pEmailType)
        Me.pHeader.Controls.Add(Me.cbAcc)
        Me.pHeader.Controls.Add(Me.tbTo)
        Me.pHeader.Controls.Add(Me.lDT)
        Me.pHeader.Controls.Add(Me.lPriority)
        Me.pHeader.Controls.Add(Me.cbRRR)
        Me.pHeader.Controls.Add(Me.lType)
        Me.pHeader.Controls.Add(Me.lRecFileTo)
        Me.pHeader.Controls.Add(Me.pUseFileButtonsCC)
        Me.pHeader.Controls.Add(Me.pUseFileButtonsBCC)
        Me.pHeader.Controls.Add(Me.pUseFileButtons)
        Me.pHeader.Controls.Add(Me.pInputRecButtonsCC)
        Me.pHeader.Controls.Add(Me.pInputRecButtons)
        Me.pHeader.Controls.Add(Me.pInputRecButtonsBCC)
        Me.pHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pHeader.Location = New System.Drawing.Point(0, 0)
        Me.pHeader.Name = "pHeader"
        Me.pHeader.Size = New System.Drawing.Size(405, 637)
        Me.pHeader.TabIndex = 80
        '
        'bHelpTime
        '
        Me.bHelpTime.AccessibleName = "cust_time"
        Me.bHelpTime.AutoSize = True
        Me.bHelpTime.FlatAppearance.BorderSize = 0
        Me.bHelpTime.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bHelpTime.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bHelpTime.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bHelpTime.Image = Global.My.Resources.Resources.help16
        Me.bHelpTime.Location = New System.Drawing.Point(305, 439)
        Me.bHelpTime.Name = "bHelpTime"
        Me.bHelpTime.Size = New System.Drawing.Size(22, 22)
        Me.bHelpTime.TabIndex = 1065
        Me.bHelpTime.UseVisualStyleBackColor = True
        '
        'cbOBO
        '
        Me.cbOBO.AccessibleDescription = "obom"
        Me.cbOBO.AutoSize = True
        Me.cbOBO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.cbOBO.Location = New System.Drawing.Point(4, 309)
        Me.cbOBO.Name = "cbOBO"
        Me.cbOBO.Size = New System.Drawing.Size(125, 19)
        Me.cbOBO.TabIndex = 1050
        Me.cbOBO.Text = "One-&by-one mode"
        Me.cbOBO.UseVisualStyleBackColor = True
        '
        'rbCustom
        '
        Me.rbCustom.AccessibleDescription = "custom"
        Me.rbCustom.AutoSize = True
        Me.rbCustom.Location = New System.Drawing.Point(159, 416)
        Me.rbCustom.Name = "rbCustom"
        Me.rbCustom.Size = New System.Drawing.Size(67, 19)
        Me.rbCustom.TabIndex = 1062
        Me.rbCustom.Text = "&Custom"
        Me.rbCustom.UseVisualStyleBackColor = True
        '
        'rbActual
        '
        Me.rbActual.AccessibleDescription = "artual"
        Me.rbActual.AutoSize = True
        Me.rbActual.Checked = True
        Me.rbActual.Location = New System.Drawing.Point(94, 416)
        Me.rbActual.Name = "rbActual"
        Me.rbActual.Size = New System.Drawing.Size(59, 19)
        Me.rbActual.TabIndex = 1061
        Me.rbActual.TabStop = True
        Me.rbActual.Text = "Actua&l"
        Me.rbActual.UseVisualStyleBackColor = True
        '
        'dtpT
        '
        Me.dtpT.Enabled = False
        Me.dtpT.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpT.Location = New System.Drawing.Point(148, 439)
        Me.dtpT.Name = "dtpT"
        Me.dtpT.ShowUpDown = True
        Me.dtpT.Size = New System.Drawing.Size(130, 23)
        Me.dtpT.TabIndex = 1064
        '
        'dtpD
        '
        Me.dtpD.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpD.Enabled = False
        Me.dtpD.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpD.Location = New System.Drawing.Point(4, 439)
        Me.dtpD.Name = "dtpD"
        Me.dtpD.Size = New System.Drawing.Size(130, 23)
        Me.dtpD.TabIndex = 1063
        '
        'bHelpBCC
        '
        Me.bHelpBCC.AccessibleName = "rec_format"
        Me.bHelpBCC.AutoSize = True
        Me.bHelpBCC.FlatAppearance.BorderSize = 0
        Me.bHelpBCC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bHelpBCC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bHelpBCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bHelpBCC.Image = Global.My.Resources.Resources.help16
        Me.bHelpBCC.Location = New System.Drawing.Point(347, 237)
        Me.bHelpBCC.Name = "bHelpBCC"
        Me.bHelpBCC.Size = New System.Drawing.Size(22, 22)
        Me.bHelpBCC.TabIndex = 1047
        Me.bHelpBCC.UseVisualStyleBackColor = True
        Me.bHelpBCC.Visible = False
        '
        'pBCCType
        '
        Me.pBCCType.Controls.Add(Me.rbRecsBCC)
        Me.pBCCType.Controls.Add(Me.rbFileBCC)
        Me.pBCCType.Location = New System.Drawing.Point(4, 213)
        Me.pBCCType.Name = "pBCCType"
        Me.pBCCType.Size = New System.Drawing.Size(240, 19)
        Me.pBCCType.TabIndex = 1034
        '
        'rbRecsBCC
        '
        Me.rbRecsBCC.AccessibleDescription = "inp_imp"
        Me.rbRecsBCC.AutoSize = True
        Me.rbRecsBCC.Location = New System.Drawing.Point(136, 0)
        Me.rbRecsBCC.Name = "rbRecsBCC"
        Me.rbRecsBCC.Size = New System.Drawing.Size(94, 19)
        Me.rbRecsBCC.TabIndex = 1036
        Me.rbRecsBCC.Text = "Input/i&mport"
        Me.rbRecsBCC.UseVisualStyleBackColor = True
        '
        'rbFileBCC
        '
        Me.rbFileBCC.AccessibleDescription = "rec_file"
        Me.rbFileBCC.AutoSize = True
        Me.rbFileBCC.Checked = True
        Me.rbFileBCC.Location = New System.Drawing.Point(0, 0)
        Me.rbFileBCC.Name = "rbFileBCC"
        Me.rbFileBCC.Size = New System.Drawing.Size(117, 19)
        Me.rbFileBCC.TabIndex = 1035
        Me.rbFileBCC.TabStop = True
        Me.rbFileBCC.Text = "Use recipients &file"
        Me.rbFileBCC.UseVisualStyleBackColor = True
        '
        'tbBCC
        '
        Me.tbBCC.AccessibleName = "rec_format"
        Me.tbBCC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbBCC.Location = New System.Drawing.Point(4, 237)
        Me.tbBCC.Multiline = True
        Me.tbBCC.Name = "tbBCC"
        Me.tbBCC.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbBCC.Size = New System.Drawing.Size(119, 23)
        Me.tbBCC.TabIndex = 1045
        Me.tbBCC.Visible = False
        '
        'lRecFileBCC
        '
        Me.lRecFileBCC.AccessibleDescription = "sel_rec"
        Me.lRecFileBCC.AutoSize = True
        Me.lRecFileBCC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lRecFileBCC.ForeColor = System.Drawing.Color.Blue
        Me.lRecFileBCC.Location = New System.Drawing.Point(9, 241)
        Me.lRecFileBCC.Name = "lRecFileBCC"
        Me.lRecFileBCC.Size = New System.Drawing.Size(155, 15)
        Me.lRecFileBCC.TabIndex = 1046
        Me.lRecFileBCC.Text = "Please select a recipients file"
        '
        'lBCC
        '
        Me.lBCC.AccessibleDescription = "bcc"
        Me.lBCC.AutoSize = True
        Me.lBCC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lBCC.Location = New System.Drawing.Point(4, 192)
        Me.lBCC.Name = "lBCC"
        Me.lBCC.Size = New System.Drawing.Size(30, 15)
        Me.lBCC.TabIndex = 1033
        Me.lBCC.Text = "BCC"
        Me.lBCC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'bHelpCC
        '
        Me.bHelpCC.AccessibleName = "rec_format"
        Me.bHelpCC.AutoSize = True
        Me.bHelpCC.FlatAppearance.BorderSize = 0
        Me.bHelpCC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bHelpCC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bHelpCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bHelpCC.Image = Global.My.Resources.Resources.help16
        Me.bHelpCC.Location = New System.Drawing.Point(347, 166)
        Me.bHelpCC.Name = "bHelpCC"
        Me.bHelpCC.Size = New System.Drawing.Size(22, 22)
        Me.bHelpCC.TabIndex = 1032
        Me.bHelpCC.UseVisualStyleBackColor = True
        Me.bHelpCC.Visible = False
        '
        'pCCType
        '
        Me.pCCType.Controls.Add(Me.rbRecsCC)
        Me.pCCType.Controls.Add(Me.rbFileCC)
        Me.pCCType.Location = New System.Drawing.Point(4, 142)
        Me.pCCType.Name = "pCCType"
        Me.pCCType.Size = New System.Drawing.Size(240, 19)
        Me.pCCType.TabIndex = 1019
        '
        'rbRecsCC
        '
        Me.rbRecsCC.AccessibleDescription = "inp_imp2"
        Me.rbRecsCC.AutoSize = True
        Me.rbRecsCC.Location = New System.Drawing.Point(136, 0)
        Me.rbRecsCC.Name = "rbRecsCC"
        Me.rbRecsCC.Size = New System.Drawing.Size(94, 19)
        Me.rbRecsCC.TabIndex = 1021
        Me.rbRecsCC.Text = "I&nput/import"
        Me.rbRecsCC.UseVisualStyleBackColor = True
        '
        'rbFileCC
        '
        Me.rbFileCC.AccessibleDescription = "rec_file2"
        Me.rbFileCC.AutoSize = True
        Me.rbFileCC.Checked = True
        Me.rbFileCC.Location = New System.Drawing.Point(0, 0)
        Me.rbFileCC.Name = "rbFileCC"
        Me.rbFileCC.Size = New System.Drawing.Size(117, 19)
        Me.rbFileCC.TabIndex = 1020
        Me.rbFileCC.TabStop = True
        Me.rbFileCC.Text = "Us&e recipients file"
        Me.rbFileCC.UseVisualStyleBackColor = True
        '
        'tbCC
        '
        Me.tbCC.AccessibleName = "rec_format"
        Me.tbCC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbCC.Location = New System.Drawing.Point(4, 166)
        Me.tbCC.Multiline = True
        Me.tbCC.Name = "tbCC"
        Me.tbCC.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbCC.Size = New System.Drawing.Size(119, 23)
        Me.tbCC.TabIndex = 1030
        Me.tbCC.Visible = False
        '
        'lRecFileCC
        '
        Me.lRecFileCC.AccessibleDescription = "sel_rec"
        Me.lRecFileCC.AutoSize = True
        Me.lRecFileCC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lRecFileCC.ForeColor = System.Drawing.Color.Blue
        Me.lRecFileCC.Location = New System.Drawing.Point(9, 170)
        Me.lRecFileCC.Name = "lRecFileCC"
        Me.lRecFileCC.Size = New System.Drawing.Size(155, 15)
        Me.lRecFileCC.TabIndex = 1031
        Me.lRecFileCC.Text = "Please select a recipients file"
        '
        'bHelpTo
        '
        Me.bHelpTo.AccessibleName = "rec_format"
        Me.bHelpTo.AutoSize = True
        Me.bHelpTo.FlatAppearance.BorderSize = 0
        Me.bHelpTo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bHelpTo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bHelpTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bHelpTo.Image = Global.My.Resources.Resources.help16
        Me.bHelpTo.Location = New System.Drawing.Point(347, 95)
        Me.bHelpTo.Name = "bHelpTo"
        Me.bHelpTo.Size = New System.Drawing.Size(22, 22)
        Me.bHelpTo.TabIndex = 1017
        Me.bHelpTo.UseVisualStyleBackColor = True
        Me.bHelpTo.Visible = False
        '
        'lCC
        '
        Me.lCC.AccessibleDescription = "cc"
        Me.lCC.AutoSize = True
        Me.lCC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lCC.Location = New System.Drawing.Point(4, 121)
        Me.lCC.Name = "lCC"
        Me.lCC.Size = New System.Drawing.Size(23, 15)
        Me.lCC.TabIndex = 1018
        Me.lCC.Text = "CC"
        Me.lCC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lAcc
        '
        Me.lAcc.AccessibleDescription = "acc"
        Me.lAcc.AutoSize = True
        Me.lAcc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lAcc.Location = New System.Drawing.Point(4, 4)
        Me.lAcc.Name = "lAcc"
        Me.lAcc.Size = New System.Drawing.Size(52, 15)
        Me.lAcc.TabIndex = 1000
        Me.lAcc.Text = "&Account"
        Me.lAcc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pAtts
        '
        Me.pAtts.Controls.Add(Me.bRun)
        Me.pAtts.Controls.Add(Me.bCls)
        Me.pAtts.Controls.Add(Me.bFiles)
        Me.pAtts.Controls.Add(Me.bFolders)
        Me.pAtts.Controls.Add(Me.bDel)
        Me.pAtts.Location = New System.Drawing.Point(98, 489)
        Me.pAtts.Name = "pAtts"
        Me.pAtts.Size = New System.Drawing.Size(166, 22)
        Me.pAtts.TabIndex = 1068
        '
        'bRun
        '
        Me.bRun.AccessibleName = "run_att"
        Me.bRun.AutoSize = True
        Me.bRun.FlatAppearance.BorderSize = 0
        Me.bRun.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bRun.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bRun.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bRun.Image = Global.My.Resources.Resources.run16
        Me.bRun.Location = New System.Drawing.Point(44, 0)
        Me.bRun.Name = "bRun"
        Me.bRun.Size = New System.Drawing.Size(22, 22)
        Me.bRun.TabIndex = 1071
        Me.bRun.UseVisualStyleBackColor = True
        '
        'bCls
        '
        Me.bCls.AccessibleName = "cls_att"
        Me.bCls.AutoSize = True
        Me.bCls.FlatAppearance.BorderSize = 0
        Me.bCls.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bCls.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bCls.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bCls.Image = Global.My.Resources.Resources.clear16
        Me.bCls.Location = New System.Drawing.Point(88, 0)
        Me.bCls.Name = "bCls"
        Me.bCls.Size = New System.Drawing.Size(22, 22)
        Me.bCls.TabIndex = 1073
        Me.bCls.UseVisualStyleBackColor = True
        '
        'bFiles
        '
        Me.bFiles.AccessibleName = "att_file"
        Me.bFiles.AutoSize = True
        Me.bFiles.FlatAppearance.BorderSize = 0
        Me.bFiles.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bFiles.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bFiles.Image = Global.My.Resources.Resources.file16
        Me.bFiles.Location = New System.Drawing.Point(0, 0)
        Me.bFiles.Name = "bFiles"
        Me.bFiles.Size = New System.Drawing.Size(22, 22)
        Me.bFiles.TabIndex = 1069
        Me.bFiles.UseVisualStyleBackColor = True
        '
        'bFolders
        '
        Me.bFolders.AccessibleName = "att_folder"
        Me.bFolders.AutoSize = True
        Me.bFolders.FlatAppearance.BorderSize = 0
        Me.bFolders.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bFolders.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bFolders.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bFolders.Image = Global.My.Resources.Resources.folder16
        Me.bFolders.Location = New System.Drawing.Point(22, 0)
        Me.bFolders.Name = "bFolders"
        Me.bFolders.Size = New System.Drawing.Size(22, 22)
        Me.bFolders.TabIndex = 1070
        Me.bFolders.UseVisualStyleBackColor = True
        '
        'bDel
        '
        Me.bDel.AccessibleName = "del_att"
        Me.bDel.AutoSize = True
        Me.bDel.FlatAppearance.BorderSize = 0
        Me.bDel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bDel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bDel.Image = Global.My.Resources.Resources.del16
        Me.bDel.Location = New System.Drawing.Point(66, 0)
        Me.bDel.Name = "bDel"
        Me.bDel.Size = New System.Drawing.Size(22, 22)
        Me.bDel.TabIndex = 1072
        Me.bDel.UseVisualStyleBackColor = True
        '
        'lTo
        '
        Me.lTo.AccessibleDescription = "to1"
        Me.lTo.AutoSize = True
        Me.lTo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lTo.Location = New System.Drawing.Point(4, 50)
        Me.lTo.Name = "lTo"
        Me.lTo.Size = New System.Drawing.Size(19, 15)
        Me.lTo.TabIndex = 1003
        Me.lTo.Text = "To"
        Me.lTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlvAtts
        '
        Me.tlvAtts.AccessibleName = "att_tip2"
        Me.tlvAtts.AllowDrop = True
        Me.tlvAtts.HideSelection = False
        Me.tlvAtts.Location = New System.Drawing.Point(4, 512)
        Me.tlvAtts.Name = "tlvAtts"
        Me.tlvAtts.Scrollable = False
        Me.tlvAtts.Size = New System.Drawing.Size(461, 21)
        Me.tlvAtts.SmallImageList = Me.ilAtts
        Me.tlvAtts.TabIndex = 1074
        Me.tlvAtts.UseCompatibleStateImageBehavior = False
        Me.tlvAtts.View = System.Windows.Forms.View.SmallIcon
        '
        'ilAtts
        '
        Me.ilAtts.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilAtts.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilAtts.TransparentColor = System.Drawing.Color.Transparent
        '
        'tbSubject
        '
        Me.tbSubject.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbSubject.Location = New System.Drawing.Point(4, 282)
        Me.tbSubject.Name = "tbSubject"
        Me.tbSubject.Size = New System.Drawing.Size(410, 23)
        Me.tbSubject.TabIndex = 1049
        '
        'lAtts
        '
        Me.lAtts.AccessibleDescription = "atts"
        Me.lAtts.AutoSize = True
        Me.lAtts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lAtts.Location = New System.Drawing.Point(4, 493)
        Me.lAtts.Name = "lAtts"
        Me.lAtts.Size = New System.Drawing.Size(75, 15)
        Me.lAtts.TabIndex = 1067
        Me.lAtts.Text = "Attachments"
        Me.lAtts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pToType
        '
        Me.pToType.Controls.Add(Me.rbRecs)
        Me.pToType.Controls.Add(Me.rbFile)
        Me.pToType.Location = New System.Drawing.Point(4, 71)
        Me.pToType.Name = "pToType"
        Me.pToType.Size = New System.Drawing.Size(233, 19)
        Me.pToType.TabIndex = 1004
        '
        'rbRecs
        '
        Me.rbRecs.AccessibleDescription = "inp_imp3"
        Me.rbRecs.AutoSize = True
        Me.rbRecs.Location = New System.Drawing.Point(136, 0)
        Me.rbRecs.Name = "rbRecs"
        Me.rbRecs.Size = New System.Drawing.Size(94, 19)
        Me.rbRecs.TabIndex = 1006
        Me.rbRecs.Text = "&Input/import"
        Me.rbRecs.UseVisualStyleBackColor = True
        '
        'rbFile
        '
        Me.rbFile.AccessibleDescription = "rec_file3"
        Me.rbFile.AutoSize = True
        Me.rbFile.Checked = True
        Me.rbFile.Location = New System.Drawing.Point(0, 0)
        Me.rbFile.Name = "rbFile"
        Me.rbFile.Size = New System.Drawing.Size(117, 19)
        Me.rbFile.TabIndex = 1005
        Me.rbFile.TabStop = True
        Me.rbFile.Text = "&Use recipients file"
        Me.rbFile.UseVisualStyleBackColor = True
        '
        'lbFilter
        '
        Me.lbFilter.FormattingEnabled = True
        Me.lbFilter.ItemHeight = 15
        Me.lbFilter.Location = New System.Drawing.Point(4, 611)
        Me.lbFilter.Name = "lbFilter"
        Me.lbFilter.Size = New System.Drawing.Size(100, 124)
        Me.lbFilter.Sorted = True
        Me.lbFilter.TabIndex = 75
        Me.lbFilter.Visible = False
        '
        'lSubject
        '
        Me.lSubject.AccessibleDescription = "subject2"
        Me.lSubject.AutoSize = True
        Me.lSubject.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lSubject.Location = New System.Drawing.Point(4, 263)
        Me.lSubject.Name = "lSubject"
        Me.lSubject.Size = New System.Drawing.Size(46, 15)
        Me.lSubject.TabIndex = 1048
        Me.lSubject.Text = "&Subject"
        Me.lSubject.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pPriority
        '
        Me.pPriority.Controls.Add(Me.rbHigh)
        Me.pPriority.Controls.Add(Me.rbNormal)
        Me.pPriority.Controls.Add(Me.rbLow)
        Me.pPriority.Location = New System.Drawing.Point(4, 393)
        Me.pPriority.Name = "pPriority"
        Me.pPriority.Size = New System.Drawing.Size(516, 19)
        Me.pPriority.TabIndex = 1056
        '
        'rbHigh
        '
        Me.rbHigh.AccessibleDescription = "high"
        Me.rbHigh.AutoSize = True
        Me.rbHigh.Location = New System.Drawing.Point(0, 0)
        Me.rbHigh.Name = "rbHigh"
        Me.rbHigh.Size = New System.Drawing.Size(51, 19)
        Me.rbHigh.TabIndex = 1057
        Me.rbHigh.Text = "&High"
        Me.rbHigh.UseVisualStyleBackColor = True
        '
        'rbNormal
        '
        Me.rbNormal.AccessibleDescription = "normal_p"
        Me.rbNormal.AutoSize = True
        Me.rbNormal.Checked = True
        Me.rbNormal.Location = New System.Drawing.Point(60, 0)
        Me.rbNormal.Name = "rbNormal"
        Me.rbNormal.Size = New System.Drawing.Size(65, 19)
        Me.rbNormal.TabIndex = 1058
        Me.rbNormal.TabStop = True
        Me.rbNormal.Text = "N&ormal"
        Me.rbNormal.UseVisualStyleBackColor = True
        '
        'rbLow
        '
        Me.rbLow.AccessibleDescription = "low2"
        Me.rbLow.AutoSize = True
        Me.rbLow.Location = New System.Drawing.Point(136, 0)
        Me.rbLow.Name = "rbLow"
        Me.rbLow.Size = New System.Drawing.Size(47, 19)
        Me.rbLow.TabIndex = 1059
        Me.rbLow.Text = "Lo&w"
        Me.rbLow.UseVisualStyleBackColor = True
        '
        'bViewAccs
        '
        Me.bViewAccs.AccessibleName = "ve_smtp"
        Me.bViewAccs.AutoSize = True
        Me.bViewAccs.FlatAppearance.BorderSize = 0
        Me.bViewAccs.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bViewAccs.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bViewAccs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bViewAccs.Image = Global.My.Resources.Resources.edit16
        Me.bViewAccs.Location = New System.Drawing.Point(242, 23)
        Me.bViewAccs.Name = "bViewAccs"
        Me.bViewAccs.Size = New System.Drawing.Size(22, 22)
        Me.bViewAccs.TabIndex = 1002
        Me.bViewAccs.UseVisualStyleBackColor = True
        '
        'pEmailType
        '
        Me.pEmailType.Controls.Add(Me.rbRich)
        Me.pEmailType.Controls.Add(Me.rbPlain)
        Me.pEmailType.Location = New System.Drawing.Point(4, 351)
        Me.pEmailType.Name = "pEmailType"
        Me.pEmailType.Size = New System.Drawing.Size(490, 19)
        Me.pEmailType.TabIndex = 1052
        '
        'rbRich
        '
        Me.rbRich.AccessibleDescription = "rtext_s"
        Me.rbRich.AutoSize = True
        Me.rbRich.Location = New System.Drawing.Point(91, 0)
        Me.rbRich.Name = "rbRich"
        Me.rbRich.Size = New System.Drawing.Size(114, 19)
        Me.rbRich.TabIndex = 1054
        Me.rbRich.Text = "Rich text (H&TML)"
        Me.rbRich.UseVisualStyleBackColor = True
        '
        'rbPlain
        '
        Me.rbPlain.AccessibleDescription = "ptext_s"
        Me.rbPlain.AutoSize = True
        Me.rbPlain.Checked = True
        Me.rbPlain.Location = New System.Drawing.Point(0, 0)
        Me.rbPlain.Name = "rbPlain"
        Me.rbPlain.Size = New System.Drawing.Size(74, 19)
        Me.rbPlain.TabIndex = 1053
        Me.rbPlain.TabStop = True
        Me.rbPlain.Text = "&Plain text"
        Me.rbPlain.UseVisualStyleBackColor = True
        '
        'cbAcc
        '
        Me.cbAcc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAcc.FormattingEnabled = True
        Me.cbAcc.Location = New System.Drawing.Point(4, 23)
        Me.cbAcc.Name = "cbAcc"
        Me.cbAcc.Size = New System.Drawing.Size(225, 23)
        Me.cbAcc.TabIndex = 1001
        '
        'tbTo
        '
        Me.tbTo.AccessibleName = "rec_format"
        Me.tbTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbTo.Location = New System.Drawing.Point(4, 95)
        Me.tbTo.Multiline = True
        Me.tbTo.Name = "tbTo"
        Me.tbTo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbTo.Size = New System.Drawing.Size(119, 23)
        Me.tbTo.TabIndex = 1015
        Me.tbTo.Visible = False
        '
        'lDT
        '
        Me.lDT.AccessibleDescription = "dt"
        Me.lDT.AutoSize = True
        Me.lDT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lDT.Location = New System.Drawing.Point(4, 418)
        Me.lDT.Name = "lDT"
        Me.lDT.Size = New System.Drawing.Size(71, 15)
        Me.lDT.TabIndex = 1060
        Me.lDT.Text = "Date && time"
        Me.lDT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lPriority
        '
        Me.lPriority.AccessibleDescription = "priority"
        Me.lPriority.AutoSize = True
        Me.lPriority.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lPriority.Location = New System.Drawing.Point(4, 374)
        Me.lPriority.Name = "lPriority"
        Me.lPriority.Size = New System.Drawing.Size(45, 15)
        Me.lPriority.TabIndex = 1055
        Me.lPriority.Text = "Priority"
        Me.lPriority.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbRRR
        '
        Me.cbRRR.AccessibleDescription = "rrr_s"
        Me.cbRRR.AutoSize = True
        Me.cbRRR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.cbRRR.Location = New System.Drawing.Point(4, 466)
        Me.cbRRR.Name = "cbRRR"
        Me.cbRRR.Size = New System.Drawing.Size(133, 19)
        Me.cbRRR.TabIndex = 1066
        Me.cbRRR.Text = "&Request read receipt"
        Me.cbRRR.UseVisualStyleBackColor = True
        '
        'lType
        '
        Me.lType.AccessibleDescription = "type"
        Me.lType.AutoSize = True
        Me.lType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lType.Location = New System.Drawing.Point(4, 332)
        Me.lType.Name = "lType"
        Me.lType.Size = New System.Drawing.Size(31, 15)
        Me.lType.TabIndex = 1051
        Me.lType.Text = "Type"
        Me.lType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lRecFileTo
        '
        Me.lRecFileTo.AccessibleDescription = "sel_rec"
        Me.lRecFileTo.AutoSize = True
        Me.lRecFileTo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lRecFileTo.ForeColor = System.Drawing.Color.Blue
        Me.lRecFileTo.Location = New System.Drawing.Point(9, 99)
        Me.lRecFileTo.Name = "lRecFileTo"
        Me.lRecFileTo.Size = New System.Drawing.Size(155, 15)
        Me.lRecFileTo.TabIndex = 1016
        Me.lRecFileTo.Text = "Please select a recipients file"
        '
        'pUseFileButtonsCC
        '
        Me.pUseFileButtonsCC.Controls.Add(Me.bClsFileCC)
        Me.pUseFileButtonsCC.Controls.Add(Me.bViewRecFileCC)
        Me.pUseFileButtonsCC.Controls.Add(Me.bSelRecFileCC)
        Me.pUseFileButtonsCC.Location = New System.Drawing.Point(243, 140)
        Me.pUseFileButtonsCC.Name = "pUseFileButtonsCC"
        Me.pUseFileButtonsCC.Size = New System.Drawing.Size(97, 22)
        Me.pUseFileButtonsCC.TabIndex = 1022
        '
        'bClsFileCC
        '
        Me.bClsFileCC.AccessibleName = "cls_f"
        Me.bClsFileCC.AutoSize = True
        Me.bClsFileCC.FlatAppearance.BorderSize = 0
        Me.bClsFileCC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsFileCC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsFileCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bClsFileCC.Image = Global.My.Resources.Resources.clear16
        Me.bClsFileCC.Location = New System.Drawing.Point(44, 0)
        Me.bClsFileCC.Name = "bClsFileCC"
        Me.bClsFileCC.Size = New System.Drawing.Size(22, 22)
        Me.bClsFileCC.TabIndex = 1025
        Me.bClsFileCC.UseVisualStyleBackColor = True
        '
        'bViewRecFileCC
        '
        Me.bViewRecFileCC.AccessibleName = "view_r"
        Me.bViewRecFileCC.AutoSize = True
        Me.bViewRecFileCC.FlatAppearance.BorderSize = 0
        Me.bViewRecFileCC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bViewRecFileCC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bViewRecFileCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bViewRecFileCC.Image = Global.My.Resources.Resources.view16
        Me.bViewRecFileCC.Location = New System.Drawing.Point(22, 0)
        Me.bViewRecFileCC.Name = "bViewRecFileCC"
        Me.bViewRecFileCC.Size = New System.Drawing.Size(22, 22)
        Me.bViewRecFileCC.TabIndex = 1024
        Me.bViewRecFileCC.UseVisualStyleBackColor = True
        '
        'bSelRecFileCC
        '
        Me.bSelRecFileCC.AccessibleName = "sel_f"
        Me.bSelRecFileCC.AutoSize = True
        Me.bSelRecFileCC.FlatAppearance.BorderSize = 0
        Me.bSelRecFileCC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSelRecFileCC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSelRecFileCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSelRecFileCC.Image = Global.My.Resources.Resources.select16
        Me.bSelRecFileCC.Location = New System.Drawing.Point(0, 0)
        Me.bSelRecFileCC.Name = "bSelRecFileCC"
        Me.bSelRecFileCC.Size = New System.Drawing.Size(22, 22)
        Me.bSelRecFileCC.TabIndex = 1023
        Me.bSelRecFileCC.UseVisualStyleBackColor = True
        '
        'pUseFileButtonsBCC
        '
        Me.pUseFileButtonsBCC.Controls.Add(Me.bClsFileBCC)
        Me.pUseFileButtonsBCC.Controls.Add(Me.bViewRecFileBCC)
        Me.pUseFileButtonsBCC.Controls.Add(Me.bSelRecFileBCC)
        Me.pUseFileButtonsBCC.Location = New System.Drawing.Point(243, 211)
        Me.pUseFileButtonsBCC.Name = "pUseFileButtonsBCC"
        Me.pUseFileButtonsBCC.Size = New System.Drawing.Size(97, 22)
        Me.pUseFileButtonsBCC.TabIndex = 1037
        '
        'bClsFileBCC
        '
        Me.bClsFileBCC.AccessibleName = "cls_f"
        Me.bClsFileBCC.AutoSize = True
        Me.bClsFileBCC.FlatAppearance.BorderSize = 0
        Me.bClsFileBCC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsFileBCC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsFileBCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bClsFileBCC.Image = Global.My.Resources.Resources.clear16
        Me.bClsFileBCC.Location = New System.Drawing.Point(44, 0)
        Me.bClsFileBCC.Name = "bClsFileBCC"
        Me.bClsFileBCC.Size = New System.Drawing.Size(22, 22)
        Me.bClsFileBCC.TabIndex = 1040
        Me.bClsFileBCC.UseVisualStyleBackColor = True
        '
        'bViewRecFileBCC
        '
        Me.bViewRecFileBCC.AccessibleName = "view_r"
        Me.bViewRecFileBCC.AutoSize = True
        Me.bViewRecFileBCC.FlatAppearance.BorderSize = 0
        Me.bViewRecFileBCC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bViewRecFileBCC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bViewRecFileBCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bViewRecFileBCC.Image = Global.My.Resources.Resources.view16
        Me.bViewRecFileBCC.Location = New System.Drawing.Point(22, 0)
        Me.bViewRecFileBCC.Name = "bViewRecFileBCC"
        Me.bViewRecFileBCC.Size = New System.Drawing.Size(22, 22)
        Me.bViewRecFileBCC.TabIndex = 1039
        Me.bViewRecFileBCC.UseVisualStyleBackColor = True
        '
        'bSelRecFileBCC
        '
        Me.bSelRecFileBCC.AccessibleName = "sel_f"
        Me.bSelRecFileBCC.AutoSize = True
        Me.bSelRecFileBCC.FlatAppearance.BorderSize = 0
        Me.bSelRecFileBCC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSelRecFileBCC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSelRecFileBCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSelRecFileBCC.Image = Global.My.Resources.Resources.select16
        Me.bSelRecFileBCC.Location = New System.Drawing.Point(0, 0)
        Me.bSelRecFileBCC.Name = "bSelRecFileBCC"
        Me.bSelRecFileBCC.Size = New System.Drawing.Size(22, 22)
        Me.bSelRecFileBCC.TabIndex = 1038
        Me.bSelRecFileBCC.UseVisualStyleBackColor = True
        '
        'pUseFileButtons
        '
        Me.pUseFileButtons.Controls.Add(Me.bClsFileTo)
        Me.pUseFileButtons.Controls.Add(Me.bViewRecFile)
        Me.pUseFileButtons.Controls.Add(Me.bSelRecFileTo)
        Me.pUseFileButtons.Location = New System.Drawing.Point(243, 69)
        Me.pUseFileButtons.Name = "pUseFileButtons"
        Me.pUseFileButtons.Size = New System.Drawing.Size(97, 22)
        Me.pUseFileButtons.TabIndex = 1007
        '
        'bClsFileTo
        '
        Me.bClsFileTo.AccessibleName = "cls_f"
        Me.bClsFileTo.AutoSize = True
        Me.bClsFileTo.FlatAppearance.BorderSize = 0
        Me.bClsFileTo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsFileTo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsFileTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bClsFileTo.Image = Global.My.Resources.Resources.clear16
        Me.bClsFileTo.Location = New System.Drawing.Point(44, 0)
        Me.bClsFileTo.Name = "bClsFileTo"
        Me.bClsFileTo.Size = New System.Drawing.Size(22, 22)
        Me.bClsFileTo.TabIndex = 1010
        Me.bClsFileTo.UseVisualStyleBackColor = True
        '
        'bViewRecFile
        '
        Me.bViewRecFile.AccessibleName = "view_r"
        Me.bViewRecFile.AutoSize = True
        Me.bViewRecFile.FlatAppearance.BorderSize = 0
        Me.bViewRecFile.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bViewRecFile.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bViewRecFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bViewRecFile.Image = Global.My.Resources.Resources.view16
        Me.bViewRecFile.Location = New System.Drawing.Point(22, 0)
        Me.bViewRecFile.Name = "bViewRecFile"
        Me.bViewRecFile.Size = New System.Drawing.Size(22, 22)
        Me.bViewRecFile.TabIndex = 1009
        Me.bViewRecFile.UseVisualStyleBackColor = True
        '
        'bSelRecFileTo
        '
        Me.bSelRecFileTo.AccessibleName = "sel_f"
        Me.bSelRecFileTo.AutoSize = True
        Me.bSelRecFileTo.FlatAppearance.BorderSize = 0
        Me.bSelRecFileTo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSelRecFileTo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSelRecFileTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSelRecFileTo.Image = Global.My.Resources.Resources.select16
        Me.bSelRecFileTo.Location = New System.Drawing.Point(0, 0)
        Me.bSelRecFileTo.Name = "bSelRecFileTo"
        Me.bSelRecFileTo.Size = New System.Drawing.Size(22, 22)
        Me.bSelRecFileTo.TabIndex = 1008
        Me.bSelRecFileTo.UseVisualStyleBackColor = True
        '
        'pInputRecButtonsCC
        '
        Me.pInputRecButtonsCC.Controls.Add(Me.bSaveRecCC)
        Me.pInputRecButtonsCC.Controls.Add(Me.bSelRecCC)
        Me.pInputRecButtonsCC.Controls.Add(Me.bClsRecCC)
        Me.pInputRecButtonsCC.Location = New System.Drawing.Point(243, 140)
        Me.pInputRecButtonsCC.Name = "pInputRecButtonsCC"
        Me.pInputRecButtonsCC.Size = New System.Drawing.Size(118, 22)
        Me.pInputRecButtonsCC.TabIndex = 1026
        Me.pInputRecButtonsCC.Visible = False
        '
        'bSaveRecCC
        '
        Me.bSaveRecCC.AccessibleName = "save_rec"
        Me.bSaveRecCC.AutoSize = True
        Me.bSaveRecCC.FlatAppearance.BorderSize = 0
        Me.bSaveRecCC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSaveRecCC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSaveRecCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSaveRecCC.Image = Global.My.Resources.Resources.save16
        Me.bSaveRecCC.Location = New System.Drawing.Point(22, 0)
        Me.bSaveRecCC.Name = "bSaveRecCC"
        Me.bSaveRecCC.Size = New System.Drawing.Size(22, 22)
        Me.bSaveRecCC.TabIndex = 1028
        Me.bSaveRecCC.UseVisualStyleBackColor = True
        '
        'bSelRecCC
        '
        Me.bSelRecCC.AccessibleName = "sel_r"
        Me.bSelRecCC.AutoSize = True
        Me.bSelRecCC.FlatAppearance.BorderSize = 0
        Me.bSelRecCC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSelRecCC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSelRecCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSelRecCC.Image = Global.My.Resources.Resources.select16
        Me.bSelRecCC.Location = New System.Drawing.Point(0, 0)
        Me.bSelRecCC.Name = "bSelRecCC"
        Me.bSelRecCC.Size = New System.Drawing.Size(22, 22)
        Me.bSelRecCC.TabIndex = 1027
        Me.bSelRecCC.UseVisualStyleBackColor = True
        '
        'bClsRecCC
        '
        Me.bClsRecCC.AccessibleName = "cls_r"
        Me.bClsRecCC.AutoSize = True
        Me.bClsRecCC.FlatAppearance.BorderSize = 0
        Me.bClsRecCC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsRecCC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsRecCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bClsRecCC.Image = Global.My.Resources.Resources.clear16
        Me.bClsRecCC.Location = New System.Drawing.Point(44, 0)
        Me.bClsRecCC.Name = "bClsRecCC"
        Me.bClsRecCC.Size = New System.Drawing.Size(22, 22)
        Me.bClsRecCC.TabIndex = 1029
        Me.bClsRecCC.UseVisualStyleBackColor = True
        '
        'pInputRecButtons
        '
        Me.pInputRecButtons.Controls.Add(Me.bSaveRec)
        Me.pInputRecButtons.Controls.Add(Me.bSelRec)
        Me.pInputRecButtons.Controls.Add(Me.bClsRec)
        Me.pInputRecButtons.Location = New System.Drawing.Point(243, 69)
        Me.pInputRecButtons.Name = "pInputRecButtons"
        Me.pInputRecButtons.Size = New System.Drawing.Size(118, 22)
        Me.pInputRecButtons.TabIndex = 1011
        Me.pInputRecButtons.Visible = False
        '
        'bSaveRec
        '
        Me.bSaveRec.AccessibleName = "save_rec"
        Me.bSaveRec.AutoSize = True
        Me.bSaveRec.FlatAppearance.BorderSize = 0
        Me.bSaveRec.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSaveRec.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSaveRec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSaveRec.Image = Global.My.Resources.Resources.save16
        Me.bSaveRec.Location = New System.Drawing.Point(22, 0)
        Me.bSaveRec.Name = "bSaveRec"
        Me.bSaveRec.Size = New System.Drawing.Size(22, 22)
        Me.bSaveRec.TabIndex = 1013
        Me.bSaveRec.UseVisualStyleBackColor = True
        '
        'bSelRec
        '
        Me.bSelRec.AccessibleName = "sel_r"
        Me.bSelRec.AutoSize = True
        Me.bSelRec.FlatAppearance.BorderSize = 0
        Me.bSelRec.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSelRec.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSelRec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSelRec.Image = Global.My.Resources.Resources.select16
        Me.bSelRec.Location = New System.Drawing.Point(0, 0)
        Me.bSelRec.Name = "bSelRec"
        Me.bSelRec.Size = New System.Drawing.Size(22, 22)
        Me.bSelRec.TabIndex = 1012
        Me.bSelRec.UseVisualStyleBackColor = True
        '
        'bClsRec
        '
        Me.bClsRec.AccessibleName = "cls_r"
        Me.bClsRec.AutoSize = True
        Me.bClsRec.FlatAppearance.BorderSize = 0
        Me.bClsRec.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsRec.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsRec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bClsRec.Image = Global.My.Resources.Resources.clear16
        Me.bClsRec.Location = New System.Drawing.Point(44, 0)
        Me.bClsRec.Name = "bClsRec"
        Me.bClsRec.Size = New System.Drawing.Size(22, 22)
        Me.bClsRec.TabIndex = 1014
        Me.bClsRec.UseVisualStyleBackColor = True
        '
        'pInputRecButtonsBCC
        '
        Me.pInputRecButtonsBCC.Controls.Add(Me.bSaveRecBCC)
        Me.pInputRecButtonsBCC.Controls.Add(Me.bSelRecBCC)
        Me.pInputRecButtonsBCC.Controls.Add(Me.bClsRecBCC)
        Me.pInputRecButtonsBCC.Location = New System.Drawing.Point(243, 211)
        Me.pInputRecButtonsBCC.Name = "pInputRecButtonsBCC"
        Me.pInputRecButtonsBCC.Size = New System.Drawing.Size(118, 22)
        Me.pInputRecButtonsBCC.TabIndex = 1041
        Me.pInputRecButtonsBCC.Visible = False
        '
        'bSaveRecBCC
        '
        Me.bSaveRecBCC.AccessibleName = "save_rec"
        Me.bSaveRecBCC.AutoSize = True
        Me.bSaveRecBCC.FlatAppearance.BorderSize = 0
        Me.bSaveRecBCC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSaveRecBCC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSaveRecBCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSaveRecBCC.Image = Global.My.Resources.Resources.save16
        Me.bSaveRecBCC.Location = New System.Drawing.Point(22, 0)
        Me.bSaveRecBCC.Name = "bSaveRecBCC"
        Me.bSaveRecBCC.Size = New System.Drawing.Size(22, 22)
        Me.bSaveRecBCC.TabIndex = 1043
        Me.bSaveRecBCC.UseVisualStyleBackColor = True
        '
        'bSelRecBCC
        '
        Me.bSelRecBCC.AccessibleName = "sel_r"
        Me.bSelRecBCC.AutoSize = True
        Me.bSelRecBCC.FlatAppearance.BorderSize = 0
        Me.bSelRecBCC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSelRecBCC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSelRecBCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSelRecBCC.Image = Global.My.Resources.Resources.select16
        Me.bSelRecBCC.Location = New System.Drawing.Point(0, 0)
        Me.bSelRecBCC.Name = "bSelRecBCC"
        Me.bSelRecBCC.Size = New System.Drawing.Size(22, 22)
        Me.bSelRecBCC.TabIndex = 1042
        Me.bSelRecBCC.UseVisualStyleBackColor = True
        '
        'bClsRecBCC
        '
        Me.bClsRecBCC.AccessibleName = "cls_r"
        Me.bClsRecBCC.AutoSize = True
        Me.bClsRecBCC.FlatAppearance.BorderSize = 0
        Me.bClsRecBCC.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsRecBCC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bClsRecBCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bClsRecBCC.Image = Global.My.Resources.Resources.clear16
        Me.bClsRecBCC.Location = New System.Drawing.Point(44, 0)
        Me.bClsRecBCC.Name = "bClsRecBCC"
        Me.bClsRecBCC.Size = New System.Drawing.Size(22, 22)
        Me.bClsRecBCC.TabIndex = 1044
        Me.bClsRecBCC.UseVisualStyleBackColor = True
        '
        'pBody
        '
        Me.pBody.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pBody.Controls.Add(Me.tcR)
        Me.pBody.Controls.Add(Me.tbBody)
        Me.pBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pBody.Location = New System.Drawing.Point(0, 0)
        Me.pBody.Name = "pBody"
        Me.pBody.Size = New System.Drawing.Size(563, 637)
        Me.pBody.TabIndex = 1
        '
        'tcR
        '
        Me.tcR.Controls.Add(Me.tpDesign)
        Me.tcR.Controls.Add(Me.tpSource)
        Me.tcR.Controls.Add(Me.tpPreview)
        Me.tcR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcR.ImageList = Me.ilTabs
        Me.tcR.ItemSize = New System.Drawing.Size(70, 20)
        Me.tcR.Location = New System.Drawing.Point(0, 0)
        Me.tcR.Name = "tcR"
        Me.tcR.SelectedIndex = 0
        Me.tcR.Size = New System.Drawing.Size(561, 635)
        Me.tcR.TabIndex = 600
        '
        'tpDesign
        '
        Me.tpDesign.AccessibleDescription = "design"
        Me.tpDesign.Controls.Add(Me.pColor)
        Me.tpDesign.Controls.Add(Me.wbDesign)
        Me.tpDesign.Controls.Add(Me.pHTMLToolbar)
        Me.tpDesign.ImageIndex = 0
        Me.tpDesign.Location = New System.Drawing.Point(4, 24)
        Me.tpDesign.Name = "tpDesign"
        Me.tpDesign.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDesign.Size = New System.Drawing.Size(553, 607)
        Me.tpDesign.TabIndex = 0
        Me.tpDesign.Text = "Design"
        Me.tpDesign.UseVisualStyleBackColor = True
        '
        'pColor
        '
        Me.pColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pColor.Controls.Add(Me.lMore)
        Me.pColor.Controls.Add(Me.lWh)
        Me.pColor.Controls.Add(Me.lAq)
        Me.pColor.Controls.Add(Me.lFu)
        Me.pColor.Controls.Add(Me.lBlu)
        Me.pColor.Controls.Add(Me.lYe)
        Me.pColor.Controls.Add(Me.lLi)
        Me.pColor.Controls.Add(Me.lRe)
        Me.pColor.Controls.Add(Me.lSi)
        Me.pColor.Controls.Add(Me.lGra)
        Me.pColor.Controls.Add(Me.lTe)
        Me.pColor.Controls.Add(Me.lPu)
        Me.pColor.Controls.Add(Me.lNa)
        Me.pColor.Controls.Add(Me.lOl)
        Me.pColor.Controls.Add(Me.lGr)
        Me.pColor.Controls.Add(Me.lMa)
        Me.pColor.Controls.Add(Me.lBl)
        Me.pColor.Controls.Add(Me.lWhC)
        Me.pColor.Controls.Add(Me.lAqC)
        Me.pColor.Controls.Add(Me.lFuC)
        Me.pColor.Controls.Add(Me.lBluC)
        Me.pColor.Controls.Add(Me.lYeC)
        Me.pColor.Controls.Add(Me.lLiC)
        Me.pColor.Controls.Add(Me.lReC)
        Me.pColor.Controls.Add(Me.lSiC)
        Me.pColor.Controls.Add(Me.lGraC)
        Me.pColor.Controls.Add(Me.lTeC)
        Me.pColor.Controls.Add(Me.lPuC)
        Me.pColor.Controls.Add(Me.lNaC)
        Me.pColor.Controls.Add(Me.lOlC)
        Me.pColor.Controls.Add(Me.lGrC)
        Me.pColor.Controls.Add(Me.lMaC)
        Me.pColor.Controls.Add(Me.lBlC)
        Me.pColor.Location = New System.Drawing.Point(369, 157)
        Me.pColor.Name = "pColor"
        Me.pColor.Size = New System.Drawing.Size(160, 312)
        Me.pColor.TabIndex = 55
        Me.pColor.Visible = False
        '
        'lMore
        '
        Me.lMore.AccessibleDescription = "more"
        Me.lMore.AutoSize = True
        Me.lMore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lMore.Location = New System.Drawing.Point(44, 294)
        Me.lMore.Name = "lMore"
        Me.lMore.Size = New System.Drawing.Size(44, 15)
        Me.lMore.TabIndex = 2
        Me.lMore.Text = "More..."
        '
        'lWh
        '
        Me.lWh.AccessibleDescription = "white"
        Me.lWh.AutoSize = True
        Me.lWh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lWh.Location = New System.Drawing.Point(44, 277)
        Me.lWh.Name = "lWh"
        Me.lWh.Size = New System.Drawing.Size(38, 15)
        Me.lWh.TabIndex = 2
        Me.lWh.Tag = "White"
        Me.lWh.Text = "White"
        '
        'lAq
        '
        Me.lAq.AccessibleDescription = "aqua"
        Me.lAq.AutoSize = True
        Me.lAq.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lAq.Location = New System.Drawing.Point(44, 258)
        Me.lAq.Name = "lAq"
        Me.lAq.Size = New System.Drawing.Size(35, 15)
        Me.lAq.TabIndex = 2
        Me.lAq.Tag = "Aqua"
        Me.lAq.Text = "Aqua"
        '
        'lFu
        '
        Me.lFu.AccessibleDescription = "fuchsia"
        Me.lFu.AutoSize = True
        Me.lFu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lFu.Location = New System.Drawing.Point(44, 240)
        Me.lFu.Name = "lFu"
        Me.lFu.Size = New System.Drawing.Size(47, 15)
        Me.lFu.TabIndex = 2
        Me.lFu.Tag = "Fuchsia"
        Me.lFu.Text = "Fuchsia"
        '
        'lBlu
        '
        Me.lBlu.AccessibleDescription = "blue"
        Me.lBlu.AutoSize = True
        Me.lBlu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lBlu.Location = New System.Drawing.Point(44, 222)
        Me.lBlu.Name = "lBlu"
        Me.lBlu.Size = New System.Drawing.Size(30, 15)
        Me.lBlu.TabIndex = 2
        Me.lBlu.Tag = "Blue"
        Me.lBlu.Text = "Blue"
        '
        'lYe
        '
        Me.lYe.AccessibleDescription = "yellow"
        Me.lYe.AutoSize = True
        Me.lYe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lYe.Location = New System.Drawing.Point(44, 203)
        Me.lYe.Name = "lYe"
        Me.lYe.Size = New System.Drawing.Size(41, 15)
        Me.lYe.TabIndex = 2
        Me.lYe.Tag = "Yellow"
        Me.lYe.Text = "Yellow"
        '
        'lLi
        '
        Me.lLi.AccessibleDescription = "lime"
        Me.lLi.AutoSize = True
        Me.lLi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lLi.Location = New System.Drawing.Point(44, 186)
        Me.lLi.Name = "lLi"
        Me.lLi.Size = New System.Drawing.Size(33, 15)
        Me.lLi.TabIndex = 2
        Me.lLi.Tag = "Lime"
        Me.lLi.Text = "Lime"
        '
        'lRe
        '
        Me.lRe.AccessibleDescription = "red"
        Me.lRe.AutoSize = True
        Me.lRe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lRe.Location = New System.Drawing.Point(44, 167)
        Me.lRe.Name = "lRe"
        Me.lRe.Size = New System.Drawing.Size(27, 15)
        Me.lRe.TabIndex = 2
        Me.lRe.Tag = "Red"
        Me.lRe.Text = "Red"
        '
        'lSi
        '
        Me.lSi.AccessibleDescription = "silver"
        Me.lSi.AutoSize = True
        Me.lSi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lSi.Location = New System.Drawing.Point(44, 149)
        Me.lSi.Name = "lSi"
        Me.lSi.Size = New System.Drawing.Size(35, 15)
        Me.lSi.TabIndex = 2
        Me.lSi.Tag = "Silver"
        Me.lSi.Text = "Silver"
        '
        'lGra
        '
        Me.lGra.AccessibleDescription = "gray"
        Me.lGra.AutoSize = True
        Me.lGra.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lGra.Location = New System.Drawing.Point(44, 130)
        Me.lGra.Name = "lGra"
        Me.lGra.Size = New System.Drawing.Size(31, 15)
        Me.lGra.TabIndex = 2
        Me.lGra.Tag = "Gray"
        Me.lGra.Text = "Gray"
        '
        'lTe
        '
        Me.lTe.AccessibleDescription = "teal"
        Me.lTe.AutoSize = True
        Me.lTe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lTe.Location = New System.Drawing.Point(44, 112)
        Me.lTe.Name = "lTe"
        Me.lTe.Size = New System.Drawing.Size(27, 15)
        Me.lTe.TabIndex = 2
        Me.lTe.Tag = "Teal"
        Me.lTe.Text = "Teal"
        '
        'lPu
        '
        Me.lPu.AccessibleDescription = "purple"
        Me.lPu.AutoSize = True
        Me.lPu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lPu.Location = New System.Drawing.Point(44, 95)
        Me.lPu.Name = "lPu"
        Me.lPu.Size = New System.Drawing.Size(41, 15)
        Me.lPu.TabIndex = 2
        Me.lPu.Tag = "Purple"
        Me.lPu.Text = "Purple"
        '
        'lNa
        '
        Me.lNa.AccessibleDescription = "navy"
        Me.lNa.AutoSize = True
        Me.lNa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lNa.Location = New System.Drawing.Point(44, 76)
        Me.lNa.Name = "lNa"
        Me.lNa.Size = New System.Drawing.Size(34, 15)
        Me.lNa.TabIndex = 2
        Me.lNa.Tag = "Navy"
        Me.lNa.Text = "Navy"
        '
        'lOl
        '
        Me.lOl.AccessibleDescription = "olive"
        Me.lOl.AutoSize = True
        Me.lOl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lOl.Location = New System.Drawing.Point(44, 58)
        Me.lOl.Name = "lOl"
        Me.lOl.Size = New System.Drawing.Size(34, 15)
        Me.lOl.TabIndex = 2
        Me.lOl.Tag = "Olive"
        Me.lOl.Text = "Olive"
        '
        'lGr
        '
        Me.lGr.AccessibleDescription = "green"
        Me.lGr.AutoSize = True
        Me.lGr.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lGr.Location = New System.Drawing.Point(44, 39)
        Me.lGr.Name = "lGr"
        Me.lGr.Size = New System.Drawing.Size(38, 15)
        Me.lGr.TabIndex = 2
        Me.lGr.Tag = "Green"
        Me.lGr.Text = "Green"
        '
        'lMa
        '
        Me.lMa.AccessibleDescription = "maroon"
        Me.lMa.AutoSize = True
        Me.lMa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lMa.Location = New System.Drawing.Point(44, 22)
        Me.lMa.Name = "lMa"
        Me.lMa.Size = New System.Drawing.Size(49, 15)
        Me.lMa.TabIndex = 2
        Me.lMa.Tag = "Maroon"
        Me.lMa.Text = "Maroon"
        '
        'lBl
        '
        Me.lBl.AccessibleDescription = "black"
        Me.lBl.AutoSize = True
        Me.lBl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lBl.Location = New System.Drawing.Point(44, 3)
        Me.lBl.Name = "lBl"
        Me.lBl.Size = New System.Drawing.Size(35, 15)
        Me.lBl.TabIndex = 2
        Me.lBl.Tag = "Black"
        Me.lBl.Text = "Black"
        '
        'lWhC
        '
        Me.lWhC.BackColor = System.Drawing.Color.White
        Me.lWhC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lWhC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lWhC.Location = New System.Drawing.Point(3, 277)
        Me.lWhC.Name = "lWhC"
        Me.lWhC.Size = New System.Drawing.Size(38, 15)
        Me.lWhC.TabIndex = 1
        '
        'lAqC
        '
        Me.lAqC.BackColor = System.Drawing.Color.Aqua
        Me.lAqC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lAqC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lAqC.Location = New System.Drawing.Point(3, 258)
        Me.lAqC.Name = "lAqC"
        Me.lAqC.Size = New System.Drawing.Size(38, 15)
        Me.lAqC.TabIndex = 1
        '
        'lFuC
        '
        Me.lFuC.BackColor = System.Drawing.Color.Fuchsia
        Me.lFuC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lFuC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lFuC.Location = New System.Drawing.Point(3, 240)
        Me.lFuC.Name = "lFuC"
        Me.lFuC.Size = New System.Drawing.Size(38, 15)
        Me.lFuC.TabIndex = 1
        '
        'lBluC
        '
        Me.lBluC.BackColor = System.Drawing.Color.Blue
        Me.lBluC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lBluC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lBluC.Location = New System.Drawing.Point(3, 222)
        Me.lBluC.Name = "lBluC"
        Me.lBluC.Size = New System.Drawing.Size(38, 15)
        Me.lBluC.TabIndex = 1
        '
        'lYeC
        '
        Me.lYeC.BackColor = System.Drawing.Color.Yellow
        Me.lYeC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lYeC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lYeC.Location = New System.Drawing.Point(3, 203)
        Me.lYeC.Name = "lYeC"
        Me.lYeC.Size = New System.Drawing.Size(38, 15)
        Me.lYeC.TabIndex = 1
        '
        'lLiC
        '
        Me.lLiC.BackColor = System.Drawing.Color.Lime
        Me.lLiC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lLiC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lLiC.Location = New System.Drawing.Point(3, 186)
        Me.lLiC.Name = "lLiC"
        Me.lLiC.Size = New System.Drawing.Size(38, 15)
        Me.lLiC.TabIndex = 1
        '
        'lReC
        '
        Me.lReC.BackColor = System.Drawing.Color.Red
        Me.lReC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lReC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lReC.Location = New System.Drawing.Point(3, 167)
        Me.lReC.Name = "lReC"
        Me.lReC.Size = New System.Drawing.Size(38, 15)
        Me.lReC.TabIndex = 1
        '
        'lSiC
        '
        Me.lSiC.BackColor = System.Drawing.Color.Silver
        Me.lSiC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lSiC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lSiC.Location = New System.Drawing.Point(3, 149)
        Me.lSiC.Name = "lSiC"
        Me.lSiC.Size = New System.Drawing.Size(38, 15)
        Me.lSiC.TabIndex = 1
        '
        'lGraC
        '
        Me.lGraC.BackColor = System.Drawing.Color.Gray
        Me.lGraC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lGraC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lGraC.Location = New System.Drawing.Point(3, 130)
        Me.lGraC.Name = "lGraC"
        Me.lGraC.Size = New System.Drawing.Size(38, 15)
        Me.lGraC.TabIndex = 1
        '
        'lTeC
        '
        Me.lTeC.BackColor = System.Drawing.Color.Teal
        Me.lTeC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lTeC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lTeC.Location = New System.Drawing.Point(3, 112)
        Me.lTeC.Name = "lTeC"
        Me.lTeC.Size = New System.Drawing.Size(38, 15)
        Me.lTeC.TabIndex = 1
        '
        'lPuC
        '
        Me.lPuC.BackColor = System.Drawing.Color.Purple
        Me.lPuC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lPuC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lPuC.Location = New System.Drawing.Point(3, 95)
        Me.lPuC.Name = "lPuC"
        Me.lPuC.Size = New System.Drawing.Size(38, 15)
        Me.lPuC.TabIndex = 1
        '
        'lNaC
        '
        Me.lNaC.BackColor = System.Drawing.Color.Navy
        Me.lNaC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lNaC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lNaC.Location = New System.Drawing.Point(3, 76)
        Me.lNaC.Name = "lNaC"
        Me.lNaC.Size = New System.Drawing.Size(38, 15)
        Me.lNaC.TabIndex = 1
        '
        'lOlC
        '
        Me.lOlC.BackColor = System.Drawing.Color.Olive
        Me.lOlC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lOlC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lOlC.Location = New System.Drawing.Point(3, 58)
        Me.lOlC.Name = "lOlC"
        Me.lOlC.Size = New System.Drawing.Size(38, 15)
        Me.lOlC.TabIndex = 1
        '
        'lGrC
        '
        Me.lGrC.BackColor = System.Drawing.Color.Green
        Me.lGrC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lGrC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lGrC.Location = New System.Drawing.Point(3, 39)
        Me.lGrC.Name = "lGrC"
        Me.lGrC.Size = New System.Drawing.Size(38, 15)
        Me.lGrC.TabIndex = 1
        '
        'lMaC
        '
        Me.lMaC.BackColor = System.Drawing.Color.Maroon
        Me.lMaC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lMaC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lMaC.Location = New System.Drawing.Point(3, 22)
        Me.lMaC.Name = "lMaC"
        Me.lMaC.Size = New System.Drawing.Size(38, 15)
        Me.lMaC.TabIndex = 1
        '
        'lBlC
        '
        Me.lBlC.BackColor = System.Drawing.Color.Black
        Me.lBlC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lBlC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lBlC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lBlC.Location = New System.Drawing.Point(3, 3)
        Me.lBlC.Name = "lBlC"
        Me.lBlC.Size = New System.Drawing.Size(38, 15)
        Me.lBlC.TabIndex = 0
        '
        'wbDesign
        '
        Me.wbDesign.IsWebBrowserContextMenuEnabled = False
        Me.wbDesign.Location = New System.Drawing.Point(3, 25)
        Me.wbDesign.MinimumSize = New System.Drawing.Size(20, 22)
        Me.wbDesign.Name = "wbDesign"
        Me.wbDesign.Size = New System.Drawing.Size(743, 585)
        Me.wbDesign.TabIndex = 601
        '
        'pHTMLToolbar
        '
        Me.pHTMLToolbar.Controls.Add(Me.bBackground)
        Me.pHTMLToolbar.Controls.Add(Me.bLine)
        Me.pHTMLToolbar.Controls.Add(Me.bImg)
        Me.pHTMLToolbar.Controls.Add(Me.bLink)
        Me.pHTMLToolbar.Controls.Add(Me.bRLink)
        Me.pHTMLToolbar.Controls.Add(Me.bRight)
        Me.pHTMLToolbar.Controls.Add(Me.bLeft)
        Me.pHTMLToolbar.Controls.Add(Me.bCenter)
        Me.pHTMLToolbar.Controls.Add(Me.bInc)
        Me.pHTMLToolbar.Controls.Add(Me.bSymbol)
        Me.pHTMLToolbar.Controls.Add(Me.bNum)
        Me.pHTMLToolbar.Controls.Add(Me.bDec)
        Me.pHTMLToolbar.Controls.Add(Me.bBack)
        Me.pHTMLToolbar.Controls.Add(Me.bUnderline)
        Me.pHTMLToolbar.Controls.Add(Me.bFore)
        Me.pHTMLToolbar.Controls.Add(Me.bItalic)
        Me.pHTMLToolbar.Controls.Add(Me.cbFontSize)
        Me.pHTMLToolbar.Controls.Add(Me.cbFontName)
        Me.pHTMLToolbar.Controls.Add(Me.bBold)
        Me.pHTMLToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pHTMLToolbar.Location = New System.Drawing.Point(3, 3)
        Me.pHTMLToolbar.Name = "pHTMLToolbar"
        Me.pHTMLToolbar.Size = New System.Drawing.Size(547, 23)
        Me.pHTMLToolbar.TabIndex = 602
        '
        'bBackground
        '
        Me.bBackground.AccessibleName = "bg"
        Me.bBackground.AutoSize = True
        Me.bBackground.FlatAppearance.BorderSize = 0
        Me.bBackground.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bBackground.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bBackground.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bBackground.Image = Global.My.Resources.Resources.background16
        Me.bBackground.Location = New System.Drawing.Point(626, 1)
        Me.bBackground.Name = "bBackground"
        Me.bBackground.Size = New System.Drawing.Size(22, 22)
        Me.bBackground.TabIndex = 621
        Me.bBackground.UseVisualStyleBackColor = True
        '
        'bLine
        '
        Me.bLine.AccessibleName = "line"
        Me.bLine.AutoSize = True
        Me.bLine.FlatAppearance.BorderSize = 0
        Me.bLine.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bLine.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bLine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bLine.Image = Global.My.Resources.Resources.line16
        Me.bLine.Location = New System.Drawing.Point(604, 1)
        Me.bLine.Name = "bLine"
        Me.bLine.Size = New System.Drawing.Size(22, 22)
        Me.bLine.TabIndex = 620
        Me.bLine.UseVisualStyleBackColor = True
        '
        'bImg
        '
        Me.bImg.AccessibleName = "add_image"
        Me.bImg.AutoSize = True
        Me.bImg.FlatAppearance.BorderSize = 0
        Me.bImg.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bImg.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bImg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bImg.Image = Global.My.Resources.Resources.picture16
        Me.bImg.Location = New System.Drawing.Point(582, 1)
        Me.bImg.Name = "bImg"
        Me.bImg.Size = New System.Drawing.Size(22, 22)
        Me.bImg.TabIndex = 619
        Me.bImg.UseVisualStyleBackColor = True
        '
        'bLink
        '
        Me.bLink.AccessibleName = "link"
        Me.bLink.AutoSize = True
        Me.bLink.FlatAppearance.BorderSize = 0
        Me.bLink.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bLink.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bLink.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bLink.Image = Global.My.Resources.Resources.link16
        Me.bLink.Location = New System.Drawing.Point(538, 1)
        Me.bLink.Name = "bLink"
        Me.bLink.Size = New System.Drawing.Size(22, 22)
        Me.bLink.TabIndex = 617
        Me.bLink.UseVisualStyleBackColor = True
        '
        'bRLink
        '
        Me.bRLink.AccessibleName = "rlink"
        Me.bRLink.AutoSize = True
        Me.bRLink.FlatAppearance.BorderSize = 0
        Me.bRLink.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bRLink.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bRLink.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bRLink.Image = Global.My.Resources.Resources.unlink16
        Me.bRLink.Location = New System.Drawing.Point(560, 1)
        Me.bRLink.Name = "bRLink"
        Me.bRLink.Size = New System.Drawing.Size(22, 22)
        Me.bRLink.TabIndex = 618
        Me.bRLink.UseVisualStyleBackColor = True
        '
        'bRight
        '
        Me.bRight.AccessibleName = "right"
        Me.bRight.AutoSize = True
        Me.bRight.FlatAppearance.BorderSize = 0
        Me.bRight.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bRight.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bRight.Image = Global.My.Resources.Resources.right16
        Me.bRight.Location = New System.Drawing.Point(515, 1)
        Me.bRight.Name = "bRight"
        Me.bRight.Size = New System.Drawing.Size(22, 22)
        Me.bRight.TabIndex = 616
        Me.bRight.UseVisualStyleBackColor = True
        '
        'bLeft
        '
        Me.bLeft.AccessibleName = "left"
        Me.bLeft.AutoSize = True
        Me.bLeft.FlatAppearance.BorderSize = 0
        Me.bLeft.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bLeft.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bLeft.Image = Global.My.Resources.Resources.left16
        Me.bLeft.Location = New System.Drawing.Point(471, 1)
        Me.bLeft.Name = "bLeft"
        Me.bLeft.Size = New System.Drawing.Size(22, 22)
        Me.bLeft.TabIndex = 614
        Me.bLeft.UseVisualStyleBackColor = True
        '
        'bCenter
        '
        Me.bCenter.AccessibleName = "center"
        Me.bCenter.AutoSize = True
        Me.bCenter.FlatAppearance.BorderSize = 0
        Me.bCenter.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bCenter.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bCenter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bCenter.Image = Global.My.Resources.Resources.center16
        Me.bCenter.Location = New System.Drawing.Point(493, 1)
        Me.bCenter.Name = "bCenter"
        Me.bCenter.Size = New System.Drawing.Size(22, 22)
        Me.bCenter.TabIndex = 615
        Me.bCenter.UseVisualStyleBackColor = True
        '
        'bInc
        '
        Me.bInc.AccessibleName = "inc_ind"
        Me.bInc.AutoSize = True
        Me.bInc.FlatAppearance.BorderSize = 0
        Me.bInc.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bInc.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bInc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bInc.Image = Global.My.Resources.Resources.increase16
        Me.bInc.Location = New System.Drawing.Point(448, 1)
        Me.bInc.Name = "bInc"
        Me.bInc.Size = New System.Drawing.Size(22, 22)
        Me.bInc.TabIndex = 613
        Me.bInc.UseVisualStyleBackColor = True
        '
        'bSymbol
        '
        Me.bSymbol.AccessibleName = "sitem"
        Me.bSymbol.AutoSize = True
        Me.bSymbol.FlatAppearance.BorderSize = 0
        Me.bSymbol.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSymbol.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSymbol.Image = Global.My.Resources.Resources.symbolitem16
        Me.bSymbol.Location = New System.Drawing.Point(404, 1)
        Me.bSymbol.Name = "bSymbol"
        Me.bSymbol.Size = New System.Drawing.Size(22, 22)
        Me.bSymbol.TabIndex = 611
        Me.bSymbol.UseVisualStyleBackColor = True
        '
        'bNum
        '
        Me.bNum.AccessibleName = "nitem"
        Me.bNum.AutoSize = True
        Me.bNum.FlatAppearance.BorderSize = 0
        Me.bNum.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bNum.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bNum.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bNum.Image = Global.My.Resources.Resources.numitem16
        Me.bNum.Location = New System.Drawing.Point(382, 1)
        Me.bNum.Name = "bNum"
        Me.bNum.Size = New System.Drawing.Size(22, 22)
        Me.bNum.TabIndex = 610
        Me.bNum.UseVisualStyleBackColor = True
        '
        'bDec
        '
        Me.bDec.AccessibleName = "dec_ind"
        Me.bDec.AutoSize = True
        Me.bDec.FlatAppearance.BorderSize = 0
        Me.bDec.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bDec.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bDec.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bDec.Image = Global.My.Resources.Resources.decrease16
        Me.bDec.Location = New System.Drawing.Point(426, 1)
        Me.bDec.Name = "bDec"
        Me.bDec.Size = New System.Drawing.Size(22, 22)
        Me.bDec.TabIndex = 612
        Me.bDec.UseVisualStyleBackColor = True
        '
        'bBack
        '
        Me.bBack.AccessibleName = "bc"
        Me.bBack.AutoSize = True
        Me.bBack.FlatAppearance.BorderSize = 0
        Me.bBack.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bBack.Image = Global.My.Resources.Resources.backcolor16
        Me.bBack.Location = New System.Drawing.Point(359, 1)
        Me.bBack.Name = "bBack"
        Me.bBack.Size = New System.Drawing.Size(22, 22)
        Me.bBack.TabIndex = 609
        Me.bBack.UseVisualStyleBackColor = True
        '
        'bUnderline
        '
        Me.bUnderline.AccessibleName = "underline"
        Me.bUnderline.AutoSize = True
        Me.bUnderline.FlatAppearance.BorderSize = 0
        Me.bUnderline.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bUnderline.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bUnderline.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bUnderline.Image = Global.My.Resources.Resources.underline16
        Me.bUnderline.Location = New System.Drawing.Point(315, 1)
        Me.bUnderline.Name = "bUnderline"
        Me.bUnderline.Size = New System.Drawing.Size(22, 22)
        Me.bUnderline.TabIndex = 607
        Me.bUnderline.UseVisualStyleBackColor = True
        '
        'bFore
        '
        Me.bFore.AccessibleName = "fcolor"
        Me.bFore.AutoSize = True
        Me.bFore.FlatAppearance.BorderSize = 0
        Me.bFore.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bFore.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bFore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bFore.Image = Global.My.Resources.Resources.textcolor16
        Me.bFore.Location = New System.Drawing.Point(337, 1)
        Me.bFore.Name = "bFore"
        Me.bFore.Size = New System.Drawing.Size(22, 22)
        Me.bFore.TabIndex = 608
        Me.bFore.UseVisualStyleBackColor = True
        '
        'bItalic
        '
        Me.bItalic.AccessibleName = "italic"
        Me.bItalic.AutoSize = True
        Me.bItalic.FlatAppearance.BorderSize = 0
        Me.bItalic.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bItalic.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bItalic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bItalic.Image = Global.My.Resources.Resources.italic16
        Me.bItalic.Location = New System.Drawing.Point(293, 1)
        Me.bItalic.Name = "bItalic"
        Me.bItalic.Size = New System.Drawing.Size(22, 22)
        Me.bItalic.TabIndex = 606
        Me.bItalic.UseVisualStyleBackColor = True
        '
        'cbFontSize
        '
        Me.cbFontSize.AccessibleName = "set_size"
        Me.cbFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFontSize.FormattingEnabled = True
        Me.cbFontSize.Items.AddRange(New Object() {"8", "10", "12", "14", "18", "24", "36"})
        Me.cbFontSize.Location = New System.Drawing.Point(223, 0)
        Me.cbFontSize.Name = "cbFontSize"
        Me.cbFontSize.Size = New System.Drawing.Size(47, 23)
        Me.cbFontSize.TabIndex = 604
        '
        'cbFontName
        '
        Me.cbFontName.AccessibleName = "set_font"
        Me.cbFontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFontName.FormattingEnabled = True
        Me.cbFontName.Location = New System.Drawing.Point(0, 0)
        Me.cbFontName.Name = "cbFontName"
        Me.cbFontName.Size = New System.Drawing.Size(223, 23)
        Me.cbFontName.TabIndex = 603
        '
        'bBold
        '
        Me.bBold.AccessibleName = "bold"
        Me.bBold.AutoSize = True
        Me.bBold.FlatAppearance.BorderSize = 0
        Me.bBold.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bBold.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bBold.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bBold.Image = Global.My.Resources.Resources.bold16
        Me.bBold.Location = New System.Drawing.Point(271, 1)
        Me.bBold.Name = "bBold"
        Me.bBold.Size = New System.Drawing.Size(22, 22)
        Me.bBold.TabIndex = 605
        Me.bBold.UseVisualStyleBackColor = True
        '
        'tpSource
        '
        Me.tpSource.AccessibleDescription = "source"
        Me.tpSource.Controls.Add(Me.tbSource)
        Me.tpSource.ImageIndex = 1
        Me.tpSource.Location = New System.Drawing.Point(4, 24)
        Me.tpSource.Name = "tpSource"
        Me.tpSource.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSource.Size = New System.Drawing.Size(553, 607)
        Me.tpSource.TabIndex = 1
        Me.tpSource.Text = "Source"
        Me.tpSource.UseVisualStyleBackColor = True
        '
        'tbSource
        '
        Me.tbSource.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbSource.Location = New System.Drawing.Point(3, 3)
        Me.tbSource.MaxLength = 327670
        Me.tbSource.Multiline = True
        Me.tbSource.Name = "tbSource"
        Me.tbSource.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbSource.Size = New System.Drawing.Size(547, 601)
        Me.tbSource.TabIndex = 31
        '
        'tpPreview
        '
        Me.tpPreview.AccessibleDescription = "preview"
        Me.tpPreview.Controls.Add(Me.wbPreview)
        Me.tpPreview.ImageIndex = 2
        Me.tpPreview.Location = New System.Drawing.Point(4, 24)
        Me.tpPreview.Name = "tpPreview"
        Me.tpPreview.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPreview.Size = New System.Drawing.Size(553, 607)
        Me.tpPreview.TabIndex = 2
        Me.tpPreview.Text = "Preview"
        Me.tpPreview.UseVisualStyleBackColor = True
        '
        'wbPreview
        '
        Me.wbPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbPreview.IsWebBrowserContextMenuEnabled = False
        Me.wbPreview.Location = New System.Drawing.Point(3, 3)
        Me.wbPreview.MinimumSize = New System.Drawing.Size(20, 22)
        Me.wbPreview.Name = "wbPreview"
        Me.wbPreview.Size = New System.Drawing.Size(547, 601)
        Me.wbPreview.TabIndex = 33
        '
        'ilTabs
        '
        Me.ilTabs.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilTabs.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilTabs.TransparentColor = System.Drawing.Color.Transparent
        '
        'tbBody
        '
        Me.tbBody.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbBody.Location = New System.Drawing.Point(0, 0)
        Me.tbBody.MaxLength = 327670
        Me.tbBody.Multiline = True
        Me.tbBody.Name = "tbBody"
        Me.tbBody.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbBody.Size = New System.Drawing.Size(561, 635)
        Me.tbBody.TabIndex = 53
        '
        'lProgress
        '
        Me.lProgress.AutoSize = True
        Me.lProgress.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lProgress.Font = New System.Drawing.Font("Segoe UI", 24.9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lProgress.ForeColor = System.Drawing.Color.Yellow
        Me.lProgress.Location = New System.Drawing.Point(269, 255)
        Me.lProgress.Name = "lProgress"
        Me.lProgress.Size = New System.Drawing.Size(269, 37)
        Me.lProgress.TabIndex = 133
        Me.lProgress.Text = "Testing, please wait..."
        Me.lProgress.Visible = False
        '
        'msShortcuts
        '
        Me.msShortcuts.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.msShortcuts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiShortcuts})
        Me.msShortcuts.Location = New System.Drawing.Point(0, 0)
        Me.msShortcuts.Name = "msShortcuts"
        Me.msShortcuts.Size = New System.Drawing.Size(1184, 24)
        Me.msShortcuts.TabIndex = 9
        Me.msShortcuts.Text = "MenuStrip1"
        Me.msShortcuts.Visible = False
        '
        'tsmiShortcuts
        '
        Me.tsmiShortcuts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSendS, Me.tsmiNewS, Me.tsmiFindS, Me.tsmiLogS, Me.tsmiOptS})
        Me.tsmiShortcuts.Name = "tsmiShortcuts"
        Me.tsmiShortcuts.Size = New System.Drawing.Size(69, 20)
        Me.tsmiShortcuts.Text = "Shortcuts"
        '
        'tsmiSendS
        '
        Me.tsmiSendS.Name = "tsmiSendS"
        Me.tsmiSendS.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.tsmiSendS.Size = New System.Drawing.Size(151, 22)
        Me.tsmiSendS.Text = "Send"
        '
        'tsmiNewS
        '
        Me.tsmiNewS.Name = "tsmiNewS"
        Me.tsmiNewS.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.tsmiNewS.Size = New System.Drawing.Size(151, 22)
        Me.tsmiNewS.Text = "New"
        '
        'tsmiFindS
        '
        Me.tsmiFindS.Name = "tsmiFindS"
        Me.tsmiFindS.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.tsmiFindS.Size = New System.Drawing.Size(151, 22)
        Me.tsmiFindS.Text = "Find"
        '
        'tsmiLogS
        '
        Me.tsmiLogS.Name = "tsmiLogS"
        Me.tsmiLogS.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.tsmiLogS.Size = New System.Drawing.Size(151, 22)
        Me.tsmiLogS.Text = "Log Viewer"
        '
        'tsmiOptS
        '
        Me.tsmiOptS.Name = "tsmiOptS"
        Me.tsmiOptS.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.tsmiOptS.Size = New System.Drawing.Size(151, 22)
        Me.tsmiOptS.Text = "Options"
        '
        'tt
        '
        Me.tt.IsBalloon = True
        '
        'cms
        '
        Me.cms.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPic, Me.tsmiCol, Me.tsmiSound, Me.ToolStripSeparator3, Me.tsmiRPic, Me.tsmiRCol, Me.tsmiRSound})
        Me.cms.Name = "cms"
        Me.cms.Size = New System.Drawing.Size(225, 142)
        '
        'tsmiPic
        '
        Me.tsmiPic.AccessibleDescription = "bp"
        Me.tsmiPic.Name = "tsmiPic"
        Me.tsmiPic.Size = New System.Drawing.Size(224, 22)
        Me.tsmiPic.Text = "Background Picture..."
        '
        'tsmiCol
        '
        Me.tsmiCol.AccessibleDescription = "bc"
        Me.tsmiCol.Name = "tsmiCol"
        Me.tsmiCol.Size = New System.Drawing.Size(224, 22)
        Me.tsmiCol.Text = "Background Color..."
        '
        'tsmiSound
        '
        Me.tsmiSound.AccessibleDescription = "bs"
        Me.tsmiSound.Name = "tsmiSound"
        Me.tsmiSound.Size = New System.Drawing.Size(224, 22)
        Me.tsmiSound.Text = "Background Sound..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(221, 6)
        '
        'tsmiRPic
        '
        Me.tsmiRPic.AccessibleDescription = "rbp"
        Me.tsmiRPic.Name = "tsmiRPic"
        Me.tsmiRPic.Size = New System.Drawing.Size(224, 22)
        Me.tsmiRPic.Text = "Remove Background Picture"
        '
        'tsmiRCol
        '
        Me.tsmiRCol.AccessibleDescription = "rbc"
        Me.tsmiRCol.Name = "tsmiRCol"
        Me.tsmiRCol.Size = New System.Drawing.Size(224, 22)
        Me.tsmiRCol.Text = "Remove Background Color"
        '
        'tsmiRSound
        '
        Me.tsmiRSound.AccessibleDescription = "rbs"
        Me.tsmiRSound.Name = "tsmiRSound"
        Me.tsmiRSound.Size = New System.Drawing.Size(224, 22)
        Me.tsmiRSound.Text = "Remove Background Sound"
        '
        't
        '
        Me.t.Enabled = True
        Me.t.Interval = 360000
        '
        'ni
        '
        Me.ni.Icon = CType(resources.GetObject("ni.Icon"), System.Drawing.Icon)
        Me.ni.Text = "Auto Mail Sender™ Standard Edition"
        Me.ni.Visible = True
        '
        'tStart
        '
        Me.tStart.Enabled = True
        Me.tStart.Interval = 2000
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 707)
        Me.Controls.Add(Me.msShortcuts)
        Me.Controls.Add(Me.tsc)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.msShortcuts
        Me.Name = "Main"
        Me.Opacity = 0R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Auto Mail Sender™ Standard Edition"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ts.ResumeLayout(False)
        Me.ts.PerformLayout()
        Me.tsc.ContentPanel.ResumeLayout(False)
        Me.tsc.ContentPanel.PerformLayout()
        Me.tsc.TopToolStripPanel.ResumeLayout(False)
        Me.tsc.TopToolStripPanel.PerformLayout()
        Me.tsc.ResumeLayout(False)
        Me.tsc.PerformLayout()
        Me.scMain.Panel1.ResumeLayout(False)
        Me.scMain.Panel2.ResumeLayout(False)
        Me.scMain.ResumeLayout(False)
        Me.scLeft.Panel1.ResumeLayout(False)
        Me.scLeft.Panel2.ResumeLayout(False)
        Me.scLeft.ResumeLayout(False)
        Me.pTemps.ResumeLayout(False)
        Me.pTemps.PerformLayout()
        Me.scLB.Panel1.ResumeLayout(False)
        Me.scLB.Panel2.ResumeLayout(False)
        Me.scLB.ResumeLayout(False)
        Me.pSche.ResumeLayout(False)
        Me.pSche.PerformLayout()
        Me.pQueue.ResumeLayout(False)
        Me.pQueue.PerformLayout()
        Me.scRight.Panel1.ResumeLayout(False)
        Me.scRight.Panel2.ResumeLayout(False)
        Me.scRight.ResumeLayout(False)
        Me.pHeader.ResumeLayout(False)
        Me.pHeader.PerformLayout()
        Me.pBCCType.ResumeLayout(False)
        Me.pBCCType.PerformLayout()
        Me.pCCType.ResumeLayout(False)
        Me.pCCType.PerformLayout()
        Me.pAtts.ResumeLayout(False)
        Me.pAtts.PerformLayout()
        Me.pToType.ResumeLayout(False)
        Me.pToType.PerformLayout()
        Me.pPriority.ResumeLayout(False)
        Me.pPriority.PerformLayout()
        Me.pEmailType.ResumeLayout(False)
        Me.pEmailType.PerformLayout()
        Me.pUseFileButtonsCC.ResumeLayout(False)
        Me.pUseFileButtonsCC.PerformLayout()
        Me.pUseFileButtonsBCC.ResumeLayout(False)
        Me.pUseFileButtonsBCC.PerformLayout()
        Me.pUseFileButtons.ResumeLayout(False)
        Me.pUseFileButtons.PerformLayout()
        Me.pInputRecButtonsCC.ResumeLayout(False)
        Me.pInputRecButtonsCC.PerformLayout()
        Me.pInputRecButtons.ResumeLayout(False)
        Me.pInputRecButtons.PerformLayout()
        Me.pInputRecButtonsBCC.ResumeLayout(False)
        Me.pInputRecButtonsBCC.PerformLayout()
        Me.pBody.ResumeLayout(False)
        Me.pBody.PerformLayout()
        Me.tcR.ResumeLayout(False)
        Me.tpDesign.ResumeLayout(False)
        Me.pColor.ResumeLayout(False)
        Me.pColor.PerformLayout()
        Me.pHTMLToolbar.ResumeLayout(False)
        Me.pHTMLToolbar.PerformLayout()
        Me.tpSource.ResumeLayout(False)
        Me.tpSource.PerformLayout()
        Me.tpPreview.ResumeLayout(False)
        Me.msShortcuts.ResumeLayout(False)
        Me.msShortcuts.PerformLayout()
        Me.cms.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
