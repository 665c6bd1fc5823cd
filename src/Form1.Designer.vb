<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits JK_Bibliotekax_4.Form_Pusta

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Button_DodajZaliczke = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DGV_Podmioty = New System.Windows.Forms.DataGridView()
        Me.DGV_Delegacje = New System.Windows.Forms.DataGridView()
        Me.DGV_ZaliczkiDoRozliczenia = New System.Windows.Forms.DataGridView()
        Me.DGV_Zaliczki = New System.Windows.Forms.DataGridView()
        Me.Button_UsunZaliczke = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button_SzukajKasuj = New System.Windows.Forms.Button()
        Me.Button_Szukaj = New System.Windows.Forms.Button()
        Me.TextBox_Szukaj = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton_Pracownika = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button_Odswiez = New System.Windows.Forms.Button()
        Me.DGV_Delegacje_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Delegacje_Delegacja = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Delegacje_Data = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Delegacje_Kwota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Delegacje_Waluta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Delegacje_KwotaWal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_ZaliczkiDoRozliczenia_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_ZaliczkiDoRozliczenia_Check = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGV_ZaliczkiDoRozliczenia_Zaliczka = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_ZaliczkiDoRozliczenia_Data = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_ZaliczkiDoRozliczenia_Kwota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_ZaliczkiDoRozliczenia_Waluta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_ZaliczkiDoRozliczenia_KwotaWal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Zaliczki_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Zaliczki_Check = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DGV_Zaliczki_Zaliczka = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Zaliczki_Data = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Zaliczki_Kwota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Zaliczki_Waluta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Zaliczki_KwotaWal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Podmioty_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Podmioty_PodTyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Podmioty_Podmiot = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DGV_Podmioty_PodmiotKod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button_Wczytaj = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Importuj_Dokument_RK = New System.Windows.Forms.CheckBox()
        Me.ComboBox_Rejestr = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Raport = New System.Windows.Forms.ComboBox()
        Me.Button_Zapisz = New System.Windows.Forms.Button()
        CType(Me.DGV_Podmioty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Delegacje, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_ZaliczkiDoRozliczenia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Zaliczki, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        '_Form_Opcje
        '
        Me._Form_Opcje.Location = New System.Drawing.Point(176, 232)
        '
        'Button_DodajZaliczke
        '
        Me.Button_DodajZaliczke.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_DodajZaliczke.BackgroundImage = CType(resources.GetObject("Button_DodajZaliczke.BackgroundImage"), System.Drawing.Image)
        Me.Button_DodajZaliczke.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_DodajZaliczke.Enabled = False
        Me.Button_DodajZaliczke.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_DodajZaliczke.Image = CType(resources.GetObject("Button_DodajZaliczke.Image"), System.Drawing.Image)
        Me.Button_DodajZaliczke.Location = New System.Drawing.Point(433, 153)
        Me.Button_DodajZaliczke.Name = "Button_DodajZaliczke"
        Me.Button_DodajZaliczke.Size = New System.Drawing.Size(64, 73)
        Me.Button_DodajZaliczke.TabIndex = 78
        Me.Button_DodajZaliczke.Text = "Przypnij zaliczki"
        Me.Button_DodajZaliczke.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.Button_DodajZaliczke.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(10, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "Lista zaliczek"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(10, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(186, 13)
        Me.Label3.TabIndex = 87
        Me.Label3.Text = "Lista zaliczek przypiętych do delegacji"
        '
        'DGV_Podmioty
        '
        Me.DGV_Podmioty.AccessibleName = ""
        Me.DGV_Podmioty.AllowUserToAddRows = False
        Me.DGV_Podmioty.AllowUserToDeleteRows = False
        Me.DGV_Podmioty.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Podmioty.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_Podmioty.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_Podmioty.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_Podmioty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Podmioty.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Podmioty.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.DGV_Podmioty.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Podmioty.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Podmioty_ID, Me.DGV_Podmioty_PodTyp, Me.DGV_Podmioty_Podmiot, Me.DGV_Podmioty_PodmiotKod})
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Podmioty.DefaultCellStyle = DataGridViewCellStyle25
        Me.DGV_Podmioty.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_Podmioty.EnableHeadersVisualStyles = False
        Me.DGV_Podmioty.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Podmioty.Location = New System.Drawing.Point(3, 32)
        Me.DGV_Podmioty.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.DGV_Podmioty.MultiSelect = False
        Me.DGV_Podmioty.Name = "DGV_Podmioty"
        Me.DGV_Podmioty.ReadOnly = True
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Podmioty.RowHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.DGV_Podmioty.RowHeadersVisible = False
        Me.DGV_Podmioty.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.Color.Black
        Me.DGV_Podmioty.RowsDefaultCellStyle = DataGridViewCellStyle27
        Me.DGV_Podmioty.RowTemplate.Height = 18
        Me.DGV_Podmioty.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Podmioty.Size = New System.Drawing.Size(167, 425)
        Me.DGV_Podmioty.TabIndex = 96
        Me.DGV_Podmioty.VirtualMode = True
        '
        'DGV_Delegacje
        '
        Me.DGV_Delegacje.AccessibleName = ""
        Me.DGV_Delegacje.AllowUserToAddRows = False
        Me.DGV_Delegacje.AllowUserToDeleteRows = False
        Me.DGV_Delegacje.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Delegacje.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_Delegacje.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_Delegacje.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_Delegacje.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Delegacje.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle28.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Delegacje.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle28
        Me.DGV_Delegacje.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Delegacje.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Delegacje_ID, Me.DGV_Delegacje_Delegacja, Me.DGV_Delegacje_Data, Me.DGV_Delegacje_Kwota, Me.DGV_Delegacje_Waluta, Me.DGV_Delegacje_KwotaWal})
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Delegacje.DefaultCellStyle = DataGridViewCellStyle29
        Me.DGV_Delegacje.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_Delegacje.EnableHeadersVisualStyles = False
        Me.DGV_Delegacje.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Delegacje.Location = New System.Drawing.Point(3, 32)
        Me.DGV_Delegacje.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.DGV_Delegacje.MultiSelect = False
        Me.DGV_Delegacje.Name = "DGV_Delegacje"
        Me.DGV_Delegacje.ReadOnly = True
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Delegacje.RowHeadersDefaultCellStyle = DataGridViewCellStyle30
        Me.DGV_Delegacje.RowHeadersVisible = False
        Me.DGV_Delegacje.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.Color.Black
        Me.DGV_Delegacje.RowsDefaultCellStyle = DataGridViewCellStyle31
        Me.DGV_Delegacje.RowTemplate.Height = 18
        Me.DGV_Delegacje.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Delegacje.Size = New System.Drawing.Size(248, 454)
        Me.DGV_Delegacje.TabIndex = 97
        Me.DGV_Delegacje.VirtualMode = True
        '
        'DGV_ZaliczkiDoRozliczenia
        '
        Me.DGV_ZaliczkiDoRozliczenia.AccessibleName = ""
        Me.DGV_ZaliczkiDoRozliczenia.AllowUserToAddRows = False
        Me.DGV_ZaliczkiDoRozliczenia.AllowUserToDeleteRows = False
        Me.DGV_ZaliczkiDoRozliczenia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_ZaliczkiDoRozliczenia.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_ZaliczkiDoRozliczenia.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_ZaliczkiDoRozliczenia.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_ZaliczkiDoRozliczenia.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_ZaliczkiDoRozliczenia.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle32.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_ZaliczkiDoRozliczenia.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle32
        Me.DGV_ZaliczkiDoRozliczenia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_ZaliczkiDoRozliczenia.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_ZaliczkiDoRozliczenia_ID, Me.DGV_ZaliczkiDoRozliczenia_Check, Me.DGV_ZaliczkiDoRozliczenia_Zaliczka, Me.DGV_ZaliczkiDoRozliczenia_Data, Me.DGV_ZaliczkiDoRozliczenia_Kwota, Me.DGV_ZaliczkiDoRozliczenia_Waluta, Me.DGV_ZaliczkiDoRozliczenia_KwotaWal})
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle33.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_ZaliczkiDoRozliczenia.DefaultCellStyle = DataGridViewCellStyle33
        Me.DGV_ZaliczkiDoRozliczenia.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_ZaliczkiDoRozliczenia.EnableHeadersVisualStyles = False
        Me.DGV_ZaliczkiDoRozliczenia.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_ZaliczkiDoRozliczenia.Location = New System.Drawing.Point(3, 32)
        Me.DGV_ZaliczkiDoRozliczenia.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.DGV_ZaliczkiDoRozliczenia.MultiSelect = False
        Me.DGV_ZaliczkiDoRozliczenia.Name = "DGV_ZaliczkiDoRozliczenia"
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle34.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_ZaliczkiDoRozliczenia.RowHeadersDefaultCellStyle = DataGridViewCellStyle34
        Me.DGV_ZaliczkiDoRozliczenia.RowHeadersVisible = False
        Me.DGV_ZaliczkiDoRozliczenia.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle35.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle35.SelectionForeColor = System.Drawing.Color.Black
        Me.DGV_ZaliczkiDoRozliczenia.RowsDefaultCellStyle = DataGridViewCellStyle35
        Me.DGV_ZaliczkiDoRozliczenia.RowTemplate.Height = 18
        Me.DGV_ZaliczkiDoRozliczenia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_ZaliczkiDoRozliczenia.Size = New System.Drawing.Size(427, 194)
        Me.DGV_ZaliczkiDoRozliczenia.TabIndex = 98
        '
        'DGV_Zaliczki
        '
        Me.DGV_Zaliczki.AccessibleName = ""
        Me.DGV_Zaliczki.AllowUserToAddRows = False
        Me.DGV_Zaliczki.AllowUserToDeleteRows = False
        Me.DGV_Zaliczki.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Zaliczki.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGV_Zaliczki.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGV_Zaliczki.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.DGV_Zaliczki.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_Zaliczki.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle36.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle36.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle36.SelectionBackColor = System.Drawing.Color.Orange
        DataGridViewCellStyle36.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle36.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Zaliczki.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle36
        Me.DGV_Zaliczki.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Zaliczki.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DGV_Zaliczki_ID, Me.DGV_Zaliczki_Check, Me.DGV_Zaliczki_Zaliczka, Me.DGV_Zaliczki_Data, Me.DGV_Zaliczki_Kwota, Me.DGV_Zaliczki_Waluta, Me.DGV_Zaliczki_KwotaWal})
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle37.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle37.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle37.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle37.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle37.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Zaliczki.DefaultCellStyle = DataGridViewCellStyle37
        Me.DGV_Zaliczki.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_Zaliczki.EnableHeadersVisualStyles = False
        Me.DGV_Zaliczki.GridColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGV_Zaliczki.Location = New System.Drawing.Point(3, 32)
        Me.DGV_Zaliczki.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.DGV_Zaliczki.MultiSelect = False
        Me.DGV_Zaliczki.Name = "DGV_Zaliczki"
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle38.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle38.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle38.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_Zaliczki.RowHeadersDefaultCellStyle = DataGridViewCellStyle38
        Me.DGV_Zaliczki.RowHeadersVisible = False
        Me.DGV_Zaliczki.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle39.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle39.SelectionForeColor = System.Drawing.Color.Black
        Me.DGV_Zaliczki.RowsDefaultCellStyle = DataGridViewCellStyle39
        Me.DGV_Zaliczki.RowTemplate.Height = 18
        Me.DGV_Zaliczki.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV_Zaliczki.Size = New System.Drawing.Size(427, 221)
        Me.DGV_Zaliczki.TabIndex = 99
        '
        'Button_UsunZaliczke
        '
        Me.Button_UsunZaliczke.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_UsunZaliczke.BackgroundImage = CType(resources.GetObject("Button_UsunZaliczke.BackgroundImage"), System.Drawing.Image)
        Me.Button_UsunZaliczke.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_UsunZaliczke.Enabled = False
        Me.Button_UsunZaliczke.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_UsunZaliczke.Image = CType(resources.GetObject("Button_UsunZaliczke.Image"), System.Drawing.Image)
        Me.Button_UsunZaliczke.Location = New System.Drawing.Point(433, 32)
        Me.Button_UsunZaliczke.Name = "Button_UsunZaliczke"
        Me.Button_UsunZaliczke.Size = New System.Drawing.Size(64, 73)
        Me.Button_UsunZaliczke.TabIndex = 100
        Me.Button_UsunZaliczke.Text = "Odepnij zaliczkę"
        Me.Button_UsunZaliczke.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button_UsunZaliczke.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 27)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(929, 489)
        Me.SplitContainer1.SplitterDistance = 170
        Me.SplitContainer1.TabIndex = 101
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Button_SzukajKasuj)
        Me.Panel3.Controls.Add(Me.Button_Szukaj)
        Me.Panel3.Controls.Add(Me.TextBox_Szukaj)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.DGV_Podmioty)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(170, 489)
        Me.Panel3.TabIndex = 0
        '
        'Button_SzukajKasuj
        '
        Me.Button_SzukajKasuj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_SzukajKasuj.BackgroundImage = CType(resources.GetObject("Button_SzukajKasuj.BackgroundImage"), System.Drawing.Image)
        Me.Button_SzukajKasuj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_SzukajKasuj.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_SzukajKasuj.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_SzukajKasuj.Image = CType(resources.GetObject("Button_SzukajKasuj.Image"), System.Drawing.Image)
        Me.Button_SzukajKasuj.Location = New System.Drawing.Point(144, 463)
        Me.Button_SzukajKasuj.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.Button_SzukajKasuj.Name = "Button_SzukajKasuj"
        Me.Button_SzukajKasuj.Size = New System.Drawing.Size(24, 24)
        Me.Button_SzukajKasuj.TabIndex = 102
        Me.Button_SzukajKasuj.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_SzukajKasuj.UseVisualStyleBackColor = True
        '
        'Button_Szukaj
        '
        Me.Button_Szukaj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Szukaj.BackgroundImage = CType(resources.GetObject("Button_Szukaj.BackgroundImage"), System.Drawing.Image)
        Me.Button_Szukaj.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Szukaj.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Szukaj.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Button_Szukaj.Image = CType(resources.GetObject("Button_Szukaj.Image"), System.Drawing.Image)
        Me.Button_Szukaj.Location = New System.Drawing.Point(117, 463)
        Me.Button_Szukaj.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.Button_Szukaj.Name = "Button_Szukaj"
        Me.Button_Szukaj.Size = New System.Drawing.Size(24, 24)
        Me.Button_Szukaj.TabIndex = 101
        Me.Button_Szukaj.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button_Szukaj.UseVisualStyleBackColor = True
        '
        'TextBox_Szukaj
        '
        Me.TextBox_Szukaj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Szukaj.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_Szukaj.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.TextBox_Szukaj.Location = New System.Drawing.Point(3, 467)
        Me.TextBox_Szukaj.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.TextBox_Szukaj.Name = "TextBox_Szukaj"
        Me.TextBox_Szukaj.Size = New System.Drawing.Size(110, 15)
        Me.TextBox_Szukaj.TabIndex = 100
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 99
        Me.Label1.Text = "Lista pracowników"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel4)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Size = New System.Drawing.Size(755, 489)
        Me.SplitContainer2.SplitterDistance = 251
        Me.SplitContainer2.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.DGV_Delegacje)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(251, 489)
        Me.Panel4.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(14, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 100
        Me.Label4.Text = "Lista delegacji"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer3.Size = New System.Drawing.Size(500, 489)
        Me.SplitContainer3.SplitterDistance = 229
        Me.SplitContainer3.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.RadioButton_Pracownika)
        Me.Panel1.Controls.Add(Me.DGV_ZaliczkiDoRozliczenia)
        Me.Panel1.Controls.Add(Me.Button_DodajZaliczke)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(500, 229)
        Me.Panel1.TabIndex = 0
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton2.Location = New System.Drawing.Point(171, 14)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(100, 17)
        Me.RadioButton2.TabIndex = 100
        Me.RadioButton2.Text = "50 najnowszych"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton_Pracownika
        '
        Me.RadioButton_Pracownika.AutoSize = True
        Me.RadioButton_Pracownika.Checked = True
        Me.RadioButton_Pracownika.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton_Pracownika.Location = New System.Drawing.Point(86, 14)
        Me.RadioButton_Pracownika.Name = "RadioButton_Pracownika"
        Me.RadioButton_Pracownika.Size = New System.Drawing.Size(79, 17)
        Me.RadioButton_Pracownika.TabIndex = 99
        Me.RadioButton_Pracownika.TabStop = True
        Me.RadioButton_Pracownika.Text = "pracownika"
        Me.RadioButton_Pracownika.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button_Odswiez)
        Me.Panel2.Controls.Add(Me.DGV_Zaliczki)
        Me.Panel2.Controls.Add(Me.Button_UsunZaliczke)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(500, 256)
        Me.Panel2.TabIndex = 0
        '
        'Button_Odswiez
        '
        Me.Button_Odswiez.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Odswiez.BackgroundImage = CType(resources.GetObject("Button_Odswiez.BackgroundImage"), System.Drawing.Image)
        Me.Button_Odswiez.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button_Odswiez.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.Button_Odswiez.Image = CType(resources.GetObject("Button_Odswiez.Image"), System.Drawing.Image)
        Me.Button_Odswiez.Location = New System.Drawing.Point(433, 192)
        Me.Button_Odswiez.Name = "Button_Odswiez"
        Me.Button_Odswiez.Size = New System.Drawing.Size(64, 61)
        Me.Button_Odswiez.TabIndex = 101
        Me.Button_Odswiez.Text = "Odśwież"
        Me.Button_Odswiez.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button_Odswiez.UseVisualStyleBackColor = True
        '
        'DGV_Delegacje_ID
        '
        Me.DGV_Delegacje_ID.DataPropertyName = "Dln_DlnID"
        Me.DGV_Delegacje_ID.HeaderText = "ID"
        Me.DGV_Delegacje_ID.Name = "DGV_Delegacje_ID"
        Me.DGV_Delegacje_ID.ReadOnly = True
        Me.DGV_Delegacje_ID.Visible = False
        Me.DGV_Delegacje_ID.Width = 25
        '
        'DGV_Delegacje_Delegacja
        '
        Me.DGV_Delegacje_Delegacja.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_Delegacje_Delegacja.DataPropertyName = "Dln_NumerPelny"
        DataGridViewCellStyle40.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Delegacje_Delegacja.DefaultCellStyle = DataGridViewCellStyle40
        Me.DGV_Delegacje_Delegacja.HeaderText = "Delegacja"
        Me.DGV_Delegacje_Delegacja.Name = "DGV_Delegacje_Delegacja"
        Me.DGV_Delegacje_Delegacja.ReadOnly = True
        '
        'DGV_Delegacje_Data
        '
        Me.DGV_Delegacje_Data.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DGV_Delegacje_Data.DataPropertyName = "Dln_DataDok"
        DataGridViewCellStyle41.Format = "d"
        DataGridViewCellStyle41.NullValue = Nothing
        DataGridViewCellStyle41.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Delegacje_Data.DefaultCellStyle = DataGridViewCellStyle41
        Me.DGV_Delegacje_Data.HeaderText = "Data"
        Me.DGV_Delegacje_Data.Name = "DGV_Delegacje_Data"
        Me.DGV_Delegacje_Data.ReadOnly = True
        Me.DGV_Delegacje_Data.Width = 5
        '
        'DGV_Delegacje_Kwota
        '
        Me.DGV_Delegacje_Kwota.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DGV_Delegacje_Kwota.DataPropertyName = "Dln_KwotaSys"
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle42.Format = "N2"
        DataGridViewCellStyle42.NullValue = Nothing
        DataGridViewCellStyle42.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Delegacje_Kwota.DefaultCellStyle = DataGridViewCellStyle42
        Me.DGV_Delegacje_Kwota.HeaderText = "Kwota"
        Me.DGV_Delegacje_Kwota.Name = "DGV_Delegacje_Kwota"
        Me.DGV_Delegacje_Kwota.ReadOnly = True
        Me.DGV_Delegacje_Kwota.Width = 5
        '
        'DGV_Delegacje_Waluta
        '
        Me.DGV_Delegacje_Waluta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DGV_Delegacje_Waluta.DataPropertyName = "Dln_Waluta"
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle43.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Delegacje_Waluta.DefaultCellStyle = DataGridViewCellStyle43
        Me.DGV_Delegacje_Waluta.HeaderText = "Waluta"
        Me.DGV_Delegacje_Waluta.Name = "DGV_Delegacje_Waluta"
        Me.DGV_Delegacje_Waluta.ReadOnly = True
        Me.DGV_Delegacje_Waluta.Width = 5
        '
        'DGV_Delegacje_KwotaWal
        '
        Me.DGV_Delegacje_KwotaWal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DGV_Delegacje_KwotaWal.DataPropertyName = "Dln_KwotaWal"
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle44.Format = "N2"
        DataGridViewCellStyle44.NullValue = Nothing
        DataGridViewCellStyle44.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Delegacje_KwotaWal.DefaultCellStyle = DataGridViewCellStyle44
        Me.DGV_Delegacje_KwotaWal.HeaderText = "Kwota wal"
        Me.DGV_Delegacje_KwotaWal.Name = "DGV_Delegacje_KwotaWal"
        Me.DGV_Delegacje_KwotaWal.ReadOnly = True
        Me.DGV_Delegacje_KwotaWal.Width = 5
        '
        'DGV_ZaliczkiDoRozliczenia_ID
        '
        Me.DGV_ZaliczkiDoRozliczenia_ID.DataPropertyName = "Bzp_BzpId"
        Me.DGV_ZaliczkiDoRozliczenia_ID.HeaderText = "ID"
        Me.DGV_ZaliczkiDoRozliczenia_ID.Name = "DGV_ZaliczkiDoRozliczenia_ID"
        Me.DGV_ZaliczkiDoRozliczenia_ID.Visible = False
        Me.DGV_ZaliczkiDoRozliczenia_ID.Width = 25
        '
        'DGV_ZaliczkiDoRozliczenia_Check
        '
        Me.DGV_ZaliczkiDoRozliczenia_Check.HeaderText = " "
        Me.DGV_ZaliczkiDoRozliczenia_Check.Name = "DGV_ZaliczkiDoRozliczenia_Check"
        Me.DGV_ZaliczkiDoRozliczenia_Check.Width = 16
        '
        'DGV_ZaliczkiDoRozliczenia_Zaliczka
        '
        Me.DGV_ZaliczkiDoRozliczenia_Zaliczka.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_ZaliczkiDoRozliczenia_Zaliczka.DataPropertyName = "Bzp_NumerPelny"
        DataGridViewCellStyle45.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_ZaliczkiDoRozliczenia_Zaliczka.DefaultCellStyle = DataGridViewCellStyle45
        Me.DGV_ZaliczkiDoRozliczenia_Zaliczka.HeaderText = "Zaliczka"
        Me.DGV_ZaliczkiDoRozliczenia_Zaliczka.Name = "DGV_ZaliczkiDoRozliczenia_Zaliczka"
        Me.DGV_ZaliczkiDoRozliczenia_Zaliczka.ReadOnly = True
        '
        'DGV_ZaliczkiDoRozliczenia_Data
        '
        Me.DGV_ZaliczkiDoRozliczenia_Data.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DGV_ZaliczkiDoRozliczenia_Data.DataPropertyName = "Bzp_DataDok"
        DataGridViewCellStyle46.Format = "d"
        DataGridViewCellStyle46.NullValue = Nothing
        DataGridViewCellStyle46.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_ZaliczkiDoRozliczenia_Data.DefaultCellStyle = DataGridViewCellStyle46
        Me.DGV_ZaliczkiDoRozliczenia_Data.HeaderText = "Data"
        Me.DGV_ZaliczkiDoRozliczenia_Data.Name = "DGV_ZaliczkiDoRozliczenia_Data"
        Me.DGV_ZaliczkiDoRozliczenia_Data.ReadOnly = True
        Me.DGV_ZaliczkiDoRozliczenia_Data.Width = 5
        '
        'DGV_ZaliczkiDoRozliczenia_Kwota
        '
        Me.DGV_ZaliczkiDoRozliczenia_Kwota.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DGV_ZaliczkiDoRozliczenia_Kwota.DataPropertyName = "Bzp_KwotaSys"
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle47.Format = "N2"
        DataGridViewCellStyle47.NullValue = Nothing
        DataGridViewCellStyle47.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_ZaliczkiDoRozliczenia_Kwota.DefaultCellStyle = DataGridViewCellStyle47
        Me.DGV_ZaliczkiDoRozliczenia_Kwota.HeaderText = "Kwota"
        Me.DGV_ZaliczkiDoRozliczenia_Kwota.Name = "DGV_ZaliczkiDoRozliczenia_Kwota"
        Me.DGV_ZaliczkiDoRozliczenia_Kwota.ReadOnly = True
        Me.DGV_ZaliczkiDoRozliczenia_Kwota.Width = 5
        '
        'DGV_ZaliczkiDoRozliczenia_Waluta
        '
        Me.DGV_ZaliczkiDoRozliczenia_Waluta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DGV_ZaliczkiDoRozliczenia_Waluta.DataPropertyName = "Bzp_WalutaDok"
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DGV_ZaliczkiDoRozliczenia_Waluta.DefaultCellStyle = DataGridViewCellStyle48
        Me.DGV_ZaliczkiDoRozliczenia_Waluta.HeaderText = "Waluta"
        Me.DGV_ZaliczkiDoRozliczenia_Waluta.Name = "DGV_ZaliczkiDoRozliczenia_Waluta"
        Me.DGV_ZaliczkiDoRozliczenia_Waluta.Width = 5
        '
        'DGV_ZaliczkiDoRozliczenia_KwotaWal
        '
        Me.DGV_ZaliczkiDoRozliczenia_KwotaWal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DGV_ZaliczkiDoRozliczenia_KwotaWal.DataPropertyName = "Bzp_Kwota"
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle49.Format = "N2"
        DataGridViewCellStyle49.NullValue = Nothing
        DataGridViewCellStyle49.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_ZaliczkiDoRozliczenia_KwotaWal.DefaultCellStyle = DataGridViewCellStyle49
        Me.DGV_ZaliczkiDoRozliczenia_KwotaWal.HeaderText = "Kwota wal"
        Me.DGV_ZaliczkiDoRozliczenia_KwotaWal.Name = "DGV_ZaliczkiDoRozliczenia_KwotaWal"
        Me.DGV_ZaliczkiDoRozliczenia_KwotaWal.ReadOnly = True
        Me.DGV_ZaliczkiDoRozliczenia_KwotaWal.Width = 5
        '
        'DGV_Zaliczki_ID
        '
        Me.DGV_Zaliczki_ID.DataPropertyName = "Dlz_DlzId"
        Me.DGV_Zaliczki_ID.HeaderText = "ID"
        Me.DGV_Zaliczki_ID.Name = "DGV_Zaliczki_ID"
        Me.DGV_Zaliczki_ID.Visible = False
        Me.DGV_Zaliczki_ID.Width = 25
        '
        'DGV_Zaliczki_Check
        '
        Me.DGV_Zaliczki_Check.HeaderText = " "
        Me.DGV_Zaliczki_Check.Name = "DGV_Zaliczki_Check"
        Me.DGV_Zaliczki_Check.Width = 16
        '
        'DGV_Zaliczki_Zaliczka
        '
        Me.DGV_Zaliczki_Zaliczka.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_Zaliczki_Zaliczka.DataPropertyName = "Dlz_Dokument"
        DataGridViewCellStyle50.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Zaliczki_Zaliczka.DefaultCellStyle = DataGridViewCellStyle50
        Me.DGV_Zaliczki_Zaliczka.HeaderText = "Zaliczka"
        Me.DGV_Zaliczki_Zaliczka.Name = "DGV_Zaliczki_Zaliczka"
        Me.DGV_Zaliczki_Zaliczka.ReadOnly = True
        '
        'DGV_Zaliczki_Data
        '
        Me.DGV_Zaliczki_Data.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DGV_Zaliczki_Data.DataPropertyName = "Dlz_Data"
        DataGridViewCellStyle51.Format = "d"
        DataGridViewCellStyle51.NullValue = Nothing
        DataGridViewCellStyle51.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Zaliczki_Data.DefaultCellStyle = DataGridViewCellStyle51
        Me.DGV_Zaliczki_Data.HeaderText = "Data"
        Me.DGV_Zaliczki_Data.Name = "DGV_Zaliczki_Data"
        Me.DGV_Zaliczki_Data.ReadOnly = True
        Me.DGV_Zaliczki_Data.Width = 5
        '
        'DGV_Zaliczki_Kwota
        '
        Me.DGV_Zaliczki_Kwota.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DGV_Zaliczki_Kwota.DataPropertyName = "Dlz_KwotaSys"
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle52.Format = "N2"
        DataGridViewCellStyle52.NullValue = Nothing
        DataGridViewCellStyle52.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Zaliczki_Kwota.DefaultCellStyle = DataGridViewCellStyle52
        Me.DGV_Zaliczki_Kwota.HeaderText = "Kwota"
        Me.DGV_Zaliczki_Kwota.Name = "DGV_Zaliczki_Kwota"
        Me.DGV_Zaliczki_Kwota.ReadOnly = True
        Me.DGV_Zaliczki_Kwota.Width = 5
        '
        'DGV_Zaliczki_Waluta
        '
        Me.DGV_Zaliczki_Waluta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DGV_Zaliczki_Waluta.DataPropertyName = "Dlz_Waluta"
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle53.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Zaliczki_Waluta.DefaultCellStyle = DataGridViewCellStyle53
        Me.DGV_Zaliczki_Waluta.HeaderText = "Waluta"
        Me.DGV_Zaliczki_Waluta.Name = "DGV_Zaliczki_Waluta"
        Me.DGV_Zaliczki_Waluta.ReadOnly = True
        Me.DGV_Zaliczki_Waluta.Width = 5
        '
        'DGV_Zaliczki_KwotaWal
        '
        Me.DGV_Zaliczki_KwotaWal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DGV_Zaliczki_KwotaWal.DataPropertyName = "Dlz_KwotaWal"
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle54.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Zaliczki_KwotaWal.DefaultCellStyle = DataGridViewCellStyle54
        Me.DGV_Zaliczki_KwotaWal.HeaderText = "Kwota wal"
        Me.DGV_Zaliczki_KwotaWal.Name = "DGV_Zaliczki_KwotaWal"
        Me.DGV_Zaliczki_KwotaWal.ReadOnly = True
        Me.DGV_Zaliczki_KwotaWal.Width = 5
        '
        'DGV_Podmioty_ID
        '
        Me.DGV_Podmioty_ID.DataPropertyName = "Pod_PodID"
        Me.DGV_Podmioty_ID.HeaderText = "ID"
        Me.DGV_Podmioty_ID.Name = "DGV_Podmioty_ID"
        Me.DGV_Podmioty_ID.ReadOnly = True
        Me.DGV_Podmioty_ID.Visible = False
        Me.DGV_Podmioty_ID.Width = 25
        '
        'DGV_Podmioty_PodTyp
        '
        Me.DGV_Podmioty_PodTyp.DataPropertyName = "Pod_PodmiotTyp"
        Me.DGV_Podmioty_PodTyp.HeaderText = "PodTyp"
        Me.DGV_Podmioty_PodTyp.Name = "DGV_Podmioty_PodTyp"
        Me.DGV_Podmioty_PodTyp.ReadOnly = True
        Me.DGV_Podmioty_PodTyp.Visible = False
        Me.DGV_Podmioty_PodTyp.Width = 55
        '
        'DGV_Podmioty_Podmiot
        '
        Me.DGV_Podmioty_Podmiot.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DGV_Podmioty_Podmiot.DataPropertyName = "Nazwa"
        DataGridViewCellStyle55.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGV_Podmioty_Podmiot.DefaultCellStyle = DataGridViewCellStyle55
        Me.DGV_Podmioty_Podmiot.HeaderText = "Pracownik"
        Me.DGV_Podmioty_Podmiot.Name = "DGV_Podmioty_Podmiot"
        Me.DGV_Podmioty_Podmiot.ReadOnly = True
        '
        'DGV_Podmioty_PodmiotKod
        '
        Me.DGV_Podmioty_PodmiotKod.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.DGV_Podmioty_PodmiotKod.DataPropertyName = "pod_kod"
        Me.DGV_Podmioty_PodmiotKod.HeaderText = "Kod"
        Me.DGV_Podmioty_PodmiotKod.Name = "DGV_Podmioty_PodmiotKod"
        Me.DGV_Podmioty_PodmiotKod.ReadOnly = True
        Me.DGV_Podmioty_PodmiotKod.Width = 5
        '
        'Button_Wczytaj
        '
        Me.Button_Wczytaj.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Wczytaj.Location = New System.Drawing.Point(12, 521)
        Me.Button_Wczytaj.Name = "Button_Wczytaj"
        Me.Button_Wczytaj.Size = New System.Drawing.Size(150, 23)
        Me.Button_Wczytaj.TabIndex = 102
        Me.Button_Wczytaj.Text = "Wczytaj plik KB TXT"
        Me.Button_Wczytaj.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(170, 525)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(79, 17)
        Me.CheckBox1.TabIndex = 103
        Me.CheckBox1.Text = "Cały folder"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox_Importuj_Dokument_RK
        '
        Me.CheckBox_Importuj_Dokument_RK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBox_Importuj_Dokument_RK.AutoSize = True
        Me.CheckBox_Importuj_Dokument_RK.Location = New System.Drawing.Point(262, 525)
        Me.CheckBox_Importuj_Dokument_RK.Name = "CheckBox_Importuj_Dokument_RK"
        Me.CheckBox_Importuj_Dokument_RK.Size = New System.Drawing.Size(140, 17)
        Me.CheckBox_Importuj_Dokument_RK.TabIndex = 104
        Me.CheckBox_Importuj_Dokument_RK.Text = "Importuj dokumenty RK"
        Me.CheckBox_Importuj_Dokument_RK.UseVisualStyleBackColor = True
        '
        'ComboBox_Rejestr
        '
        Me.ComboBox_Rejestr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_Rejestr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Rejestr.Location = New System.Drawing.Point(420, 522)
        Me.ComboBox_Rejestr.Name = "ComboBox_Rejestr"
        Me.ComboBox_Rejestr.Size = New System.Drawing.Size(220, 21)
        Me.ComboBox_Rejestr.TabIndex = 105
        '
        'ComboBox_Raport
        '
        Me.ComboBox_Raport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboBox_Raport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Raport.Location = New System.Drawing.Point(648, 522)
        Me.ComboBox_Raport.Name = "ComboBox_Raport"
        Me.ComboBox_Raport.Size = New System.Drawing.Size(140, 21)
        Me.ComboBox_Raport.TabIndex = 106
        '
        'Button_Zapisz
        '
        Me.Button_Zapisz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Zapisz.Enabled = False
        Me.Button_Zapisz.Location = New System.Drawing.Point(796, 521)
        Me.Button_Zapisz.Name = "Button_Zapisz"
        Me.Button_Zapisz.Size = New System.Drawing.Size(145, 23)
        Me.Button_Zapisz.TabIndex = 107
        Me.Button_Zapisz.Text = "Rozpocznij import"
        Me.Button_Zapisz.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(953, 584)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Button_Wczytaj)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CheckBox_Importuj_Dokument_RK)
        Me.Controls.Add(Me.ComboBox_Rejestr)
        Me.Controls.Add(Me.ComboBox_Raport)
        Me.Controls.Add(Me.Button_Zapisz)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = "Import VAT"
        Me.Controls.SetChildIndex(Me.SplitContainer1, 0)
        CType(Me.DGV_Podmioty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Delegacje, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_ZaliczkiDoRozliczenia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Zaliczki, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Button_DodajZaliczke As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents DGV_Podmioty As System.Windows.Forms.DataGridView
    Public WithEvents DGV_Delegacje As System.Windows.Forms.DataGridView
    Public WithEvents DGV_ZaliczkiDoRozliczenia As System.Windows.Forms.DataGridView
    Public WithEvents DGV_Zaliczki As System.Windows.Forms.DataGridView
    Public WithEvents Button_UsunZaliczke As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents Button_Odswiez As System.Windows.Forms.Button
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_Pracownika As System.Windows.Forms.RadioButton
    Public WithEvents Button_SzukajKasuj As System.Windows.Forms.Button
    Public WithEvents Button_Szukaj As System.Windows.Forms.Button
    Friend WithEvents TextBox_Szukaj As System.Windows.Forms.TextBox
    Friend WithEvents DGV_Delegacje_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Delegacje_Delegacja As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Delegacje_Data As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Delegacje_Kwota As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Delegacje_Waluta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Delegacje_KwotaWal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_ZaliczkiDoRozliczenia_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_ZaliczkiDoRozliczenia_Check As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DGV_ZaliczkiDoRozliczenia_Zaliczka As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_ZaliczkiDoRozliczenia_Data As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_ZaliczkiDoRozliczenia_Kwota As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_ZaliczkiDoRozliczenia_Waluta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_ZaliczkiDoRozliczenia_KwotaWal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Zaliczki_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Zaliczki_Check As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DGV_Zaliczki_Zaliczka As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Zaliczki_Data As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Zaliczki_Kwota As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Zaliczki_Waluta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Zaliczki_KwotaWal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Podmioty_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Podmioty_PodTyp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Podmioty_Podmiot As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV_Podmioty_PodmiotKod As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents Button_Wczytaj As System.Windows.Forms.Button
    Public WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Public WithEvents CheckBox_Importuj_Dokument_RK As System.Windows.Forms.CheckBox
    Public WithEvents ComboBox_Rejestr As System.Windows.Forms.ComboBox
    Public WithEvents ComboBox_Raport As System.Windows.Forms.ComboBox
    Public WithEvents Button_Zapisz As System.Windows.Forms.Button

End Class
