<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lvMKV = New System.Windows.Forms.ListView()
        Me.chDatei = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chDuration = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chAudio = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chSubtitles = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmLV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AllesMarkierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NichtsAuswählenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuswahlUmkehrenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbFolder = New System.Windows.Forms.TextBox()
        Me.btSearch = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lbMKVVer = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btConvert = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbSelectFolder = New System.Windows.Forms.GroupBox()
        Me.cbIgnoreEmptySubs = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl = New System.Windows.Forms.Label()
        Me.nudSubtitle = New System.Windows.Forms.NumericUpDown()
        Me.nudAudio = New System.Windows.Forms.NumericUpDown()
        Me.cbSubFolders = New System.Windows.Forms.CheckBox()
        Me.btFolder = New System.Windows.Forms.Button()
        Me.gbFound = New System.Windows.Forms.GroupBox()
        Me.gbOptions = New System.Windows.Forms.GroupBox()
        Me.btMKV = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbMKVToolnix = New System.Windows.Forms.TextBox()
        Me.gbKonvertieren = New System.Windows.Forms.GroupBox()
        Me.cbSubtitleTyp = New System.Windows.Forms.ComboBox()
        Me.cbAudioTyp = New System.Windows.Forms.ComboBox()
        Me.tbSubtitleCodecs = New System.Windows.Forms.TextBox()
        Me.cbOnlySubtileCodecs = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbSubtiles = New System.Windows.Forms.TextBox()
        Me.tbAudioCodecs = New System.Windows.Forms.TextBox()
        Me.cbOnlyAudioCodecs = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbAudio = New System.Windows.Forms.TextBox()
        Me.gbProgress = New System.Windows.Forms.GroupBox()
        Me.lbProgressAll = New System.Windows.Forms.Label()
        Me.lbProgressFile = New System.Windows.Forms.Label()
        Me.pbFile = New System.Windows.Forms.ProgressBar()
        Me.pbComplete = New System.Windows.Forms.ProgressBar()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpOptimize = New System.Windows.Forms.TabPage()
        Me.tpSettings = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbPreserveFolder = New System.Windows.Forms.CheckBox()
        Me.rbNewFolder = New System.Windows.Forms.RadioButton()
        Me.chkDateTime = New System.Windows.Forms.CheckBox()
        Me.rbDelete = New System.Windows.Forms.RadioButton()
        Me.rbFolder = New System.Windows.Forms.RadioButton()
        Me.rbRenameFile = New System.Windows.Forms.RadioButton()
        Me.cmLV.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.gbSelectFolder.SuspendLayout()
        CType(Me.nudSubtitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAudio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFound.SuspendLayout()
        Me.gbOptions.SuspendLayout()
        Me.gbKonvertieren.SuspendLayout()
        Me.gbProgress.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpOptimize.SuspendLayout()
        Me.tpSettings.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvMKV
        '
        resources.ApplyResources(Me.lvMKV, "lvMKV")
        Me.lvMKV.CheckBoxes = True
        Me.lvMKV.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chDatei, Me.chSize, Me.chDuration, Me.chAudio, Me.chSubtitles})
        Me.lvMKV.ContextMenuStrip = Me.cmLV
        Me.lvMKV.FullRowSelect = True
        Me.lvMKV.GridLines = True
        Me.lvMKV.HideSelection = False
        Me.lvMKV.Name = "lvMKV"
        Me.lvMKV.UseCompatibleStateImageBehavior = False
        Me.lvMKV.View = System.Windows.Forms.View.Details
        '
        'chDatei
        '
        resources.ApplyResources(Me.chDatei, "chDatei")
        '
        'chSize
        '
        resources.ApplyResources(Me.chSize, "chSize")
        '
        'chDuration
        '
        resources.ApplyResources(Me.chDuration, "chDuration")
        '
        'chAudio
        '
        resources.ApplyResources(Me.chAudio, "chAudio")
        '
        'chSubtitles
        '
        resources.ApplyResources(Me.chSubtitles, "chSubtitles")
        '
        'cmLV
        '
        Me.cmLV.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllesMarkierenToolStripMenuItem, Me.NichtsAuswählenToolStripMenuItem, Me.AuswahlUmkehrenToolStripMenuItem})
        Me.cmLV.Name = "cmLV"
        resources.ApplyResources(Me.cmLV, "cmLV")
        '
        'AllesMarkierenToolStripMenuItem
        '
        Me.AllesMarkierenToolStripMenuItem.Name = "AllesMarkierenToolStripMenuItem"
        resources.ApplyResources(Me.AllesMarkierenToolStripMenuItem, "AllesMarkierenToolStripMenuItem")
        '
        'NichtsAuswählenToolStripMenuItem
        '
        Me.NichtsAuswählenToolStripMenuItem.Name = "NichtsAuswählenToolStripMenuItem"
        resources.ApplyResources(Me.NichtsAuswählenToolStripMenuItem, "NichtsAuswählenToolStripMenuItem")
        '
        'AuswahlUmkehrenToolStripMenuItem
        '
        Me.AuswahlUmkehrenToolStripMenuItem.Name = "AuswahlUmkehrenToolStripMenuItem"
        resources.ApplyResources(Me.AuswahlUmkehrenToolStripMenuItem, "AuswahlUmkehrenToolStripMenuItem")
        '
        'tbFolder
        '
        Me.tbFolder.AllowDrop = True
        resources.ApplyResources(Me.tbFolder, "tbFolder")
        Me.tbFolder.Name = "tbFolder"
        '
        'btSearch
        '
        resources.ApplyResources(Me.btSearch, "btSearch")
        Me.btSearch.Name = "btSearch"
        Me.btSearch.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lbStatus, Me.lbMKVVer})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        '
        'lbStatus
        '
        Me.lbStatus.Name = "lbStatus"
        resources.ApplyResources(Me.lbStatus, "lbStatus")
        Me.lbStatus.Spring = True
        '
        'lbMKVVer
        '
        Me.lbMKVVer.Name = "lbMKVVer"
        resources.ApplyResources(Me.lbMKVVer, "lbMKVVer")
        '
        'btConvert
        '
        resources.ApplyResources(Me.btConvert, "btConvert")
        Me.btConvert.Name = "btConvert"
        Me.btConvert.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'gbSelectFolder
        '
        resources.ApplyResources(Me.gbSelectFolder, "gbSelectFolder")
        Me.gbSelectFolder.Controls.Add(Me.cbIgnoreEmptySubs)
        Me.gbSelectFolder.Controls.Add(Me.Label6)
        Me.gbSelectFolder.Controls.Add(Me.Label5)
        Me.gbSelectFolder.Controls.Add(Me.lbl)
        Me.gbSelectFolder.Controls.Add(Me.nudSubtitle)
        Me.gbSelectFolder.Controls.Add(Me.nudAudio)
        Me.gbSelectFolder.Controls.Add(Me.cbSubFolders)
        Me.gbSelectFolder.Controls.Add(Me.btSearch)
        Me.gbSelectFolder.Controls.Add(Me.btFolder)
        Me.gbSelectFolder.Controls.Add(Me.Label1)
        Me.gbSelectFolder.Controls.Add(Me.tbFolder)
        Me.gbSelectFolder.Name = "gbSelectFolder"
        Me.gbSelectFolder.TabStop = False
        '
        'cbIgnoreEmptySubs
        '
        resources.ApplyResources(Me.cbIgnoreEmptySubs, "cbIgnoreEmptySubs")
        Me.cbIgnoreEmptySubs.Name = "cbIgnoreEmptySubs"
        Me.cbIgnoreEmptySubs.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'lbl
        '
        resources.ApplyResources(Me.lbl, "lbl")
        Me.lbl.Name = "lbl"
        '
        'nudSubtitle
        '
        resources.ApplyResources(Me.nudSubtitle, "nudSubtitle")
        Me.nudSubtitle.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nudSubtitle.Name = "nudSubtitle"
        '
        'nudAudio
        '
        resources.ApplyResources(Me.nudAudio, "nudAudio")
        Me.nudAudio.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nudAudio.Name = "nudAudio"
        Me.nudAudio.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cbSubFolders
        '
        resources.ApplyResources(Me.cbSubFolders, "cbSubFolders")
        Me.cbSubFolders.Checked = True
        Me.cbSubFolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbSubFolders.Name = "cbSubFolders"
        Me.cbSubFolders.UseVisualStyleBackColor = True
        '
        'btFolder
        '
        resources.ApplyResources(Me.btFolder, "btFolder")
        Me.btFolder.Name = "btFolder"
        Me.btFolder.UseVisualStyleBackColor = True
        '
        'gbFound
        '
        resources.ApplyResources(Me.gbFound, "gbFound")
        Me.gbFound.Controls.Add(Me.lvMKV)
        Me.gbFound.Name = "gbFound"
        Me.gbFound.TabStop = False
        '
        'gbOptions
        '
        resources.ApplyResources(Me.gbOptions, "gbOptions")
        Me.gbOptions.Controls.Add(Me.btMKV)
        Me.gbOptions.Controls.Add(Me.Label3)
        Me.gbOptions.Controls.Add(Me.tbMKVToolnix)
        Me.gbOptions.Name = "gbOptions"
        Me.gbOptions.TabStop = False
        '
        'btMKV
        '
        resources.ApplyResources(Me.btMKV, "btMKV")
        Me.btMKV.Name = "btMKV"
        Me.btMKV.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'tbMKVToolnix
        '
        resources.ApplyResources(Me.tbMKVToolnix, "tbMKVToolnix")
        Me.tbMKVToolnix.Name = "tbMKVToolnix"
        '
        'gbKonvertieren
        '
        resources.ApplyResources(Me.gbKonvertieren, "gbKonvertieren")
        Me.gbKonvertieren.Controls.Add(Me.cbSubtitleTyp)
        Me.gbKonvertieren.Controls.Add(Me.cbAudioTyp)
        Me.gbKonvertieren.Controls.Add(Me.tbSubtitleCodecs)
        Me.gbKonvertieren.Controls.Add(Me.cbOnlySubtileCodecs)
        Me.gbKonvertieren.Controls.Add(Me.Label4)
        Me.gbKonvertieren.Controls.Add(Me.tbSubtiles)
        Me.gbKonvertieren.Controls.Add(Me.tbAudioCodecs)
        Me.gbKonvertieren.Controls.Add(Me.cbOnlyAudioCodecs)
        Me.gbKonvertieren.Controls.Add(Me.Label2)
        Me.gbKonvertieren.Controls.Add(Me.tbAudio)
        Me.gbKonvertieren.Controls.Add(Me.btConvert)
        Me.gbKonvertieren.Name = "gbKonvertieren"
        Me.gbKonvertieren.TabStop = False
        '
        'cbSubtitleTyp
        '
        Me.cbSubtitleTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSubtitleTyp.FormattingEnabled = True
        Me.cbSubtitleTyp.Items.AddRange(New Object() {resources.GetString("cbSubtitleTyp.Items"), resources.GetString("cbSubtitleTyp.Items1")})
        resources.ApplyResources(Me.cbSubtitleTyp, "cbSubtitleTyp")
        Me.cbSubtitleTyp.Name = "cbSubtitleTyp"
        '
        'cbAudioTyp
        '
        Me.cbAudioTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAudioTyp.FormattingEnabled = True
        Me.cbAudioTyp.Items.AddRange(New Object() {resources.GetString("cbAudioTyp.Items"), resources.GetString("cbAudioTyp.Items1")})
        resources.ApplyResources(Me.cbAudioTyp, "cbAudioTyp")
        Me.cbAudioTyp.Name = "cbAudioTyp"
        '
        'tbSubtitleCodecs
        '
        resources.ApplyResources(Me.tbSubtitleCodecs, "tbSubtitleCodecs")
        Me.tbSubtitleCodecs.Name = "tbSubtitleCodecs"
        '
        'cbOnlySubtileCodecs
        '
        resources.ApplyResources(Me.cbOnlySubtileCodecs, "cbOnlySubtileCodecs")
        Me.cbOnlySubtileCodecs.Name = "cbOnlySubtileCodecs"
        Me.cbOnlySubtileCodecs.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'tbSubtiles
        '
        resources.ApplyResources(Me.tbSubtiles, "tbSubtiles")
        Me.tbSubtiles.Name = "tbSubtiles"
        '
        'tbAudioCodecs
        '
        resources.ApplyResources(Me.tbAudioCodecs, "tbAudioCodecs")
        Me.tbAudioCodecs.Name = "tbAudioCodecs"
        '
        'cbOnlyAudioCodecs
        '
        resources.ApplyResources(Me.cbOnlyAudioCodecs, "cbOnlyAudioCodecs")
        Me.cbOnlyAudioCodecs.Name = "cbOnlyAudioCodecs"
        Me.cbOnlyAudioCodecs.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'tbAudio
        '
        resources.ApplyResources(Me.tbAudio, "tbAudio")
        Me.tbAudio.Name = "tbAudio"
        '
        'gbProgress
        '
        resources.ApplyResources(Me.gbProgress, "gbProgress")
        Me.gbProgress.Controls.Add(Me.lbProgressAll)
        Me.gbProgress.Controls.Add(Me.lbProgressFile)
        Me.gbProgress.Controls.Add(Me.pbFile)
        Me.gbProgress.Controls.Add(Me.pbComplete)
        Me.gbProgress.Name = "gbProgress"
        Me.gbProgress.TabStop = False
        '
        'lbProgressAll
        '
        resources.ApplyResources(Me.lbProgressAll, "lbProgressAll")
        Me.lbProgressAll.Name = "lbProgressAll"
        '
        'lbProgressFile
        '
        resources.ApplyResources(Me.lbProgressFile, "lbProgressFile")
        Me.lbProgressFile.Name = "lbProgressFile"
        '
        'pbFile
        '
        resources.ApplyResources(Me.pbFile, "pbFile")
        Me.pbFile.Name = "pbFile"
        '
        'pbComplete
        '
        resources.ApplyResources(Me.pbComplete, "pbComplete")
        Me.pbComplete.Name = "pbComplete"
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.tpOptimize)
        Me.TabControl1.Controls.Add(Me.tpSettings)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'tpOptimize
        '
        Me.tpOptimize.Controls.Add(Me.gbSelectFolder)
        Me.tpOptimize.Controls.Add(Me.gbFound)
        Me.tpOptimize.Controls.Add(Me.gbProgress)
        Me.tpOptimize.Controls.Add(Me.gbKonvertieren)
        resources.ApplyResources(Me.tpOptimize, "tpOptimize")
        Me.tpOptimize.Name = "tpOptimize"
        Me.tpOptimize.UseVisualStyleBackColor = True
        '
        'tpSettings
        '
        Me.tpSettings.Controls.Add(Me.GroupBox1)
        Me.tpSettings.Controls.Add(Me.gbOptions)
        resources.ApplyResources(Me.tpSettings, "tpSettings")
        Me.tpSettings.Name = "tpSettings"
        Me.tpSettings.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.cbPreserveFolder)
        Me.GroupBox1.Controls.Add(Me.rbNewFolder)
        Me.GroupBox1.Controls.Add(Me.chkDateTime)
        Me.GroupBox1.Controls.Add(Me.rbDelete)
        Me.GroupBox1.Controls.Add(Me.rbFolder)
        Me.GroupBox1.Controls.Add(Me.rbRenameFile)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'cbPreserveFolder
        '
        resources.ApplyResources(Me.cbPreserveFolder, "cbPreserveFolder")
        Me.cbPreserveFolder.Name = "cbPreserveFolder"
        Me.cbPreserveFolder.UseVisualStyleBackColor = True
        '
        'rbNewFolder
        '
        resources.ApplyResources(Me.rbNewFolder, "rbNewFolder")
        Me.rbNewFolder.Name = "rbNewFolder"
        Me.rbNewFolder.TabStop = True
        Me.rbNewFolder.UseVisualStyleBackColor = True
        '
        'chkDateTime
        '
        resources.ApplyResources(Me.chkDateTime, "chkDateTime")
        Me.chkDateTime.Name = "chkDateTime"
        Me.chkDateTime.UseVisualStyleBackColor = True
        '
        'rbDelete
        '
        resources.ApplyResources(Me.rbDelete, "rbDelete")
        Me.rbDelete.Name = "rbDelete"
        Me.rbDelete.TabStop = True
        Me.rbDelete.UseVisualStyleBackColor = True
        '
        'rbFolder
        '
        resources.ApplyResources(Me.rbFolder, "rbFolder")
        Me.rbFolder.Name = "rbFolder"
        Me.rbFolder.TabStop = True
        Me.rbFolder.UseVisualStyleBackColor = True
        '
        'rbRenameFile
        '
        resources.ApplyResources(Me.rbRenameFile, "rbRenameFile")
        Me.rbRenameFile.Name = "rbRenameFile"
        Me.rbRenameFile.TabStop = True
        Me.rbRenameFile.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "frmMain"
        Me.cmLV.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.gbSelectFolder.ResumeLayout(False)
        Me.gbSelectFolder.PerformLayout()
        CType(Me.nudSubtitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAudio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFound.ResumeLayout(False)
        Me.gbOptions.ResumeLayout(False)
        Me.gbOptions.PerformLayout()
        Me.gbKonvertieren.ResumeLayout(False)
        Me.gbKonvertieren.PerformLayout()
        Me.gbProgress.ResumeLayout(False)
        Me.gbProgress.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpOptimize.ResumeLayout(False)
        Me.tpSettings.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvMKV As System.Windows.Forms.ListView
    Friend WithEvents chDatei As System.Windows.Forms.ColumnHeader
    Friend WithEvents chSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDuration As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAudio As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbFolder As System.Windows.Forms.TextBox
    Friend WithEvents btSearch As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lbStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btConvert As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gbSelectFolder As System.Windows.Forms.GroupBox
    Friend WithEvents btFolder As System.Windows.Forms.Button
    Friend WithEvents gbFound As System.Windows.Forms.GroupBox
    Friend WithEvents gbOptions As System.Windows.Forms.GroupBox
    Friend WithEvents gbKonvertieren As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbAudio As System.Windows.Forms.TextBox
    Friend WithEvents cmLV As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AllesMarkierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NichtsAuswählenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AuswahlUmkehrenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbProgress As System.Windows.Forms.GroupBox
    Friend WithEvents lbProgressAll As System.Windows.Forms.Label
    Friend WithEvents lbProgressFile As System.Windows.Forms.Label
    Friend WithEvents pbFile As System.Windows.Forms.ProgressBar
    Friend WithEvents pbComplete As System.Windows.Forms.ProgressBar
    Friend WithEvents tbAudioCodecs As System.Windows.Forms.TextBox
    Friend WithEvents cbOnlyAudioCodecs As System.Windows.Forms.CheckBox
    Friend WithEvents btMKV As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbMKVToolnix As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbSubtiles As System.Windows.Forms.TextBox
    Friend WithEvents chSubtitles As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpOptimize As System.Windows.Forms.TabPage
    Friend WithEvents tpSettings As System.Windows.Forms.TabPage
    Friend WithEvents cbSubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents tbSubtitleCodecs As System.Windows.Forms.TextBox
    Friend WithEvents cbOnlySubtileCodecs As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbSubtitleTyp As System.Windows.Forms.ComboBox
    Friend WithEvents cbAudioTyp As System.Windows.Forms.ComboBox
    Friend WithEvents lbMKVVer As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents rbDelete As System.Windows.Forms.RadioButton
    Private WithEvents rbFolder As System.Windows.Forms.RadioButton
    Private WithEvents rbRenameFile As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents nudSubtitle As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudAudio As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cbIgnoreEmptySubs As System.Windows.Forms.CheckBox
    Private WithEvents chkDateTime As System.Windows.Forms.CheckBox
    Private WithEvents cbPreserveFolder As System.Windows.Forms.CheckBox
    Private WithEvents rbNewFolder As System.Windows.Forms.RadioButton

End Class
