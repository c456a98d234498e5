<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Hauptmaske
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Hauptmaske))
        Me.B_Wiederholen = New System.Windows.Forms.Button()
        Me.T_InfoTelefonie = New System.Windows.Forms.TextBox()
        Me.B_Beenden = New System.Windows.Forms.Button()
        Me.T_strNumberString = New System.Windows.Forms.TextBox()
        Me.T_StrFilterString = New System.Windows.Forms.TextBox()
        Me.T_Versionsnummer = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'B_Wiederholen
        '
        Me.B_Wiederholen.Location = New System.Drawing.Point(12, 143)
        Me.B_Wiederholen.Name = "B_Wiederholen"
        Me.B_Wiederholen.Size = New System.Drawing.Size(131, 23)
        Me.B_Wiederholen.TabIndex = 0
        Me.B_Wiederholen.Text = "Wiederholen"
        Me.B_Wiederholen.UseVisualStyleBackColor = True
        '
        'T_InfoTelefonie
        '
        Me.T_InfoTelefonie.BackColor = System.Drawing.Color.LightSteelBlue
        Me.T_InfoTelefonie.Location = New System.Drawing.Point(12, 12)
        Me.T_InfoTelefonie.Name = "T_InfoTelefonie"
        Me.T_InfoTelefonie.ReadOnly = True
        Me.T_InfoTelefonie.Size = New System.Drawing.Size(309, 20)
        Me.T_InfoTelefonie.TabIndex = 1
        '
        'B_Beenden
        '
        Me.B_Beenden.Location = New System.Drawing.Point(189, 143)
        Me.B_Beenden.Name = "B_Beenden"
        Me.B_Beenden.Size = New System.Drawing.Size(132, 23)
        Me.B_Beenden.TabIndex = 2
        Me.B_Beenden.Text = "Beenden"
        Me.B_Beenden.UseVisualStyleBackColor = True
        '
        'T_strNumberString
        '
        Me.T_strNumberString.BackColor = System.Drawing.Color.LightSteelBlue
        Me.T_strNumberString.Location = New System.Drawing.Point(12, 38)
        Me.T_strNumberString.Name = "T_strNumberString"
        Me.T_strNumberString.ReadOnly = True
        Me.T_strNumberString.Size = New System.Drawing.Size(309, 20)
        Me.T_strNumberString.TabIndex = 3
        '
        'T_StrFilterString
        '
        Me.T_StrFilterString.BackColor = System.Drawing.Color.LightSteelBlue
        Me.T_StrFilterString.Location = New System.Drawing.Point(12, 88)
        Me.T_StrFilterString.Name = "T_StrFilterString"
        Me.T_StrFilterString.ReadOnly = True
        Me.T_StrFilterString.Size = New System.Drawing.Size(309, 20)
        Me.T_StrFilterString.TabIndex = 4
        '
        'T_Versionsnummer
        '
        Me.T_Versionsnummer.BackColor = System.Drawing.SystemColors.Control
        Me.T_Versionsnummer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_Versionsnummer.Location = New System.Drawing.Point(12, 176)
        Me.T_Versionsnummer.Name = "T_Versionsnummer"
        Me.T_Versionsnummer.ReadOnly = True
        Me.T_Versionsnummer.Size = New System.Drawing.Size(309, 13)
        Me.T_Versionsnummer.TabIndex = 5
        Me.T_Versionsnummer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Hauptmaske
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(328, 195)
        Me.Controls.Add(Me.T_Versionsnummer)
        Me.Controls.Add(Me.T_StrFilterString)
        Me.Controls.Add(Me.T_strNumberString)
        Me.Controls.Add(Me.B_Beenden)
        Me.Controls.Add(Me.T_InfoTelefonie)
        Me.Controls.Add(Me.B_Wiederholen)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Hauptmaske"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Telefonnummer"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents B_Wiederholen As System.Windows.Forms.Button
    Friend WithEvents T_InfoTelefonie As System.Windows.Forms.TextBox
    Friend WithEvents B_Beenden As System.Windows.Forms.Button
    Friend WithEvents T_strNumberString As System.Windows.Forms.TextBox
    Friend WithEvents T_StrFilterString As System.Windows.Forms.TextBox
    Friend WithEvents T_Versionsnummer As System.Windows.Forms.TextBox

End Class
