Namespace JunkFileCleaner
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScanning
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
        Me.lblPath = New System.Windows.Forms.Label()
        Me.lblFound = New System.Windows.Forms.Label()
        Me.pbScan = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'lblPath
        '
        Me.lblPath.AutoEllipsis = True
        Me.lblPath.Location = New System.Drawing.Point(12, 12)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(456, 20)
        Me.lblPath.TabIndex = 0
        '
        'pbScan
        '
        Me.pbScan.Location = New System.Drawing.Point(12, 38)
        Me.pbScan.MarqueeAnimationSpeed = 30
        Me.pbScan.Name = "pbScan"
        Me.pbScan.Size = New System.Drawing.Size(456, 18)
        Me.pbScan.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbScan.TabIndex = 1
        '
        'lblFound
        '
        Me.lblFound.Location = New System.Drawing.Point(12, 62)
        Me.lblFound.Name = "lblFound"
        Me.lblFound.Size = New System.Drawing.Size(456, 20)
        Me.lblFound.TabIndex = 2
        '
        'frmScanning
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(480, 110)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblPath)
        Me.Controls.Add(Me.pbScan)
        Me.Controls.Add(Me.lblFound)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmScanning"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Сканирование"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents pbScan As System.Windows.Forms.ProgressBar
    Friend WithEvents lblFound As System.Windows.Forms.Label
End Class
End Namespace
