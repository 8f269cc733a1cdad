<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPesqDocumentos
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPesqDocumentos))
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.panelDiagHeader = New System.Windows.Forms.Panel()
        Me.label3 = New System.Windows.Forms.Label()
        Me.pnlDiagComandos = New System.Windows.Forms.Panel()
        Me.PnlRange = New System.Windows.Forms.Panel()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.AutoLabel1 = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.PnlComandos = New System.Windows.Forms.Panel()
        Me.BtSave = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.BtSaveAs = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.BtSearch = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.BtDelete = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.PnlMargemDir = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComboBoxAdvBound = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv()
        Me.SplitContainerAdv1 = New Syncfusion.Windows.Forms.Tools.SplitContainerAdv()
        Me.GridGroupingControl1 = New Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.GridGroupingControl2 = New Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.BtImprimir = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.BtExpExcel = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ImlBotoes = New System.Windows.Forms.ImageList(Me.components)
        Me.panelDiagHeader.SuspendLayout()
        Me.pnlDiagComandos.SuspendLayout()
        Me.PnlRange.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlComandos.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.ComboBoxAdvBound, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerAdv1.Panel1.SuspendLayout()
        Me.SplitContainerAdv1.Panel2.SuspendLayout()
        Me.SplitContainerAdv1.SuspendLayout()
        CType(Me.GridGroupingControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.GridGroupingControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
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
        'panelDiagHeader
        '
        Me.panelDiagHeader.BackColor = System.Drawing.Color.White
        Me.panelDiagHeader.Controls.Add(Me.label3)
        Me.panelDiagHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelDiagHeader.Location = New System.Drawing.Point(0, 0)
        Me.panelDiagHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.panelDiagHeader.Name = "panelDiagHeader"
        Me.panelDiagHeader.Size = New System.Drawing.Size(1139, 36)
        Me.panelDiagHeader.TabIndex = 116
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
        Me.label3.Size = New System.Drawing.Size(243, 17)
        Me.label3.TabIndex = 1
        Me.label3.Text = "     Pesquisa de Documentos Comerciais"
        '
        'pnlDiagComandos
        '
        Me.pnlDiagComandos.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.pnlDiagComandos.Controls.Add(Me.PnlRange)
        Me.pnlDiagComandos.Controls.Add(Me.PnlComandos)
        Me.pnlDiagComandos.Controls.Add(Me.PnlMargemDir)
        Me.pnlDiagComandos.Controls.Add(Me.Panel1)
        Me.pnlDiagComandos.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDiagComandos.Location = New System.Drawing.Point(0, 36)
        Me.pnlDiagComandos.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlDiagComandos.Name = "pnlDiagComandos"
        Me.pnlDiagComandos.Size = New System.Drawing.Size(1139, 36)
        Me.pnlDiagComandos.TabIndex = 117
        '
        'PnlRange
        '
        Me.PnlRange.Controls.Add(Me.TrackBar1)
        Me.PnlRange.Controls.Add(Me.AutoLabel1)
        Me.PnlRange.Dock = System.Windows.Forms.DockStyle.Right
        Me.PnlRange.Location = New System.Drawing.Point(508, 0)
        Me.PnlRange.Name = "PnlRange"
        Me.PnlRange.Size = New System.Drawing.Size(242, 36)
        Me.PnlRange.TabIndex = 11
        '
        'TrackBar1
        '
        Me.TrackBar1.LargeChange = 500
        Me.TrackBar1.Location = New System.Drawing.Point(3, 6)
        Me.TrackBar1.Maximum = 4000
        Me.TrackBar1.Minimum = 1
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(156, 45)
        Me.TrackBar1.SmallChange = 100
        Me.TrackBar1.TabIndex = 13
        Me.TrackBar1.TickFrequency = 200
        Me.TrackBar1.Value = 100
        '
        'AutoLabel1
        '
        Me.AutoLabel1.Location = New System.Drawing.Point(164, 11)
        Me.AutoLabel1.Name = "AutoLabel1"
        Me.AutoLabel1.Size = New System.Drawing.Size(70, 13)
        Me.AutoLabel1.TabIndex = 1
        Me.AutoLabel1.Text = "Primeiros 100"
        '
        'PnlComandos
        '
        Me.PnlComandos.Controls.Add(Me.BtSave)
        Me.PnlComandos.Controls.Add(Me.BtSaveAs)
        Me.PnlComandos.Controls.Add(Me.BtSearch)
        Me.PnlComandos.Controls.Add(Me.BtDelete)
        Me.PnlComandos.Dock = System.Windows.Forms.DockStyle.Right
        Me.PnlComandos.Location = New System.Drawing.Point(750, 0)
        Me.PnlComandos.Name = "PnlComandos"
        Me.PnlComandos.Size = New System.Drawing.Size(367, 36)
        Me.PnlComandos.TabIndex = 10
        '
        'BtSave
        '
        Me.BtSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtSave.BeforeTouchSize = New System.Drawing.Size(90, 36)
        Me.BtSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtSave.ForeColor = System.Drawing.Color.White
        Me.BtSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtSave.IsBackStageButton = False
        Me.BtSave.Location = New System.Drawing.Point(0, 0)
        Me.BtSave.Name = "BtSave"
        Me.BtSave.Size = New System.Drawing.Size(90, 36)
        Me.BtSave.TabIndex = 10
        Me.BtSave.Text = "Gravar"
        '
        'BtSaveAs
        '
        Me.BtSaveAs.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtSaveAs.BeforeTouchSize = New System.Drawing.Size(90, 36)
        Me.BtSaveAs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtSaveAs.ForeColor = System.Drawing.Color.White
        Me.BtSaveAs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtSaveAs.IsBackStageButton = False
        Me.BtSaveAs.Location = New System.Drawing.Point(91, 0)
        Me.BtSaveAs.Name = "BtSaveAs"
        Me.BtSaveAs.Size = New System.Drawing.Size(90, 36)
        Me.BtSaveAs.TabIndex = 9
        Me.BtSaveAs.Text = "Gravar como..."
        '
        'BtSearch
        '
        Me.BtSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtSearch.BeforeTouchSize = New System.Drawing.Size(90, 36)
        Me.BtSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtSearch.ForeColor = System.Drawing.Color.White
        Me.BtSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtSearch.IsBackStageButton = False
        Me.BtSearch.Location = New System.Drawing.Point(276, 0)
        Me.BtSearch.Name = "BtSearch"
        Me.BtSearch.Size = New System.Drawing.Size(90, 36)
        Me.BtSearch.TabIndex = 4
        Me.BtSearch.Text = "Executar"
        '
        'BtDelete
        '
        Me.BtDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtDelete.BeforeTouchSize = New System.Drawing.Size(90, 36)
        Me.BtDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtDelete.ForeColor = System.Drawing.Color.White
        Me.BtDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtDelete.IsBackStageButton = False
        Me.BtDelete.Location = New System.Drawing.Point(183, 0)
        Me.BtDelete.Name = "BtDelete"
        Me.BtDelete.Size = New System.Drawing.Size(90, 36)
        Me.BtDelete.TabIndex = 8
        Me.BtDelete.Text = "Remover"
        '
        'PnlMargemDir
        '
        Me.PnlMargemDir.Dock = System.Windows.Forms.DockStyle.Right
        Me.PnlMargemDir.Location = New System.Drawing.Point(1117, 0)
        Me.PnlMargemDir.Name = "PnlMargemDir"
        Me.PnlMargemDir.Size = New System.Drawing.Size(22, 36)
        Me.PnlMargemDir.TabIndex = 9
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ComboBoxAdvBound)
        Me.Panel1.Location = New System.Drawing.Point(24, 7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(348, 22)
        Me.Panel1.TabIndex = 8
        '
        'ComboBoxAdvBound
        '
        Me.ComboBoxAdvBound.AllowNewText = False
        Me.ComboBoxAdvBound.BackColor = System.Drawing.Color.White
        Me.ComboBoxAdvBound.BeforeTouchSize = New System.Drawing.Size(348, 21)
        Me.ComboBoxAdvBound.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxAdvBound.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxAdvBound.Location = New System.Drawing.Point(0, 0)
        Me.ComboBoxAdvBound.MatchFirstCharacterOnly = False
        Me.ComboBoxAdvBound.Name = "ComboBoxAdvBound"
        Me.ComboBoxAdvBound.Size = New System.Drawing.Size(348, 21)
        Me.ComboBoxAdvBound.Sorted = True
        Me.ComboBoxAdvBound.Style = Syncfusion.Windows.Forms.VisualStyle.Office2010
        Me.ComboBoxAdvBound.TabIndex = 7
        '
        'SplitContainerAdv1
        '
        Me.SplitContainerAdv1.BackgroundColor = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer)))
        Me.SplitContainerAdv1.BeforeTouchSize = 7
        Me.SplitContainerAdv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerAdv1.GripDark = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer)))
        Me.SplitContainerAdv1.HotBackgroundColor = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer)))
        Me.SplitContainerAdv1.HotGripDark = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer)))
        Me.SplitContainerAdv1.Location = New System.Drawing.Point(0, 72)
        Me.SplitContainerAdv1.Name = "SplitContainerAdv1"
        Me.SplitContainerAdv1.Orientation = System.Windows.Forms.Orientation.Vertical
        '
        'SplitContainerAdv1.Panel1
        '
        Me.SplitContainerAdv1.Panel1.Controls.Add(Me.GridGroupingControl1)
        '
        'SplitContainerAdv1.Panel2
        '
        Me.SplitContainerAdv1.Panel2.Controls.Add(Me.Panel5)
        Me.SplitContainerAdv1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainerAdv1.Size = New System.Drawing.Size(1139, 458)
        Me.SplitContainerAdv1.SplitterDistance = 292
        Me.SplitContainerAdv1.TabIndex = 118
        Me.SplitContainerAdv1.Text = "SplitContainerAdv1"
        '
        'GridGroupingControl1
        '
        Me.GridGroupingControl1.AlphaBlendSelectionColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.GridGroupingControl1.BackColor = System.Drawing.SystemColors.Window
        Me.GridGroupingControl1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridGroupingControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridGroupingControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridGroupingControl1.Name = "GridGroupingControl1"
        Me.GridGroupingControl1.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridGroupingControl1.Size = New System.Drawing.Size(1139, 292)
        Me.GridGroupingControl1.TabIndex = 0
        Me.GridGroupingControl1.Text = "GridGroupingControl1"
        Me.GridGroupingControl1.UseRightToLeftCompatibleTextBox = True
        Me.GridGroupingControl1.VersionInfo = "15.2400.0.40"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.Panel5.Controls.Add(Me.GridGroupingControl2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 36)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1139, 123)
        Me.Panel5.TabIndex = 13
        '
        'GridGroupingControl2
        '
        Me.GridGroupingControl2.AlphaBlendSelectionColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.GridGroupingControl2.BackColor = System.Drawing.SystemColors.Window
        Me.GridGroupingControl2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridGroupingControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridGroupingControl2.Location = New System.Drawing.Point(0, 0)
        Me.GridGroupingControl2.Name = "GridGroupingControl2"
        Me.GridGroupingControl2.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.GrayWhenLostFocus
        Me.GridGroupingControl2.Size = New System.Drawing.Size(1139, 123)
        Me.GridGroupingControl2.TabIndex = 13
        Me.GridGroupingControl2.Text = "GridGroupingControl2"
        Me.GridGroupingControl2.UseRightToLeftCompatibleTextBox = True
        Me.GridGroupingControl2.VersionInfo = "15.2400.0.40"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1139, 36)
        Me.Panel2.TabIndex = 11
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.BtImprimir)
        Me.Panel4.Controls.Add(Me.BtExpExcel)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(922, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(195, 36)
        Me.Panel4.TabIndex = 12
        '
        'BtImprimir
        '
        Me.BtImprimir.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.BtImprimir.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtImprimir.BeforeTouchSize = New System.Drawing.Size(96, 36)
        Me.BtImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtImprimir.ForeColor = System.Drawing.Color.White
        Me.BtImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtImprimir.ImageIndex = 1
        Me.BtImprimir.IsBackStageButton = False
        Me.BtImprimir.Location = New System.Drawing.Point(0, 0)
        Me.BtImprimir.Name = "BtImprimir"
        Me.BtImprimir.Size = New System.Drawing.Size(96, 36)
        Me.BtImprimir.TabIndex = 15
        Me.BtImprimir.Text = "Imprimir"
        Me.BtImprimir.UseVisualStyleBackColor = False
        '
        'BtExpExcel
        '
        Me.BtExpExcel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.BtExpExcel.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtExpExcel.BeforeTouchSize = New System.Drawing.Size(96, 36)
        Me.BtExpExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtExpExcel.ForeColor = System.Drawing.Color.White
        Me.BtExpExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtExpExcel.ImageIndex = 0
        Me.BtExpExcel.IsBackStageButton = False
        Me.BtExpExcel.Location = New System.Drawing.Point(99, 0)
        Me.BtExpExcel.Name = "BtExpExcel"
        Me.BtExpExcel.Size = New System.Drawing.Size(96, 36)
        Me.BtExpExcel.TabIndex = 16
        Me.BtExpExcel.Text = "Exportar Excel"
        Me.BtExpExcel.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(1117, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(22, 36)
        Me.Panel3.TabIndex = 13
        '
        'ImlBotoes
        '
        Me.ImlBotoes.ImageStream = CType(resources.GetObject("ImlBotoes.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImlBotoes.TransparentColor = System.Drawing.Color.Transparent
        Me.ImlBotoes.Images.SetKeyName(0, "excel 32 green.png")
        Me.ImlBotoes.Images.SetKeyName(1, "printer x 32.png")
        '
        'FrmPesqDocumentos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1139, 530)
        Me.Controls.Add(Me.SplitContainerAdv1)
        Me.Controls.Add(Me.pnlDiagComandos)
        Me.Controls.Add(Me.panelDiagHeader)
        Me.Name = "FrmPesqDocumentos"
        Me.Text = "FormPesqDocumentos"
        Me.panelDiagHeader.ResumeLayout(False)
        Me.panelDiagHeader.PerformLayout()
        Me.pnlDiagComandos.ResumeLayout(False)
        Me.PnlRange.ResumeLayout(False)
        Me.PnlRange.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlComandos.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.ComboBoxAdvBound, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerAdv1.Panel1.ResumeLayout(False)
        Me.SplitContainerAdv1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerAdv1.ResumeLayout(False)
        CType(Me.GridGroupingControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        CType(Me.GridGroupingControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents imageList1 As System.Windows.Forms.ImageList
    Private WithEvents panelDiagHeader As System.Windows.Forms.Panel
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents pnlDiagComandos As System.Windows.Forms.Panel
    Friend WithEvents SplitContainerAdv1 As Syncfusion.Windows.Forms.Tools.SplitContainerAdv
    Friend WithEvents GridGroupingControl1 As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents ComboBoxAdvBound As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents PnlComandos As System.Windows.Forms.Panel
    Friend WithEvents BtSave As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtSaveAs As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtDelete As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtSearch As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents PnlMargemDir As System.Windows.Forms.Panel
    Friend WithEvents PnlRange As System.Windows.Forms.Panel
    Friend WithEvents AutoLabel1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Private WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ImlBotoes As System.Windows.Forms.ImageList
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents BtImprimir As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtExpExcel As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Private WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents GridGroupingControl2 As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl
End Class
