<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EULA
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EULA))
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Button_Agree = New System.Windows.Forms.Button()
        Me.Button_NoAgree = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(12, 12)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(792, 403)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        '
        'Button_Agree
        '
        Me.Button_Agree.Location = New System.Drawing.Point(403, 421)
        Me.Button_Agree.Name = "Button_Agree"
        Me.Button_Agree.Size = New System.Drawing.Size(75, 23)
        Me.Button_Agree.TabIndex = 1
        Me.Button_Agree.Text = "Stimme zu"
        Me.Button_Agree.UseVisualStyleBackColor = True
        '
        'Button_NoAgree
        '
        Me.Button_NoAgree.Location = New System.Drawing.Point(322, 421)
        Me.Button_NoAgree.Name = "Button_NoAgree"
        Me.Button_NoAgree.Size = New System.Drawing.Size(75, 23)
        Me.Button_NoAgree.TabIndex = 2
        Me.Button_NoAgree.Text = "Ablehnen"
        Me.Button_NoAgree.UseVisualStyleBackColor = True
        '
        'EULA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(817, 457)
        Me.Controls.Add(Me.Button_NoAgree)
        Me.Controls.Add(Me.Button_Agree)
        Me.Controls.Add(Me.RichTextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(833, 496)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(833, 496)
        Me.Name = "EULA"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lizenzinformationen"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Button_Agree As System.Windows.Forms.Button
    Friend WithEvents Button_NoAgree As System.Windows.Forms.Button
End Class
