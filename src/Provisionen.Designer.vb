<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Provisionen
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
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich. Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Provisionsliste = New System.Windows.Forms.DataGridView()
        Me.AuswAnstalt = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BVon = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ZVon = New System.Windows.Forms.DateTimePicker()
        Me.ZBis = New System.Windows.Forms.DateTimePicker()
        Me.BBis = New System.Windows.Forms.DateTimePicker()
        Me.b = New System.Windows.Forms.CheckBox()
        Me.z = New System.Windows.Forms.CheckBox()
        Me.AuswPolizzennummer = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.Provisionsliste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Provisionsliste
        '
        Me.Provisionsliste.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Provisionsliste.Location = New System.Drawing.Point(12, 96)
        Me.Provisionsliste.Name = "Provisionsliste"
        Me.Provisionsliste.Size = New System.Drawing.Size(1094, 602)
        Me.Provisionsliste.TabIndex = 164
        '
        'AuswAnstalt
        '
        Me.AuswAnstalt.FormattingEnabled = True
        Me.AuswAnstalt.Location = New System.Drawing.Point(116, 12)
        Me.AuswAnstalt.Name = "AuswAnstalt"
        Me.AuswAnstalt.Size = New System.Drawing.Size(121, 21)
        Me.AuswAnstalt.TabIndex = 165
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 166
        Me.Label1.Text = "Anstalt"
        '
        'BVon
        '
        Me.BVon.Location = New System.Drawing.Point(391, 11)
        Me.BVon.Name = "BVon"
        Me.BVon.Size = New System.Drawing.Size(200, 20)
        Me.BVon.TabIndex = 167
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(256, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 13)
        Me.Label2.TabIndex = 168
        Me.Label2.Text = "Buchungsdatum von / bis"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(256, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(118, 13)
        Me.Label3.TabIndex = 170
        Me.Label3.Text = "Zahlungszeitr. von / bis"
        '
        'ZVon
        '
        Me.ZVon.Location = New System.Drawing.Point(391, 39)
        Me.ZVon.Name = "ZVon"
        Me.ZVon.Size = New System.Drawing.Size(200, 20)
        Me.ZVon.TabIndex = 169
        '
        'ZBis
        '
        Me.ZBis.Location = New System.Drawing.Point(597, 40)
        Me.ZBis.Name = "ZBis"
        Me.ZBis.Size = New System.Drawing.Size(200, 20)
        Me.ZBis.TabIndex = 172
        '
        'BBis
        '
        Me.BBis.Location = New System.Drawing.Point(597, 12)
        Me.BBis.Name = "BBis"
        Me.BBis.Size = New System.Drawing.Size(200, 20)
        Me.BBis.TabIndex = 171
        '
        'b
        '
        Me.b.AutoSize = True
        Me.b.Location = New System.Drawing.Point(809, 14)
        Me.b.Name = "b"
        Me.b.Size = New System.Drawing.Size(142, 17)
        Me.b.TabIndex = 174
        Me.b.Text = "In Selektion einbeziehen"
        Me.b.UseVisualStyleBackColor = True
        '
        'z
        '
        Me.z.AutoSize = True
        Me.z.Location = New System.Drawing.Point(810, 42)
        Me.z.Name = "z"
        Me.z.Size = New System.Drawing.Size(142, 17)
        Me.z.TabIndex = 175
        Me.z.Text = "In Selektion einbeziehen"
        Me.z.UseVisualStyleBackColor = True
        '
        'AuswPolizzennummer
        '
        Me.AuswPolizzennummer.Location = New System.Drawing.Point(116, 43)
        Me.AuswPolizzennummer.Name = "AuswPolizzennummer"
        Me.AuswPolizzennummer.Size = New System.Drawing.Size(121, 20)
        Me.AuswPolizzennummer.TabIndex = 176
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 177
        Me.Label4.Text = "Polizzennummer"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(991, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(115, 51)
        Me.Button1.TabIndex = 178
        Me.Button1.Text = "Aktualisieren"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Provisionen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1272, 708)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.AuswPolizzennummer)
        Me.Controls.Add(Me.z)
        Me.Controls.Add(Me.b)
        Me.Controls.Add(Me.ZBis)
        Me.Controls.Add(Me.BBis)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ZVon)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BVon)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.AuswAnstalt)
        Me.Controls.Add(Me.Provisionsliste)
        Me.Name = "Provisionen"
        Me.Text = "Provisionen"
        CType(Me.Provisionsliste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Provisionsliste As System.Windows.Forms.DataGridView
    Friend WithEvents AuswAnstalt As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BVon As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ZVon As System.Windows.Forms.DateTimePicker
    Friend WithEvents ZBis As System.Windows.Forms.DateTimePicker
    Friend WithEvents BBis As System.Windows.Forms.DateTimePicker
    Friend WithEvents b As System.Windows.Forms.CheckBox
    Friend WithEvents z As System.Windows.Forms.CheckBox
    Friend WithEvents AuswPolizzennummer As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
