Namespace JunkFileCleaner
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFileTypes = New System.Windows.Forms.Label()
        Me.lvFileTypes = New System.Windows.Forms.ListView()
        Me.CHExt = New System.Windows.Forms.ColumnHeader()
        Me.CHDescription = New System.Windows.Forms.ColumnHeader()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.lblOptions = New System.Windows.Forms.Label()
        Me.clbOptions = New System.Windows.Forms.CheckedListBox()
        Me.lblSkipFolders = New System.Windows.Forms.Label()
        Me.txtSkipFolders = New System.Windows.Forms.TextBox()
        Me.lblRemovalType = New System.Windows.Forms.Label()
        Me.cbRemovalType = New System.Windows.Forms.ComboBox()
        Me.lblMovePath = New System.Windows.Forms.Label()
        Me.txtMovePath = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFileTypes
        '
        Me.lblFileTypes.AutoSize = True
        Me.lblFileTypes.Location = New System.Drawing.Point(12, 9)
        Me.lblFileTypes.Name = "lblFileTypes"
        Me.lblFileTypes.Text = "Типы файлов мусора:"
        '
        'lvFileTypes
        '
        Me.lvFileTypes.CheckBoxes = True
        Me.lvFileTypes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHExt, Me.CHDescription})
        Me.lvFileTypes.FullRowSelect = True
        Me.lvFileTypes.Location = New System.Drawing.Point(12, 30)
        Me.lvFileTypes.Name = "lvFileTypes"
        Me.lvFileTypes.Size = New System.Drawing.Size(270, 250)
        Me.lvFileTypes.TabIndex = 0
        Me.lvFileTypes.UseCompatibleStateImageBehavior = False
        Me.lvFileTypes.View = System.Windows.Forms.View.Details
        '
        'CHExt
        '
        Me.CHExt.Text = "Тип"
        Me.CHExt.Width = 90
        '
        'CHDescription
        '
        Me.CHDescription.Text = "Описание"
        Me.CHDescription.Width = 160
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(12, 286)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(110, 28)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "Добавить..."
        '
        'lblOptions
        '
        Me.lblOptions.AutoSize = True
        Me.lblOptions.Location = New System.Drawing.Point(294, 9)
        Me.lblOptions.Name = "lblOptions"
        Me.lblOptions.Text = "Параметры сканирования:"
        '
        'clbOptions
        '
        Me.clbOptions.CheckOnClick = True
        Me.clbOptions.Location = New System.Drawing.Point(294, 30)
        Me.clbOptions.Name = "clbOptions"
        Me.clbOptions.Size = New System.Drawing.Size(354, 284)
        Me.clbOptions.TabIndex = 2
        '
        'lblSkipFolders
        '
        Me.lblSkipFolders.AutoSize = True
        Me.lblSkipFolders.Location = New System.Drawing.Point(12, 322)
        Me.lblSkipFolders.Name = "lblSkipFolders"
        Me.lblSkipFolders.Text = "Папки пропуска (по одной в строке):"
        '
        'txtSkipFolders
        '
        Me.txtSkipFolders.Location = New System.Drawing.Point(12, 343)
        Me.txtSkipFolders.Multiline = True
        Me.txtSkipFolders.Name = "txtSkipFolders"
        Me.txtSkipFolders.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSkipFolders.Size = New System.Drawing.Size(636, 90)
        Me.txtSkipFolders.TabIndex = 3
        Me.txtSkipFolders.WordWrap = False
        '
        'lblRemovalType
        '
        Me.lblRemovalType.AutoSize = True
        Me.lblRemovalType.Location = New System.Drawing.Point(12, 446)
        Me.lblRemovalType.Name = "lblRemovalType"
        Me.lblRemovalType.Text = "Способ удаления:"
        '
        'cbRemovalType
        '
        Me.cbRemovalType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRemovalType.Items.AddRange(New Object() {"Удалить навсегда", "В Корзину", "Переместить в папку"})
        Me.cbRemovalType.Location = New System.Drawing.Point(140, 443)
        Me.cbRemovalType.Name = "cbRemovalType"
        Me.cbRemovalType.Size = New System.Drawing.Size(200, 25)
        Me.cbRemovalType.TabIndex = 4
        '
        'lblMovePath
        '
        Me.lblMovePath.AutoSize = True
        Me.lblMovePath.Location = New System.Drawing.Point(352, 446)
        Me.lblMovePath.Name = "lblMovePath"
        Me.lblMovePath.Text = "Папка:"
        '
        'txtMovePath
        '
        Me.txtMovePath.Location = New System.Drawing.Point(410, 443)
        Me.txtMovePath.Name = "txtMovePath"
        Me.txtMovePath.Size = New System.Drawing.Size(238, 25)
        Me.txtMovePath.TabIndex = 5
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(468, 480)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(86, 30)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(562, 480)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 30)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Отмена"
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(660, 522)
        Me.Controls.Add(Me.lblFileTypes)
        Me.Controls.Add(Me.lvFileTypes)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lblOptions)
        Me.Controls.Add(Me.clbOptions)
        Me.Controls.Add(Me.lblSkipFolders)
        Me.Controls.Add(Me.txtSkipFolders)
        Me.Controls.Add(Me.lblRemovalType)
        Me.Controls.Add(Me.cbRemovalType)
        Me.Controls.Add(Me.lblMovePath)
        Me.Controls.Add(Me.txtMovePath)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Опции"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblFileTypes As System.Windows.Forms.Label
    Friend WithEvents lvFileTypes As System.Windows.Forms.ListView
    Friend WithEvents CHExt As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblOptions As System.Windows.Forms.Label
    Friend WithEvents clbOptions As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblSkipFolders As System.Windows.Forms.Label
    Friend WithEvents txtSkipFolders As System.Windows.Forms.TextBox
    Friend WithEvents lblRemovalType As System.Windows.Forms.Label
    Friend WithEvents cbRemovalType As System.Windows.Forms.ComboBox
    Friend WithEvents lblMovePath As System.Windows.Forms.Label
    Friend WithEvents txtMovePath As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
End Namespace
