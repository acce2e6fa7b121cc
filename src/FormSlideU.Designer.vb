Partial Class FormSlideU
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    '変更するには、Windows フォーム デザイナーを使用して行ってください。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSlideU))
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.txtDir = New System.Windows.Forms.TextBox()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtFeed3 = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.txtSpeed2 = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.txtFeed2 = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.txtSpeed = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txtDNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDia = New System.Windows.Forms.TextBox()
        Me.txtFeed = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtZrapid = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnExe = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.BtnDisp = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.TextS4A = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TextS4z = New System.Windows.Forms.TextBox()
        Me.TextS4y = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextS4x = New System.Windows.Forms.TextBox()
        Me.TextS4L = New System.Windows.Forms.TextBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TextS3A = New System.Windows.Forms.TextBox()
        Me.TextS3L = New System.Windows.Forms.TextBox()
        Me.TextS3y = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextS3x = New System.Windows.Forms.TextBox()
        Me.TextS3z = New System.Windows.Forms.TextBox()
        Me.txtApproach = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtAddLen = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.btnDelXY = New System.Windows.Forms.Button()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.btnLInput = New System.Windows.Forms.Button()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TextS2A = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TextS2z = New System.Windows.Forms.TextBox()
        Me.TextS2y = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TextS2x = New System.Windows.Forms.TextBox()
        Me.TextS2L = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextS1A = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextS1z = New System.Windows.Forms.TextBox()
        Me.TextS1y = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TextS1x = New System.Windows.Forms.TextBox()
        Me.TextS1L = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextS5A = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextS5z = New System.Windows.Forms.TextBox()
        Me.TextS5y = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.TextS5x = New System.Windows.Forms.TextBox()
        Me.TextS5L = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextS6A = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextS6z = New System.Windows.Forms.TextBox()
        Me.TextS6y = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.TextS6x = New System.Windows.Forms.TextBox()
        Me.TextS6L = New System.Windows.Forms.TextBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextS7A = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextS7z = New System.Windows.Forms.TextBox()
        Me.TextS7y = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.TextS7x = New System.Windows.Forms.TextBox()
        Me.TextS7L = New System.Windows.Forms.TextBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextS8A = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TextS8z = New System.Windows.Forms.TextBox()
        Me.TextS8y = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.TextS8x = New System.Windows.Forms.TextBox()
        Me.TextS8L = New System.Windows.Forms.TextBox()
        Me.btnAInput = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.RdoBtnNo = New System.Windows.Forms.RadioButton()
        Me.RdoBtnYes = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.btnZInput = New System.Windows.Forms.Button()
        Me.textZ = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtZFchange = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtCutTime = New System.Windows.Forms.TextBox()
        Me.txtCheck = New System.Windows.Forms.TextBox()
        Me.txtFile2 = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.BtnDisp2 = New System.Windows.Forms.Button()
        Me.txtFile3 = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.BtnDisp3 = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnEditC = New System.Windows.Forms.Button()
        Me.btnEditF = New System.Windows.Forms.Button()
        Me.btnEditR = New System.Windows.Forms.Button()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.BtnTimeS = New System.Windows.Forms.Button()
        Me.BtnTimeA = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtFile
        '
        Me.txtFile.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFile.Location = New System.Drawing.Point(424, 558)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(171, 23)
        Me.txtFile.TabIndex = 29
        '
        'txtDir
        '
        Me.txtDir.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDir.Location = New System.Drawing.Point(328, 469)
        Me.txtDir.Name = "txtDir"
        Me.txtDir.Size = New System.Drawing.Size(570, 23)
        Me.txtDir.TabIndex = 26
        '
        'btnSelect
        '
        Me.btnSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnSelect.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelect.Location = New System.Drawing.Point(908, 465)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(80, 33)
        Me.btnSelect.TabIndex = 27
        Me.btnSelect.Text = "選択"
        Me.btnSelect.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnCancel.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(908, 588)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(103, 33)
        Me.btnCancel.TabIndex = 35
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.txtFeed3)
        Me.Panel3.Controls.Add(Me.Label77)
        Me.Panel3.Controls.Add(Me.Label78)
        Me.Panel3.Controls.Add(Me.Label76)
        Me.Panel3.Controls.Add(Me.Label75)
        Me.Panel3.Controls.Add(Me.txtSpeed2)
        Me.Panel3.Controls.Add(Me.Label70)
        Me.Panel3.Controls.Add(Me.Label71)
        Me.Panel3.Controls.Add(Me.txtFeed2)
        Me.Panel3.Controls.Add(Me.Label72)
        Me.Panel3.Controls.Add(Me.Label73)
        Me.Panel3.Controls.Add(Me.txtSpeed)
        Me.Panel3.Controls.Add(Me.Label63)
        Me.Panel3.Controls.Add(Me.Label64)
        Me.Panel3.Controls.Add(Me.txtDNo)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.txtDia)
        Me.Panel3.Controls.Add(Me.txtFeed)
        Me.Panel3.Controls.Add(Me.Label31)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Location = New System.Drawing.Point(22, 402)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(291, 226)
        Me.Panel3.TabIndex = 1
        '
        'txtFeed3
        '
        Me.txtFeed3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFeed3.Location = New System.Drawing.Point(117, 195)
        Me.txtFeed3.Name = "txtFeed3"
        Me.txtFeed3.Size = New System.Drawing.Size(84, 23)
        Me.txtFeed3.TabIndex = 37
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label77.Location = New System.Drawing.Point(206, 198)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(63, 16)
        Me.Label77.TabIndex = 39
        Me.Label77.Text = "mm/min"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label78.Location = New System.Drawing.Point(8, 198)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(106, 16)
        Me.Label78.TabIndex = 38
        Me.Label78.Text = "先頭戻り速度："
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label76.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label76.Location = New System.Drawing.Point(19, 128)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(53, 16)
        Me.Label76.TabIndex = 36
        Me.Label76.Text = "仕上げ"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label75.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label75.Location = New System.Drawing.Point(20, 57)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(50, 16)
        Me.Label75.TabIndex = 35
        Me.Label75.Text = "荒取り"
        '
        'txtSpeed2
        '
        Me.txtSpeed2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSpeed2.Location = New System.Drawing.Point(118, 167)
        Me.txtSpeed2.Name = "txtSpeed2"
        Me.txtSpeed2.Size = New System.Drawing.Size(84, 23)
        Me.txtSpeed2.TabIndex = 6
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label70.Location = New System.Drawing.Point(208, 170)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(61, 16)
        Me.Label70.TabIndex = 34
        Me.Label70.Text = "rev/min"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label71.Location = New System.Drawing.Point(11, 174)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(64, 16)
        Me.Label71.TabIndex = 33
        Me.Label71.Text = "回転数："
        '
        'txtFeed2
        '
        Me.txtFeed2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFeed2.Location = New System.Drawing.Point(118, 140)
        Me.txtFeed2.Name = "txtFeed2"
        Me.txtFeed2.Size = New System.Drawing.Size(84, 23)
        Me.txtFeed2.TabIndex = 5
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label72.Location = New System.Drawing.Point(208, 144)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(63, 16)
        Me.Label72.TabIndex = 32
        Me.Label72.Text = "mm/min"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label73.Location = New System.Drawing.Point(12, 151)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(74, 16)
        Me.Label73.TabIndex = 31
        Me.Label73.Text = "送り速度："
        '
        'txtSpeed
        '
        Me.txtSpeed.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSpeed.Location = New System.Drawing.Point(118, 102)
        Me.txtSpeed.Name = "txtSpeed"
        Me.txtSpeed.Size = New System.Drawing.Size(84, 23)
        Me.txtSpeed.TabIndex = 4
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label63.Location = New System.Drawing.Point(208, 105)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(61, 16)
        Me.Label63.TabIndex = 25
        Me.Label63.Text = "rev/min"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label64.Location = New System.Drawing.Point(15, 102)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(64, 16)
        Me.Label64.TabIndex = 24
        Me.Label64.Text = "回転数："
        '
        'txtDNo
        '
        Me.txtDNo.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDNo.Location = New System.Drawing.Point(130, 35)
        Me.txtDNo.Name = "txtDNo"
        Me.txtDNo.Size = New System.Drawing.Size(61, 23)
        Me.txtDNo.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "直径："
        '
        'txtDia
        '
        Me.txtDia.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDia.Location = New System.Drawing.Point(118, 8)
        Me.txtDia.Name = "txtDia"
        Me.txtDia.Size = New System.Drawing.Size(84, 23)
        Me.txtDia.TabIndex = 1
        '
        'txtFeed
        '
        Me.txtFeed.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFeed.Location = New System.Drawing.Point(118, 75)
        Me.txtFeed.Name = "txtFeed"
        Me.txtFeed.Size = New System.Drawing.Size(84, 23)
        Me.txtFeed.TabIndex = 3
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.Location = New System.Drawing.Point(12, 29)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(60, 16)
        Me.Label31.TabIndex = 15
        Me.Label31.Text = "Ｄ番号："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(211, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 16)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "mm"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(209, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 16)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "mm/min"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 82)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 16)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "送り速度："
        '
        'txtZrapid
        '
        Me.txtZrapid.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtZrapid.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtZrapid.Location = New System.Drawing.Point(536, 68)
        Me.txtZrapid.Name = "txtZrapid"
        Me.txtZrapid.Size = New System.Drawing.Size(69, 23)
        Me.txtZrapid.TabIndex = 21
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.NavajoWhite
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(528, 49)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(87, 16)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "早送りＺ高さ"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(24, 375)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 24)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "工具"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(325, 561)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 16)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "仕上げ　："
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(325, 446)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(134, 16)
        Me.Label17.TabIndex = 28
        Me.Label17.Text = "書き込みフォルダー："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Blue
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Location = New System.Drawing.Point(23, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(228, 27)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "スライド切削（内側）"
        '
        'btnExe
        '
        Me.btnExe.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnExe.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExe.Location = New System.Drawing.Point(908, 544)
        Me.btnExe.Name = "btnExe"
        Me.btnExe.Size = New System.Drawing.Size(103, 33)
        Me.btnExe.TabIndex = 31
        Me.btnExe.Text = "実行"
        Me.btnExe.UseVisualStyleBackColor = False
        '
        'BtnDisp
        '
        Me.BtnDisp.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtnDisp.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnDisp.Location = New System.Drawing.Point(749, 553)
        Me.BtnDisp.Name = "BtnDisp"
        Me.BtnDisp.Size = New System.Drawing.Size(103, 33)
        Me.BtnDisp.TabIndex = 33
        Me.BtnDisp.Text = "仕上表示"
        Me.BtnDisp.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.SeaShell
        Me.Panel2.Controls.Add(Me.Label47)
        Me.Panel2.Controls.Add(Me.TextS4A)
        Me.Panel2.Controls.Add(Me.Label46)
        Me.Panel2.Controls.Add(Me.TextS4z)
        Me.Panel2.Controls.Add(Me.TextS4y)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.TextS4x)
        Me.Panel2.Controls.Add(Me.TextS4L)
        Me.Panel2.Location = New System.Drawing.Point(28, 190)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(111, 125)
        Me.Panel2.TabIndex = 15
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label47.Location = New System.Drawing.Point(1, 101)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(40, 16)
        Me.Label47.TabIndex = 50
        Me.Label47.Text = "AP :"
        '
        'TextS4A
        '
        Me.TextS4A.AcceptsReturn = True
        Me.TextS4A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS4A.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS4A.Location = New System.Drawing.Point(45, 98)
        Me.TextS4A.Name = "TextS4A"
        Me.TextS4A.Size = New System.Drawing.Size(63, 23)
        Me.TextS4A.TabIndex = 5
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label46.Location = New System.Drawing.Point(8, 51)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(28, 16)
        Me.Label46.TabIndex = 48
        Me.Label46.Text = "Z :"
        '
        'TextS4z
        '
        Me.TextS4z.AcceptsReturn = True
        Me.TextS4z.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS4z.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS4z.Location = New System.Drawing.Point(45, 48)
        Me.TextS4z.Name = "TextS4z"
        Me.TextS4z.Size = New System.Drawing.Size(63, 23)
        Me.TextS4z.TabIndex = 3
        '
        'TextS4y
        '
        Me.TextS4y.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS4y.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS4y.Location = New System.Drawing.Point(45, 25)
        Me.TextS4y.Name = "TextS4y"
        Me.TextS4y.Size = New System.Drawing.Size(63, 23)
        Me.TextS4y.TabIndex = 2
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(8, 5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 16)
        Me.Label21.TabIndex = 44
        Me.Label21.Text = "X :"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(8, 28)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(28, 16)
        Me.Label22.TabIndex = 45
        Me.Label22.Text = "Y :"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.Location = New System.Drawing.Point(8, 78)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(28, 16)
        Me.Label23.TabIndex = 46
        Me.Label23.Text = "L :"
        '
        'TextS4x
        '
        Me.TextS4x.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS4x.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS4x.Location = New System.Drawing.Point(45, 2)
        Me.TextS4x.Name = "TextS4x"
        Me.TextS4x.Size = New System.Drawing.Size(63, 23)
        Me.TextS4x.TabIndex = 1
        '
        'TextS4L
        '
        Me.TextS4L.AcceptsReturn = True
        Me.TextS4L.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS4L.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS4L.Location = New System.Drawing.Point(45, 75)
        Me.TextS4L.Name = "TextS4L"
        Me.TextS4L.Size = New System.Drawing.Size(63, 23)
        Me.TextS4L.TabIndex = 4
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.SeaShell
        Me.Panel6.Controls.Add(Me.Label45)
        Me.Panel6.Controls.Add(Me.Label44)
        Me.Panel6.Controls.Add(Me.TextS3A)
        Me.Panel6.Controls.Add(Me.TextS3L)
        Me.Panel6.Controls.Add(Me.TextS3y)
        Me.Panel6.Controls.Add(Me.Label15)
        Me.Panel6.Controls.Add(Me.Label18)
        Me.Panel6.Controls.Add(Me.Label20)
        Me.Panel6.Controls.Add(Me.TextS3x)
        Me.Panel6.Controls.Add(Me.TextS3z)
        Me.Panel6.Location = New System.Drawing.Point(73, 60)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(110, 124)
        Me.Panel6.TabIndex = 16
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label45.Location = New System.Drawing.Point(0, 100)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(40, 16)
        Me.Label45.TabIndex = 50
        Me.Label45.Text = "AP :"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label44.Location = New System.Drawing.Point(7, 51)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(28, 16)
        Me.Label44.TabIndex = 49
        Me.Label44.Text = "Z :"
        '
        'TextS3A
        '
        Me.TextS3A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS3A.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS3A.Location = New System.Drawing.Point(44, 97)
        Me.TextS3A.Name = "TextS3A"
        Me.TextS3A.Size = New System.Drawing.Size(63, 23)
        Me.TextS3A.TabIndex = 5
        '
        'TextS3L
        '
        Me.TextS3L.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS3L.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS3L.Location = New System.Drawing.Point(44, 75)
        Me.TextS3L.Name = "TextS3L"
        Me.TextS3L.Size = New System.Drawing.Size(63, 23)
        Me.TextS3L.TabIndex = 4
        '
        'TextS3y
        '
        Me.TextS3y.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS3y.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS3y.Location = New System.Drawing.Point(44, 25)
        Me.TextS3y.Name = "TextS3y"
        Me.TextS3y.Size = New System.Drawing.Size(63, 23)
        Me.TextS3y.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 16)
        Me.Label15.TabIndex = 44
        Me.Label15.Text = "X :"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 28)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(28, 16)
        Me.Label18.TabIndex = 45
        Me.Label18.Text = "Y :"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(7, 78)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(28, 16)
        Me.Label20.TabIndex = 46
        Me.Label20.Text = "L :"
        '
        'TextS3x
        '
        Me.TextS3x.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS3x.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS3x.Location = New System.Drawing.Point(44, 2)
        Me.TextS3x.Name = "TextS3x"
        Me.TextS3x.Size = New System.Drawing.Size(63, 23)
        Me.TextS3x.TabIndex = 1
        '
        'TextS3z
        '
        Me.TextS3z.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS3z.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS3z.Location = New System.Drawing.Point(44, 48)
        Me.TextS3z.Name = "TextS3z"
        Me.TextS3z.Size = New System.Drawing.Size(63, 23)
        Me.TextS3z.TabIndex = 3
        '
        'txtApproach
        '
        Me.txtApproach.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtApproach.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtApproach.Location = New System.Drawing.Point(940, 259)
        Me.txtApproach.Name = "txtApproach"
        Me.txtApproach.Size = New System.Drawing.Size(69, 23)
        Me.txtApproach.TabIndex = 7
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label38.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label38.Location = New System.Drawing.Point(783, 295)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(154, 16)
        Me.Label38.TabIndex = 72
        Me.Label38.Text = "アプローチ長さが同じ時"
        '
        'txtLength
        '
        Me.txtLength.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtLength.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtLength.Location = New System.Drawing.Point(829, 112)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(69, 23)
        Me.txtLength.TabIndex = 5
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label39.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label39.Location = New System.Drawing.Point(826, 89)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(92, 16)
        Me.Label39.TabIndex = 74
        Me.Label39.Text = "長さが同じ時"
        '
        'txtAddLen
        '
        Me.txtAddLen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAddLen.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAddLen.Location = New System.Drawing.Point(695, 104)
        Me.txtAddLen.Name = "txtAddLen"
        Me.txtAddLen.Size = New System.Drawing.Size(69, 23)
        Me.txtAddLen.TabIndex = 22
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.NavajoWhite
        Me.Label40.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label40.Location = New System.Drawing.Point(635, 84)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(133, 16)
        Me.Label40.TabIndex = 76
        Me.Label40.Text = "全データの延長長さ"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.White
        Me.Label41.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Red
        Me.Label41.Location = New System.Drawing.Point(458, 196)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(22, 19)
        Me.Label41.TabIndex = 79
        Me.Label41.Text = "Ｘ"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.White
        Me.Label42.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.Red
        Me.Label42.Location = New System.Drawing.Point(383, 130)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(22, 19)
        Me.Label42.TabIndex = 80
        Me.Label42.Text = "Ｙ"
        '
        'btnDelXY
        '
        Me.btnDelXY.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnDelXY.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDelXY.Location = New System.Drawing.Point(624, 321)
        Me.btnDelXY.Name = "btnDelXY"
        Me.btnDelXY.Size = New System.Drawing.Size(184, 31)
        Me.btnDelXY.TabIndex = 2
        Me.btnDelXY.Text = "座標値クリアー"
        Me.btnDelXY.UseVisualStyleBackColor = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label43.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Blue
        Me.Label43.Location = New System.Drawing.Point(264, 9)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(747, 19)
        Me.Label43.TabIndex = 82
        Me.Label43.Text = "Ｘ、Ｙ、Ｚ、Ｌ（長さ）、ＡＰ（アプローチ長さ）　のどれかがスペースの時、そのデータは飛ばします。"
        '
        'btnLInput
        '
        Me.btnLInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnLInput.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLInput.Location = New System.Drawing.Point(943, 82)
        Me.btnLInput.Name = "btnLInput"
        Me.btnLInput.Size = New System.Drawing.Size(66, 30)
        Me.btnLInput.TabIndex = 6
        Me.btnLInput.Text = "代入"
        Me.btnLInput.UseVisualStyleBackColor = False
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel10.Controls.Add(Me.Label48)
        Me.Panel10.Controls.Add(Me.TextS2A)
        Me.Panel10.Controls.Add(Me.Label49)
        Me.Panel10.Controls.Add(Me.TextS2z)
        Me.Panel10.Controls.Add(Me.TextS2y)
        Me.Panel10.Controls.Add(Me.Label50)
        Me.Panel10.Controls.Add(Me.Label51)
        Me.Panel10.Controls.Add(Me.Label52)
        Me.Panel10.Controls.Add(Me.TextS2x)
        Me.Panel10.Controls.Add(Me.TextS2L)
        Me.Panel10.Location = New System.Drawing.Point(254, 44)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(111, 125)
        Me.Panel10.TabIndex = 17
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label48.Location = New System.Drawing.Point(1, 101)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(40, 16)
        Me.Label48.TabIndex = 50
        Me.Label48.Text = "AP :"
        '
        'TextS2A
        '
        Me.TextS2A.AcceptsReturn = True
        Me.TextS2A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS2A.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS2A.Location = New System.Drawing.Point(45, 98)
        Me.TextS2A.Name = "TextS2A"
        Me.TextS2A.Size = New System.Drawing.Size(63, 23)
        Me.TextS2A.TabIndex = 5
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label49.Location = New System.Drawing.Point(8, 51)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(28, 16)
        Me.Label49.TabIndex = 48
        Me.Label49.Text = "Z :"
        '
        'TextS2z
        '
        Me.TextS2z.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS2z.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS2z.Location = New System.Drawing.Point(45, 48)
        Me.TextS2z.Name = "TextS2z"
        Me.TextS2z.Size = New System.Drawing.Size(63, 23)
        Me.TextS2z.TabIndex = 3
        '
        'TextS2y
        '
        Me.TextS2y.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS2y.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS2y.Location = New System.Drawing.Point(45, 25)
        Me.TextS2y.Name = "TextS2y"
        Me.TextS2y.Size = New System.Drawing.Size(63, 23)
        Me.TextS2y.TabIndex = 2
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label50.Location = New System.Drawing.Point(8, 5)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(29, 16)
        Me.Label50.TabIndex = 44
        Me.Label50.Text = "X :"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label51.Location = New System.Drawing.Point(8, 28)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(28, 16)
        Me.Label51.TabIndex = 45
        Me.Label51.Text = "Y :"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label52.Location = New System.Drawing.Point(8, 78)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(28, 16)
        Me.Label52.TabIndex = 46
        Me.Label52.Text = "L :"
        '
        'TextS2x
        '
        Me.TextS2x.AcceptsReturn = True
        Me.TextS2x.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS2x.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS2x.Location = New System.Drawing.Point(45, 2)
        Me.TextS2x.Name = "TextS2x"
        Me.TextS2x.Size = New System.Drawing.Size(63, 23)
        Me.TextS2x.TabIndex = 1
        '
        'TextS2L
        '
        Me.TextS2L.AcceptsReturn = True
        Me.TextS2L.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS2L.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS2L.Location = New System.Drawing.Point(45, 75)
        Me.TextS2L.Name = "TextS2L"
        Me.TextS2L.Size = New System.Drawing.Size(63, 23)
        Me.TextS2L.TabIndex = 4
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.TextS1A)
        Me.Panel5.Controls.Add(Me.Label13)
        Me.Panel5.Controls.Add(Me.TextS1z)
        Me.Panel5.Controls.Add(Me.TextS1y)
        Me.Panel5.Controls.Add(Me.Label14)
        Me.Panel5.Controls.Add(Me.Label53)
        Me.Panel5.Controls.Add(Me.Label54)
        Me.Panel5.Controls.Add(Me.TextS1x)
        Me.Panel5.Controls.Add(Me.TextS1L)
        Me.Panel5.Location = New System.Drawing.Point(405, 44)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(111, 125)
        Me.Panel5.TabIndex = 18
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(1, 101)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 16)
        Me.Label12.TabIndex = 50
        Me.Label12.Text = "AP :"
        '
        'TextS1A
        '
        Me.TextS1A.AcceptsReturn = True
        Me.TextS1A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS1A.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS1A.Location = New System.Drawing.Point(45, 98)
        Me.TextS1A.Name = "TextS1A"
        Me.TextS1A.Size = New System.Drawing.Size(63, 23)
        Me.TextS1A.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(8, 51)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(28, 16)
        Me.Label13.TabIndex = 48
        Me.Label13.Text = "Z :"
        '
        'TextS1z
        '
        Me.TextS1z.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS1z.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS1z.Location = New System.Drawing.Point(45, 48)
        Me.TextS1z.Name = "TextS1z"
        Me.TextS1z.Size = New System.Drawing.Size(63, 23)
        Me.TextS1z.TabIndex = 3
        '
        'TextS1y
        '
        Me.TextS1y.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS1y.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS1y.Location = New System.Drawing.Point(45, 25)
        Me.TextS1y.Name = "TextS1y"
        Me.TextS1y.Size = New System.Drawing.Size(63, 23)
        Me.TextS1y.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 16)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "X :"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label53.Location = New System.Drawing.Point(8, 28)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(28, 16)
        Me.Label53.TabIndex = 45
        Me.Label53.Text = "Y :"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label54.Location = New System.Drawing.Point(9, 78)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(28, 16)
        Me.Label54.TabIndex = 46
        Me.Label54.Text = "L :"
        '
        'TextS1x
        '
        Me.TextS1x.AcceptsReturn = True
        Me.TextS1x.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS1x.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS1x.Location = New System.Drawing.Point(45, 2)
        Me.TextS1x.Name = "TextS1x"
        Me.TextS1x.Size = New System.Drawing.Size(63, 23)
        Me.TextS1x.TabIndex = 1
        '
        'TextS1L
        '
        Me.TextS1L.AcceptsReturn = True
        Me.TextS1L.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS1L.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS1L.Location = New System.Drawing.Point(45, 75)
        Me.TextS1L.Name = "TextS1L"
        Me.TextS1L.Size = New System.Drawing.Size(63, 23)
        Me.TextS1L.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.TextS5A)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.TextS5z)
        Me.Panel1.Controls.Add(Me.TextS5y)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label55)
        Me.Panel1.Controls.Add(Me.Label56)
        Me.Panel1.Controls.Add(Me.TextS5x)
        Me.Panel1.Controls.Add(Me.TextS5L)
        Me.Panel1.Location = New System.Drawing.Point(162, 265)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(111, 124)
        Me.Panel1.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(1, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "AP :"
        '
        'TextS5A
        '
        Me.TextS5A.AcceptsReturn = True
        Me.TextS5A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS5A.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS5A.Location = New System.Drawing.Point(45, 97)
        Me.TextS5A.Name = "TextS5A"
        Me.TextS5A.Size = New System.Drawing.Size(63, 23)
        Me.TextS5A.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 16)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "Z :"
        '
        'TextS5z
        '
        Me.TextS5z.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS5z.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS5z.Location = New System.Drawing.Point(45, 48)
        Me.TextS5z.Name = "TextS5z"
        Me.TextS5z.Size = New System.Drawing.Size(63, 23)
        Me.TextS5z.TabIndex = 3
        '
        'TextS5y
        '
        Me.TextS5y.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS5y.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS5y.Location = New System.Drawing.Point(45, 25)
        Me.TextS5y.Name = "TextS5y"
        Me.TextS5y.Size = New System.Drawing.Size(63, 23)
        Me.TextS5y.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 16)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "X :"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label55.Location = New System.Drawing.Point(8, 28)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(28, 16)
        Me.Label55.TabIndex = 45
        Me.Label55.Text = "Y :"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label56.Location = New System.Drawing.Point(8, 77)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(28, 16)
        Me.Label56.TabIndex = 46
        Me.Label56.Text = "L :"
        '
        'TextS5x
        '
        Me.TextS5x.AcceptsReturn = True
        Me.TextS5x.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS5x.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS5x.Location = New System.Drawing.Point(45, 2)
        Me.TextS5x.Name = "TextS5x"
        Me.TextS5x.Size = New System.Drawing.Size(63, 23)
        Me.TextS5x.TabIndex = 1
        '
        'TextS5L
        '
        Me.TextS5L.AcceptsReturn = True
        Me.TextS5L.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS5L.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS5L.Location = New System.Drawing.Point(45, 74)
        Me.TextS5L.Name = "TextS5L"
        Me.TextS5L.Size = New System.Drawing.Size(63, 23)
        Me.TextS5L.TabIndex = 4
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel4.Controls.Add(Me.Label24)
        Me.Panel4.Controls.Add(Me.TextS6A)
        Me.Panel4.Controls.Add(Me.Label25)
        Me.Panel4.Controls.Add(Me.TextS6z)
        Me.Panel4.Controls.Add(Me.TextS6y)
        Me.Panel4.Controls.Add(Me.Label26)
        Me.Panel4.Controls.Add(Me.Label57)
        Me.Panel4.Controls.Add(Me.Label58)
        Me.Panel4.Controls.Add(Me.TextS6x)
        Me.Panel4.Controls.Add(Me.TextS6L)
        Me.Panel4.Location = New System.Drawing.Point(294, 266)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(111, 124)
        Me.Panel4.TabIndex = 13
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.Location = New System.Drawing.Point(1, 100)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(40, 16)
        Me.Label24.TabIndex = 50
        Me.Label24.Text = "AP :"
        '
        'TextS6A
        '
        Me.TextS6A.AcceptsReturn = True
        Me.TextS6A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS6A.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS6A.Location = New System.Drawing.Point(45, 97)
        Me.TextS6A.Name = "TextS6A"
        Me.TextS6A.Size = New System.Drawing.Size(63, 23)
        Me.TextS6A.TabIndex = 5
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.Location = New System.Drawing.Point(8, 51)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(28, 16)
        Me.Label25.TabIndex = 48
        Me.Label25.Text = "Z :"
        '
        'TextS6z
        '
        Me.TextS6z.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS6z.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS6z.Location = New System.Drawing.Point(45, 48)
        Me.TextS6z.Name = "TextS6z"
        Me.TextS6z.Size = New System.Drawing.Size(63, 23)
        Me.TextS6z.TabIndex = 3
        '
        'TextS6y
        '
        Me.TextS6y.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS6y.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS6y.Location = New System.Drawing.Point(45, 25)
        Me.TextS6y.Name = "TextS6y"
        Me.TextS6y.Size = New System.Drawing.Size(63, 23)
        Me.TextS6y.TabIndex = 2
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.Location = New System.Drawing.Point(8, 5)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(29, 16)
        Me.Label26.TabIndex = 44
        Me.Label26.Text = "X :"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label57.Location = New System.Drawing.Point(8, 28)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(28, 16)
        Me.Label57.TabIndex = 45
        Me.Label57.Text = "Y :"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label58.Location = New System.Drawing.Point(8, 77)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(28, 16)
        Me.Label58.TabIndex = 46
        Me.Label58.Text = "L :"
        '
        'TextS6x
        '
        Me.TextS6x.AcceptsReturn = True
        Me.TextS6x.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS6x.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS6x.Location = New System.Drawing.Point(45, 2)
        Me.TextS6x.Name = "TextS6x"
        Me.TextS6x.Size = New System.Drawing.Size(63, 23)
        Me.TextS6x.TabIndex = 1
        '
        'TextS6L
        '
        Me.TextS6L.AcceptsReturn = True
        Me.TextS6L.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS6L.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS6L.Location = New System.Drawing.Point(45, 74)
        Me.TextS6L.Name = "TextS6L"
        Me.TextS6L.Size = New System.Drawing.Size(63, 23)
        Me.TextS6L.TabIndex = 4
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.MistyRose
        Me.Panel7.Controls.Add(Me.Label27)
        Me.Panel7.Controls.Add(Me.TextS7A)
        Me.Panel7.Controls.Add(Me.Label28)
        Me.Panel7.Controls.Add(Me.TextS7z)
        Me.Panel7.Controls.Add(Me.TextS7y)
        Me.Panel7.Controls.Add(Me.Label29)
        Me.Panel7.Controls.Add(Me.Label59)
        Me.Panel7.Controls.Add(Me.Label60)
        Me.Panel7.Controls.Add(Me.TextS7x)
        Me.Panel7.Controls.Add(Me.TextS7L)
        Me.Panel7.Location = New System.Drawing.Point(440, 265)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(111, 125)
        Me.Panel7.TabIndex = 20
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.Location = New System.Drawing.Point(3, 101)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(40, 16)
        Me.Label27.TabIndex = 50
        Me.Label27.Text = "AP :"
        '
        'TextS7A
        '
        Me.TextS7A.AcceptsReturn = True
        Me.TextS7A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS7A.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS7A.Location = New System.Drawing.Point(45, 98)
        Me.TextS7A.Name = "TextS7A"
        Me.TextS7A.Size = New System.Drawing.Size(63, 23)
        Me.TextS7A.TabIndex = 5
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.Location = New System.Drawing.Point(8, 51)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(28, 16)
        Me.Label28.TabIndex = 48
        Me.Label28.Text = "Z :"
        '
        'TextS7z
        '
        Me.TextS7z.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS7z.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS7z.Location = New System.Drawing.Point(45, 48)
        Me.TextS7z.Name = "TextS7z"
        Me.TextS7z.Size = New System.Drawing.Size(63, 23)
        Me.TextS7z.TabIndex = 3
        '
        'TextS7y
        '
        Me.TextS7y.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS7y.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS7y.Location = New System.Drawing.Point(45, 25)
        Me.TextS7y.Name = "TextS7y"
        Me.TextS7y.Size = New System.Drawing.Size(63, 23)
        Me.TextS7y.TabIndex = 2
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.Location = New System.Drawing.Point(8, 5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(29, 16)
        Me.Label29.TabIndex = 44
        Me.Label29.Text = "X :"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label59.Location = New System.Drawing.Point(8, 28)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(28, 16)
        Me.Label59.TabIndex = 45
        Me.Label59.Text = "Y :"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label60.Location = New System.Drawing.Point(8, 78)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(28, 16)
        Me.Label60.TabIndex = 46
        Me.Label60.Text = "L :"
        '
        'TextS7x
        '
        Me.TextS7x.AcceptsReturn = True
        Me.TextS7x.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS7x.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS7x.Location = New System.Drawing.Point(45, 2)
        Me.TextS7x.Name = "TextS7x"
        Me.TextS7x.Size = New System.Drawing.Size(63, 23)
        Me.TextS7x.TabIndex = 1
        '
        'TextS7L
        '
        Me.TextS7L.AcceptsReturn = True
        Me.TextS7L.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS7L.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS7L.Location = New System.Drawing.Point(45, 75)
        Me.TextS7L.Name = "TextS7L"
        Me.TextS7L.Size = New System.Drawing.Size(63, 23)
        Me.TextS7L.TabIndex = 4
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.MistyRose
        Me.Panel8.Controls.Add(Me.Label30)
        Me.Panel8.Controls.Add(Me.TextS8A)
        Me.Panel8.Controls.Add(Me.Label32)
        Me.Panel8.Controls.Add(Me.TextS8z)
        Me.Panel8.Controls.Add(Me.TextS8y)
        Me.Panel8.Controls.Add(Me.Label33)
        Me.Panel8.Controls.Add(Me.Label61)
        Me.Panel8.Controls.Add(Me.Label62)
        Me.Panel8.Controls.Add(Me.TextS8x)
        Me.Panel8.Controls.Add(Me.TextS8L)
        Me.Panel8.Location = New System.Drawing.Point(531, 136)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(111, 125)
        Me.Panel8.TabIndex = 19
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.Location = New System.Drawing.Point(2, 101)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(40, 16)
        Me.Label30.TabIndex = 50
        Me.Label30.Text = "AP :"
        '
        'TextS8A
        '
        Me.TextS8A.AcceptsReturn = True
        Me.TextS8A.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS8A.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS8A.Location = New System.Drawing.Point(46, 98)
        Me.TextS8A.Name = "TextS8A"
        Me.TextS8A.Size = New System.Drawing.Size(63, 23)
        Me.TextS8A.TabIndex = 5
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.Location = New System.Drawing.Point(8, 51)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(28, 16)
        Me.Label32.TabIndex = 48
        Me.Label32.Text = "Z :"
        '
        'TextS8z
        '
        Me.TextS8z.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS8z.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS8z.Location = New System.Drawing.Point(45, 48)
        Me.TextS8z.Name = "TextS8z"
        Me.TextS8z.Size = New System.Drawing.Size(63, 23)
        Me.TextS8z.TabIndex = 3
        '
        'TextS8y
        '
        Me.TextS8y.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS8y.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS8y.Location = New System.Drawing.Point(45, 25)
        Me.TextS8y.Name = "TextS8y"
        Me.TextS8y.Size = New System.Drawing.Size(63, 23)
        Me.TextS8y.TabIndex = 2
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.Location = New System.Drawing.Point(8, 5)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(29, 16)
        Me.Label33.TabIndex = 44
        Me.Label33.Text = "X :"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label61.Location = New System.Drawing.Point(8, 28)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(28, 16)
        Me.Label61.TabIndex = 45
        Me.Label61.Text = "Y :"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label62.Location = New System.Drawing.Point(8, 76)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(28, 16)
        Me.Label62.TabIndex = 46
        Me.Label62.Text = "L :"
        '
        'TextS8x
        '
        Me.TextS8x.AcceptsReturn = True
        Me.TextS8x.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextS8x.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS8x.Location = New System.Drawing.Point(45, 2)
        Me.TextS8x.Name = "TextS8x"
        Me.TextS8x.Size = New System.Drawing.Size(63, 23)
        Me.TextS8x.TabIndex = 1
        '
        'TextS8L
        '
        Me.TextS8L.AcceptsReturn = True
        Me.TextS8L.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextS8L.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextS8L.Location = New System.Drawing.Point(46, 75)
        Me.TextS8L.Name = "TextS8L"
        Me.TextS8L.Size = New System.Drawing.Size(63, 23)
        Me.TextS8L.TabIndex = 4
        '
        'btnAInput
        '
        Me.btnAInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnAInput.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAInput.Location = New System.Drawing.Point(940, 288)
        Me.btnAInput.Name = "btnAInput"
        Me.btnAInput.Size = New System.Drawing.Size(66, 30)
        Me.btnAInput.TabIndex = 8
        Me.btnAInput.Text = "代入"
        Me.btnAInput.UseVisualStyleBackColor = False
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel9.Controls.Add(Me.RdoBtnNo)
        Me.Panel9.Controls.Add(Me.RdoBtnYes)
        Me.Panel9.Controls.Add(Me.Label10)
        Me.Panel9.Location = New System.Drawing.Point(328, 402)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(177, 31)
        Me.Panel9.TabIndex = 9
        '
        'RdoBtnNo
        '
        Me.RdoBtnNo.AutoSize = True
        Me.RdoBtnNo.Location = New System.Drawing.Point(119, 7)
        Me.RdoBtnNo.Name = "RdoBtnNo"
        Me.RdoBtnNo.Size = New System.Drawing.Size(42, 16)
        Me.RdoBtnNo.TabIndex = 2
        Me.RdoBtnNo.TabStop = True
        Me.RdoBtnNo.Text = "なし"
        Me.RdoBtnNo.UseVisualStyleBackColor = True
        '
        'RdoBtnYes
        '
        Me.RdoBtnYes.AutoSize = True
        Me.RdoBtnYes.Location = New System.Drawing.Point(56, 6)
        Me.RdoBtnYes.Name = "RdoBtnYes"
        Me.RdoBtnYes.Size = New System.Drawing.Size(41, 16)
        Me.RdoBtnYes.TabIndex = 1
        Me.RdoBtnYes.TabStop = True
        Me.RdoBtnYes.Text = "あり"
        Me.RdoBtnYes.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(3, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "G92"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label34.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label34.Location = New System.Drawing.Point(696, 47)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(75, 16)
        Me.Label34.TabIndex = 92
        Me.Label34.Text = "Ｚが同じ時"
        '
        'btnZInput
        '
        Me.btnZInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnZInput.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnZInput.Location = New System.Drawing.Point(852, 39)
        Me.btnZInput.Name = "btnZInput"
        Me.btnZInput.Size = New System.Drawing.Size(66, 30)
        Me.btnZInput.TabIndex = 4
        Me.btnZInput.Text = "代入"
        Me.btnZInput.UseVisualStyleBackColor = False
        '
        'textZ
        '
        Me.textZ.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.textZ.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.textZ.Location = New System.Drawing.Point(777, 44)
        Me.textZ.Name = "textZ"
        Me.textZ.Size = New System.Drawing.Size(69, 23)
        Me.textZ.TabIndex = 3
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.White
        Me.Label36.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label36.Location = New System.Drawing.Point(805, 119)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(18, 16)
        Me.Label36.TabIndex = 96
        Me.Label36.Text = "L"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.White
        Me.Label35.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.Location = New System.Drawing.Point(985, 211)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(30, 16)
        Me.Label35.TabIndex = 97
        Me.Label35.Text = "AP"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(715, 496)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(170, 16)
        Me.Label4.TabIndex = 98
        Me.Label4.Text = "--- Graphic Display ---"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.NavajoWhite
        Me.Label37.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label37.Location = New System.Drawing.Point(858, 433)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(141, 16)
        Me.Label37.TabIndex = 100
        Me.Label37.Text = "mm上から切削モード"
        '
        'txtZFchange
        '
        Me.txtZFchange.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtZFchange.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtZFchange.Location = New System.Drawing.Point(793, 430)
        Me.txtZFchange.Name = "txtZFchange"
        Me.txtZFchange.Size = New System.Drawing.Size(59, 23)
        Me.txtZFchange.TabIndex = 25
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.BackColor = System.Drawing.Color.White
        Me.Label65.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label65.Location = New System.Drawing.Point(658, 230)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(122, 16)
        Me.Label65.TabIndex = 101
        Me.Label65.Text = "工具半径＋５㎜"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.BackColor = System.Drawing.Color.NavajoWhite
        Me.Label68.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label68.Location = New System.Drawing.Point(529, 408)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(78, 16)
        Me.Label68.TabIndex = 108
        Me.Label68.Text = "チェック高さ"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.BackColor = System.Drawing.Color.NavajoWhite
        Me.Label67.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label67.Location = New System.Drawing.Point(716, 433)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(24, 16)
        Me.Label67.TabIndex = 107
        Me.Label67.Text = "回"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.BackColor = System.Drawing.Color.NavajoWhite
        Me.Label66.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label66.Location = New System.Drawing.Point(636, 411)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(104, 16)
        Me.Label66.TabIndex = 106
        Me.Label66.Text = "仕上切削回数"
        '
        'txtCutTime
        '
        Me.txtCutTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCutTime.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCutTime.Location = New System.Drawing.Point(654, 430)
        Me.txtCutTime.Name = "txtCutTime"
        Me.txtCutTime.Size = New System.Drawing.Size(59, 23)
        Me.txtCutTime.TabIndex = 24
        '
        'txtCheck
        '
        Me.txtCheck.AcceptsReturn = True
        Me.txtCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCheck.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCheck.Location = New System.Drawing.Point(541, 427)
        Me.txtCheck.Name = "txtCheck"
        Me.txtCheck.Size = New System.Drawing.Size(59, 23)
        Me.txtCheck.TabIndex = 23
        '
        'txtFile2
        '
        Me.txtFile2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFile2.Location = New System.Drawing.Point(424, 593)
        Me.txtFile2.Name = "txtFile2"
        Me.txtFile2.Size = New System.Drawing.Size(171, 23)
        Me.txtFile2.TabIndex = 30
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label69.Location = New System.Drawing.Point(325, 594)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(70, 16)
        Me.Label69.TabIndex = 110
        Me.Label69.Text = "チェック　："
        '
        'BtnDisp2
        '
        Me.BtnDisp2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtnDisp2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnDisp2.Location = New System.Drawing.Point(749, 591)
        Me.BtnDisp2.Name = "BtnDisp2"
        Me.BtnDisp2.Size = New System.Drawing.Size(103, 33)
        Me.BtnDisp2.TabIndex = 34
        Me.BtnDisp2.Text = "チェック表示"
        Me.BtnDisp2.UseVisualStyleBackColor = False
        '
        'txtFile3
        '
        Me.txtFile3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFile3.Location = New System.Drawing.Point(424, 522)
        Me.txtFile3.Name = "txtFile3"
        Me.txtFile3.Size = New System.Drawing.Size(171, 23)
        Me.txtFile3.TabIndex = 28
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label74.Location = New System.Drawing.Point(325, 527)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(69, 16)
        Me.Label74.TabIndex = 113
        Me.Label74.Text = "荒取り　："
        '
        'BtnDisp3
        '
        Me.BtnDisp3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtnDisp3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnDisp3.Location = New System.Drawing.Point(749, 515)
        Me.BtnDisp3.Name = "BtnDisp3"
        Me.BtnDisp3.Size = New System.Drawing.Size(103, 33)
        Me.BtnDisp3.TabIndex = 32
        Me.BtnDisp3.Text = "荒取表示"
        Me.BtnDisp3.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(652, 108)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(363, 190)
        Me.PictureBox2.TabIndex = 43
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(90, 81)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(490, 310)
        Me.PictureBox1.TabIndex = 42
        Me.PictureBox1.TabStop = False
        '
        'btnEditC
        '
        Me.btnEditC.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnEditC.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEditC.Location = New System.Drawing.Point(605, 588)
        Me.btnEditC.Name = "btnEditC"
        Me.btnEditC.Size = New System.Drawing.Size(65, 28)
        Me.btnEditC.TabIndex = 191
        Me.btnEditC.Text = "編集"
        Me.btnEditC.UseVisualStyleBackColor = False
        '
        'btnEditF
        '
        Me.btnEditF.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnEditF.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEditF.Location = New System.Drawing.Point(605, 555)
        Me.btnEditF.Name = "btnEditF"
        Me.btnEditF.Size = New System.Drawing.Size(65, 28)
        Me.btnEditF.TabIndex = 190
        Me.btnEditF.Text = "編集"
        Me.btnEditF.UseVisualStyleBackColor = False
        '
        'btnEditR
        '
        Me.btnEditR.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnEditR.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEditR.Location = New System.Drawing.Point(605, 519)
        Me.btnEditR.Name = "btnEditR"
        Me.btnEditR.Size = New System.Drawing.Size(65, 28)
        Me.btnEditR.TabIndex = 189
        Me.btnEditR.Text = "編集"
        Me.btnEditR.UseVisualStyleBackColor = False
        '
        'btnWrite
        '
        Me.btnWrite.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnWrite.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnWrite.Location = New System.Drawing.Point(758, 358)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(117, 33)
        Me.btnWrite.TabIndex = 200
        Me.btnWrite.Text = "データ書出"
        Me.btnWrite.UseVisualStyleBackColor = False
        '
        'btnRead
        '
        Me.btnRead.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnRead.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRead.Location = New System.Drawing.Point(624, 358)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(117, 33)
        Me.btnRead.TabIndex = 199
        Me.btnRead.Text = "データ読込"
        Me.btnRead.UseVisualStyleBackColor = False
        '
        'BtnTimeS
        '
        Me.BtnTimeS.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtnTimeS.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnTimeS.Location = New System.Drawing.Point(676, 555)
        Me.BtnTimeS.Name = "BtnTimeS"
        Me.BtnTimeS.Size = New System.Drawing.Size(65, 28)
        Me.BtnTimeS.TabIndex = 198
        Me.BtnTimeS.Text = "時間"
        Me.BtnTimeS.UseVisualStyleBackColor = False
        '
        'BtnTimeA
        '
        Me.BtnTimeA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtnTimeA.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnTimeA.Location = New System.Drawing.Point(676, 517)
        Me.BtnTimeA.Name = "BtnTimeA"
        Me.BtnTimeA.Size = New System.Drawing.Size(65, 28)
        Me.BtnTimeA.TabIndex = 197
        Me.BtnTimeA.Text = "時間"
        Me.BtnTimeA.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.BackColor = System.Drawing.Color.NavajoWhite
        Me.Label79.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label79.Location = New System.Drawing.Point(790, 409)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(76, 16)
        Me.Label79.TabIndex = 201
        Me.Label79.Text = "G01 mode"
        '
        'FormSlideU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.NavajoWhite
        Me.ClientSize = New System.Drawing.Size(1045, 641)
        Me.Controls.Add(Me.Label79)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.btnRead)
        Me.Controls.Add(Me.BtnTimeS)
        Me.Controls.Add(Me.BtnTimeA)
        Me.Controls.Add(Me.btnEditC)
        Me.Controls.Add(Me.btnEditF)
        Me.Controls.Add(Me.btnEditR)
        Me.Controls.Add(Me.BtnDisp3)
        Me.Controls.Add(Me.txtFile3)
        Me.Controls.Add(Me.Label74)
        Me.Controls.Add(Me.BtnDisp2)
        Me.Controls.Add(Me.txtFile2)
        Me.Controls.Add(Me.Label69)
        Me.Controls.Add(Me.Label68)
        Me.Controls.Add(Me.Label67)
        Me.Controls.Add(Me.Label66)
        Me.Controls.Add(Me.txtCutTime)
        Me.Controls.Add(Me.txtCheck)
        Me.Controls.Add(Me.Label65)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.txtZFchange)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.btnZInput)
        Me.Controls.Add(Me.textZ)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.btnAInput)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.btnLInput)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.btnDelXY)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.txtAddLen)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.txtLength)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.txtApproach)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.txtZrapid)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnDisp)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.txtDir)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.btnExe)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "FormSlideU"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "スライド切削（内側）"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
