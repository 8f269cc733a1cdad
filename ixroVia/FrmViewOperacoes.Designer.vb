<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmViewOperacoes
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmViewOperacoes))
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.panelDiagHeader = New System.Windows.Forms.Panel()
        Me.label3 = New System.Windows.Forms.Label()
        Me.pnlDiagComandos = New System.Windows.Forms.Panel()
        Me.PnlDesde = New System.Windows.Forms.Panel()
        Me.dtpDesde = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PnlMargemEsq = New System.Windows.Forms.Panel()
        Me.PnlComandos = New System.Windows.Forms.Panel()
        Me.BtRemover = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.BtImprimir = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.BtExportar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.PnlMargemDir = New System.Windows.Forms.Panel()
        Me.gridGroupingControl1 = New Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl()
        Me.panelDiagHeader.SuspendLayout()
        Me.pnlDiagComandos.SuspendLayout()
        Me.PnlDesde.SuspendLayout()
        CType(Me.dtpDesde, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlComandos.SuspendLayout()
        CType(Me.gridGroupingControl1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.panelDiagHeader.Size = New System.Drawing.Size(970, 36)
        Me.panelDiagHeader.TabIndex = 113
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
        Me.label3.Size = New System.Drawing.Size(92, 17)
        Me.label3.TabIndex = 1
        Me.label3.Text = "     Operações"
        '
        'pnlDiagComandos
        '
        Me.pnlDiagComandos.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.pnlDiagComandos.Controls.Add(Me.PnlDesde)
        Me.pnlDiagComandos.Controls.Add(Me.PnlMargemEsq)
        Me.pnlDiagComandos.Controls.Add(Me.PnlComandos)
        Me.pnlDiagComandos.Controls.Add(Me.PnlMargemDir)
        Me.pnlDiagComandos.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDiagComandos.Location = New System.Drawing.Point(0, 36)
        Me.pnlDiagComandos.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlDiagComandos.Name = "pnlDiagComandos"
        Me.pnlDiagComandos.Size = New System.Drawing.Size(970, 36)
        Me.pnlDiagComandos.TabIndex = 114
        '
        'PnlDesde
        '
        Me.PnlDesde.Controls.Add(Me.dtpDesde)
        Me.PnlDesde.Controls.Add(Me.Label1)
        Me.PnlDesde.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlDesde.Location = New System.Drawing.Point(22, 0)
        Me.PnlDesde.Name = "PnlDesde"
        Me.PnlDesde.Size = New System.Drawing.Size(191, 36)
        Me.PnlDesde.TabIndex = 15
        '
        'dtpDesde
        '
        Me.dtpDesde.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.dtpDesde.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.dtpDesde.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtpDesde.CalendarSize = New System.Drawing.Size(189, 176)
        Me.dtpDesde.CalendarTitleBackColor = System.Drawing.Color.White
        Me.dtpDesde.Checked = False
        Me.dtpDesde.CustomFormat = "dd-MM-yyyy"
        Me.dtpDesde.DropDownImage = Nothing
        Me.dtpDesde.DropDownNormalColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.dtpDesde.DropDownPressedColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.dtpDesde.DropDownSelectedColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.dtpDesde.EnableNullDate = False
        Me.dtpDesde.EnableNullKeys = False
        Me.dtpDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDesde.Location = New System.Drawing.Point(51, 9)
        Me.dtpDesde.MetroColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.dtpDesde.MinValue = New Date(CType(0, Long))
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.ShowCheckBox = False
        Me.dtpDesde.Size = New System.Drawing.Size(99, 20)
        Me.dtpDesde.Style = Syncfusion.Windows.Forms.VisualStyle.Office2016Black
        Me.dtpDesde.TabIndex = 21
        Me.dtpDesde.Value = New Date(2020, 8, 19, 17, 9, 58, 375)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.ImageList = Me.imageList1
        Me.Label1.Location = New System.Drawing.Point(4, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 17)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Desde"
        '
        'PnlMargemEsq
        '
        Me.PnlMargemEsq.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlMargemEsq.Location = New System.Drawing.Point(0, 0)
        Me.PnlMargemEsq.Name = "PnlMargemEsq"
        Me.PnlMargemEsq.Size = New System.Drawing.Size(22, 36)
        Me.PnlMargemEsq.TabIndex = 13
        '
        'PnlComandos
        '
        Me.PnlComandos.Controls.Add(Me.BtRemover)
        Me.PnlComandos.Controls.Add(Me.BtImprimir)
        Me.PnlComandos.Controls.Add(Me.BtExportar)
        Me.PnlComandos.Dock = System.Windows.Forms.DockStyle.Right
        Me.PnlComandos.Location = New System.Drawing.Point(572, 0)
        Me.PnlComandos.Name = "PnlComandos"
        Me.PnlComandos.Size = New System.Drawing.Size(376, 36)
        Me.PnlComandos.TabIndex = 11
        '
        'BtRemover
        '
        Me.BtRemover.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtRemover.BeforeTouchSize = New System.Drawing.Size(90, 36)
        Me.BtRemover.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtRemover.ForeColor = System.Drawing.Color.White
        Me.BtRemover.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtRemover.IsBackStageButton = False
        Me.BtRemover.Location = New System.Drawing.Point(98, 0)
        Me.BtRemover.Name = "BtRemover"
        Me.BtRemover.Size = New System.Drawing.Size(90, 36)
        Me.BtRemover.TabIndex = 123
        Me.BtRemover.Text = "Remover"
        '
        'BtImprimir
        '
        Me.BtImprimir.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtImprimir.BeforeTouchSize = New System.Drawing.Size(90, 36)
        Me.BtImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtImprimir.ForeColor = System.Drawing.Color.White
        Me.BtImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtImprimir.IsBackStageButton = False
        Me.BtImprimir.Location = New System.Drawing.Point(193, 0)
        Me.BtImprimir.Name = "BtImprimir"
        Me.BtImprimir.Size = New System.Drawing.Size(90, 36)
        Me.BtImprimir.TabIndex = 121
        Me.BtImprimir.Text = "Imprimir"
        '
        'BtExportar
        '
        Me.BtExportar.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtExportar.BeforeTouchSize = New System.Drawing.Size(90, 36)
        Me.BtExportar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtExportar.ForeColor = System.Drawing.Color.White
        Me.BtExportar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtExportar.IsBackStageButton = False
        Me.BtExportar.Location = New System.Drawing.Point(287, 0)
        Me.BtExportar.Name = "BtExportar"
        Me.BtExportar.Size = New System.Drawing.Size(90, 36)
        Me.BtExportar.TabIndex = 120
        Me.BtExportar.Text = "Exportar"
        '
        'PnlMargemDir
        '
        Me.PnlMargemDir.Dock = System.Windows.Forms.DockStyle.Right
        Me.PnlMargemDir.Location = New System.Drawing.Point(948, 0)
        Me.PnlMargemDir.Name = "PnlMargemDir"
        Me.PnlMargemDir.Size = New System.Drawing.Size(22, 36)
        Me.PnlMargemDir.TabIndex = 10
        '
        'gridGroupingControl1
        '
        Me.gridGroupingControl1.AlphaBlendSelectionColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.gridGroupingControl1.BackColor = System.Drawing.SystemColors.Window
        Me.gridGroupingControl1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gridGroupingControl1.ColorStyles = Syncfusion.Windows.Forms.ColorStyles.Metro
        Me.gridGroupingControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridGroupingControl1.GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Metro
        Me.gridGroupingControl1.Location = New System.Drawing.Point(0, 72)
        Me.gridGroupingControl1.Name = "gridGroupingControl1"
        Me.gridGroupingControl1.ShowCurrentCellBorderBehavior = Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder.Sheridan
        Me.gridGroupingControl1.Size = New System.Drawing.Size(970, 378)
        Me.gridGroupingControl1.TabIndex = 115
        Me.gridGroupingControl1.Text = "gridGroupingControl1"
        Me.gridGroupingControl1.UseRightToLeftCompatibleTextBox = True
        Me.gridGroupingControl1.VersionInfo = "15.2460.0.40"
        '
        'FrmViewOperacoes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(970, 450)
        Me.Controls.Add(Me.gridGroupingControl1)
        Me.Controls.Add(Me.pnlDiagComandos)
        Me.Controls.Add(Me.panelDiagHeader)
        Me.Name = "FrmViewOperacoes"
        Me.Text = "Operações"
        Me.panelDiagHeader.ResumeLayout(False)
        Me.panelDiagHeader.PerformLayout()
        Me.pnlDiagComandos.ResumeLayout(False)
        Me.PnlDesde.ResumeLayout(False)
        Me.PnlDesde.PerformLayout()
        CType(Me.dtpDesde, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlComandos.ResumeLayout(False)
        CType(Me.gridGroupingControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents imageList1 As System.Windows.Forms.ImageList
    Private WithEvents panelDiagHeader As System.Windows.Forms.Panel
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents pnlDiagComandos As System.Windows.Forms.Panel
    Private WithEvents gridGroupingControl1 As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl
    Friend WithEvents PnlMargemDir As System.Windows.Forms.Panel
    Friend WithEvents PnlComandos As System.Windows.Forms.Panel
    Friend WithEvents BtRemover As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtImprimir As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtExportar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents PnlDesde As Panel
    Private WithEvents Label1 As Label
    Friend WithEvents PnlMargemEsq As Panel
    Friend WithEvents dtpDesde As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
End Class
