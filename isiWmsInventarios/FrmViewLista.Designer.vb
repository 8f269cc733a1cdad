<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmViewLista
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.label3 = New System.Windows.Forms.Label()
        Me.pnlComandos = New System.Windows.Forms.Panel()
        Me.PnlDesde = New System.Windows.Forms.Panel()
        Me.dtpDesde = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PnlBotoes = New System.Windows.Forms.Panel()
        Me.BtGravar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.BtImprimir = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.BtExportar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.gridGroupingControl1 = New Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl()
        Me.panelHeader.SuspendLayout()
        Me.pnlComandos.SuspendLayout()
        Me.PnlDesde.SuspendLayout()
        Me.PnlBotoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelHeader
        '
        Me.panelHeader.BackColor = System.Drawing.Color.White
        Me.panelHeader.Controls.Add(Me.label3)
        Me.panelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(970, 36)
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.label3.Location = New System.Drawing.Point(21, 9)
        Me.label3.Name = "label3"
        '
        'pnlComandos
        '
        Me.pnlComandos.BackColor = System.Drawing.Color.FromArgb(248, 248, 248)
        Me.pnlComandos.Controls.Add(Me.PnlDesde)
        Me.pnlComandos.Controls.Add(Me.PnlBotoes)
        Me.pnlComandos.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlComandos.Name = "pnlComandos"
        Me.pnlComandos.Size = New System.Drawing.Size(970, 36)
        '
        'PnlDesde
        '
        Me.PnlDesde.Controls.Add(Me.dtpDesde)
        Me.PnlDesde.Controls.Add(Me.Label1)
        Me.PnlDesde.Dock = System.Windows.Forms.DockStyle.Left
        Me.PnlDesde.Name = "PnlDesde"
        Me.PnlDesde.Size = New System.Drawing.Size(191, 36)
        '
        'dtpDesde
        '
        Me.dtpDesde.CustomFormat = "dd-MM-yyyy"
        Me.dtpDesde.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDesde.Location = New System.Drawing.Point(51, 9)
        Me.dtpDesde.Name = "dtpDesde"
        Me.dtpDesde.Size = New System.Drawing.Size(99, 20)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(4, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Desde"
        '
        'PnlBotoes
        '
        Me.PnlBotoes.Controls.Add(Me.BtGravar)
        Me.PnlBotoes.Controls.Add(Me.BtImprimir)
        Me.PnlBotoes.Controls.Add(Me.BtExportar)
        Me.PnlBotoes.Dock = System.Windows.Forms.DockStyle.Right
        Me.PnlBotoes.Name = "PnlBotoes"
        Me.PnlBotoes.Size = New System.Drawing.Size(288, 36)
        '
        'BtGravar
        '
        Me.BtGravar.BackColor = System.Drawing.Color.FromArgb(66, 131, 222)
        Me.BtGravar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtGravar.ForeColor = System.Drawing.Color.White
        Me.BtGravar.Location = New System.Drawing.Point(0, 0)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(90, 36)
        Me.BtGravar.Text = "Gravar"
        Me.BtGravar.Visible = False
        '
        'BtImprimir
        '
        Me.BtImprimir.BackColor = System.Drawing.Color.FromArgb(66, 131, 222)
        Me.BtImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtImprimir.ForeColor = System.Drawing.Color.White
        Me.BtImprimir.Location = New System.Drawing.Point(98, 0)
        Me.BtImprimir.Name = "BtImprimir"
        Me.BtImprimir.Size = New System.Drawing.Size(90, 36)
        Me.BtImprimir.Text = "Imprimir"
        '
        'BtExportar
        '
        Me.BtExportar.BackColor = System.Drawing.Color.FromArgb(66, 131, 222)
        Me.BtExportar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtExportar.ForeColor = System.Drawing.Color.White
        Me.BtExportar.Location = New System.Drawing.Point(193, 0)
        Me.BtExportar.Name = "BtExportar"
        Me.BtExportar.Size = New System.Drawing.Size(90, 36)
        Me.BtExportar.Text = "Exportar"
        '
        'gridGroupingControl1
        '
        Me.gridGroupingControl1.BackColor = System.Drawing.SystemColors.Window
        Me.gridGroupingControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridGroupingControl1.Name = "gridGroupingControl1"
        '
        'FrmViewLista
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(970, 450)
        Me.Controls.Add(Me.gridGroupingControl1)
        Me.Controls.Add(Me.pnlComandos)
        Me.Controls.Add(Me.panelHeader)
        Me.Name = "FrmViewLista"
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        Me.pnlComandos.ResumeLayout(False)
        Me.PnlDesde.ResumeLayout(False)
        Me.PnlDesde.PerformLayout()
        Me.PnlBotoes.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Private WithEvents panelHeader As System.Windows.Forms.Panel
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents pnlComandos As System.Windows.Forms.Panel
    Friend WithEvents PnlDesde As System.Windows.Forms.Panel
    Friend WithEvents dtpDesde As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PnlBotoes As System.Windows.Forms.Panel
    Friend WithEvents BtGravar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtImprimir As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtExportar As Syncfusion.Windows.Forms.ButtonAdv
    Protected WithEvents gridGroupingControl1 As Syncfusion.Windows.Forms.Grid.Grouping.GridGroupingControl
End Class
