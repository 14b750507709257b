<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditConfig_
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.LblName = New System.Windows.Forms.Label
        Me.NumValue = New System.Windows.Forms.NumericUpDown
        Me.TrkValue = New System.Windows.Forms.TrackBar
        Me.LblUnit = New System.Windows.Forms.Label
        Me.LblRange = New System.Windows.Forms.Label
        Me.LblView = New System.Windows.Forms.Label
        CType(Me.NumValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrkValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblName
        '
        Me.LblName.Location = New System.Drawing.Point(3, 7)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(150, 16)
        Me.LblName.TabIndex = 0
        Me.LblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumValue
        '
        Me.NumValue.Location = New System.Drawing.Point(170, 4)
        Me.NumValue.Name = "NumValue"
        Me.NumValue.Size = New System.Drawing.Size(80, 21)
        Me.NumValue.TabIndex = 1
        '
        'TrkValue
        '
        Me.TrkValue.AutoSize = False
        Me.TrkValue.Location = New System.Drawing.Point(290, 2)
        Me.TrkValue.Name = "TrkValue"
        Me.TrkValue.Size = New System.Drawing.Size(150, 25)
        Me.TrkValue.TabIndex = 2
        Me.TrkValue.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'LblUnit
        '
        Me.LblUnit.AutoSize = True
        Me.LblUnit.Location = New System.Drawing.Point(445, 8)
        Me.LblUnit.Name = "LblUnit"
        Me.LblUnit.TabIndex = 3
        '
        'LblRange
        '
        Me.LblRange.AutoSize = True
        Me.LblRange.Location = New System.Drawing.Point(470, 8)
        Me.LblRange.Name = "LblRange"
        Me.LblRange.TabIndex = 4
        '
        'LblView
        '
        Me.LblView.AutoSize = True
        Me.LblView.ForeColor = System.Drawing.Color.Blue
        Me.LblView.Location = New System.Drawing.Point(570, 8)
        Me.LblView.Name = "LblView"
        Me.LblView.TabIndex = 5
        '
        'EditConfig_
        '
        Me.Controls.Add(Me.LblName)
        Me.Controls.Add(Me.NumValue)
        Me.Controls.Add(Me.TrkValue)
        Me.Controls.Add(Me.LblUnit)
        Me.Controls.Add(Me.LblRange)
        Me.Controls.Add(Me.LblView)
        Me.Name = "EditConfig_"
        Me.Size = New System.Drawing.Size(675, 29)
        CType(Me.NumValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrkValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblName As System.Windows.Forms.Label
    Friend WithEvents NumValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents TrkValue As System.Windows.Forms.TrackBar
    Friend WithEvents LblUnit As System.Windows.Forms.Label
    Friend WithEvents LblRange As System.Windows.Forms.Label
    Friend WithEvents LblView As System.Windows.Forms.Label
End Class
