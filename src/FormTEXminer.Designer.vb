<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTEXminer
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ASCIIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AbbreviationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TextListHTMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TextDatasetsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TextDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AnalizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BuildDBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SearchWordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.TabControlViews = New System.Windows.Forms.TabControl
        Me.TabPageTextDS = New System.Windows.Forms.TabPage
        Me.DataGridViewTDS = New System.Windows.Forms.DataGridView
        Me.ColumnDS = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnLen = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnBegin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPageTextDB = New System.Windows.Forms.TabPage
        Me.TextBoxSearchWord = New System.Windows.Forms.TextBox
        Me.LabelSearchWord = New System.Windows.Forms.Label
        Me.TextBoxDBallForms = New System.Windows.Forms.TextBox
        Me.LabelDBallForms = New System.Windows.Forms.Label
        Me.LabelDBwords = New System.Windows.Forms.Label
        Me.LabelDBsentences = New System.Windows.Forms.Label
        Me.DataGridViewWords = New System.Windows.Forms.DataGridView
        Me.ColumnWno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnWDSind = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnCount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnWtext = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewSents = New System.Windows.Forms.DataGridView
        Me.ColumnSno = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnSDSind = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnMarked = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnStext = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LabelDatasets = New System.Windows.Forms.Label
        Me.LabelAbbreviations = New System.Windows.Forms.Label
        Me.TextBoxAbbreviations = New System.Windows.Forms.TextBox
        Me.MenuStrip1.SuspendLayout()
        Me.TabControlViews.SuspendLayout()
        Me.TabPageTextDS.SuspendLayout()
        CType(Me.DataGridViewTDS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageTextDB.SuspendLayout()
        CType(Me.DataGridViewWords, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewSents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ViewToolStripMenuItem, Me.AnalizeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1011, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.ImportToolStripMenuItem, Me.ExportToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ASCIIToolStripMenuItem, Me.AbbreviationsToolStripMenuItem})
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ImportToolStripMenuItem.Text = "Import"
        '
        'ASCIIToolStripMenuItem
        '
        Me.ASCIIToolStripMenuItem.Name = "ASCIIToolStripMenuItem"
        Me.ASCIIToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ASCIIToolStripMenuItem.Text = "UTF8 Text"
        '
        'AbbreviationsToolStripMenuItem
        '
        Me.AbbreviationsToolStripMenuItem.Name = "AbbreviationsToolStripMenuItem"
        Me.AbbreviationsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AbbreviationsToolStripMenuItem.Text = "Abbreviations"
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TextListHTMLToolStripMenuItem})
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExportToolStripMenuItem.Text = "Export"
        '
        'TextListHTMLToolStripMenuItem
        '
        Me.TextListHTMLToolStripMenuItem.Name = "TextListHTMLToolStripMenuItem"
        Me.TextListHTMLToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.TextListHTMLToolStripMenuItem.Text = "DB as HTML"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TextDatasetsToolStripMenuItem, Me.TextDatabaseToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'TextDatasetsToolStripMenuItem
        '
        Me.TextDatasetsToolStripMenuItem.Name = "TextDatasetsToolStripMenuItem"
        Me.TextDatasetsToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.TextDatasetsToolStripMenuItem.Text = "Text Datasets"
        '
        'TextDatabaseToolStripMenuItem
        '
        Me.TextDatabaseToolStripMenuItem.Name = "TextDatabaseToolStripMenuItem"
        Me.TextDatabaseToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.TextDatabaseToolStripMenuItem.Text = "Text Database"
        '
        'AnalizeToolStripMenuItem
        '
        Me.AnalizeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BuildDBToolStripMenuItem, Me.SearchWordToolStripMenuItem})
        Me.AnalizeToolStripMenuItem.Name = "AnalizeToolStripMenuItem"
        Me.AnalizeToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.AnalizeToolStripMenuItem.Text = "Analyze"
        '
        'BuildDBToolStripMenuItem
        '
        Me.BuildDBToolStripMenuItem.Name = "BuildDBToolStripMenuItem"
        Me.BuildDBToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.BuildDBToolStripMenuItem.Text = "Build Database"
        '
        'SearchWordToolStripMenuItem
        '
        Me.SearchWordToolStripMenuItem.Name = "SearchWordToolStripMenuItem"
        Me.SearchWordToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.SearchWordToolStripMenuItem.Text = "Search Word"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TabControlViews
        '
        Me.TabControlViews.Controls.Add(Me.TabPageTextDS)
        Me.TabControlViews.Controls.Add(Me.TabPageTextDB)
        Me.TabControlViews.Location = New System.Drawing.Point(27, 47)
        Me.TabControlViews.Name = "TabControlViews"
        Me.TabControlViews.SelectedIndex = 0
        Me.TabControlViews.Size = New System.Drawing.Size(955, 366)
        Me.TabControlViews.TabIndex = 1
        '
        'TabPageTextDS
        '
        Me.TabPageTextDS.Controls.Add(Me.TextBoxAbbreviations)
        Me.TabPageTextDS.Controls.Add(Me.LabelAbbreviations)
        Me.TabPageTextDS.Controls.Add(Me.LabelDatasets)
        Me.TabPageTextDS.Controls.Add(Me.DataGridViewTDS)
        Me.TabPageTextDS.Location = New System.Drawing.Point(4, 22)
        Me.TabPageTextDS.Name = "TabPageTextDS"
        Me.TabPageTextDS.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageTextDS.Size = New System.Drawing.Size(947, 340)
        Me.TabPageTextDS.TabIndex = 0
        Me.TabPageTextDS.Text = "Text-Datasets"
        Me.TabPageTextDS.UseVisualStyleBackColor = True
        '
        'DataGridViewTDS
        '
        Me.DataGridViewTDS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewTDS.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnDS, Me.ColumnName, Me.ColumnLen, Me.ColumnBegin})
        Me.DataGridViewTDS.Location = New System.Drawing.Point(22, 37)
        Me.DataGridViewTDS.Name = "DataGridViewTDS"
        Me.DataGridViewTDS.Size = New System.Drawing.Size(816, 271)
        Me.DataGridViewTDS.TabIndex = 0
        '
        'ColumnDS
        '
        Me.ColumnDS.HeaderText = "DS"
        Me.ColumnDS.Name = "ColumnDS"
        Me.ColumnDS.Width = 30
        '
        'ColumnName
        '
        Me.ColumnName.HeaderText = "Name"
        Me.ColumnName.Name = "ColumnName"
        Me.ColumnName.Width = 150
        '
        'ColumnLen
        '
        Me.ColumnLen.HeaderText = "Length"
        Me.ColumnLen.Name = "ColumnLen"
        Me.ColumnLen.Width = 75
        '
        'ColumnBegin
        '
        Me.ColumnBegin.HeaderText = "Begin"
        Me.ColumnBegin.Name = "ColumnBegin"
        Me.ColumnBegin.Width = 500
        '
        'TabPageTextDB
        '
        Me.TabPageTextDB.Controls.Add(Me.TextBoxSearchWord)
        Me.TabPageTextDB.Controls.Add(Me.LabelSearchWord)
        Me.TabPageTextDB.Controls.Add(Me.TextBoxDBallForms)
        Me.TabPageTextDB.Controls.Add(Me.LabelDBallForms)
        Me.TabPageTextDB.Controls.Add(Me.LabelDBwords)
        Me.TabPageTextDB.Controls.Add(Me.LabelDBsentences)
        Me.TabPageTextDB.Controls.Add(Me.DataGridViewWords)
        Me.TabPageTextDB.Controls.Add(Me.DataGridViewSents)
        Me.TabPageTextDB.Location = New System.Drawing.Point(4, 22)
        Me.TabPageTextDB.Name = "TabPageTextDB"
        Me.TabPageTextDB.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageTextDB.Size = New System.Drawing.Size(947, 340)
        Me.TabPageTextDB.TabIndex = 1
        Me.TabPageTextDB.Text = "Text-Database"
        Me.TabPageTextDB.UseVisualStyleBackColor = True
        '
        'TextBoxSearchWord
        '
        Me.TextBoxSearchWord.BackColor = System.Drawing.SystemColors.Info
        Me.TextBoxSearchWord.Location = New System.Drawing.Point(157, 9)
        Me.TextBoxSearchWord.Name = "TextBoxSearchWord"
        Me.TextBoxSearchWord.ReadOnly = True
        Me.TextBoxSearchWord.Size = New System.Drawing.Size(126, 20)
        Me.TextBoxSearchWord.TabIndex = 7
        '
        'LabelSearchWord
        '
        Me.LabelSearchWord.AutoSize = True
        Me.LabelSearchWord.Location = New System.Drawing.Point(112, 12)
        Me.LabelSearchWord.Name = "LabelSearchWord"
        Me.LabelSearchWord.Size = New System.Drawing.Size(41, 13)
        Me.LabelSearchWord.TabIndex = 6
        Me.LabelSearchWord.Text = "Search"
        '
        'TextBoxDBallForms
        '
        Me.TextBoxDBallForms.BackColor = System.Drawing.SystemColors.Info
        Me.TextBoxDBallForms.Location = New System.Drawing.Point(678, 9)
        Me.TextBoxDBallForms.Name = "TextBoxDBallForms"
        Me.TextBoxDBallForms.ReadOnly = True
        Me.TextBoxDBallForms.Size = New System.Drawing.Size(86, 20)
        Me.TextBoxDBallForms.TabIndex = 5
        '
        'LabelDBallForms
        '
        Me.LabelDBallForms.AutoSize = True
        Me.LabelDBallForms.Location = New System.Drawing.Point(623, 12)
        Me.LabelDBallForms.Name = "LabelDBallForms"
        Me.LabelDBallForms.Size = New System.Drawing.Size(49, 13)
        Me.LabelDBallForms.TabIndex = 4
        Me.LabelDBallForms.Text = "All Forms"
        '
        'LabelDBwords
        '
        Me.LabelDBwords.AutoSize = True
        Me.LabelDBwords.Location = New System.Drawing.Point(525, 12)
        Me.LabelDBwords.Name = "LabelDBwords"
        Me.LabelDBwords.Size = New System.Drawing.Size(38, 13)
        Me.LabelDBwords.TabIndex = 3
        Me.LabelDBwords.Text = "Words"
        '
        'LabelDBsentences
        '
        Me.LabelDBsentences.AutoSize = True
        Me.LabelDBsentences.Location = New System.Drawing.Point(19, 12)
        Me.LabelDBsentences.Name = "LabelDBsentences"
        Me.LabelDBsentences.Size = New System.Drawing.Size(58, 13)
        Me.LabelDBsentences.TabIndex = 2
        Me.LabelDBsentences.Text = "Sentences"
        '
        'DataGridViewWords
        '
        Me.DataGridViewWords.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewWords.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnWno, Me.ColumnWDSind, Me.ColumnCount, Me.ColumnWtext})
        Me.DataGridViewWords.Location = New System.Drawing.Point(528, 37)
        Me.DataGridViewWords.Name = "DataGridViewWords"
        Me.DataGridViewWords.Size = New System.Drawing.Size(395, 279)
        Me.DataGridViewWords.TabIndex = 1
        '
        'ColumnWno
        '
        Me.ColumnWno.HeaderText = "No."
        Me.ColumnWno.Name = "ColumnWno"
        Me.ColumnWno.Width = 50
        '
        'ColumnWDSind
        '
        Me.ColumnWDSind.HeaderText = "DS"
        Me.ColumnWDSind.Name = "ColumnWDSind"
        Me.ColumnWDSind.Width = 30
        '
        'ColumnCount
        '
        Me.ColumnCount.HeaderText = "count"
        Me.ColumnCount.Name = "ColumnCount"
        Me.ColumnCount.Width = 50
        '
        'ColumnWtext
        '
        Me.ColumnWtext.HeaderText = "Words"
        Me.ColumnWtext.Name = "ColumnWtext"
        Me.ColumnWtext.Width = 200
        '
        'DataGridViewSents
        '
        Me.DataGridViewSents.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewSents.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnSno, Me.ColumnSDSind, Me.ColumnMarked, Me.ColumnStext})
        Me.DataGridViewSents.Location = New System.Drawing.Point(22, 37)
        Me.DataGridViewSents.Name = "DataGridViewSents"
        Me.DataGridViewSents.Size = New System.Drawing.Size(464, 279)
        Me.DataGridViewSents.TabIndex = 0
        '
        'ColumnSno
        '
        Me.ColumnSno.HeaderText = "No."
        Me.ColumnSno.Name = "ColumnSno"
        Me.ColumnSno.Width = 50
        '
        'ColumnSDSind
        '
        Me.ColumnSDSind.HeaderText = "DS"
        Me.ColumnSDSind.Name = "ColumnSDSind"
        Me.ColumnSDSind.Width = 30
        '
        'ColumnMarked
        '
        Me.ColumnMarked.HeaderText = "x"
        Me.ColumnMarked.Name = "ColumnMarked"
        Me.ColumnMarked.Width = 20
        '
        'ColumnStext
        '
        Me.ColumnStext.HeaderText = "Text"
        Me.ColumnStext.Name = "ColumnStext"
        Me.ColumnStext.Width = 300
        '
        'LabelDatasets
        '
        Me.LabelDatasets.AutoSize = True
        Me.LabelDatasets.Location = New System.Drawing.Point(19, 12)
        Me.LabelDatasets.Name = "LabelDatasets"
        Me.LabelDatasets.Size = New System.Drawing.Size(49, 13)
        Me.LabelDatasets.TabIndex = 1
        Me.LabelDatasets.Text = "Datasets"
        '
        'LabelAbbreviations
        '
        Me.LabelAbbreviations.AutoSize = True
        Me.LabelAbbreviations.Location = New System.Drawing.Point(90, 12)
        Me.LabelAbbreviations.Name = "LabelAbbreviations"
        Me.LabelAbbreviations.Size = New System.Drawing.Size(71, 13)
        Me.LabelAbbreviations.TabIndex = 2
        Me.LabelAbbreviations.Text = "Abbreviations"
        '
        'TextBoxAbbreviations
        '
        Me.TextBoxAbbreviations.BackColor = System.Drawing.SystemColors.Info
        Me.TextBoxAbbreviations.Location = New System.Drawing.Point(167, 9)
        Me.TextBoxAbbreviations.Name = "TextBoxAbbreviations"
        Me.TextBoxAbbreviations.ReadOnly = True
        Me.TextBoxAbbreviations.Size = New System.Drawing.Size(152, 20)
        Me.TextBoxAbbreviations.TabIndex = 3
        '
        'FormTEXminer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1011, 461)
        Me.Controls.Add(Me.TabControlViews)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormTEXminer"
        Me.Text = "TEXminer 1.0"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControlViews.ResumeLayout(False)
        Me.TabPageTextDS.ResumeLayout(False)
        Me.TabPageTextDS.PerformLayout()
        CType(Me.DataGridViewTDS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageTextDB.ResumeLayout(False)
        Me.TabPageTextDB.PerformLayout()
        CType(Me.DataGridViewWords, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewSents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ASCIIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BuildDBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TextDatasetsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControlViews As System.Windows.Forms.TabControl
    Friend WithEvents TabPageTextDS As System.Windows.Forms.TabPage
    Friend WithEvents TabPageTextDB As System.Windows.Forms.TabPage
    Friend WithEvents DataGridViewTDS As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewSents As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewWords As System.Windows.Forms.DataGridView
    Friend WithEvents TextDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnDS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnLen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnBegin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextListHTMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBoxDBallForms As System.Windows.Forms.TextBox
    Friend WithEvents LabelDBallForms As System.Windows.Forms.Label
    Friend WithEvents LabelDBwords As System.Windows.Forms.Label
    Friend WithEvents LabelDBsentences As System.Windows.Forms.Label
    Friend WithEvents ColumnWno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnWDSind As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnWtext As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSDSind As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnMarked As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnStext As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SearchWordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBoxSearchWord As System.Windows.Forms.TextBox
    Friend WithEvents LabelSearchWord As System.Windows.Forms.Label
    Friend WithEvents AbbreviationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelDatasets As System.Windows.Forms.Label
    Friend WithEvents TextBoxAbbreviations As System.Windows.Forms.TextBox
    Friend WithEvents LabelAbbreviations As System.Windows.Forms.Label

End Class
