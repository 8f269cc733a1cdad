<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfigSqlServer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfigSqlServer))
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.panelContagHeader = New System.Windows.Forms.Panel()
        Me.label3 = New System.Windows.Forms.Label()
        Me.panelSql = New System.Windows.Forms.Panel()
        Me.cbxBds = New System.Windows.Forms.ComboBox()
        Me.label23 = New System.Windows.Forms.Label()
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.label22 = New System.Windows.Forms.Label()
        Me.txtUsr = New System.Windows.Forms.TextBox()
        Me.label21 = New System.Windows.Forms.Label()
        Me.cbxSvrs = New System.Windows.Forms.ComboBox()
        Me.label20 = New System.Windows.Forms.Label()
        Me.BtGravar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.BtValidar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.panelContagHeader.SuspendLayout()
        Me.panelSql.SuspendLayout()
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
        'panelContagHeader
        '
        Me.panelContagHeader.BackColor = System.Drawing.Color.White
        Me.panelContagHeader.Controls.Add(Me.label3)
        Me.panelContagHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelContagHeader.Location = New System.Drawing.Point(0, 0)
        Me.panelContagHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.panelContagHeader.Name = "panelContagHeader"
        Me.panelContagHeader.Size = New System.Drawing.Size(800, 36)
        Me.panelContagHeader.TabIndex = 115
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
        Me.label3.Size = New System.Drawing.Size(269, 17)
        Me.label3.TabIndex = 1
        Me.label3.Text = "     Configuração da ligação ao servidor SQL"
        '
        'panelSql
        '
        Me.panelSql.Controls.Add(Me.cbxBds)
        Me.panelSql.Controls.Add(Me.label23)
        Me.panelSql.Controls.Add(Me.txtPwd)
        Me.panelSql.Controls.Add(Me.label22)
        Me.panelSql.Controls.Add(Me.txtUsr)
        Me.panelSql.Controls.Add(Me.label21)
        Me.panelSql.Controls.Add(Me.cbxSvrs)
        Me.panelSql.Controls.Add(Me.label20)
        Me.panelSql.Location = New System.Drawing.Point(1, 70)
        Me.panelSql.Margin = New System.Windows.Forms.Padding(0)
        Me.panelSql.Name = "panelSql"
        Me.panelSql.Size = New System.Drawing.Size(432, 197)
        Me.panelSql.TabIndex = 116
        '
        'cbxBds
        '
        Me.cbxBds.FormattingEnabled = True
        Me.cbxBds.Location = New System.Drawing.Point(120, 128)
        Me.cbxBds.Name = "cbxBds"
        Me.cbxBds.Size = New System.Drawing.Size(255, 21)
        Me.cbxBds.TabIndex = 19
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
        'txtPwd
        '
        Me.txtPwd.Location = New System.Drawing.Point(120, 100)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.Size = New System.Drawing.Size(255, 20)
        Me.txtPwd.TabIndex = 17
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
        'txtUsr
        '
        Me.txtUsr.Location = New System.Drawing.Point(120, 70)
        Me.txtUsr.Name = "txtUsr"
        Me.txtUsr.Size = New System.Drawing.Size(255, 20)
        Me.txtUsr.TabIndex = 15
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
        'cbxSvrs
        '
        Me.cbxSvrs.FormattingEnabled = True
        Me.cbxSvrs.Location = New System.Drawing.Point(120, 43)
        Me.cbxSvrs.Name = "cbxSvrs"
        Me.cbxSvrs.Size = New System.Drawing.Size(255, 21)
        Me.cbxSvrs.TabIndex = 13
        '
        'label20
        '
        Me.label20.AutoSize = True
        Me.label20.Location = New System.Drawing.Point(21, 46)
        Me.label20.Name = "label20"
        Me.label20.Size = New System.Drawing.Size(46, 13)
        Me.label20.TabIndex = 12
        Me.label20.Text = "Servidor"
        '
        'BtGravar
        '
        Me.BtGravar.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtGravar.BeforeTouchSize = New System.Drawing.Size(90, 36)
        Me.BtGravar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtGravar.ForeColor = System.Drawing.Color.White
        Me.BtGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtGravar.IsBackStageButton = False
        Me.BtGravar.Location = New System.Drawing.Point(121, 270)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(90, 36)
        Me.BtGravar.TabIndex = 118
        Me.BtGravar.Text = "Gravar"
        '
        'BtValidar
        '
        Me.BtValidar.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtValidar.BeforeTouchSize = New System.Drawing.Size(90, 36)
        Me.BtValidar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtValidar.ForeColor = System.Drawing.Color.White
        Me.BtValidar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtValidar.IsBackStageButton = False
        Me.BtValidar.Location = New System.Drawing.Point(24, 270)
        Me.BtValidar.Name = "BtValidar"
        Me.BtValidar.Size = New System.Drawing.Size(90, 36)
        Me.BtValidar.TabIndex = 119
        Me.BtValidar.Text = "Validar"
        '
        'FrmConfigSqlServer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.BtValidar)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Me.panelSql)
        Me.Controls.Add(Me.panelContagHeader)
        Me.Name = "FrmConfigSqlServer"
        Me.Text = "FrmConfigSqlServer"
        Me.panelContagHeader.ResumeLayout(False)
        Me.panelContagHeader.PerformLayout()
        Me.panelSql.ResumeLayout(False)
        Me.panelSql.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents imageList1 As System.Windows.Forms.ImageList
    Private WithEvents panelContagHeader As System.Windows.Forms.Panel
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents panelSql As System.Windows.Forms.Panel
    Private WithEvents cbxBds As System.Windows.Forms.ComboBox
    Private WithEvents label23 As System.Windows.Forms.Label
    Private WithEvents txtPwd As System.Windows.Forms.TextBox
    Private WithEvents label22 As System.Windows.Forms.Label
    Private WithEvents txtUsr As System.Windows.Forms.TextBox
    Private WithEvents label21 As System.Windows.Forms.Label
    Private WithEvents cbxSvrs As System.Windows.Forms.ComboBox
    Private WithEvents label20 As System.Windows.Forms.Label
    Friend WithEvents BtGravar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtValidar As Syncfusion.Windows.Forms.ButtonAdv
End Class
