<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVocabulary
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents tabSelection As System.Windows.Forms.TabControl
    Friend WithEvents tpVocabularyCategories As System.Windows.Forms.TabPage
    Friend WithEvents tpWords As System.Windows.Forms.TabPage
    Friend WithEvents tpSentences As System.Windows.Forms.TabPage
    Friend WithEvents btnDeleteCategory As System.Windows.Forms.Button
    Friend WithEvents lblSentenceCategories As System.Windows.Forms.Label
    Friend WithEvents btnCreateCategory As System.Windows.Forms.Button
    Friend WithEvents txtNewCategory As System.Windows.Forms.TextBox
    Friend WithEvents lbCategories As System.Windows.Forms.ListBox
    Friend WithEvents lblCategories As System.Windows.Forms.Label
    Friend WithEvents lbWords As System.Windows.Forms.ListBox
    Friend WithEvents btnSentenceSave As System.Windows.Forms.Button
    Friend WithEvents lblSentenceName As System.Windows.Forms.Label
    Friend WithEvents lbSentenceVocabularyCategories As System.Windows.Forms.ListBox
    Friend WithEvents lbSentenceStructure As System.Windows.Forms.ListBox
    Friend WithEvents btnSentenceAppend As System.Windows.Forms.Button
    Friend WithEvents btnSentenceDeleteWord As System.Windows.Forms.Button
    Friend WithEvents lblWordCategory As System.Windows.Forms.Label
    Friend WithEvents btnDeleteWord As System.Windows.Forms.Button
    Friend WithEvents btnSentenceDelete As System.Windows.Forms.Button
    Friend WithEvents cbSentenceName As System.Windows.Forms.ComboBox
    Friend WithEvents lblSentenceStructure As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cbWordsCategories As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddWord As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtAddWord As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmVocabulary))
        Me.tabSelection = New System.Windows.Forms.TabControl()
        Me.tpVocabularyCategories = New System.Windows.Forms.TabPage()
        Me.lblCategories = New System.Windows.Forms.Label()
        Me.btnDeleteCategory = New System.Windows.Forms.Button()
        Me.btnCreateCategory = New System.Windows.Forms.Button()
        Me.txtNewCategory = New System.Windows.Forms.TextBox()
        Me.lbCategories = New System.Windows.Forms.ListBox()
        Me.tpWords = New System.Windows.Forms.TabPage()
        Me.cbWordsCategories = New System.Windows.Forms.ComboBox()
        Me.txtAddWord = New System.Windows.Forms.TextBox()
        Me.lblWordCategory = New System.Windows.Forms.Label()
        Me.btnDeleteWord = New System.Windows.Forms.Button()
        Me.btnAddWord = New System.Windows.Forms.Button()
        Me.lbWords = New System.Windows.Forms.ListBox()
        Me.tpSentences = New System.Windows.Forms.TabPage()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblSentenceCategories = New System.Windows.Forms.Label()
        Me.lblSentenceStructure = New System.Windows.Forms.Label()
        Me.cbSentenceName = New System.Windows.Forms.ComboBox()
        Me.btnSentenceSave = New System.Windows.Forms.Button()
        Me.lblSentenceName = New System.Windows.Forms.Label()
        Me.btnSentenceDelete = New System.Windows.Forms.Button()
        Me.btnSentenceDeleteWord = New System.Windows.Forms.Button()
        Me.btnSentenceAppend = New System.Windows.Forms.Button()
        Me.lbSentenceStructure = New System.Windows.Forms.ListBox()
        Me.lbSentenceVocabularyCategories = New System.Windows.Forms.ListBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.tabSelection.SuspendLayout()
        Me.tpVocabularyCategories.SuspendLayout()
        Me.tpWords.SuspendLayout()
        Me.tpSentences.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabSelection
        '
        Me.tabSelection.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right
        Me.tabSelection.Controls.Add(Me.tpVocabularyCategories)
        Me.tabSelection.Controls.Add(Me.tpWords)
        Me.tabSelection.Controls.Add(Me.tpSentences)
        Me.tabSelection.Location = New System.Drawing.Point(8, 8)
        Me.tabSelection.Name = "tabSelection"
        Me.tabSelection.SelectedIndex = 0
        Me.tabSelection.Size = New System.Drawing.Size(328, 272)
        Me.tabSelection.TabIndex = 0
        '
        'tpVocabularyCategories
        '
        Me.tpVocabularyCategories.Controls.Add(Me.lblCategories)
        Me.tpVocabularyCategories.Controls.Add(Me.btnDeleteCategory)
        Me.tpVocabularyCategories.Controls.Add(Me.btnCreateCategory)
        Me.tpVocabularyCategories.Controls.Add(Me.txtNewCategory)
        Me.tpVocabularyCategories.Controls.Add(Me.lbCategories)
        Me.tpVocabularyCategories.Location = New System.Drawing.Point(4, 22)
        Me.tpVocabularyCategories.Name = "tpVocabularyCategories"
        Me.tpVocabularyCategories.Size = New System.Drawing.Size(320, 246)
        Me.tpVocabularyCategories.TabIndex = 0
        Me.tpVocabularyCategories.Text = "Vocabulary Categories"
        '
        'lblCategories
        '
        Me.lblCategories.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategories.Location = New System.Drawing.Point(8, 16)
        Me.lblCategories.Name = "lblCategories"
        Me.lblCategories.TabIndex = 0
        Me.lblCategories.Text = "Categories:"
        '
        'btnDeleteCategory
        '
        Me.btnDeleteCategory.Location = New System.Drawing.Point(8, 184)
        Me.btnDeleteCategory.Name = "btnDeleteCategory"
        Me.btnDeleteCategory.Size = New System.Drawing.Size(304, 23)
        Me.btnDeleteCategory.TabIndex = 2
        Me.btnDeleteCategory.Text = "Delete Selected Category"
        '
        'btnCreateCategory
        '
        Me.btnCreateCategory.Location = New System.Drawing.Point(240, 216)
        Me.btnCreateCategory.Name = "btnCreateCategory"
        Me.btnCreateCategory.Size = New System.Drawing.Size(72, 23)
        Me.btnCreateCategory.TabIndex = 4
        Me.btnCreateCategory.Text = "Create"
        '
        'txtNewCategory
        '
        Me.txtNewCategory.Location = New System.Drawing.Point(8, 216)
        Me.txtNewCategory.Name = "txtNewCategory"
        Me.txtNewCategory.Size = New System.Drawing.Size(224, 20)
        Me.txtNewCategory.TabIndex = 3
        Me.txtNewCategory.Text = ""
        '
        'lbCategories
        '
        Me.lbCategories.HorizontalScrollbar = True
        Me.lbCategories.Location = New System.Drawing.Point(8, 40)
        Me.lbCategories.Name = "lbCategories"
        Me.lbCategories.Size = New System.Drawing.Size(304, 134)
        Me.lbCategories.TabIndex = 1
        '
        'tpWords
        '
        Me.tpWords.Controls.Add(Me.cbWordsCategories)
        Me.tpWords.Controls.Add(Me.txtAddWord)
        Me.tpWords.Controls.Add(Me.lblWordCategory)
        Me.tpWords.Controls.Add(Me.btnDeleteWord)
        Me.tpWords.Controls.Add(Me.btnAddWord)
        Me.tpWords.Controls.Add(Me.lbWords)
        Me.tpWords.Location = New System.Drawing.Point(4, 22)
        Me.tpWords.Name = "tpWords"
        Me.tpWords.Size = New System.Drawing.Size(320, 246)
        Me.tpWords.TabIndex = 1
        Me.tpWords.Text = "Words"
        '
        'cbWordsCategories
        '
        Me.cbWordsCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWordsCategories.Location = New System.Drawing.Point(64, 8)
        Me.cbWordsCategories.Name = "cbWordsCategories"
        Me.cbWordsCategories.Size = New System.Drawing.Size(248, 21)
        Me.cbWordsCategories.TabIndex = 6
        '
        'txtAddWord
        '
        Me.txtAddWord.Location = New System.Drawing.Point(8, 216)
        Me.txtAddWord.Name = "txtAddWord"
        Me.txtAddWord.Size = New System.Drawing.Size(224, 20)
        Me.txtAddWord.TabIndex = 4
        Me.txtAddWord.Text = ""
        '
        'lblWordCategory
        '
        Me.lblWordCategory.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.lblWordCategory.Location = New System.Drawing.Point(8, 8)
        Me.lblWordCategory.Name = "lblWordCategory"
        Me.lblWordCategory.Size = New System.Drawing.Size(64, 16)
        Me.lblWordCategory.TabIndex = 0
        Me.lblWordCategory.Text = "Category:"
        Me.lblWordCategory.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'btnDeleteWord
        '
        Me.btnDeleteWord.Location = New System.Drawing.Point(8, 184)
        Me.btnDeleteWord.Name = "btnDeleteWord"
        Me.btnDeleteWord.Size = New System.Drawing.Size(304, 23)
        Me.btnDeleteWord.TabIndex = 3
        Me.btnDeleteWord.Text = "Delete Selected Word"
        '
        'btnAddWord
        '
        Me.btnAddWord.Location = New System.Drawing.Point(240, 216)
        Me.btnAddWord.Name = "btnAddWord"
        Me.btnAddWord.Size = New System.Drawing.Size(72, 23)
        Me.btnAddWord.TabIndex = 5
        Me.btnAddWord.Text = "Add"
        '
        'lbWords
        '
        Me.lbWords.Location = New System.Drawing.Point(8, 40)
        Me.lbWords.Name = "lbWords"
        Me.lbWords.Size = New System.Drawing.Size(304, 134)
        Me.lbWords.TabIndex = 2
        '
        'tpSentences
        '
        Me.tpSentences.Controls.Add(Me.btnCancel)
        Me.tpSentences.Controls.Add(Me.lblSentenceCategories)
        Me.tpSentences.Controls.Add(Me.lblSentenceStructure)
        Me.tpSentences.Controls.Add(Me.cbSentenceName)
        Me.tpSentences.Controls.Add(Me.btnSentenceSave)
        Me.tpSentences.Controls.Add(Me.lblSentenceName)
        Me.tpSentences.Controls.Add(Me.btnSentenceDelete)
        Me.tpSentences.Controls.Add(Me.btnSentenceDeleteWord)
        Me.tpSentences.Controls.Add(Me.btnSentenceAppend)
        Me.tpSentences.Controls.Add(Me.lbSentenceStructure)
        Me.tpSentences.Controls.Add(Me.lbSentenceVocabularyCategories)
        Me.tpSentences.Location = New System.Drawing.Point(4, 22)
        Me.tpSentences.Name = "tpSentences"
        Me.tpSentences.Size = New System.Drawing.Size(320, 246)
        Me.tpSentences.TabIndex = 2
        Me.tpSentences.Text = "Sentence Structure"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(160, 216)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'lblSentenceCategories
        '
        Me.lblSentenceCategories.Location = New System.Drawing.Point(8, 72)
        Me.lblSentenceCategories.Name = "lblSentenceCategories"
        Me.lblSentenceCategories.Size = New System.Drawing.Size(128, 16)
        Me.lblSentenceCategories.TabIndex = 3
        Me.lblSentenceCategories.Text = "Vocabulary Categories:"
        '
        'lblSentenceStructure
        '
        Me.lblSentenceStructure.Location = New System.Drawing.Point(168, 72)
        Me.lblSentenceStructure.Name = "lblSentenceStructure"
        Me.lblSentenceStructure.Size = New System.Drawing.Size(120, 16)
        Me.lblSentenceStructure.TabIndex = 6
        Me.lblSentenceStructure.Text = "Sentence Structure:"
        '
        'cbSentenceName
        '
        Me.cbSentenceName.Location = New System.Drawing.Point(96, 8)
        Me.cbSentenceName.Name = "cbSentenceName"
        Me.cbSentenceName.Size = New System.Drawing.Size(208, 21)
        Me.cbSentenceName.TabIndex = 1
        '
        'btnSentenceSave
        '
        Me.btnSentenceSave.Location = New System.Drawing.Point(80, 216)
        Me.btnSentenceSave.Name = "btnSentenceSave"
        Me.btnSentenceSave.Size = New System.Drawing.Size(72, 23)
        Me.btnSentenceSave.TabIndex = 9
        Me.btnSentenceSave.Text = "&Save"
        '
        'lblSentenceName
        '
        Me.lblSentenceName.Location = New System.Drawing.Point(8, 8)
        Me.lblSentenceName.Name = "lblSentenceName"
        Me.lblSentenceName.Size = New System.Drawing.Size(88, 16)
        Me.lblSentenceName.TabIndex = 0
        Me.lblSentenceName.Text = "Sentence Name:"
        Me.lblSentenceName.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'btnSentenceDelete
        '
        Me.btnSentenceDelete.Location = New System.Drawing.Point(104, 40)
        Me.btnSentenceDelete.Name = "btnSentenceDelete"
        Me.btnSentenceDelete.Size = New System.Drawing.Size(104, 23)
        Me.btnSentenceDelete.TabIndex = 2
        Me.btnSentenceDelete.Text = "&Delete Sentence"
        '
        'btnSentenceDeleteWord
        '
        Me.btnSentenceDeleteWord.Location = New System.Drawing.Point(176, 176)
        Me.btnSentenceDeleteWord.Name = "btnSentenceDeleteWord"
        Me.btnSentenceDeleteWord.Size = New System.Drawing.Size(120, 23)
        Me.btnSentenceDeleteWord.TabIndex = 8
        Me.btnSentenceDeleteWord.Text = "&Remove Category"
        '
        'btnSentenceAppend
        '
        Me.btnSentenceAppend.Location = New System.Drawing.Point(16, 176)
        Me.btnSentenceAppend.Name = "btnSentenceAppend"
        Me.btnSentenceAppend.Size = New System.Drawing.Size(120, 23)
        Me.btnSentenceAppend.TabIndex = 5
        Me.btnSentenceAppend.Text = "Append to &End"
        '
        'lbSentenceStructure
        '
        Me.lbSentenceStructure.Location = New System.Drawing.Point(168, 88)
        Me.lbSentenceStructure.Name = "lbSentenceStructure"
        Me.lbSentenceStructure.Size = New System.Drawing.Size(136, 82)
        Me.lbSentenceStructure.TabIndex = 7
        '
        'lbSentenceVocabularyCategories
        '
        Me.lbSentenceVocabularyCategories.Location = New System.Drawing.Point(8, 88)
        Me.lbSentenceVocabularyCategories.Name = "lbSentenceVocabularyCategories"
        Me.lbSentenceVocabularyCategories.Size = New System.Drawing.Size(136, 82)
        Me.lbSentenceVocabularyCategories.TabIndex = 4
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(128, 296)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Close"
        '
        'frmVocabulary
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(346, 328)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabSelection)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVocabulary"
        Me.ShowInTaskbar = False
        Me.Text = "Vocabulary Setup"
        Me.tabSelection.ResumeLayout(False)
        Me.tpVocabularyCategories.ResumeLayout(False)
        Me.tpWords.ResumeLayout(False)
        Me.tpSentences.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
