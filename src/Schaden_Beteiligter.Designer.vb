<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Schaden_Beteiligter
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
        Me.Element = New System.Windows.Forms.DataGridView()
        Me.Objekte = New System.Windows.Forms.Button()
        Me.Zahlungen = New System.Windows.Forms.Button()
        CType(Me.Element, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Element
        '
        Me.Element.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Element.Location = New System.Drawing.Point(12, 77)
        Me.Element.Name = "Element"
        Me.Element.Size = New System.Drawing.Size(1069, 294)
        Me.Element.TabIndex = 163
        '
        'Objekte
        '
        Me.Objekte.Location = New System.Drawing.Point(12, 21)
        Me.Objekte.Name = "Objekte"
        Me.Objekte.Size = New System.Drawing.Size(104, 37)
        Me.Objekte.TabIndex = 164
        Me.Objekte.Text = "Objekte"
        Me.Objekte.UseVisualStyleBackColor = True
        '
        'Zahlungen
        '
        Me.Zahlungen.Location = New System.Drawing.Point(129, 21)
        Me.Zahlungen.Name = "Zahlungen"
        Me.Zahlungen.Size = New System.Drawing.Size(104, 37)
        Me.Zahlungen.TabIndex = 165
        Me.Zahlungen.Text = "Zahlungen"
        Me.Zahlungen.UseVisualStyleBackColor = True
        '
        'Schaden_Beteiligter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 595)
        Me.Controls.Add(Me.Zahlungen)
        Me.Controls.Add(Me.Objekte)
        Me.Controls.Add(Me.Element)
        Me.Name = "Schaden_Beteiligter"
        Me.Text = "Schaden_Beteiligter"
        CType(Me.Element, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Element As System.Windows.Forms.DataGridView
    Friend WithEvents Objekte As System.Windows.Forms.Button
    Friend WithEvents Zahlungen As System.Windows.Forms.Button
End Class
