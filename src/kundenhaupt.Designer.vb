<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Kundenhaupt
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
        Dim PersonennrLabel As System.Windows.Forms.Label
        Dim PersArtCdLabel As System.Windows.Forms.Label
        Dim FamiliennameLabel As System.Windows.Forms.Label
        Dim StrasseLabel As System.Windows.Forms.Label
        Dim PERSON_LandesCdLabel As System.Windows.Forms.Label
        Dim PLZLabel As System.Windows.Forms.Label
        Dim GeschlechtCdLabel As System.Windows.Forms.Label
        Dim GebdatLabel As System.Windows.Forms.Label
        Dim FamilienstandCdLabel As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Me.Personennr = New System.Windows.Forms.TextBox()
        Me.PersArtCd = New System.Windows.Forms.TextBox()
        Me.Familienname = New System.Windows.Forms.TextBox()
        Me.Vorname = New System.Windows.Forms.TextBox()
        Me.Strasse = New System.Windows.Forms.TextBox()
        Me.LandesCd = New System.Windows.Forms.TextBox()
        Me.PLZ = New System.Windows.Forms.TextBox()
        Me.Ort = New System.Windows.Forms.TextBox()
        Me.GeschlechtCd = New System.Windows.Forms.TextBox()
        Me.Gebdat = New System.Windows.Forms.DateTimePicker()
        Me.LandesCd2 = New System.Windows.Forms.TextBox()
        Me.FamilienstandCd = New System.Windows.Forms.TextBox()
        Me.such2 = New System.Windows.Forms.DataGridView()
        Me.Suchen2 = New System.Windows.Forms.TextBox()
        Me.SonstPersArtCd = New System.Windows.Forms.TextBox()
        Me.Kurzname = New System.Windows.Forms.TextBox()
        Me.Verträge = New System.Windows.Forms.DataGridView()
        Me.VertragDetail = New System.Windows.Forms.Button()
        Me.Titel = New System.Windows.Forms.TextBox()
        Me.Anrede = New System.Windows.Forms.TextBox()
        Me.Beruf = New System.Windows.Forms.TextBox()
        Me.DordezoElemente = New System.Windows.Forms.RichTextBox()
        Me.Hausnr = New System.Windows.Forms.TextBox()
        Me.Zusatz = New System.Windows.Forms.TextBox()
        Me.PAC = New System.Windows.Forms.TextBox()
        PersonennrLabel = New System.Windows.Forms.Label()
        PersArtCdLabel = New System.Windows.Forms.Label()
        FamiliennameLabel = New System.Windows.Forms.Label()
        StrasseLabel = New System.Windows.Forms.Label()
        PERSON_LandesCdLabel = New System.Windows.Forms.Label()
        PLZLabel = New System.Windows.Forms.Label()
        GeschlechtCdLabel = New System.Windows.Forms.Label()
        GebdatLabel = New System.Windows.Forms.Label()
        FamilienstandCdLabel = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        CType(Me.such2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Verträge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PersonennrLabel
        '
        PersonennrLabel.AutoSize = True
        PersonennrLabel.Location = New System.Drawing.Point(392, 18)
        PersonennrLabel.Name = "PersonennrLabel"
        PersonennrLabel.Size = New System.Drawing.Size(64, 13)
        PersonennrLabel.TabIndex = 0
        PersonennrLabel.Text = "Personennr:"
        '
        'PersArtCdLabel
        '
        PersArtCdLabel.AutoSize = True
        PersArtCdLabel.Location = New System.Drawing.Point(392, 44)
        PersArtCdLabel.Name = "PersArtCdLabel"
        PersArtCdLabel.Size = New System.Drawing.Size(63, 13)
        PersArtCdLabel.TabIndex = 2
        PersArtCdLabel.Text = "Pers Art Cd:"
        '
        'FamiliennameLabel
        '
        FamiliennameLabel.AutoSize = True
        FamiliennameLabel.Location = New System.Drawing.Point(392, 94)
        FamiliennameLabel.Name = "FamiliennameLabel"
        FamiliennameLabel.Size = New System.Drawing.Size(38, 13)
        FamiliennameLabel.TabIndex = 4
        FamiliennameLabel.Text = "Name:"
        '
        'StrasseLabel
        '
        StrasseLabel.AutoSize = True
        StrasseLabel.Location = New System.Drawing.Point(392, 148)
        StrasseLabel.Name = "StrasseLabel"
        StrasseLabel.Size = New System.Drawing.Size(45, 13)
        StrasseLabel.TabIndex = 8
        StrasseLabel.Text = "Strasse:"
        '
        'PERSON_LandesCdLabel
        '
        PERSON_LandesCdLabel.AutoSize = True
        PERSON_LandesCdLabel.Location = New System.Drawing.Point(392, 200)
        PERSON_LandesCdLabel.Name = "PERSON_LandesCdLabel"
        PERSON_LandesCdLabel.Size = New System.Drawing.Size(88, 13)
        PERSON_LandesCdLabel.TabIndex = 10
        PERSON_LandesCdLabel.Text = "Landes Cd / Pac"
        '
        'PLZLabel
        '
        PLZLabel.AutoSize = True
        PLZLabel.Location = New System.Drawing.Point(392, 174)
        PLZLabel.Name = "PLZLabel"
        PLZLabel.Size = New System.Drawing.Size(49, 13)
        PLZLabel.TabIndex = 12
        PLZLabel.Text = "PLZ/Ort:"
        '
        'GeschlechtCdLabel
        '
        GeschlechtCdLabel.AutoSize = True
        GeschlechtCdLabel.Location = New System.Drawing.Point(392, 226)
        GeschlechtCdLabel.Name = "GeschlechtCdLabel"
        GeschlechtCdLabel.Size = New System.Drawing.Size(80, 13)
        GeschlechtCdLabel.TabIndex = 16
        GeschlechtCdLabel.Text = "Geschlecht Cd:"
        '
        'GebdatLabel
        '
        GebdatLabel.AutoSize = True
        GebdatLabel.Location = New System.Drawing.Point(599, 223)
        GebdatLabel.Name = "GebdatLabel"
        GebdatLabel.Size = New System.Drawing.Size(45, 13)
        GebdatLabel.TabIndex = 18
        GebdatLabel.Text = "Gebdat:"
        '
        'FamilienstandCdLabel
        '
        FamilienstandCdLabel.AutoSize = True
        FamilienstandCdLabel.Location = New System.Drawing.Point(599, 255)
        FamilienstandCdLabel.Name = "FamilienstandCdLabel"
        FamilienstandCdLabel.Size = New System.Drawing.Size(74, 13)
        FamilienstandCdLabel.TabIndex = 22
        FamilienstandCdLabel.Text = "Familienstand:"
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(391, 255)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(81, 13)
        Label2.TabIndex = 31
        Label2.Text = "SonstPersArtCd"
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(1, 9)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(55, 13)
        Label3.TabIndex = 37
        Label3.Text = "SUCHEN:"
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.Location = New System.Drawing.Point(392, 68)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(75, 13)
        Label4.TabIndex = 38
        Label4.Text = "Anrede / Titel:"
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(392, 120)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(35, 13)
        Label1.TabIndex = 41
        Label1.Text = "Beruf:"
        '
        'Label5
        '
        Label5.AutoSize = True
        Label5.Location = New System.Drawing.Point(391, 281)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(53, 13)
        Label5.TabIndex = 43
        Label5.Text = "Sonstiges"
        '
        'Personennr
        '
        Me.Personennr.Location = New System.Drawing.Point(483, 15)
        Me.Personennr.Name = "Personennr"
        Me.Personennr.Size = New System.Drawing.Size(100, 20)
        Me.Personennr.TabIndex = 1
        '
        'PersArtCd
        '
        Me.PersArtCd.Location = New System.Drawing.Point(483, 41)
        Me.PersArtCd.Name = "PersArtCd"
        Me.PersArtCd.Size = New System.Drawing.Size(100, 20)
        Me.PersArtCd.TabIndex = 3
        '
        'Familienname
        '
        Me.Familienname.Location = New System.Drawing.Point(483, 91)
        Me.Familienname.Name = "Familienname"
        Me.Familienname.Size = New System.Drawing.Size(194, 20)
        Me.Familienname.TabIndex = 5
        '
        'Vorname
        '
        Me.Vorname.Location = New System.Drawing.Point(683, 91)
        Me.Vorname.Name = "Vorname"
        Me.Vorname.Size = New System.Drawing.Size(165, 20)
        Me.Vorname.TabIndex = 7
        '
        'Strasse
        '
        Me.Strasse.Location = New System.Drawing.Point(483, 145)
        Me.Strasse.Name = "Strasse"
        Me.Strasse.Size = New System.Drawing.Size(365, 20)
        Me.Strasse.TabIndex = 9
        '
        'LandesCd
        '
        Me.LandesCd.Location = New System.Drawing.Point(483, 197)
        Me.LandesCd.Name = "LandesCd"
        Me.LandesCd.Size = New System.Drawing.Size(100, 20)
        Me.LandesCd.TabIndex = 11
        '
        'PLZ
        '
        Me.PLZ.Location = New System.Drawing.Point(483, 171)
        Me.PLZ.Name = "PLZ"
        Me.PLZ.Size = New System.Drawing.Size(100, 20)
        Me.PLZ.TabIndex = 13
        '
        'Ort
        '
        Me.Ort.Location = New System.Drawing.Point(589, 171)
        Me.Ort.Name = "Ort"
        Me.Ort.Size = New System.Drawing.Size(259, 20)
        Me.Ort.TabIndex = 15
        '
        'GeschlechtCd
        '
        Me.GeschlechtCd.Location = New System.Drawing.Point(483, 223)
        Me.GeschlechtCd.Name = "GeschlechtCd"
        Me.GeschlechtCd.Size = New System.Drawing.Size(100, 20)
        Me.GeschlechtCd.TabIndex = 17
        '
        'Gebdat
        '
        Me.Gebdat.Location = New System.Drawing.Point(690, 223)
        Me.Gebdat.Name = "Gebdat"
        Me.Gebdat.Size = New System.Drawing.Size(200, 20)
        Me.Gebdat.TabIndex = 19
        '
        'LandesCd2
        '
        Me.LandesCd2.Location = New System.Drawing.Point(589, 195)
        Me.LandesCd2.Name = "LandesCd2"
        Me.LandesCd2.Size = New System.Drawing.Size(100, 20)
        Me.LandesCd2.TabIndex = 21
        '
        'FamilienstandCd
        '
        Me.FamilienstandCd.Location = New System.Drawing.Point(690, 252)
        Me.FamilienstandCd.Name = "FamilienstandCd"
        Me.FamilienstandCd.Size = New System.Drawing.Size(100, 20)
        Me.FamilienstandCd.TabIndex = 23
        '
        'such2
        '
        Me.such2.AllowUserToAddRows = False
        Me.such2.AllowUserToDeleteRows = False
        Me.such2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.such2.Location = New System.Drawing.Point(4, 66)
        Me.such2.Name = "such2"
        Me.such2.ReadOnly = True
        Me.such2.Size = New System.Drawing.Size(329, 611)
        Me.such2.TabIndex = 27
        '
        'Suchen2
        '
        Me.Suchen2.Location = New System.Drawing.Point(4, 28)
        Me.Suchen2.Name = "Suchen2"
        Me.Suchen2.Size = New System.Drawing.Size(329, 20)
        Me.Suchen2.TabIndex = 28
        '
        'SonstPersArtCd
        '
        Me.SonstPersArtCd.Location = New System.Drawing.Point(483, 252)
        Me.SonstPersArtCd.Name = "SonstPersArtCd"
        Me.SonstPersArtCd.Size = New System.Drawing.Size(100, 20)
        Me.SonstPersArtCd.TabIndex = 32
        '
        'Kurzname
        '
        Me.Kurzname.Location = New System.Drawing.Point(854, 91)
        Me.Kurzname.Name = "Kurzname"
        Me.Kurzname.Size = New System.Drawing.Size(150, 20)
        Me.Kurzname.TabIndex = 34
        '
        'Verträge
        '
        Me.Verträge.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Verträge.Location = New System.Drawing.Point(395, 386)
        Me.Verträge.Name = "Verträge"
        Me.Verträge.Size = New System.Drawing.Size(850, 290)
        Me.Verträge.TabIndex = 35
        '
        'VertragDetail
        '
        Me.VertragDetail.Location = New System.Drawing.Point(395, 354)
        Me.VertragDetail.Name = "VertragDetail"
        Me.VertragDetail.Size = New System.Drawing.Size(148, 26)
        Me.VertragDetail.TabIndex = 36
        Me.VertragDetail.Text = "Vertrag Detail"
        Me.VertragDetail.UseVisualStyleBackColor = True
        '
        'Titel
        '
        Me.Titel.Location = New System.Drawing.Point(683, 65)
        Me.Titel.Name = "Titel"
        Me.Titel.Size = New System.Drawing.Size(165, 20)
        Me.Titel.TabIndex = 40
        '
        'Anrede
        '
        Me.Anrede.Location = New System.Drawing.Point(483, 65)
        Me.Anrede.Name = "Anrede"
        Me.Anrede.Size = New System.Drawing.Size(194, 20)
        Me.Anrede.TabIndex = 39
        '
        'Beruf
        '
        Me.Beruf.Location = New System.Drawing.Point(483, 117)
        Me.Beruf.Name = "Beruf"
        Me.Beruf.Size = New System.Drawing.Size(194, 20)
        Me.Beruf.TabIndex = 42
        '
        'DordezoElemente
        '
        Me.DordezoElemente.Location = New System.Drawing.Point(458, 280)
        Me.DordezoElemente.Name = "DordezoElemente"
        Me.DordezoElemente.Size = New System.Drawing.Size(545, 68)
        Me.DordezoElemente.TabIndex = 44
        Me.DordezoElemente.Text = ""
        '
        'Hausnr
        '
        Me.Hausnr.Location = New System.Drawing.Point(854, 145)
        Me.Hausnr.Name = "Hausnr"
        Me.Hausnr.Size = New System.Drawing.Size(70, 20)
        Me.Hausnr.TabIndex = 45
        '
        'Zusatz
        '
        Me.Zusatz.Location = New System.Drawing.Point(928, 145)
        Me.Zusatz.Name = "Zusatz"
        Me.Zusatz.Size = New System.Drawing.Size(70, 20)
        Me.Zusatz.TabIndex = 46
        '
        'PAC
        '
        Me.PAC.Location = New System.Drawing.Point(695, 195)
        Me.PAC.Name = "PAC"
        Me.PAC.Size = New System.Drawing.Size(153, 20)
        Me.PAC.TabIndex = 47
        '
        'Kundenhaupt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1272, 708)
        Me.Controls.Add(Me.PAC)
        Me.Controls.Add(Me.Zusatz)
        Me.Controls.Add(Me.Hausnr)
        Me.Controls.Add(Me.DordezoElemente)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.Beruf)
        Me.Controls.Add(Me.Titel)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.Anrede)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.VertragDetail)
        Me.Controls.Add(Me.Verträge)
        Me.Controls.Add(Me.Kurzname)
        Me.Controls.Add(Me.SonstPersArtCd)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Suchen2)
        Me.Controls.Add(Me.such2)
        Me.Controls.Add(FamilienstandCdLabel)
        Me.Controls.Add(Me.FamilienstandCd)
        Me.Controls.Add(Me.LandesCd2)
        Me.Controls.Add(GebdatLabel)
        Me.Controls.Add(Me.Gebdat)
        Me.Controls.Add(GeschlechtCdLabel)
        Me.Controls.Add(Me.GeschlechtCd)
        Me.Controls.Add(Me.Ort)
        Me.Controls.Add(PLZLabel)
        Me.Controls.Add(Me.PLZ)
        Me.Controls.Add(PERSON_LandesCdLabel)
        Me.Controls.Add(Me.LandesCd)
        Me.Controls.Add(StrasseLabel)
        Me.Controls.Add(Me.Strasse)
        Me.Controls.Add(Me.Vorname)
        Me.Controls.Add(FamiliennameLabel)
        Me.Controls.Add(Me.Familienname)
        Me.Controls.Add(PersArtCdLabel)
        Me.Controls.Add(Me.PersArtCd)
        Me.Controls.Add(PersonennrLabel)
        Me.Controls.Add(Me.Personennr)
        Me.Name = "Kundenhaupt"
        Me.Text = "KundenHaupt"
        CType(Me.such2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Verträge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Personennr As System.Windows.Forms.TextBox
    Friend WithEvents PersArtCd As System.Windows.Forms.TextBox
    Friend WithEvents Familienname As System.Windows.Forms.TextBox
    Friend WithEvents Vorname As System.Windows.Forms.TextBox
    Friend WithEvents Strasse As System.Windows.Forms.TextBox
    Friend WithEvents LandesCd As System.Windows.Forms.TextBox
    Friend WithEvents PLZ As System.Windows.Forms.TextBox
    Friend WithEvents Ort As System.Windows.Forms.TextBox
    Friend WithEvents GeschlechtCd As System.Windows.Forms.TextBox
    Friend WithEvents Gebdat As System.Windows.Forms.DateTimePicker
    Friend WithEvents LandesCd2 As System.Windows.Forms.TextBox
    Friend WithEvents FamilienstandCd As System.Windows.Forms.TextBox
    Friend WithEvents such2 As System.Windows.Forms.DataGridView
    Friend WithEvents Suchen2 As System.Windows.Forms.TextBox
    Friend WithEvents SonstPersArtCd As System.Windows.Forms.TextBox
    Friend WithEvents Kurzname As System.Windows.Forms.TextBox
    Friend WithEvents Verträge As System.Windows.Forms.DataGridView
    Friend WithEvents VertragDetail As System.Windows.Forms.Button
    Friend WithEvents Titel As System.Windows.Forms.TextBox
    Friend WithEvents Anrede As System.Windows.Forms.TextBox
    Friend WithEvents Beruf As System.Windows.Forms.TextBox
    Friend WithEvents DordezoElemente As System.Windows.Forms.RichTextBox
    Friend WithEvents Hausnr As System.Windows.Forms.TextBox
    Friend WithEvents Zusatz As System.Windows.Forms.TextBox
    Friend WithEvents PAC As System.Windows.Forms.TextBox
End Class
