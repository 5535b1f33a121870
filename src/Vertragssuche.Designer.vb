<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Vertragssuche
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
        Me.Vertragsliste = New System.Windows.Forms.DataGridView()
        Me.AuswPolizzennummer = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.Vertragsliste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Vertragsliste
        '
        Me.Vertragsliste.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Vertragsliste.Location = New System.Drawing.Point(9, 65)
        Me.Vertragsliste.Name = "Vertragsliste"
        Me.Vertragsliste.Size = New System.Drawing.Size(992, 602)
        Me.Vertragsliste.TabIndex = 174
        '
        'AuswPolizzennummer
        '
        Me.AuswPolizzennummer.Location = New System.Drawing.Point(21, 25)
        Me.AuswPolizzennummer.Name = "AuswPolizzennummer"
        Me.AuswPolizzennummer.Size = New System.Drawing.Size(214, 20)
        Me.AuswPolizzennummer.TabIndex = 176
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 177
        Me.Label1.Text = "Polizzennummer"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(262, 22)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(147, 23)
        Me.Button1.TabIndex = 178
        Me.Button1.Text = "Kunde öffnen"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(428, 22)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(147, 23)
        Me.Button2.TabIndex = 179
        Me.Button2.Text = "Vertrag öffnen"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Vertragssuche
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 680)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.AuswPolizzennummer)
        Me.Controls.Add(Me.Vertragsliste)
        Me.Name = "Vertragssuche"
        Me.Text = "Vertragssuche"
        CType(Me.Vertragsliste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Vertragsliste As System.Windows.Forms.DataGridView
    Friend WithEvents AuswPolizzennummer As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
