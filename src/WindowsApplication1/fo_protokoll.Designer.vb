Namespace WindowsApplication1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fo_protokoll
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
        Me.rtb_protokoll = New System.Windows.Forms.RichTextBox()
        Me.bt_schliessen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'rtb_protokoll
        '
        Me.rtb_protokoll.Dock = System.Windows.Forms.DockStyle.Top
        Me.rtb_protokoll.Location = New System.Drawing.Point(0, 0)
        Me.rtb_protokoll.Name = "rtb_protokoll"
        Me.rtb_protokoll.Size = New System.Drawing.Size(615, 286)
        Me.rtb_protokoll.TabIndex = 0
        Me.rtb_protokoll.Text = ""
        '
        'bt_schliessen
        '
        Me.bt_schliessen.Location = New System.Drawing.Point(528, 292)
        Me.bt_schliessen.Name = "bt_schliessen"
        Me.bt_schliessen.Size = New System.Drawing.Size(75, 23)
        Me.bt_schliessen.TabIndex = 1
        Me.bt_schliessen.Text = "Schließen"
        Me.bt_schliessen.UseVisualStyleBackColor = True
        '
        'fo_protokoll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(615, 327)
        Me.Controls.Add(Me.bt_schliessen)
        Me.Controls.Add(Me.rtb_protokoll)
        Me.Name = "fo_protokoll"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Protokoll"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rtb_protokoll As System.Windows.Forms.RichTextBox
    Friend WithEvents bt_schliessen As System.Windows.Forms.Button
End Class
End Namespace
