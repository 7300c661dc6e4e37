<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchDB
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée en utilisant le Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchDB))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupSearchOption = New System.Windows.Forms.GroupBox()
        Me.CheckOptionStrict = New System.Windows.Forms.CheckBox()
        Me.CheckOptionList = New System.Windows.Forms.CheckBox()
        Me.CheckOptionCase = New System.Windows.Forms.CheckBox()
        Me.LabelInfoSearch = New System.Windows.Forms.Label()
        Me.TextInfo = New System.Windows.Forms.TextBox()
        Me.ListIncludedSearch = New System.Windows.Forms.CheckedListBox()
        Me.LabelInfoSelect = New System.Windows.Forms.Label()
        Me.LayoutCommand.SuspendLayout()
        Me.GroupSearchOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayoutCommand
        '
        Me.LayoutCommand.BackColor = System.Drawing.Color.Transparent
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.LayoutCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LayoutCommand.Location = New System.Drawing.Point(0, 338)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(393, 40)
        Me.LayoutCommand.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Image = Global.StockPosition.My.Resources.Resources.View
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(48, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(100, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Chercher"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(244, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(100, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupSearchOption
        '
        Me.GroupSearchOption.BackColor = System.Drawing.Color.Transparent
        Me.GroupSearchOption.Controls.Add(Me.CheckOptionStrict)
        Me.GroupSearchOption.Controls.Add(Me.CheckOptionList)
        Me.GroupSearchOption.Controls.Add(Me.CheckOptionCase)
        Me.GroupSearchOption.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupSearchOption.Location = New System.Drawing.Point(0, 243)
        Me.GroupSearchOption.Name = "GroupSearchOption"
        Me.GroupSearchOption.Size = New System.Drawing.Size(393, 95)
        Me.GroupSearchOption.TabIndex = 10
        Me.GroupSearchOption.TabStop = False
        Me.GroupSearchOption.Text = "Options de recherche"
        '
        'CheckOptionStrict
        '
        Me.CheckOptionStrict.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckOptionStrict.AutoEllipsis = True
        Me.CheckOptionStrict.Checked = True
        Me.CheckOptionStrict.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckOptionStrict.Location = New System.Drawing.Point(15, 70)
        Me.CheckOptionStrict.Name = "CheckOptionStrict"
        Me.CheckOptionStrict.Size = New System.Drawing.Size(370, 17)
        Me.CheckOptionStrict.TabIndex = 10
        Me.CheckOptionStrict.Text = "Comparaison stricte entre les données et la valeur recherchée"
        Me.CheckOptionStrict.UseVisualStyleBackColor = True
        '
        'CheckOptionList
        '
        Me.CheckOptionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckOptionList.AutoEllipsis = True
        Me.CheckOptionList.Location = New System.Drawing.Point(15, 47)
        Me.CheckOptionList.Name = "CheckOptionList"
        Me.CheckOptionList.Size = New System.Drawing.Size(370, 17)
        Me.CheckOptionList.TabIndex = 9
        Me.CheckOptionList.Text = "Afficher la liste de tous les résultats correspondants"
        Me.CheckOptionList.UseVisualStyleBackColor = True
        '
        'CheckOptionCase
        '
        Me.CheckOptionCase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckOptionCase.AutoEllipsis = True
        Me.CheckOptionCase.Location = New System.Drawing.Point(15, 24)
        Me.CheckOptionCase.Name = "CheckOptionCase"
        Me.CheckOptionCase.Size = New System.Drawing.Size(370, 17)
        Me.CheckOptionCase.TabIndex = 7
        Me.CheckOptionCase.Text = "Respecter la casse - Majuscule/Minuscule "
        Me.CheckOptionCase.UseVisualStyleBackColor = True
        '
        'LabelInfoSearch
        '
        Me.LabelInfoSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfoSearch.AutoEllipsis = True
        Me.LabelInfoSearch.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfoSearch.Location = New System.Drawing.Point(12, 22)
        Me.LabelInfoSearch.Name = "LabelInfoSearch"
        Me.LabelInfoSearch.Size = New System.Drawing.Size(369, 13)
        Me.LabelInfoSearch.TabIndex = 9
        Me.LabelInfoSearch.Text = "Saisissez une information à rechercher dans la base"
        '
        'TextInfo
        '
        Me.TextInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextInfo.HideSelection = False
        Me.TextInfo.Location = New System.Drawing.Point(29, 38)
        Me.TextInfo.Name = "TextInfo"
        Me.TextInfo.Size = New System.Drawing.Size(352, 20)
        Me.TextInfo.TabIndex = 8
        '
        'ListIncludedSearch
        '
        Me.ListIncludedSearch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListIncludedSearch.FormattingEnabled = True
        Me.ListIncludedSearch.Location = New System.Drawing.Point(29, 87)
        Me.ListIncludedSearch.MultiColumn = True
        Me.ListIncludedSearch.Name = "ListIncludedSearch"
        Me.ListIncludedSearch.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.ListIncludedSearch.Size = New System.Drawing.Size(352, 139)
        Me.ListIncludedSearch.Sorted = True
        Me.ListIncludedSearch.TabIndex = 11
        Me.ListIncludedSearch.ThreeDCheckBoxes = True
        '
        'LabelInfoSelect
        '
        Me.LabelInfoSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfoSelect.AutoEllipsis = True
        Me.LabelInfoSelect.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfoSelect.Location = New System.Drawing.Point(12, 71)
        Me.LabelInfoSelect.Name = "LabelInfoSelect"
        Me.LabelInfoSelect.Size = New System.Drawing.Size(369, 13)
        Me.LabelInfoSelect.TabIndex = 12
        Me.LabelInfoSelect.Text = "Sélectionnez les zones de recherche"
        '
        'SearchDB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(393, 378)
        Me.Controls.Add(Me.LabelInfoSelect)
        Me.Controls.Add(Me.ListIncludedSearch)
        Me.Controls.Add(Me.GroupSearchOption)
        Me.Controls.Add(Me.LabelInfoSearch)
        Me.Controls.Add(Me.TextInfo)
        Me.Controls.Add(Me.LayoutCommand)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SearchDB"
        Me.Text = "Rechercher une information"
        Me.LayoutCommand.ResumeLayout(False)
        Me.GroupSearchOption.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupSearchOption As System.Windows.Forms.GroupBox
    Friend WithEvents CheckOptionList As System.Windows.Forms.CheckBox
    Friend WithEvents CheckOptionCase As System.Windows.Forms.CheckBox
    Friend WithEvents LabelInfoSearch As System.Windows.Forms.Label
    Friend WithEvents TextInfo As System.Windows.Forms.TextBox
    Friend WithEvents CheckOptionStrict As System.Windows.Forms.CheckBox
    Friend WithEvents ListIncludedSearch As System.Windows.Forms.CheckedListBox
    Friend WithEvents LabelInfoSelect As System.Windows.Forms.Label
End Class
