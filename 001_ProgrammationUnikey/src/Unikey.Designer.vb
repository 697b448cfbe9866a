<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Unikey
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Unikey))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.gp_Modules = New DevExpress.XtraEditors.GroupControl()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.lbl_SommeModules_STD = New DevExpress.XtraEditors.LabelControl()
        Me.txt_Resultat_SommeModule = New DevExpress.XtraEditors.TextEdit()
        Me.pan_UserMax = New DevExpress.XtraEditors.PanelControl()
        Me.spin_UserMax = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.chk_lst_Modules = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.btn_EffacerCle = New DevExpress.XtraEditors.SimpleButton()
        Me.btn_EcrireCle = New DevExpress.XtraEditors.SimpleButton()
        Me.gp_Application = New DevExpress.XtraEditors.GroupControl()
        Me.btn_Initialiser = New DevExpress.XtraEditors.SimpleButton()
        Me.RadioGroup1 = New DevExpress.XtraEditors.RadioGroup()
        Me.lbl_Cle_Init_Application = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl3 = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.lbl_Cle_Nb_Init = New DevExpress.XtraEditors.LabelControl()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.gp_Infos = New DevExpress.XtraEditors.GroupControl()
        Me.pan_NumSerie = New System.Windows.Forms.Panel()
        Me.txt_NumSerie = New DevExpress.XtraEditors.ButtonEdit()
        Me.lbl_NumSerie = New DevExpress.XtraEditors.LabelControl()
        Me.pan_TypeCle = New DevExpress.XtraEditors.PanelControl()
        Me.lbl_TypeCle = New DevExpress.XtraEditors.LabelControl()
        Me.btn_Refresh = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.gp_Modules, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gp_Modules.SuspendLayout()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.txt_Resultat_SommeModule.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pan_UserMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan_UserMax.SuspendLayout()
        CType(Me.spin_UserMax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk_lst_Modules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.gp_Application, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gp_Application.SuspendLayout()
        CType(Me.RadioGroup1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl3.SuspendLayout()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gp_Infos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gp_Infos.SuspendLayout()
        Me.pan_NumSerie.SuspendLayout()
        CType(Me.txt_NumSerie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pan_TypeCle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan_TypeCle.SuspendLayout()
        Me.SuspendLayout()
        '
        'gp_Modules
        '
        Me.gp_Modules.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gp_Modules.AppearanceCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.gp_Modules.AppearanceCaption.Options.UseFont = True
        Me.gp_Modules.AppearanceCaption.Options.UseForeColor = True
        Me.gp_Modules.CaptionImage = CType(resources.GetObject("gp_Modules.CaptionImage"), System.Drawing.Image)
        Me.gp_Modules.Controls.Add(Me.PanelControl2)
        Me.gp_Modules.Controls.Add(Me.pan_UserMax)
        Me.gp_Modules.Controls.Add(Me.chk_lst_Modules)
        Me.gp_Modules.Controls.Add(Me.PanelControl1)
        Me.gp_Modules.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gp_Modules.Location = New System.Drawing.Point(0, 225)
        Me.gp_Modules.Name = "gp_Modules"
        Me.gp_Modules.Size = New System.Drawing.Size(410, 382)
        Me.gp_Modules.TabIndex = 5
        Me.gp_Modules.Text = "ETAPE 3 : Modules disponibles"
        '
        'PanelControl2
        '
        Me.PanelControl2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PanelControl2.Appearance.Options.UseBackColor = True
        Me.PanelControl2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl2.Controls.Add(Me.lbl_SommeModules_STD)
        Me.PanelControl2.Controls.Add(Me.txt_Resultat_SommeModule)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl2.Location = New System.Drawing.Point(2, 305)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(406, 31)
        Me.PanelControl2.TabIndex = 16
        '
        'lbl_SommeModules_STD
        '
        Me.lbl_SommeModules_STD.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_SommeModules_STD.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.lbl_SommeModules_STD.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbl_SommeModules_STD.Location = New System.Drawing.Point(82, 3)
        Me.lbl_SommeModules_STD.Name = "lbl_SommeModules_STD"
        Me.lbl_SommeModules_STD.Size = New System.Drawing.Size(120, 25)
        Me.lbl_SommeModules_STD.TabIndex = 11
        Me.lbl_SommeModules_STD.Text = "Somme Modules : "
        '
        'txt_Resultat_SommeModule
        '
        Me.txt_Resultat_SommeModule.Location = New System.Drawing.Point(223, 2)
        Me.txt_Resultat_SommeModule.Name = "txt_Resultat_SommeModule"
        Me.txt_Resultat_SommeModule.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.txt_Resultat_SommeModule.Properties.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(98, Byte), Integer), CType(CType(67, Byte), Integer))
        Me.txt_Resultat_SommeModule.Properties.Appearance.Options.UseFont = True
        Me.txt_Resultat_SommeModule.Properties.Appearance.Options.UseForeColor = True
        Me.txt_Resultat_SommeModule.Properties.Appearance.Options.UseTextOptions = True
        Me.txt_Resultat_SommeModule.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txt_Resultat_SommeModule.Size = New System.Drawing.Size(83, 26)
        Me.txt_Resultat_SommeModule.TabIndex = 12
        '
        'pan_UserMax
        '
        Me.pan_UserMax.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pan_UserMax.Appearance.Options.UseBackColor = True
        Me.pan_UserMax.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pan_UserMax.Controls.Add(Me.spin_UserMax)
        Me.pan_UserMax.Controls.Add(Me.LabelControl1)
        Me.pan_UserMax.Dock = System.Windows.Forms.DockStyle.Top
        Me.pan_UserMax.Location = New System.Drawing.Point(2, 23)
        Me.pan_UserMax.Name = "pan_UserMax"
        Me.pan_UserMax.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.pan_UserMax.Size = New System.Drawing.Size(406, 37)
        Me.pan_UserMax.TabIndex = 15
        '
        'spin_UserMax
        '
        Me.spin_UserMax.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spin_UserMax.Location = New System.Drawing.Point(261, 5)
        Me.spin_UserMax.Name = "spin_UserMax"
        Me.spin_UserMax.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.spin_UserMax.Properties.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(117, Byte), Integer), CType(CType(166, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.spin_UserMax.Properties.Appearance.Options.UseFont = True
        Me.spin_UserMax.Properties.Appearance.Options.UseForeColor = True
        Me.spin_UserMax.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.spin_UserMax.Properties.Mask.EditMask = "n0"
        Me.spin_UserMax.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.spin_UserMax.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spin_UserMax.Size = New System.Drawing.Size(83, 26)
        Me.spin_UserMax.TabIndex = 15
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl1.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelControl1.Location = New System.Drawing.Point(20, 0)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(235, 37)
        Me.LabelControl1.TabIndex = 13
        Me.LabelControl1.Text = "Nombre d'utilisateurs max :"
        '
        'chk_lst_Modules
        '
        Me.chk_lst_Modules.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chk_lst_Modules.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.chk_lst_Modules.CheckOnClick = True
        Me.chk_lst_Modules.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1", "Multidoc"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("2", "Estimatif"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("4", "Quantitatif"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("8", "Digit"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("2048", "Planning"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("16", "Appel d'offre"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("32", "Bati-C"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("128", "Optigest - Module de BASE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("256", "Optigest - Module GESTION DE TEMPS"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1024", "Optigest - Module FACTURE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("512", "Optigest - Module SUIVI"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("4096", "OptiGest - Module CRC"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("16384", "Bimestim")})
        Me.chk_lst_Modules.Location = New System.Drawing.Point(84, 60)
        Me.chk_lst_Modules.Name = "chk_lst_Modules"
        Me.chk_lst_Modules.Size = New System.Drawing.Size(224, 239)
        Me.chk_lst_Modules.TabIndex = 9
        '
        'PanelControl1
        '
        Me.PanelControl1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PanelControl1.Appearance.Options.UseBackColor = True
        Me.PanelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl1.Controls.Add(Me.btn_EffacerCle)
        Me.PanelControl1.Controls.Add(Me.btn_EcrireCle)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl1.Location = New System.Drawing.Point(2, 336)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(406, 44)
        Me.PanelControl1.TabIndex = 3
        '
        'btn_EffacerCle
        '
        Me.btn_EffacerCle.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.btn_EffacerCle.Appearance.Options.UseFont = True
        Me.btn_EffacerCle.Image = CType(resources.GetObject("btn_EffacerCle.Image"), System.Drawing.Image)
        Me.btn_EffacerCle.Location = New System.Drawing.Point(5, 4)
        Me.btn_EffacerCle.Name = "btn_EffacerCle"
        Me.btn_EffacerCle.Size = New System.Drawing.Size(116, 37)
        Me.btn_EffacerCle.TabIndex = 19
        Me.btn_EffacerCle.Text = "Effacer la clé"
        '
        'btn_EcrireCle
        '
        Me.btn_EcrireCle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_EcrireCle.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_EcrireCle.Appearance.Options.UseFont = True
        Me.btn_EcrireCle.Image = CType(resources.GetObject("btn_EcrireCle.Image"), System.Drawing.Image)
        Me.btn_EcrireCle.Location = New System.Drawing.Point(287, 4)
        Me.btn_EcrireCle.Name = "btn_EcrireCle"
        Me.btn_EcrireCle.Size = New System.Drawing.Size(114, 37)
        Me.btn_EcrireCle.TabIndex = 18
        Me.btn_EcrireCle.Text = "Ecrire la clé"
        '
        'gp_Application
        '
        Me.gp_Application.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gp_Application.AppearanceCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.gp_Application.AppearanceCaption.Options.UseFont = True
        Me.gp_Application.AppearanceCaption.Options.UseForeColor = True
        Me.gp_Application.CaptionImage = My.Resources.Resources.box_software_16
        Me.gp_Application.Controls.Add(Me.btn_Initialiser)
        Me.gp_Application.Controls.Add(Me.RadioGroup1)
        Me.gp_Application.Controls.Add(Me.lbl_Cle_Init_Application)
        Me.gp_Application.Controls.Add(Me.PanelControl3)
        Me.gp_Application.Dock = System.Windows.Forms.DockStyle.Top
        Me.gp_Application.Location = New System.Drawing.Point(0, 103)
        Me.gp_Application.Name = "gp_Application"
        Me.gp_Application.Size = New System.Drawing.Size(410, 122)
        Me.gp_Application.TabIndex = 21
        Me.gp_Application.Text = "ETAPE 2 : Application"
        '
        'btn_Initialiser
        '
        Me.btn_Initialiser.Appearance.Options.UseTextOptions = True
        Me.btn_Initialiser.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.btn_Initialiser.Image = My.Resources.Resources.bookmarks_24
        Me.btn_Initialiser.Location = New System.Drawing.Point(225, 23)
        Me.btn_Initialiser.Name = "btn_Initialiser"
        Me.btn_Initialiser.Size = New System.Drawing.Size(178, 31)
        Me.btn_Initialiser.TabIndex = 20
        Me.btn_Initialiser.Tag = "Initialiser la clé pour {0}"
        Me.btn_Initialiser.Text = "Initialiser la clé pour {0}"
        '
        'RadioGroup1
        '
        Me.RadioGroup1.EditValue = CShort(1)
        Me.RadioGroup1.Location = New System.Drawing.Point(22, 53)
        Me.RadioGroup1.Name = "RadioGroup1"
        Me.RadioGroup1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.RadioGroup1.Properties.Appearance.Options.UseBackColor = True
        Me.RadioGroup1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RadioGroup1.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "Multidoc"), New DevExpress.XtraEditors.Controls.RadioGroupItem(2, "Optigest"), New DevExpress.XtraEditors.Controls.RadioGroupItem(3, "Bimestim")})
        Me.RadioGroup1.Size = New System.Drawing.Size(381, 28)
        Me.RadioGroup1.TabIndex = 19
        '
        'lbl_Cle_Init_Application
        '
        Me.lbl_Cle_Init_Application.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(77, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(183, Byte), Integer))
        Me.lbl_Cle_Init_Application.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbl_Cle_Init_Application.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Cle_Init_Application.Location = New System.Drawing.Point(2, 23)
        Me.lbl_Cle_Init_Application.Name = "lbl_Cle_Init_Application"
        Me.lbl_Cle_Init_Application.Size = New System.Drawing.Size(406, 25)
        Me.lbl_Cle_Init_Application.TabIndex = 18
        Me.lbl_Cle_Init_Application.Tag = "Cette clé a été initialisée pour {0}"
        Me.lbl_Cle_Init_Application.Text = "Cette clé a été initialisée pour {0}"
        '
        'PanelControl3
        '
        Me.PanelControl3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl3.Controls.Add(Me.LabelControl3)
        Me.PanelControl3.Controls.Add(Me.lbl_Cle_Nb_Init)
        Me.PanelControl3.Controls.Add(Me.PictureEdit1)
        Me.PanelControl3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl3.Location = New System.Drawing.Point(2, 83)
        Me.PanelControl3.Name = "PanelControl3"
        Me.PanelControl3.Size = New System.Drawing.Size(406, 37)
        Me.PanelControl3.TabIndex = 17
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(98, Byte), Integer), CType(CType(67, Byte), Integer))
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelControl3.Location = New System.Drawing.Point(54, 0)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(352, 18)
        Me.LabelControl3.TabIndex = 2
        Me.LabelControl3.Text = "Une clé ne peut être initialisée que 2 fois"
        '
        'lbl_Cle_Nb_Init
        '
        Me.lbl_Cle_Nb_Init.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cle_Nb_Init.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(98, Byte), Integer), CType(CType(67, Byte), Integer))
        Me.lbl_Cle_Nb_Init.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbl_Cle_Nb_Init.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lbl_Cle_Nb_Init.Location = New System.Drawing.Point(54, 18)
        Me.lbl_Cle_Nb_Init.Name = "lbl_Cle_Nb_Init"
        Me.lbl_Cle_Nb_Init.Size = New System.Drawing.Size(352, 19)
        Me.lbl_Cle_Nb_Init.TabIndex = 1
        Me.lbl_Cle_Nb_Init.Tag = "Cette clé a été initialisée {0} fois."
        Me.lbl_Cle_Nb_Init.Text = "Cette clé a été initialisée {0} fois."
        '
        'PictureEdit1
        '
        Me.PictureEdit1.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureEdit1.EditValue = My.Resources.Resources.sign_warning_24
        Me.PictureEdit1.Location = New System.Drawing.Point(0, 0)
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.PictureEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.PictureEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PictureEdit1.Properties.ShowCameraMenuItem = DevExpress.XtraEditors.Controls.CameraMenuItemVisibility.Auto
        Me.PictureEdit1.Size = New System.Drawing.Size(54, 37)
        Me.PictureEdit1.TabIndex = 0
        '
        'gp_Infos
        '
        Me.gp_Infos.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gp_Infos.AppearanceCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.gp_Infos.AppearanceCaption.Options.UseFont = True
        Me.gp_Infos.AppearanceCaption.Options.UseForeColor = True
        Me.gp_Infos.CaptionImage = CType(resources.GetObject("gp_Infos.CaptionImage"), System.Drawing.Image)
        Me.gp_Infos.Controls.Add(Me.pan_NumSerie)
        Me.gp_Infos.Controls.Add(Me.pan_TypeCle)
        Me.gp_Infos.Dock = System.Windows.Forms.DockStyle.Top
        Me.gp_Infos.Location = New System.Drawing.Point(0, 0)
        Me.gp_Infos.Name = "gp_Infos"
        Me.gp_Infos.Size = New System.Drawing.Size(410, 103)
        Me.gp_Infos.TabIndex = 2
        Me.gp_Infos.Text = "ETAPE 1 : Informations sur la clé"
        '
        'pan_NumSerie
        '
        Me.pan_NumSerie.Controls.Add(Me.txt_NumSerie)
        Me.pan_NumSerie.Controls.Add(Me.lbl_NumSerie)
        Me.pan_NumSerie.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pan_NumSerie.Location = New System.Drawing.Point(2, 61)
        Me.pan_NumSerie.Name = "pan_NumSerie"
        Me.pan_NumSerie.Padding = New System.Windows.Forms.Padding(2, 5, 2, 5)
        Me.pan_NumSerie.Size = New System.Drawing.Size(406, 40)
        Me.pan_NumSerie.TabIndex = 15
        '
        'txt_NumSerie
        '
        Me.txt_NumSerie.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_NumSerie.Location = New System.Drawing.Point(72, 5)
        Me.txt_NumSerie.Name = "txt_NumSerie"
        Me.txt_NumSerie.Properties.Appearance.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NumSerie.Properties.Appearance.Options.UseFont = True
        Me.txt_NumSerie.Properties.Appearance.Options.UseTextOptions = True
        Me.txt_NumSerie.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txt_NumSerie.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Copier", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, CType(resources.GetObject("txt_NumSerie.Properties.Buttons"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, "Copier le numéro de série", Nothing, Nothing, True)})
        Me.txt_NumSerie.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.txt_NumSerie.Size = New System.Drawing.Size(332, 32)
        Me.txt_NumSerie.TabIndex = 14
        '
        'lbl_NumSerie
        '
        Me.lbl_NumSerie.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_NumSerie.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.lbl_NumSerie.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbl_NumSerie.Dock = System.Windows.Forms.DockStyle.Left
        Me.lbl_NumSerie.Location = New System.Drawing.Point(2, 5)
        Me.lbl_NumSerie.Name = "lbl_NumSerie"
        Me.lbl_NumSerie.Size = New System.Drawing.Size(70, 30)
        Me.lbl_NumSerie.TabIndex = 8
        Me.lbl_NumSerie.Text = "N° Série"
        '
        'pan_TypeCle
        '
        Me.pan_TypeCle.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pan_TypeCle.Appearance.Options.UseBackColor = True
        Me.pan_TypeCle.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pan_TypeCle.Controls.Add(Me.lbl_TypeCle)
        Me.pan_TypeCle.Controls.Add(Me.btn_Refresh)
        Me.pan_TypeCle.Dock = System.Windows.Forms.DockStyle.Top
        Me.pan_TypeCle.Location = New System.Drawing.Point(2, 23)
        Me.pan_TypeCle.Name = "pan_TypeCle"
        Me.pan_TypeCle.Padding = New System.Windows.Forms.Padding(2)
        Me.pan_TypeCle.Size = New System.Drawing.Size(406, 38)
        Me.pan_TypeCle.TabIndex = 10
        '
        'lbl_TypeCle
        '
        Me.lbl_TypeCle.Appearance.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TypeCle.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(77, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(183, Byte), Integer))
        Me.lbl_TypeCle.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lbl_TypeCle.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lbl_TypeCle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TypeCle.Location = New System.Drawing.Point(2, 2)
        Me.lbl_TypeCle.Name = "lbl_TypeCle"
        Me.lbl_TypeCle.Size = New System.Drawing.Size(368, 34)
        Me.lbl_TypeCle.TabIndex = 1
        Me.lbl_TypeCle.Text = "TYPE DE CLE"
        '
        'btn_Refresh
        '
        Me.btn_Refresh.Dock = System.Windows.Forms.DockStyle.Right
        Me.btn_Refresh.Image = CType(resources.GetObject("btn_Refresh.Image"), System.Drawing.Image)
        Me.btn_Refresh.Location = New System.Drawing.Point(370, 2)
        Me.btn_Refresh.Name = "btn_Refresh"
        Me.btn_Refresh.Size = New System.Drawing.Size(34, 34)
        Me.btn_Refresh.TabIndex = 11
        '
        'Unikey
        '
        Me.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gp_Modules)
        Me.Controls.Add(Me.gp_Application)
        Me.Controls.Add(Me.gp_Infos)
        Me.Name = MSG_TITLE
        Me.Size = New System.Drawing.Size(410, 607)
        CType(Me.gp_Modules, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gp_Modules.ResumeLayout(False)
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        CType(Me.txt_Resultat_SommeModule.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pan_UserMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan_UserMax.ResumeLayout(False)
        CType(Me.spin_UserMax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk_lst_Modules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.gp_Application, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gp_Application.ResumeLayout(False)
        CType(Me.RadioGroup1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl3.ResumeLayout(False)
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gp_Infos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gp_Infos.ResumeLayout(False)
        Me.pan_NumSerie.ResumeLayout(False)
        CType(Me.txt_NumSerie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pan_TypeCle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan_TypeCle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents gp_Infos As DevExpress.XtraEditors.GroupControl
    Private WithEvents pan_NumSerie As System.Windows.Forms.Panel
    Private WithEvents txt_NumSerie As DevExpress.XtraEditors.ButtonEdit
    Private WithEvents lbl_NumSerie As DevExpress.XtraEditors.LabelControl
    Private WithEvents pan_TypeCle As DevExpress.XtraEditors.PanelControl
    Private WithEvents lbl_TypeCle As DevExpress.XtraEditors.LabelControl
    Private WithEvents btn_Refresh As DevExpress.XtraEditors.SimpleButton
    Private WithEvents gp_Modules As DevExpress.XtraEditors.GroupControl
    Private WithEvents lbl_SommeModules_STD As DevExpress.XtraEditors.LabelControl
    Private WithEvents chk_lst_Modules As DevExpress.XtraEditors.CheckedListBoxControl
    Private WithEvents btn_EffacerCle As DevExpress.XtraEditors.SimpleButton
    Private WithEvents btn_EcrireCle As DevExpress.XtraEditors.SimpleButton
    Private WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Private WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Private WithEvents pan_UserMax As DevExpress.XtraEditors.PanelControl
    Private WithEvents spin_UserMax As DevExpress.XtraEditors.SpinEdit
    Private WithEvents txt_Resultat_SommeModule As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Private WithEvents gp_Application As DevExpress.XtraEditors.GroupControl
    Friend WithEvents PanelControl3 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbl_Cle_Nb_Init As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents btn_Initialiser As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents RadioGroup1 As DevExpress.XtraEditors.RadioGroup
    Private WithEvents lbl_Cle_Init_Application As DevExpress.XtraEditors.LabelControl

End Class
