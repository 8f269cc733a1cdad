<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfigApi100C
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfigApi100C))
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.panelContagHeader = New System.Windows.Forms.Panel()
        Me.label3 = New System.Windows.Forms.Label()
        Me.panelApi = New System.Windows.Forms.Panel()
        Me.BtPercWin = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.BtPercDiag = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.label19 = New System.Windows.Forms.Label()
        Me.txtPwdNxt = New System.Windows.Forms.TextBox()
        Me.txtUsrNxt = New System.Windows.Forms.TextBox()
        Me.label27 = New System.Windows.Forms.Label()
        Me.txtEmpNxt = New System.Windows.Forms.TextBox()
        Me.label26 = New System.Windows.Forms.Label()
        Me.txtPercLogNxt = New System.Windows.Forms.TextBox()
        Me.label25 = New System.Windows.Forms.Label()
        Me.txtPercWinNxt = New System.Windows.Forms.TextBox()
        Me.label24 = New System.Windows.Forms.Label()
        Me.BtValidar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.BtGravar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.panelContagHeader.SuspendLayout()
        Me.panelApi.SuspendLayout()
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
        Me.panelContagHeader.TabIndex = 116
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
        Me.label3.Size = New System.Drawing.Size(288, 17)
        Me.label3.TabIndex = 1
        Me.label3.Text = "     Configuração da ligação à API do Sage 100c"
        '
        'panelApi
        '
        Me.panelApi.Controls.Add(Me.BtPercWin)
        Me.panelApi.Controls.Add(Me.BtPercDiag)
        Me.panelApi.Controls.Add(Me.label19)
        Me.panelApi.Controls.Add(Me.txtPwdNxt)
        Me.panelApi.Controls.Add(Me.txtUsrNxt)
        Me.panelApi.Controls.Add(Me.label27)
        Me.panelApi.Controls.Add(Me.txtEmpNxt)
        Me.panelApi.Controls.Add(Me.label26)
        Me.panelApi.Controls.Add(Me.txtPercLogNxt)
        Me.panelApi.Controls.Add(Me.label25)
        Me.panelApi.Controls.Add(Me.txtPercWinNxt)
        Me.panelApi.Controls.Add(Me.label24)
        Me.panelApi.Location = New System.Drawing.Point(1, 70)
        Me.panelApi.Margin = New System.Windows.Forms.Padding(0)
        Me.panelApi.Name = "panelApi"
        Me.panelApi.Size = New System.Drawing.Size(472, 214)
        Me.panelApi.TabIndex = 117
        '
        'BtPercWin
        '
        Me.BtPercWin.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtPercWin.BeforeTouchSize = New System.Drawing.Size(25, 20)
        Me.BtPercWin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtPercWin.ForeColor = System.Drawing.Color.White
        Me.BtPercWin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtPercWin.IsBackStageButton = False
        Me.BtPercWin.Location = New System.Drawing.Point(349, 43)
        Me.BtPercWin.Name = "BtPercWin"
        Me.BtPercWin.Size = New System.Drawing.Size(25, 20)
        Me.BtPercWin.TabIndex = 123
        Me.BtPercWin.Text = "..."
        '
        'BtPercDiag
        '
        Me.BtPercDiag.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtPercDiag.BeforeTouchSize = New System.Drawing.Size(25, 20)
        Me.BtPercDiag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtPercDiag.ForeColor = System.Drawing.Color.White
        Me.BtPercDiag.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtPercDiag.IsBackStageButton = False
        Me.BtPercDiag.Location = New System.Drawing.Point(349, 72)
        Me.BtPercDiag.Name = "BtPercDiag"
        Me.BtPercDiag.Size = New System.Drawing.Size(25, 20)
        Me.BtPercDiag.TabIndex = 122
        Me.BtPercDiag.Text = "..."
        '
        'label19
        '
        Me.label19.AutoSize = True
        Me.label19.Location = New System.Drawing.Point(21, 160)
        Me.label19.Name = "label19"
        Me.label19.Size = New System.Drawing.Size(53, 13)
        Me.label19.TabIndex = 91
        Me.label19.Text = "Password"
        '
        'txtPwdNxt
        '
        Me.txtPwdNxt.Location = New System.Drawing.Point(120, 158)
        Me.txtPwdNxt.Name = "txtPwdNxt"
        Me.txtPwdNxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwdNxt.Size = New System.Drawing.Size(255, 20)
        Me.txtPwdNxt.TabIndex = 90
        '
        'txtUsrNxt
        '
        Me.txtUsrNxt.Location = New System.Drawing.Point(120, 131)
        Me.txtUsrNxt.Name = "txtUsrNxt"
        Me.txtUsrNxt.Size = New System.Drawing.Size(255, 20)
        Me.txtUsrNxt.TabIndex = 87
        '
        'label27
        '
        Me.label27.AutoSize = True
        Me.label27.Location = New System.Drawing.Point(21, 133)
        Me.label27.Name = "label27"
        Me.label27.Size = New System.Drawing.Size(50, 13)
        Me.label27.TabIndex = 86
        Me.label27.Text = "Utilizador"
        '
        'txtEmpNxt
        '
        Me.txtEmpNxt.Location = New System.Drawing.Point(120, 101)
        Me.txtEmpNxt.Name = "txtEmpNxt"
        Me.txtEmpNxt.Size = New System.Drawing.Size(255, 20)
        Me.txtEmpNxt.TabIndex = 85
        '
        'label26
        '
        Me.label26.AutoSize = True
        Me.label26.Location = New System.Drawing.Point(21, 103)
        Me.label26.Name = "label26"
        Me.label26.Size = New System.Drawing.Size(48, 13)
        Me.label26.TabIndex = 84
        Me.label26.Text = "Empresa"
        '
        'txtPercLogNxt
        '
        Me.txtPercLogNxt.Location = New System.Drawing.Point(120, 72)
        Me.txtPercLogNxt.Name = "txtPercLogNxt"
        Me.txtPercLogNxt.Size = New System.Drawing.Size(224, 20)
        Me.txtPercLogNxt.TabIndex = 82
        '
        'label25
        '
        Me.label25.AutoSize = True
        Me.label25.Location = New System.Drawing.Point(21, 74)
        Me.label25.Name = "label25"
        Me.label25.Size = New System.Drawing.Size(68, 13)
        Me.label25.TabIndex = 81
        Me.label25.Text = "Diagnósticos"
        '
        'txtPercWinNxt
        '
        Me.txtPercWinNxt.Location = New System.Drawing.Point(120, 43)
        Me.txtPercWinNxt.Name = "txtPercWinNxt"
        Me.txtPercWinNxt.Size = New System.Drawing.Size(224, 20)
        Me.txtPercWinNxt.TabIndex = 79
        '
        'label24
        '
        Me.label24.AutoSize = True
        Me.label24.Location = New System.Drawing.Point(21, 45)
        Me.label24.Name = "label24"
        Me.label24.Size = New System.Drawing.Size(71, 13)
        Me.label24.TabIndex = 78
        Me.label24.Text = "Business Win"
        '
        'BtValidar
        '
        Me.BtValidar.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtValidar.BeforeTouchSize = New System.Drawing.Size(90, 36)
        Me.BtValidar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtValidar.ForeColor = System.Drawing.Color.White
        Me.BtValidar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtValidar.IsBackStageButton = False
        Me.BtValidar.Location = New System.Drawing.Point(24, 287)
        Me.BtValidar.Name = "BtValidar"
        Me.BtValidar.Size = New System.Drawing.Size(90, 36)
        Me.BtValidar.TabIndex = 121
        Me.BtValidar.Text = "Validar"
        '
        'BtGravar
        '
        Me.BtGravar.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtGravar.BeforeTouchSize = New System.Drawing.Size(90, 36)
        Me.BtGravar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtGravar.ForeColor = System.Drawing.Color.White
        Me.BtGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtGravar.IsBackStageButton = False
        Me.BtGravar.Location = New System.Drawing.Point(121, 287)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(90, 36)
        Me.BtGravar.TabIndex = 120
        Me.BtGravar.Text = "Gravar"
        '
        'FrmConfigApi100C
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.BtValidar)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Me.panelApi)
        Me.Controls.Add(Me.panelContagHeader)
        Me.Name = "FrmConfigApi100C"
        Me.Text = "FrmConfigApi100C"
        Me.panelContagHeader.ResumeLayout(False)
        Me.panelContagHeader.PerformLayout()
        Me.panelApi.ResumeLayout(False)
        Me.panelApi.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents imageList1 As System.Windows.Forms.ImageList
    Private WithEvents panelContagHeader As System.Windows.Forms.Panel
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents panelApi As System.Windows.Forms.Panel
    Private WithEvents label19 As System.Windows.Forms.Label
    Private WithEvents txtPwdNxt As System.Windows.Forms.TextBox
    Private WithEvents txtUsrNxt As System.Windows.Forms.TextBox
    Private WithEvents label27 As System.Windows.Forms.Label
    Private WithEvents txtEmpNxt As System.Windows.Forms.TextBox
    Private WithEvents label26 As System.Windows.Forms.Label
    Private WithEvents txtPercLogNxt As System.Windows.Forms.TextBox
    Private WithEvents label25 As System.Windows.Forms.Label
    Private WithEvents txtPercWinNxt As System.Windows.Forms.TextBox
    Private WithEvents label24 As System.Windows.Forms.Label
    Friend WithEvents BtValidar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtGravar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtPercWin As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtPercDiag As Syncfusion.Windows.Forms.ButtonAdv
End Class
