<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Hauptmaske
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Hauptmaske))
        Me.B_DatenbankSichern = New System.Windows.Forms.Button()
        Me.T_InfoVersion = New System.Windows.Forms.TextBox()
        Me.T_Status = New System.Windows.Forms.TextBox()
        Me.T_SQLServerName = New System.Windows.Forms.TextBox()
        Me.T_DatenbankName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.T_AnmeldeName = New System.Windows.Forms.TextBox()
        Me.T_Kennwort = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.T_Sicherungsordner = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.T_Sicherungsdatei = New System.Windows.Forms.TextBox()
        Me.B_NichtSichern = New System.Windows.Forms.Button()
        Me.T_ZeitAnfang = New System.Windows.Forms.TextBox()
        Me.T_ZeitEnde = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.T_ZeitDauer = New System.Windows.Forms.TextBox()
        Me.T_Parameter = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'B_DatenbankSichern
        '
        Me.B_DatenbankSichern.Location = New System.Drawing.Point(1, 314)
        Me.B_DatenbankSichern.Name = "B_DatenbankSichern"
        Me.B_DatenbankSichern.Size = New System.Drawing.Size(166, 23)
        Me.B_DatenbankSichern.TabIndex = 0
        Me.B_DatenbankSichern.Text = "Datenbank sichern"
        Me.B_DatenbankSichern.UseVisualStyleBackColor = True
        '
        'T_InfoVersion
        '
        Me.T_InfoVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_InfoVersion.Location = New System.Drawing.Point(1, 341)
        Me.T_InfoVersion.Name = "T_InfoVersion"
        Me.T_InfoVersion.ReadOnly = True
        Me.T_InfoVersion.Size = New System.Drawing.Size(405, 20)
        Me.T_InfoVersion.TabIndex = 60
        '
        'T_Status
        '
        Me.T_Status.BackColor = System.Drawing.Color.White
        Me.T_Status.Location = New System.Drawing.Point(1, 182)
        Me.T_Status.Multiline = True
        Me.T_Status.Name = "T_Status"
        Me.T_Status.ReadOnly = True
        Me.T_Status.Size = New System.Drawing.Size(405, 96)
        Me.T_Status.TabIndex = 61
        '
        'T_SQLServerName
        '
        Me.T_SQLServerName.Location = New System.Drawing.Point(1, 25)
        Me.T_SQLServerName.Name = "T_SQLServerName"
        Me.T_SQLServerName.ReadOnly = True
        Me.T_SQLServerName.Size = New System.Drawing.Size(405, 20)
        Me.T_SQLServerName.TabIndex = 62
        '
        'T_DatenbankName
        '
        Me.T_DatenbankName.Location = New System.Drawing.Point(1, 65)
        Me.T_DatenbankName.Name = "T_DatenbankName"
        Me.T_DatenbankName.ReadOnly = True
        Me.T_DatenbankName.Size = New System.Drawing.Size(405, 20)
        Me.T_DatenbankName.TabIndex = 63
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(-2, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "SERVER"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(-2, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "DATENBANK"
        '
        'T_AnmeldeName
        '
        Me.T_AnmeldeName.Location = New System.Drawing.Point(67, 2)
        Me.T_AnmeldeName.Name = "T_AnmeldeName"
        Me.T_AnmeldeName.Size = New System.Drawing.Size(67, 20)
        Me.T_AnmeldeName.TabIndex = 66
        Me.T_AnmeldeName.Visible = False
        '
        'T_Kennwort
        '
        Me.T_Kennwort.Location = New System.Drawing.Point(139, 2)
        Me.T_Kennwort.Name = "T_Kennwort"
        Me.T_Kennwort.Size = New System.Drawing.Size(53, 20)
        Me.T_Kennwort.TabIndex = 67
        Me.T_Kennwort.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(-1, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(154, 13)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "Sicherungsordner am SERVER"
        '
        'T_Sicherungsordner
        '
        Me.T_Sicherungsordner.Location = New System.Drawing.Point(2, 110)
        Me.T_Sicherungsordner.Name = "T_Sicherungsordner"
        Me.T_Sicherungsordner.ReadOnly = True
        Me.T_Sicherungsordner.Size = New System.Drawing.Size(405, 20)
        Me.T_Sicherungsordner.TabIndex = 68
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(-1, 138)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 71
        Me.Label4.Text = "Sicherungsdatei"
        '
        'T_Sicherungsdatei
        '
        Me.T_Sicherungsdatei.Location = New System.Drawing.Point(2, 155)
        Me.T_Sicherungsdatei.Name = "T_Sicherungsdatei"
        Me.T_Sicherungsdatei.ReadOnly = True
        Me.T_Sicherungsdatei.Size = New System.Drawing.Size(405, 20)
        Me.T_Sicherungsdatei.TabIndex = 70
        '
        'B_NichtSichern
        '
        Me.B_NichtSichern.BackColor = System.Drawing.Color.Red
        Me.B_NichtSichern.Location = New System.Drawing.Point(240, 314)
        Me.B_NichtSichern.Name = "B_NichtSichern"
        Me.B_NichtSichern.Size = New System.Drawing.Size(166, 23)
        Me.B_NichtSichern.TabIndex = 72
        Me.B_NichtSichern.Text = "nicht sichern"
        Me.B_NichtSichern.UseVisualStyleBackColor = False
        '
        'T_ZeitAnfang
        '
        Me.T_ZeitAnfang.Location = New System.Drawing.Point(45, 281)
        Me.T_ZeitAnfang.Name = "T_ZeitAnfang"
        Me.T_ZeitAnfang.ReadOnly = True
        Me.T_ZeitAnfang.Size = New System.Drawing.Size(108, 20)
        Me.T_ZeitAnfang.TabIndex = 73
        '
        'T_ZeitEnde
        '
        Me.T_ZeitEnde.Location = New System.Drawing.Point(201, 281)
        Me.T_ZeitEnde.Name = "T_ZeitEnde"
        Me.T_ZeitEnde.ReadOnly = True
        Me.T_ZeitEnde.Size = New System.Drawing.Size(108, 20)
        Me.T_ZeitEnde.TabIndex = 74
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(-1, 284)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 75
        Me.Label5.Text = "Anfang"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(163, 284)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 76
        Me.Label6.Text = "Ende"
        '
        'T_ZeitDauer
        '
        Me.T_ZeitDauer.Location = New System.Drawing.Point(315, 281)
        Me.T_ZeitDauer.Name = "T_ZeitDauer"
        Me.T_ZeitDauer.ReadOnly = True
        Me.T_ZeitDauer.Size = New System.Drawing.Size(91, 20)
        Me.T_ZeitDauer.TabIndex = 77
        '
        'T_Parameter
        '
        Me.T_Parameter.Location = New System.Drawing.Point(201, 2)
        Me.T_Parameter.Name = "T_Parameter"
        Me.T_Parameter.Size = New System.Drawing.Size(182, 20)
        Me.T_Parameter.TabIndex = 78
        Me.T_Parameter.Visible = False
        '
        'frm_Hauptmaske
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(407, 362)
        Me.ControlBox = False
        Me.Controls.Add(Me.T_Parameter)
        Me.Controls.Add(Me.T_ZeitDauer)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.T_ZeitEnde)
        Me.Controls.Add(Me.T_ZeitAnfang)
        Me.Controls.Add(Me.B_NichtSichern)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.T_Sicherungsdatei)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.T_Sicherungsordner)
        Me.Controls.Add(Me.T_Kennwort)
        Me.Controls.Add(Me.T_AnmeldeName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.T_DatenbankName)
        Me.Controls.Add(Me.T_SQLServerName)
        Me.Controls.Add(Me.T_Status)
        Me.Controls.Add(Me.T_InfoVersion)
        Me.Controls.Add(Me.B_DatenbankSichern)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Hauptmaske"
        Me.Text = "Datenbank sichern"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents B_DatenbankSichern As System.Windows.Forms.Button
    Friend WithEvents T_InfoVersion As System.Windows.Forms.TextBox
    Friend WithEvents T_Status As System.Windows.Forms.TextBox
    Friend WithEvents T_SQLServerName As System.Windows.Forms.TextBox
    Friend WithEvents T_DatenbankName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents T_AnmeldeName As System.Windows.Forms.TextBox
    Friend WithEvents T_Kennwort As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents T_Sicherungsordner As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents T_Sicherungsdatei As System.Windows.Forms.TextBox
    Friend WithEvents B_NichtSichern As System.Windows.Forms.Button
    Friend WithEvents T_ZeitAnfang As System.Windows.Forms.TextBox
    Friend WithEvents T_ZeitEnde As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents T_ZeitDauer As System.Windows.Forms.TextBox
    Friend WithEvents T_Parameter As System.Windows.Forms.TextBox

End Class
