<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Haupt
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
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Haupt))
    Me.grp_Konfiguration = New System.Windows.Forms.GroupBox()
    Me.lbl_PCDMIS_Path = New System.Windows.Forms.Label()
    Me.But_Erstellen = New System.Windows.Forms.Button()
    Me.but_PCDMIS_Path = New System.Windows.Forms.Button()
    Me.Einstellungen = New System.Windows.Forms.Timer(Me.components)
    Me.Ordnerauswahl = New System.Windows.Forms.FolderBrowserDialog()
    Me.Speichern = New System.Windows.Forms.SaveFileDialog()
    Me.grp_Konfiguration.SuspendLayout()
    Me.SuspendLayout()
    '
    'grp_Konfiguration
    '
    Me.grp_Konfiguration.Controls.Add(Me.lbl_PCDMIS_Path)
    Me.grp_Konfiguration.Controls.Add(Me.But_Erstellen)
    Me.grp_Konfiguration.Controls.Add(Me.but_PCDMIS_Path)
    Me.grp_Konfiguration.Location = New System.Drawing.Point(12, 12)
    Me.grp_Konfiguration.Name = "grp_Konfiguration"
    Me.grp_Konfiguration.Size = New System.Drawing.Size(780, 112)
    Me.grp_Konfiguration.TabIndex = 2
    Me.grp_Konfiguration.TabStop = False
    '
    'lbl_PCDMIS_Path
    '
    Me.lbl_PCDMIS_Path.BackColor = System.Drawing.SystemColors.ButtonShadow
    Me.lbl_PCDMIS_Path.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lbl_PCDMIS_Path.Location = New System.Drawing.Point(229, 19)
    Me.lbl_PCDMIS_Path.Name = "lbl_PCDMIS_Path"
    Me.lbl_PCDMIS_Path.Size = New System.Drawing.Size(530, 35)
    Me.lbl_PCDMIS_Path.TabIndex = 4
    Me.lbl_PCDMIS_Path.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'But_Erstellen
    '
    Me.But_Erstellen.Enabled = False
    Me.But_Erstellen.Location = New System.Drawing.Point(6, 60)
    Me.But_Erstellen.Name = "But_Erstellen"
    Me.But_Erstellen.Size = New System.Drawing.Size(181, 35)
    Me.But_Erstellen.TabIndex = 3
    Me.But_Erstellen.Text = "Erstellen"
    Me.But_Erstellen.UseVisualStyleBackColor = True
    '
    'but_PCDMIS_Path
    '
    Me.but_PCDMIS_Path.Location = New System.Drawing.Point(6, 19)
    Me.but_PCDMIS_Path.Name = "but_PCDMIS_Path"
    Me.but_PCDMIS_Path.Size = New System.Drawing.Size(181, 35)
    Me.but_PCDMIS_Path.TabIndex = 2
    Me.but_PCDMIS_Path.Text = "Auswahl PCDMIS_Installation"
    Me.but_PCDMIS_Path.UseVisualStyleBackColor = True
    '
    'Einstellungen
    '
    Me.Einstellungen.Enabled = True
    Me.Einstellungen.Interval = 500
    '
    'Ordnerauswahl
    '
    Me.Ordnerauswahl.ShowNewFolderButton = False
    '
    'frm_Haupt
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(804, 135)
    Me.Controls.Add(Me.grp_Konfiguration)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frm_Haupt"
    Me.Text = "PCDMIS OCX-BAT Kreator"
    Me.TopMost = True
    Me.grp_Konfiguration.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
    Friend WithEvents grp_Konfiguration As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_PCDMIS_Path As System.Windows.Forms.Label
    Friend WithEvents But_Erstellen As System.Windows.Forms.Button
    Friend WithEvents but_PCDMIS_Path As System.Windows.Forms.Button
    Friend WithEvents Einstellungen As System.Windows.Forms.Timer
    Friend WithEvents Ordnerauswahl As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Speichern As System.Windows.Forms.SaveFileDialog
End Class
