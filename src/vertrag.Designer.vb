<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class vertrag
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
        Me.VUNr = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Polizzennr = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.VtgProdCd = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Vermnr = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.VtgStatusCd = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ZahlWegCd = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ZahlRhythmus = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.VtgProdukt = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.AendGrundbez = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.AendGrundCd = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GueltigBeg = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DurchfDat = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Hptfaelligkeit = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.VtgEnd = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.VtgBeg = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.VtgStatusBeg = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.WaehrungsCd = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.PraemieBtoVtg = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.PraemieNtoVtg = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.KFZ = New System.Windows.Forms.DataGridView()
        Me.VObjekt = New System.Windows.Forms.DataGridView()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.VSache = New System.Windows.Forms.DataGridView()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.VSparten = New System.Windows.Forms.DataGridView()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Person = New System.Windows.Forms.DataGridView()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ID = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Schäden = New System.Windows.Forms.DataGridView()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.VMahnung = New System.Windows.Forms.DataGridView()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.VPortfolio = New System.Windows.Forms.DataGridView()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.VFonds = New System.Windows.Forms.DataGridView()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.VBM = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.VBMDatumVon = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.VBMIntern = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.VBMDatumBis = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        CType(Me.KFZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VObjekt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VSache, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VSparten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Person, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Schäden, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VMahnung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VPortfolio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VFonds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'VUNr
        '
        Me.VUNr.Location = New System.Drawing.Point(110, 59)
        Me.VUNr.Name = "VUNr"
        Me.VUNr.Size = New System.Drawing.Size(100, 20)
        Me.VUNr.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "VUNr"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Polizzennummer"
        '
        'Polizzennr
        '
        Me.Polizzennr.Location = New System.Drawing.Point(110, 85)
        Me.Polizzennr.Name = "Polizzennr"
        Me.Polizzennr.Size = New System.Drawing.Size(100, 20)
        Me.Polizzennr.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 137)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "VtgProdCd"
        '
        'VtgProdCd
        '
        Me.VtgProdCd.Location = New System.Drawing.Point(110, 137)
        Me.VtgProdCd.Name = "VtgProdCd"
        Me.VtgProdCd.Size = New System.Drawing.Size(100, 20)
        Me.VtgProdCd.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Vermnr"
        '
        'Vermnr
        '
        Me.Vermnr.Location = New System.Drawing.Point(110, 111)
        Me.Vermnr.Name = "Vermnr"
        Me.Vermnr.Size = New System.Drawing.Size(100, 20)
        Me.Vermnr.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 241)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "VtgStatusCd"
        '
        'VtgStatusCd
        '
        Me.VtgStatusCd.Location = New System.Drawing.Point(110, 241)
        Me.VtgStatusCd.Name = "VtgStatusCd"
        Me.VtgStatusCd.Size = New System.Drawing.Size(100, 20)
        Me.VtgStatusCd.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 215)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "ZahlWegCd"
        '
        'ZahlWegCd
        '
        Me.ZahlWegCd.Location = New System.Drawing.Point(110, 215)
        Me.ZahlWegCd.Name = "ZahlWegCd"
        Me.ZahlWegCd.Size = New System.Drawing.Size(100, 20)
        Me.ZahlWegCd.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 189)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "ZahlRhythmus"
        '
        'ZahlRhythmus
        '
        Me.ZahlRhythmus.Location = New System.Drawing.Point(110, 189)
        Me.ZahlRhythmus.Name = "ZahlRhythmus"
        Me.ZahlRhythmus.Size = New System.Drawing.Size(100, 20)
        Me.ZahlRhythmus.TabIndex = 10
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(11, 163)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "VtgProdukt"
        '
        'VtgProdukt
        '
        Me.VtgProdukt.Location = New System.Drawing.Point(110, 163)
        Me.VtgProdukt.Name = "VtgProdukt"
        Me.VtgProdukt.Size = New System.Drawing.Size(100, 20)
        Me.VtgProdukt.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 449)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "AendGrundbez"
        '
        'AendGrundbez
        '
        Me.AendGrundbez.Location = New System.Drawing.Point(110, 449)
        Me.AendGrundbez.Name = "AendGrundbez"
        Me.AendGrundbez.Size = New System.Drawing.Size(100, 20)
        Me.AendGrundbez.TabIndex = 30
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(11, 423)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 13)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "AendGrundCd"
        '
        'AendGrundCd
        '
        Me.AendGrundCd.Location = New System.Drawing.Point(110, 423)
        Me.AendGrundCd.Name = "AendGrundCd"
        Me.AendGrundCd.Size = New System.Drawing.Size(100, 20)
        Me.AendGrundCd.TabIndex = 28
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(11, 397)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(59, 13)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "GueltigBeg"
        '
        'GueltigBeg
        '
        Me.GueltigBeg.Location = New System.Drawing.Point(110, 397)
        Me.GueltigBeg.Name = "GueltigBeg"
        Me.GueltigBeg.Size = New System.Drawing.Size(100, 20)
        Me.GueltigBeg.TabIndex = 26
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(11, 371)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "DurchfDat"
        '
        'DurchfDat
        '
        Me.DurchfDat.Location = New System.Drawing.Point(110, 371)
        Me.DurchfDat.Name = "DurchfDat"
        Me.DurchfDat.Size = New System.Drawing.Size(100, 20)
        Me.DurchfDat.TabIndex = 24
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 345)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 13)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "Hptfaelligkeit"
        '
        'Hptfaelligkeit
        '
        Me.Hptfaelligkeit.Location = New System.Drawing.Point(110, 345)
        Me.Hptfaelligkeit.Name = "Hptfaelligkeit"
        Me.Hptfaelligkeit.Size = New System.Drawing.Size(100, 20)
        Me.Hptfaelligkeit.TabIndex = 22
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(11, 319)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(42, 13)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "VtgEnd"
        '
        'VtgEnd
        '
        Me.VtgEnd.Location = New System.Drawing.Point(110, 319)
        Me.VtgEnd.Name = "VtgEnd"
        Me.VtgEnd.Size = New System.Drawing.Size(100, 20)
        Me.VtgEnd.TabIndex = 20
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(11, 293)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(42, 13)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "VtgBeg"
        '
        'VtgBeg
        '
        Me.VtgBeg.Location = New System.Drawing.Point(110, 293)
        Me.VtgBeg.Name = "VtgBeg"
        Me.VtgBeg.Size = New System.Drawing.Size(100, 20)
        Me.VtgBeg.TabIndex = 18
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(11, 267)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 13)
        Me.Label16.TabIndex = 17
        Me.Label16.Text = "VtgStatusBeg"
        '
        'VtgStatusBeg
        '
        Me.VtgStatusBeg.Location = New System.Drawing.Point(110, 267)
        Me.VtgStatusBeg.Name = "VtgStatusBeg"
        Me.VtgStatusBeg.Size = New System.Drawing.Size(100, 20)
        Me.VtgStatusBeg.TabIndex = 16
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(11, 527)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(75, 13)
        Me.Label30.TabIndex = 37
        Me.Label30.Text = "WaehrungsCd"
        '
        'WaehrungsCd
        '
        Me.WaehrungsCd.Location = New System.Drawing.Point(110, 527)
        Me.WaehrungsCd.Name = "WaehrungsCd"
        Me.WaehrungsCd.Size = New System.Drawing.Size(100, 20)
        Me.WaehrungsCd.TabIndex = 36
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(11, 501)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(77, 13)
        Me.Label31.TabIndex = 35
        Me.Label31.Text = "PraemieBtoVtg"
        '
        'PraemieBtoVtg
        '
        Me.PraemieBtoVtg.Location = New System.Drawing.Point(110, 501)
        Me.PraemieBtoVtg.Name = "PraemieBtoVtg"
        Me.PraemieBtoVtg.Size = New System.Drawing.Size(100, 20)
        Me.PraemieBtoVtg.TabIndex = 34
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(11, 475)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(78, 13)
        Me.Label32.TabIndex = 33
        Me.Label32.Text = "PraemieNtoVtg"
        '
        'PraemieNtoVtg
        '
        Me.PraemieNtoVtg.Location = New System.Drawing.Point(110, 475)
        Me.PraemieNtoVtg.Name = "PraemieNtoVtg"
        Me.PraemieNtoVtg.Size = New System.Drawing.Size(100, 20)
        Me.PraemieNtoVtg.TabIndex = 32
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(220, 144)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 16)
        Me.Label17.TabIndex = 38
        Me.Label17.Text = "KFZ"
        '
        'KFZ
        '
        Me.KFZ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.KFZ.Location = New System.Drawing.Point(223, 163)
        Me.KFZ.Name = "KFZ"
        Me.KFZ.Size = New System.Drawing.Size(1017, 98)
        Me.KFZ.TabIndex = 39
        '
        'VObjekt
        '
        Me.VObjekt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VObjekt.Location = New System.Drawing.Point(223, 303)
        Me.VObjekt.Name = "VObjekt"
        Me.VObjekt.Size = New System.Drawing.Size(1017, 98)
        Me.VObjekt.TabIndex = 41
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(220, 277)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(55, 16)
        Me.Label18.TabIndex = 40
        Me.Label18.Text = "Objekte"
        '
        'VSache
        '
        Me.VSache.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VSache.Location = New System.Drawing.Point(225, 716)
        Me.VSache.Name = "VSache"
        Me.VSache.Size = New System.Drawing.Size(1017, 98)
        Me.VSache.TabIndex = 45
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(222, 697)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(47, 16)
        Me.Label19.TabIndex = 44
        Me.Label19.Text = "Sache"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(12, 33)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(164, 16)
        Me.Label20.TabIndex = 46
        Me.Label20.Text = "Allgemeine Vertragsdaten"
        '
        'VSparten
        '
        Me.VSparten.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VSparten.Location = New System.Drawing.Point(225, 442)
        Me.VSparten.Name = "VSparten"
        Me.VSparten.Size = New System.Drawing.Size(1017, 98)
        Me.VSparten.TabIndex = 48
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(222, 416)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(55, 16)
        Me.Label21.TabIndex = 47
        Me.Label21.Text = "Sparten"
        '
        'Person
        '
        Me.Person.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Person.Location = New System.Drawing.Point(223, 33)
        Me.Person.Name = "Person"
        Me.Person.Size = New System.Drawing.Size(1017, 98)
        Me.Person.TabIndex = 55
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(220, 14)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(51, 16)
        Me.Label24.TabIndex = 54
        Me.Label24.Text = "Person"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(290, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(125, 24)
        Me.Button1.TabIndex = 56
        Me.Button1.Text = "Detail Elemente"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(15, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(125, 24)
        Me.Button2.TabIndex = 57
        Me.Button2.Text = "Vertrag Elemente"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ID
        '
        Me.ID.Location = New System.Drawing.Point(110, 553)
        Me.ID.Name = "ID"
        Me.ID.Size = New System.Drawing.Size(100, 20)
        Me.ID.TabIndex = 58
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(290, 273)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(125, 24)
        Me.Button3.TabIndex = 59
        Me.Button3.Text = "Detail Elemente"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(290, 412)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(125, 24)
        Me.Button4.TabIndex = 60
        Me.Button4.Text = "Detail Elemente"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(290, 553)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(125, 24)
        Me.Button5.TabIndex = 63
        Me.Button5.Text = "Detail Elemente"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Schäden
        '
        Me.Schäden.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Schäden.Location = New System.Drawing.Point(225, 583)
        Me.Schäden.Name = "Schäden"
        Me.Schäden.Size = New System.Drawing.Size(1017, 98)
        Me.Schäden.TabIndex = 62
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(222, 557)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(62, 16)
        Me.Label23.TabIndex = 61
        Me.Label23.Text = "Schäden"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(421, 553)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(125, 24)
        Me.Button7.TabIndex = 65
        Me.Button7.Text = "Beteiligte"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'VMahnung
        '
        Me.VMahnung.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VMahnung.Location = New System.Drawing.Point(225, 848)
        Me.VMahnung.Name = "VMahnung"
        Me.VMahnung.Size = New System.Drawing.Size(1017, 98)
        Me.VMahnung.TabIndex = 67
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(222, 829)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(78, 16)
        Me.Label25.TabIndex = 66
        Me.Label25.Text = "Mahnungen"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(306, 821)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(125, 24)
        Me.Button8.TabIndex = 68
        Me.Button8.Text = "Detail Elemente"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(421, 412)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(125, 24)
        Me.Button9.TabIndex = 69
        Me.Button9.Text = "Risken"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'VPortfolio
        '
        Me.VPortfolio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VPortfolio.Location = New System.Drawing.Point(225, 1113)
        Me.VPortfolio.Name = "VPortfolio"
        Me.VPortfolio.Size = New System.Drawing.Size(1017, 98)
        Me.VPortfolio.TabIndex = 73
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(222, 1094)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(57, 16)
        Me.Label22.TabIndex = 72
        Me.Label22.Text = "Portfolio"
        '
        'VFonds
        '
        Me.VFonds.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VFonds.Location = New System.Drawing.Point(225, 981)
        Me.VFonds.Name = "VFonds"
        Me.VFonds.Size = New System.Drawing.Size(1017, 98)
        Me.VFonds.TabIndex = 71
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(222, 962)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(46, 16)
        Me.Label26.TabIndex = 70
        Me.Label26.Text = "Fonds"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(11, 579)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(23, 13)
        Me.Label27.TabIndex = 75
        Me.Label27.Text = "BM"
        '
        'VBM
        '
        Me.VBM.Location = New System.Drawing.Point(110, 579)
        Me.VBM.Name = "VBM"
        Me.VBM.Size = New System.Drawing.Size(100, 20)
        Me.VBM.TabIndex = 74
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(12, 631)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(70, 13)
        Me.Label28.TabIndex = 77
        Me.Label28.Text = "Zeitraum Von"
        '
        'VBMDatumVon
        '
        Me.VBMDatumVon.Location = New System.Drawing.Point(110, 631)
        Me.VBMDatumVon.Name = "VBMDatumVon"
        Me.VBMDatumVon.Size = New System.Drawing.Size(100, 20)
        Me.VBMDatumVon.TabIndex = 76
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(11, 605)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(50, 13)
        Me.Label29.TabIndex = 79
        Me.Label29.Text = "BMIntern"
        '
        'VBMIntern
        '
        Me.VBMIntern.Location = New System.Drawing.Point(110, 605)
        Me.VBMIntern.Name = "VBMIntern"
        Me.VBMIntern.Size = New System.Drawing.Size(100, 20)
        Me.VBMIntern.TabIndex = 78
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(12, 657)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(65, 13)
        Me.Label33.TabIndex = 81
        Me.Label33.Text = "Zeitraum Bis"
        '
        'VBMDatumBis
        '
        Me.VBMDatumBis.Location = New System.Drawing.Point(110, 657)
        Me.VBMDatumBis.Name = "VBMDatumBis"
        Me.VBMDatumBis.Size = New System.Drawing.Size(100, 20)
        Me.VBMDatumBis.TabIndex = 80
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(290, 687)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(125, 24)
        Me.Button6.TabIndex = 82
        Me.Button6.Text = "Detail Elemente"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'vertrag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1272, 708)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.VBMDatumBis)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.VBMIntern)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.VBMDatumVon)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.VBM)
        Me.Controls.Add(Me.VPortfolio)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.VFonds)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.VMahnung)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Schäden)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.ID)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Person)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.VSparten)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.VSache)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.VObjekt)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.KFZ)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.WaehrungsCd)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.PraemieBtoVtg)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.PraemieNtoVtg)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.AendGrundbez)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.AendGrundCd)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.GueltigBeg)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.DurchfDat)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Hptfaelligkeit)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.VtgEnd)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.VtgBeg)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.VtgStatusBeg)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.VtgStatusCd)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ZahlWegCd)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ZahlRhythmus)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.VtgProdukt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.VtgProdCd)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Vermnr)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Polizzennr)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.VUNr)
        Me.Name = "vertrag"
        Me.Text = "vertrag"
        CType(Me.KFZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VObjekt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VSache, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VSparten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Person, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Schäden, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VMahnung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VPortfolio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VFonds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents VUNr As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Polizzennr As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents VtgProdCd As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Vermnr As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents VtgStatusCd As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ZahlWegCd As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ZahlRhythmus As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents VtgProdukt As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents AendGrundbez As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents AendGrundCd As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GueltigBeg As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents DurchfDat As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Hptfaelligkeit As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents VtgEnd As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents VtgBeg As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents VtgStatusBeg As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents WaehrungsCd As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents PraemieBtoVtg As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents PraemieNtoVtg As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents KFZ As System.Windows.Forms.DataGridView
    Friend WithEvents VObjekt As System.Windows.Forms.DataGridView
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents VSache As System.Windows.Forms.DataGridView
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents VSparten As System.Windows.Forms.DataGridView
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Person As System.Windows.Forms.DataGridView
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ID As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Schäden As System.Windows.Forms.DataGridView
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents VMahnung As System.Windows.Forms.DataGridView
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents VPortfolio As System.Windows.Forms.DataGridView
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents VFonds As System.Windows.Forms.DataGridView
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents VBM As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents VBMDatumVon As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents VBMIntern As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents VBMDatumBis As System.Windows.Forms.TextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
End Class
