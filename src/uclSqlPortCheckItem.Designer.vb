<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uclSqlPortCheckItem
    Inherits System.Windows.Forms.UserControl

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picState = New System.Windows.Forms.PictureBox()
        Me.lblState = New System.Windows.Forms.Label()
        CType(Me.picState, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picState
        '
        Me.picState.Location = New System.Drawing.Point(0, 0)
        Me.picState.Name = "picState"
        Me.picState.Size = New System.Drawing.Size(28, 28)
        Me.picState.TabIndex = 0
        Me.picState.TabStop = False
        '
        'lblState
        '
        Me.lblState.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblState.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblState.Location = New System.Drawing.Point(34, 4)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(410, 21)
        Me.lblState.TabIndex = 1
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'uclSqlPortCheckItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.picState)
        Me.Name = "uclSqlPortCheckItem"
        Me.Size = New System.Drawing.Size(444, 28)
        CType(Me.picState, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picState As System.Windows.Forms.PictureBox
    Friend WithEvents lblState As System.Windows.Forms.Label
End Class
