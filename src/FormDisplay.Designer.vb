<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDisplay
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDisplay))
        Me.rtextBoxScreen = New System.Windows.Forms.RichTextBox()
        Me.btnClearScreen = New System.Windows.Forms.Button()
        Me.btnDisplayCopy = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'rtextBoxScreen
        '
        Me.rtextBoxScreen.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtextBoxScreen.Location = New System.Drawing.Point(12, 22)
        Me.rtextBoxScreen.Name = "rtextBoxScreen"
        Me.rtextBoxScreen.ReadOnly = True
        Me.rtextBoxScreen.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.rtextBoxScreen.ShowSelectionMargin = True
        Me.rtextBoxScreen.Size = New System.Drawing.Size(700, 452)
        Me.rtextBoxScreen.TabIndex = 15
        Me.rtextBoxScreen.Text = ""
        '
        'btnClearScreen
        '
        Me.btnClearScreen.BackColor = System.Drawing.Color.Gray
        Me.btnClearScreen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearScreen.ForeColor = System.Drawing.Color.White
        Me.btnClearScreen.Location = New System.Drawing.Point(592, 480)
        Me.btnClearScreen.Name = "btnClearScreen"
        Me.btnClearScreen.Size = New System.Drawing.Size(85, 26)
        Me.btnClearScreen.TabIndex = 15
        Me.btnClearScreen.Text = "清除 Clear"
        Me.btnClearScreen.UseVisualStyleBackColor = False
        '
        'btnDisplayCopy
        '
        Me.btnDisplayCopy.BackColor = System.Drawing.Color.Gray
        Me.btnDisplayCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDisplayCopy.ForeColor = System.Drawing.Color.White
        Me.btnDisplayCopy.Location = New System.Drawing.Point(465, 480)
        Me.btnDisplayCopy.Name = "btnDisplayCopy"
        Me.btnDisplayCopy.Size = New System.Drawing.Size(85, 26)
        Me.btnDisplayCopy.TabIndex = 16
        Me.btnDisplayCopy.Text = "复本 Copy"
        Me.btnDisplayCopy.UseVisualStyleBackColor = False
        '
        'FormDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(724, 518)
        Me.Controls.Add(Me.btnDisplayCopy)
        Me.Controls.Add(Me.btnClearScreen)
        Me.Controls.Add(Me.rtextBoxScreen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormDisplay"
        Me.Text = "S19-Hex-Bin 对白 / Dialogue"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rtextBoxScreen As System.Windows.Forms.RichTextBox
    Friend WithEvents btnClearScreen As System.Windows.Forms.Button
    Friend WithEvents btnDisplayCopy As System.Windows.Forms.Button
End Class
