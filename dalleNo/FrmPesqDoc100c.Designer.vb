<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmPesqDoc100c
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPesqDoc100c))
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.panelConfigHeader = New System.Windows.Forms.Panel()
        Me.label3 = New System.Windows.Forms.Label()
        Me.panelSql = New System.Windows.Forms.Panel()
        Me.txtAgregNome = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.gradientPanel9 = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GradientPanel1 = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.gradientPanel5 = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.label23 = New System.Windows.Forms.Label()
        Me.label22 = New System.Windows.Forms.Label()
        Me.label21 = New System.Windows.Forms.Label()
        Me.label20 = New System.Windows.Forms.Label()
        Me.panelConfigHeader.SuspendLayout()
        Me.panelSql.SuspendLayout()
        CType(Me.txtAgregNome, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gradientPanel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gradientPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imageList1
        '
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.imageList1.Images.SetKeyName(0, "information 16x16.png")
        Me.imageList1.Images.SetKeyName(1, "Aviso 16x16.png")
        Me.imageList1.Images.SetKeyName(2, "Erro 16x16.png")
        Me.imageList1.Images.SetKeyName(3, "if_Info_Circle_Symbol_Information_Letter_1396823 16x16.png")
        Me.imageList1.Images.SetKeyName(4, "if_Error_381599 16x16.png")
        Me.imageList1.Images.SetKeyName(5, "if_weather_48_2682803 16x16.png")
        '
        'panelConfigHeader
        '
        Me.panelConfigHeader.BackColor = System.Drawing.Color.White
        Me.panelConfigHeader.Controls.Add(Me.label3)
        Me.panelConfigHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelConfigHeader.Location = New System.Drawing.Point(0, 0)
        Me.panelConfigHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.panelConfigHeader.Name = "panelConfigHeader"
        Me.panelConfigHeader.Size = New System.Drawing.Size(1213, 36)
        Me.panelConfigHeader.TabIndex = 9
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.label3.ImageIndex = 0
        Me.label3.ImageList = Me.imageList1
        Me.label3.Location = New System.Drawing.Point(21, 9)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(428, 17)
        Me.label3.TabIndex = 1
        Me.label3.Text = "     Configuração da Pesquisa de Documentos Comerciais do Sage 100c"
        '
        'panelSql
        '
        Me.panelSql.Controls.Add(Me.txtAgregNome)
        Me.panelSql.Controls.Add(Me.gradientPanel9)
        Me.panelSql.Controls.Add(Me.Label2)
        Me.panelSql.Controls.Add(Me.GradientPanel1)
        Me.panelSql.Controls.Add(Me.gradientPanel5)
        Me.panelSql.Controls.Add(Me.Label1)
        Me.panelSql.Controls.Add(Me.label23)
        Me.panelSql.Controls.Add(Me.label22)
        Me.panelSql.Controls.Add(Me.label21)
        Me.panelSql.Controls.Add(Me.label20)
        Me.panelSql.Location = New System.Drawing.Point(9, 51)
        Me.panelSql.Margin = New System.Windows.Forms.Padding(0)
        Me.panelSql.Name = "panelSql"
        Me.panelSql.Size = New System.Drawing.Size(1173, 414)
        Me.panelSql.TabIndex = 10
        '
        'txtAgregNome
        '
        Me.txtAgregNome.BeforeTouchSize = New System.Drawing.Size(375, 22)
        Me.txtAgregNome.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.txtAgregNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgregNome.Location = New System.Drawing.Point(51, 233)
        Me.txtAgregNome.Metrocolor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtAgregNome.Name = "txtAgregNome"
        Me.txtAgregNome.Size = New System.Drawing.Size(375, 22)
        Me.txtAgregNome.Style = Syncfusion.Windows.Forms.Tools.TextBoxExt.theme.Metro
        Me.txtAgregNome.TabIndex = 46
        '
        'gradientPanel9
        '
        Me.gradientPanel9.BorderColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.gradientPanel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gradientPanel9.Location = New System.Drawing.Point(975, 13)
        Me.gradientPanel9.Name = "gradientPanel9"
        Me.gradientPanel9.Size = New System.Drawing.Size(170, 314)
        Me.gradientPanel9.TabIndex = 45
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(184, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 16)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Tabelas de extensão a incluir"
        '
        'GradientPanel1
        '
        Me.GradientPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GradientPanel1.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.GradientPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GradientPanel1.BorderSides = System.Windows.Forms.Border3DSide.Top
        Me.GradientPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GradientPanel1.Location = New System.Drawing.Point(187, 113)
        Me.GradientPanel1.Name = "GradientPanel1"
        Me.GradientPanel1.Size = New System.Drawing.Size(660, 3)
        Me.GradientPanel1.TabIndex = 43
        '
        'gradientPanel5
        '
        Me.gradientPanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gradientPanel5.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.gradientPanel5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gradientPanel5.BorderSides = System.Windows.Forms.Border3DSide.Top
        Me.gradientPanel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gradientPanel5.Location = New System.Drawing.Point(187, 29)
        Me.gradientPanel5.Name = "gradientPanel5"
        Me.gradientPanel5.Size = New System.Drawing.Size(660, 3)
        Me.gradientPanel5.TabIndex = 42
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(184, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(213, 16)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Tabelas de campos livres a incluir"
        '
        'label23
        '
        Me.label23.AutoSize = True
        Me.label23.Location = New System.Drawing.Point(21, 131)
        Me.label23.Name = "label23"
        Me.label23.Size = New System.Drawing.Size(78, 13)
        Me.label23.TabIndex = 18
        Me.label23.Text = "Base de dados"
        '
        'label22
        '
        Me.label22.AutoSize = True
        Me.label22.Location = New System.Drawing.Point(21, 103)
        Me.label22.Name = "label22"
        Me.label22.Size = New System.Drawing.Size(53, 13)
        Me.label22.TabIndex = 16
        Me.label22.Text = "Password"
        '
        'label21
        '
        Me.label21.AutoSize = True
        Me.label21.Location = New System.Drawing.Point(21, 73)
        Me.label21.Name = "label21"
        Me.label21.Size = New System.Drawing.Size(50, 13)
        Me.label21.TabIndex = 14
        Me.label21.Text = "Utilizador"
        '
        'label20
        '
        Me.label20.AutoSize = True
        Me.label20.Location = New System.Drawing.Point(25, 45)
        Me.label20.Name = "label20"
        Me.label20.Size = New System.Drawing.Size(46, 13)
        Me.label20.TabIndex = 12
        Me.label20.Text = "Servidor"
        '
        'FrmPesqDoc100c
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1213, 474)
        Me.Controls.Add(Me.panelSql)
        Me.Controls.Add(Me.panelConfigHeader)
        Me.Name = "FrmPesqDoc100c"
        Me.Text = "FrmPesqDoc100c"
        Me.panelConfigHeader.ResumeLayout(False)
        Me.panelConfigHeader.PerformLayout()
        Me.panelSql.ResumeLayout(False)
        Me.panelSql.PerformLayout()
        CType(Me.txtAgregNome, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gradientPanel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gradientPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents imageList1 As ImageList
    Private WithEvents panelConfigHeader As Panel
    Private WithEvents label3 As Label
    Private WithEvents panelSql As Panel
    Private WithEvents label23 As Label
    Private WithEvents label22 As Label
    Private WithEvents label21 As Label
    Private WithEvents label20 As Label
    Private WithEvents txtAgregNome As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Private WithEvents gradientPanel9 As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents Label2 As Label
    Private WithEvents GradientPanel1 As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents gradientPanel5 As Syncfusion.Windows.Forms.Tools.GradientPanel
    Private WithEvents Label1 As Label
End Class
