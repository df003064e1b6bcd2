Namespace JunkFileCleaner
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAddFileType
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnXCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnXOK = New DevComponents.DotNetBar.ButtonX()
        Me.lblFileTypeTip = New System.Windows.Forms.Label()
        Me.BalloonTip1 = New DevComponents.DotNetBar.BalloonTip()
        Me.tbxFileType = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.tbxDescription = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.btnXCancel)
        Me.Panel1.Controls.Add(Me.btnXOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 235)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(457, 45)
        Me.Panel1.TabIndex = 5
        '
        'btnXCancel
        '
        Me.btnXCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXCancel.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnXCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnXCancel.Location = New System.Drawing.Point(363, 7)
        Me.btnXCancel.Name = "btnXCancel"
        Me.btnXCancel.Size = New System.Drawing.Size(86, 30)
        Me.btnXCancel.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnXCancel.TabIndex = 1
        Me.btnXCancel.Text = "Cancel"
        '
        'btnXOK
        '
        Me.btnXOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXOK.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.btnXOK.Location = New System.Drawing.Point(271, 7)
        Me.btnXOK.Name = "btnXOK"
        Me.btnXOK.Size = New System.Drawing.Size(86, 30)
        Me.btnXOK.Style = CType(8, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnXOK.TabIndex = 0
        Me.btnXOK.Text = "OK"
        '
        'lblFileTypeTip
        '
        Me.lblFileTypeTip.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFileTypeTip.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblFileTypeTip.Location = New System.Drawing.Point(12, 52)
        Me.lblFileTypeTip.Name = "lblFileTypeTip"
        Me.lblFileTypeTip.Size = New System.Drawing.Size(433, 74)
        Me.lblFileTypeTip.TabIndex = 2
        Me.lblFileTypeTip.Text = "If Preset File Type is added to filters, this file type will not be cleaned even " &
    "it is detected. If you add it as a custom type, we don't clean it."
        '
        'tbxFileType
        '
        Me.tbxFileType.Border.Class = "TextBoxBorder"
        Me.tbxFileType.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbxFileType.Location = New System.Drawing.Point(98, 18)
        Me.tbxFileType.Name = "tbxFileType"
        Me.tbxFileType.PreventEnterBeep = True
        Me.tbxFileType.Size = New System.Drawing.Size(260, 23)
        Me.tbxFileType.TabIndex = 6
        Me.tbxFileType.WatermarkText = "File Extension"
        '
        'tbxDescription
        '
        Me.tbxDescription.Border.Class = "TextBoxBorder"
        Me.tbxDescription.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.tbxDescription.Location = New System.Drawing.Point(98, 138)
        Me.tbxDescription.Name = "tbxDescription"
        Me.tbxDescription.PreventEnterBeep = True
        Me.tbxDescription.Size = New System.Drawing.Size(260, 23)
        Me.tbxDescription.TabIndex = 7
        Me.tbxDescription.WatermarkText = "Description"
        '
        'frmAddFileType
        '
        Me.AcceptButton = Me.btnXOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.btnXCancel
        Me.ClientSize = New System.Drawing.Size(457, 280)
        Me.Controls.Add(Me.tbxDescription)
        Me.Controls.Add(Me.tbxFileType)
        Me.Controls.Add(Me.lblFileTypeTip)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft YaHei", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmAddFileType"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "File Extension"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblFileTypeTip As Label
    Friend WithEvents btnXCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents BalloonTip1 As DevComponents.DotNetBar.BalloonTip
    Friend WithEvents tbxFileType As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents tbxDescription As DevComponents.DotNetBar.Controls.TextBoxX
End Class
End Namespace
