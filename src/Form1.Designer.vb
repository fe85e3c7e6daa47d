Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.Opciones = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.busqueda_rapida1 = New System.Windows.Forms.ToolStripTextBox()
        Me.BTNbusqueda_rapida = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.av_check_SEM = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.av_limit = New System.Windows.Forms.DomainUpDown()
        Me.av_ComboBox = New System.Windows.Forms.ComboBox()
        Me.av_busqueda = New System.Windows.Forms.Button()
        Me.av_check_EP = New System.Windows.Forms.CheckBox()
        Me.av_check_CBA = New System.Windows.Forms.CheckBox()
        Me.av_check_RV = New System.Windows.Forms.CheckBox()
        Me.av_check_DBA = New System.Windows.Forms.CheckBox()
        Me.av_TextBox = New System.Windows.Forms.TextBox()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.list_iconos1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.image_libros = New System.Windows.Forms.ImageList(Me.components)
        Me.menu_copiar1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SeleccionarTodo = New System.Windows.Forms.ToolStripMenuItem()
        Me.copiar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.menu_copiar1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator7, Me.Opciones, Me.ToolStripSeparator2, Me.ToolStripButton3, Me.ToolStripSeparator5, Me.ToolStripButton4, Me.ToolStripSeparator1, Me.busqueda_rapida1, Me.BTNbusqueda_rapida, Me.ToolStripSeparator4, Me.ToolStripButton2, Me.ToolStripButton8, Me.ToolStripSeparator8, Me.ToolStripButton7, Me.ToolStripSeparator6})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(952, 39)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = My.Resources.Resources.home
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(68, 36)
        Me.ToolStripButton1.Text = "Inicio"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 39)
        '
        'Opciones
        '
        Me.Opciones.Image = My.Resources.Resources.opciones
        Me.Opciones.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Opciones.Name = "Opciones"
        Me.Opciones.Size = New System.Drawing.Size(87, 36)
        Me.Opciones.Text = "Opciones"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = My.Resources.Resources.previous
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(123, 36)
        Me.ToolStripButton3.Text = "Capítulo anterior"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Image = My.Resources.Resources._next
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(128, 36)
        Me.ToolStripButton4.Text = "Capítulo siguiente"
        Me.ToolStripButton4.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'busqueda_rapida1
        '
        Me.busqueda_rapida1.Name = "busqueda_rapida1"
        Me.busqueda_rapida1.Size = New System.Drawing.Size(100, 39)
        Me.busqueda_rapida1.Text = "búsqueda rápida"
        Me.busqueda_rapida1.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BTNbusqueda_rapida
        '
        Me.BTNbusqueda_rapida.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BTNbusqueda_rapida.Image = My.Resources.Resources.search_icon
        Me.BTNbusqueda_rapida.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BTNbusqueda_rapida.Name = "BTNbusqueda_rapida"
        Me.BTNbusqueda_rapida.Size = New System.Drawing.Size(36, 36)
        Me.BTNbusqueda_rapida.Text = "ToolStripButton2"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton2.Image = My.Resources.Resources.Logo_P7_solo
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(103, 36)
        Me.ToolStripButton2.Text = "Acerca de..."
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Image = My.Resources.Resources.search_inside
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(164, 36)
        Me.ToolStripButton8.Text = "Buscar en Pestaña actual"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = My.Resources.Resources.printer2
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton7.Text = "Imprimir Pestaña actual"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 39)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 42)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        Me.SplitContainer1.Panel1MinSize = 320
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(952, 600)
        Me.SplitContainer1.SplitterDistance = 320
        Me.SplitContainer1.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.RichTextBox2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.ShapeContainer1)
        Me.Panel1.Location = New System.Drawing.Point(4, 301)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(316, 131)
        Me.Panel1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(3, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Información"
        '
        'RichTextBox2
        '
        Me.RichTextBox2.AcceptsTab = True
        Me.RichTextBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox2.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.RichTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox2.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox2.Location = New System.Drawing.Point(99, 20)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(211, 103)
        Me.RichTextBox2.TabIndex = 3
        Me.RichTextBox2.Text = ""
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(4, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(88, 105)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(314, 129)
        Me.ShapeContainer1.TabIndex = 5
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape1
        '
        Me.RectangleShape1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(314, 17)
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton5, Me.ToolStripSeparator3, Me.ToolStripButton6})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(320, 25)
        Me.ToolStrip2.TabIndex = 3
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Image = My.Resources.Resources.contract
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(95, 22)
        Me.ToolStripButton5.Text = "Contraer todo"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.Image = My.Resources.Resources.expandIcon
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(94, 22)
        Me.ToolStripButton6.Text = "Expandir todo"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.av_check_SEM)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.av_limit)
        Me.GroupBox1.Controls.Add(Me.av_ComboBox)
        Me.GroupBox1.Controls.Add(Me.av_busqueda)
        Me.GroupBox1.Controls.Add(Me.av_check_EP)
        Me.GroupBox1.Controls.Add(Me.av_check_CBA)
        Me.GroupBox1.Controls.Add(Me.av_check_RV)
        Me.GroupBox1.Controls.Add(Me.av_check_DBA)
        Me.GroupBox1.Controls.Add(Me.av_TextBox)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 439)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(320, 161)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Búsqueda"
        '
        'av_check_SEM
        '
        Me.av_check_SEM.AutoSize = True
        Me.av_check_SEM.Checked = True
        Me.av_check_SEM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.av_check_SEM.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.av_check_SEM.ForeColor = System.Drawing.Color.RoyalBlue
        Me.av_check_SEM.Location = New System.Drawing.Point(6, 130)
        Me.av_check_SEM.Name = "av_check_SEM"
        Me.av_check_SEM.Size = New System.Drawing.Size(197, 19)
        Me.av_check_SEM.TabIndex = 11
        Me.av_check_SEM.Text = "Búsqueda por Raiz Semántica"
        Me.av_check_SEM.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(166, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(148, 15)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Resultados por colección"
        '
        'av_limit
        '
        Me.av_limit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.av_limit.BackColor = System.Drawing.Color.White
        Me.av_limit.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.av_limit.Items.Add("100")
        Me.av_limit.Items.Add("75")
        Me.av_limit.Items.Add("50")
        Me.av_limit.Items.Add("25")
        Me.av_limit.Items.Add("10")
        Me.av_limit.Location = New System.Drawing.Point(207, 83)
        Me.av_limit.Name = "av_limit"
        Me.av_limit.ReadOnly = True
        Me.av_limit.Size = New System.Drawing.Size(105, 21)
        Me.av_limit.TabIndex = 9
        Me.av_limit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'av_ComboBox
        '
        Me.av_ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.av_ComboBox.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.av_ComboBox.FormattingEnabled = True
        Me.av_ComboBox.Items.AddRange(New Object() {"Palabras en cualquier orden", "Palabras en orden exacto"})
        Me.av_ComboBox.Location = New System.Drawing.Point(144, 20)
        Me.av_ComboBox.Name = "av_ComboBox"
        Me.av_ComboBox.Size = New System.Drawing.Size(171, 23)
        Me.av_ComboBox.TabIndex = 8
        '
        'av_busqueda
        '
        Me.av_busqueda.BackColor = System.Drawing.Color.White
        Me.av_busqueda.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.av_busqueda.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.av_busqueda.ForeColor = System.Drawing.Color.Black
        Me.av_busqueda.Location = New System.Drawing.Point(207, 117)
        Me.av_busqueda.Name = "av_busqueda"
        Me.av_busqueda.Size = New System.Drawing.Size(108, 41)
        Me.av_busqueda.TabIndex = 5
        Me.av_busqueda.Text = "Comenzar la Búsqueda"
        Me.av_busqueda.UseVisualStyleBackColor = False
        '
        'av_check_EP
        '
        Me.av_check_EP.AutoSize = True
        Me.av_check_EP.Checked = True
        Me.av_check_EP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.av_check_EP.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.av_check_EP.Location = New System.Drawing.Point(6, 100)
        Me.av_check_EP.Name = "av_check_EP"
        Me.av_check_EP.Size = New System.Drawing.Size(136, 19)
        Me.av_check_EP.TabIndex = 4
        Me.av_check_EP.Text = "Espíritu de Profecía"
        Me.av_check_EP.UseVisualStyleBackColor = True
        '
        'av_check_CBA
        '
        Me.av_check_CBA.AutoSize = True
        Me.av_check_CBA.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.av_check_CBA.Location = New System.Drawing.Point(6, 83)
        Me.av_check_CBA.Name = "av_check_CBA"
        Me.av_check_CBA.Size = New System.Drawing.Size(134, 19)
        Me.av_check_CBA.TabIndex = 3
        Me.av_check_CBA.Text = "Comentario Bíblico"
        Me.av_check_CBA.UseVisualStyleBackColor = True
        '
        'av_check_RV
        '
        Me.av_check_RV.AutoSize = True
        Me.av_check_RV.Checked = True
        Me.av_check_RV.CheckState = System.Windows.Forms.CheckState.Checked
        Me.av_check_RV.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.av_check_RV.Location = New System.Drawing.Point(6, 66)
        Me.av_check_RV.Name = "av_check_RV"
        Me.av_check_RV.Size = New System.Drawing.Size(109, 19)
        Me.av_check_RV.TabIndex = 2
        Me.av_check_RV.Text = "Biblia RV 1960"
        Me.av_check_RV.UseVisualStyleBackColor = True
        '
        'av_check_DBA
        '
        Me.av_check_DBA.AutoSize = True
        Me.av_check_DBA.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.av_check_DBA.Location = New System.Drawing.Point(6, 50)
        Me.av_check_DBA.Name = "av_check_DBA"
        Me.av_check_DBA.Size = New System.Drawing.Size(130, 19)
        Me.av_check_DBA.TabIndex = 1
        Me.av_check_DBA.Text = "Diccionario Bíblico"
        Me.av_check_DBA.UseVisualStyleBackColor = True
        '
        'av_TextBox
        '
        Me.av_TextBox.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.av_TextBox.Location = New System.Drawing.Point(9, 21)
        Me.av_TextBox.Name = "av_TextBox"
        Me.av_TextBox.Size = New System.Drawing.Size(131, 21)
        Me.av_TextBox.TabIndex = 0
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(4, 28)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(316, 266)
        Me.TreeView1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Font = New System.Drawing.Font("MS Reference Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.ImageList = Me.list_iconos1
        Me.TabControl1.ItemSize = New System.Drawing.Size(64, 24)
        Me.TabControl1.Location = New System.Drawing.Point(4, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(621, 597)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.Tag = "Null|"
        '
        'TabPage1
        '
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.RichTextBox1)
        Me.TabPage1.ImageIndex = 1
        Me.TabPage1.Location = New System.Drawing.Point(4, 28)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(613, 565)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "0"
        Me.TabPage1.Text = "Inicio"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.RichTextBox1.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RichTextBox1.Size = New System.Drawing.Size(607, 559)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.TabStop = False
        Me.RichTextBox1.Text = ""
        '
        'list_iconos1
        '
        Me.list_iconos1.ImageStream = CType(resources.GetObject("list_iconos1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.list_iconos1.TransparentColor = System.Drawing.Color.Transparent
        Me.list_iconos1.Images.SetKeyName(0, "close_button.gif")
        Me.list_iconos1.Images.SetKeyName(1, "home.png")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackgroundImage = My.Resources.Resources.lines2
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 644)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(952, 22)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(111, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'image_libros
        '
        Me.image_libros.ImageStream = CType(resources.GetObject("image_libros.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.image_libros.TransparentColor = System.Drawing.Color.Transparent
        Me.image_libros.Images.SetKeyName(0, "el camino a cristo.jpg")
        Me.image_libros.Images.SetKeyName(1, "CBA.jpg")
        Me.image_libros.Images.SetKeyName(2, "diccionarioadv.jpg")
        Me.image_libros.Images.SetKeyName(3, "alza tus ojos.jpg")
        Me.image_libros.Images.SetKeyName(4, "a fin de conocerle.jpg")
        Me.image_libros.Images.SetKeyName(5, "cada dia con Dios.jpg")
        Me.image_libros.Images.SetKeyName(6, "conducción del niño.jpg")
        Me.image_libros.Images.SetKeyName(7, "conflicto y valor.jpg")
        Me.image_libros.Images.SetKeyName(8, "consejo para los maestros.jpg")
        Me.image_libros.Images.SetKeyName(9, "consejo regimen alimenticio.jpg")
        Me.image_libros.Images.SetKeyName(10, "consejo escuela sabatica.jpg")
        Me.image_libros.Images.SetKeyName(11, "consejo sobre la salud.jpg")
        Me.image_libros.Images.SetKeyName(12, "consejo sobre la mayordomia cristiana.jpg")
        Me.image_libros.Images.SetKeyName(13, "Dios nos cuida.jpg")
        Me.image_libros.Images.SetKeyName(14, "El evangelismo.jpg")
        Me.image_libros.Images.SetKeyName(15, "el hogar cristiano.jpg")
        Me.image_libros.Images.SetKeyName(16, "el ministerio de la curación.jpg")
        Me.image_libros.Images.SetKeyName(17, "el ministerio de la alimentacion saludable.jpg")
        Me.image_libros.Images.SetKeyName(18, "el ministerio de la bondad.jpg")
        Me.image_libros.Images.SetKeyName(19, "el colportor evangelico.jpg")
        Me.image_libros.Images.SetKeyName(20, "el discurso maestro de jesucristo.jpg")
        Me.image_libros.Images.SetKeyName(21, "En lugares celestiales.jpg")
        Me.image_libros.Images.SetKeyName(22, "Eventos de los últimos días.jpg")
        Me.image_libros.Images.SetKeyName(23, "exaltad a jesus.jpg")
        Me.image_libros.Images.SetKeyName(24, "fe y obras.jpg")
        Me.image_libros.Images.SetKeyName(25, "felicidad y armonia en el hogar.jpg")
        Me.image_libros.Images.SetKeyName(26, "patriarcas y profetas.jpg")
        Me.image_libros.Images.SetKeyName(27, "joyas de los testimonios.jpg")
        Me.image_libros.Images.SetKeyName(28, "la educacion.jpg")
        Me.image_libros.Images.SetKeyName(29, "la fe por la cual vivo.jpg")
        Me.image_libros.Images.SetKeyName(30, "la historia de la redención.jpg")
        Me.image_libros.Images.SetKeyName(31, "la historia de los profetas y reyes.jpg")
        Me.image_libros.Images.SetKeyName(32, "la iglesia remanente.jpg")
        Me.image_libros.Images.SetKeyName(33, "la temperancia.jpg")
        Me.image_libros.Images.SetKeyName(34, "la voz.jpg")
        Me.image_libros.Images.SetKeyName(35, "hechos de los apostoles.jpg")
        Me.image_libros.Images.SetKeyName(36, "maranata el señor viene.jpg")
        Me.image_libros.Images.SetKeyName(37, "mesaje para los jovenes.jpg")
        Me.image_libros.Images.SetKeyName(38, "mensajes selectos.jpg")
        Me.image_libros.Images.SetKeyName(39, "mente caracter y personalidad.jpg")
        Me.image_libros.Images.SetKeyName(40, "notas biograficas.jpg")
        Me.image_libros.Images.SetKeyName(41, "obreros evangelicos.jpg")
        Me.image_libros.Images.SetKeyName(42, "palabras de vida del gran maestro.jpg")
        Me.image_libros.Images.SetKeyName(43, "reavivamientos modernos.jpg")
        Me.image_libros.Images.SetKeyName(44, "recibireis poder.jpg")
        Me.image_libros.Images.SetKeyName(45, "reflejemos a jesus.jpg")
        Me.image_libros.Images.SetKeyName(46, "conflicto de los siglos.jpg")
        Me.image_libros.Images.SetKeyName(47, "servicio cristiano eficaz.jpg")
        Me.image_libros.Images.SetKeyName(48, "testimonio conducta sexual.jpg")
        Me.image_libros.Images.SetKeyName(49, "testimonio para los ministros.jpg")
        Me.image_libros.Images.SetKeyName(50, "testimonios selectos.jpg")
        Me.image_libros.Images.SetKeyName(51, "un llamado al evangelismo medico.jpg")
        Me.image_libros.Images.SetKeyName(52, "libros ep.jpg")
        Me.image_libros.Images.SetKeyName(53, "biblia.jpg")
        Me.image_libros.Images.SetKeyName(54, "hijos e hijas de Dios.jpg")
        Me.image_libros.Images.SetKeyName(55, "cristo en su santuario.jpg")
        Me.image_libros.Images.SetKeyName(56, "primeros escritos.jpg")
        Me.image_libros.Images.SetKeyName(57, "maravillosa gracia.jpg")
        Me.image_libros.Images.SetKeyName(58, "deseado de todas las gentes.jpg")
        '
        'menu_copiar1
        '
        Me.menu_copiar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SeleccionarTodo, Me.copiar})
        Me.menu_copiar1.Name = "menu_copiar1"
        Me.menu_copiar1.Size = New System.Drawing.Size(165, 48)
        '
        'SeleccionarTodo
        '
        Me.SeleccionarTodo.Image = My.Resources.Resources.selectall2
        Me.SeleccionarTodo.Name = "SeleccionarTodo"
        Me.SeleccionarTodo.Size = New System.Drawing.Size(164, 22)
        Me.SeleccionarTodo.Text = "Seleccionar todo"
        '
        'copiar
        '
        Me.copiar.Image = My.Resources.Resources.copy_icon
        Me.copiar.Name = "copiar"
        Me.copiar.Size = New System.Drawing.Size(164, 22)
        Me.copiar.Text = "Copiar"
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = My.Resources.Resources.mac_back
        Me.ClientSize = New System.Drawing.Size(952, 666)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(960, 550)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Biblioteca Cristiana Adventista 2011  - www.biblioteca-web.example -"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.menu_copiar1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
