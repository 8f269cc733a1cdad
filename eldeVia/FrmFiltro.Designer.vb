<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFiltro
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
        Dim MetroColorTable2 As Syncfusion.Windows.Forms.MetroColorTable = New Syncfusion.Windows.Forms.MetroColorTable()
        Me.BtConfirma = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.BtCancela = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.PnlEntre = New System.Windows.Forms.Panel()
        Me.AutoLabel2 = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.AutoLabel1 = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.TxtFim = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.TxtInicio = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.BorderLayout1 = New Syncfusion.Windows.Forms.Tools.BorderLayout(Me.components)
        Me.GradientPanel1 = New Syncfusion.Windows.Forms.Tools.GradientPanel()
        Me.PnlConjunto = New System.Windows.Forms.Panel()
        Me.BtDel = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.BtAdd = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.TextBoxExt1 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.EditableList1 = New Syncfusion.Windows.Forms.Tools.EditableList()
        Me.PnlEntre.SuspendLayout()
        CType(Me.TxtFim, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtInicio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BorderLayout1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GradientPanel1.SuspendLayout()
        Me.PnlConjunto.SuspendLayout()
        CType(Me.TextBoxExt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditableList1.TextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtConfirma
        '
        Me.BtConfirma.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.BtConfirma.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtConfirma.BeforeTouchSize = New System.Drawing.Size(96, 36)
        Me.BtConfirma.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtConfirma.ForeColor = System.Drawing.Color.White
        Me.BtConfirma.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtConfirma.ImageIndex = 1
        Me.BtConfirma.IsBackStageButton = False
        Me.BtConfirma.Location = New System.Drawing.Point(11, 224)
        Me.BtConfirma.Name = "BtConfirma"
        Me.BtConfirma.Size = New System.Drawing.Size(96, 36)
        Me.BtConfirma.TabIndex = 16
        Me.BtConfirma.Text = "Confirma"
        Me.BtConfirma.UseVisualStyleBackColor = False
        '
        'BtCancela
        '
        Me.BtCancela.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.BtCancela.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtCancela.BeforeTouchSize = New System.Drawing.Size(96, 36)
        Me.BtCancela.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtCancela.ForeColor = System.Drawing.Color.White
        Me.BtCancela.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtCancela.ImageIndex = 1
        Me.BtCancela.IsBackStageButton = False
        Me.BtCancela.Location = New System.Drawing.Point(113, 224)
        Me.BtCancela.Name = "BtCancela"
        Me.BtCancela.Size = New System.Drawing.Size(96, 36)
        Me.BtCancela.TabIndex = 17
        Me.BtCancela.Text = "Cancela"
        Me.BtCancela.UseVisualStyleBackColor = False
        '
        'PnlEntre
        '
        Me.PnlEntre.Controls.Add(Me.AutoLabel2)
        Me.PnlEntre.Controls.Add(Me.AutoLabel1)
        Me.PnlEntre.Controls.Add(Me.TxtFim)
        Me.PnlEntre.Controls.Add(Me.TxtInicio)
        Me.PnlEntre.Location = New System.Drawing.Point(11, 379)
        Me.PnlEntre.Name = "PnlEntre"
        Me.PnlEntre.Size = New System.Drawing.Size(198, 133)
        Me.PnlEntre.TabIndex = 0
        '
        'AutoLabel2
        '
        Me.AutoLabel2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel2.Location = New System.Drawing.Point(3, 10)
        Me.AutoLabel2.Name = "AutoLabel2"
        Me.AutoLabel2.Size = New System.Drawing.Size(38, 17)
        Me.AutoLabel2.TabIndex = 4
        Me.AutoLabel2.Text = "Entre"
        '
        'AutoLabel1
        '
        Me.AutoLabel1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel1.Location = New System.Drawing.Point(3, 72)
        Me.AutoLabel1.Name = "AutoLabel1"
        Me.AutoLabel1.Size = New System.Drawing.Size(15, 17)
        Me.AutoLabel1.TabIndex = 2
        Me.AutoLabel1.Text = "e"
        '
        'TxtFim
        '
        Me.TxtFim.BeforeTouchSize = New System.Drawing.Size(192, 20)
        Me.TxtFim.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TxtFim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtFim.Location = New System.Drawing.Point(3, 98)
        Me.TxtFim.Metrocolor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TxtFim.Name = "TxtFim"
        Me.TxtFim.Size = New System.Drawing.Size(192, 20)
        Me.TxtFim.Style = Syncfusion.Windows.Forms.Tools.TextBoxExt.theme.Metro
        Me.TxtFim.TabIndex = 3
        '
        'TxtInicio
        '
        Me.TxtInicio.BeforeTouchSize = New System.Drawing.Size(192, 20)
        Me.TxtInicio.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TxtInicio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtInicio.Location = New System.Drawing.Point(3, 37)
        Me.TxtInicio.Metrocolor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TxtInicio.Name = "TxtInicio"
        Me.TxtInicio.Size = New System.Drawing.Size(192, 20)
        Me.TxtInicio.Style = Syncfusion.Windows.Forms.Tools.TextBoxExt.theme.Metro
        Me.TxtInicio.TabIndex = 1
        '
        'BorderLayout1
        '
        Me.BorderLayout1.HGap = 0
        Me.BorderLayout1.VGap = 0
        '
        'GradientPanel1
        '
        Me.GradientPanel1.BackColor = System.Drawing.SystemColors.Window
        Me.GradientPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.GradientPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GradientPanel1.Controls.Add(Me.PnlConjunto)
        Me.GradientPanel1.Controls.Add(Me.PnlEntre)
        Me.GradientPanel1.Controls.Add(Me.BtConfirma)
        Me.GradientPanel1.Controls.Add(Me.BtCancela)
        Me.GradientPanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.GradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.GradientPanel1.Name = "GradientPanel1"
        Me.GradientPanel1.Size = New System.Drawing.Size(341, 272)
        Me.GradientPanel1.TabIndex = 6
        '
        'PnlConjunto
        '
        Me.PnlConjunto.Controls.Add(Me.BtDel)
        Me.PnlConjunto.Controls.Add(Me.BtAdd)
        Me.PnlConjunto.Controls.Add(Me.TextBoxExt1)
        Me.PnlConjunto.Controls.Add(Me.EditableList1)
        Me.PnlConjunto.Location = New System.Drawing.Point(12, 11)
        Me.PnlConjunto.Name = "PnlConjunto"
        Me.PnlConjunto.Size = New System.Drawing.Size(307, 207)
        Me.PnlConjunto.TabIndex = 6
        '
        'BtDel
        '
        Me.BtDel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.BtDel.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtDel.BeforeTouchSize = New System.Drawing.Size(96, 36)
        Me.BtDel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtDel.ForeColor = System.Drawing.Color.White
        Me.BtDel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtDel.ImageIndex = 1
        Me.BtDel.IsBackStageButton = False
        Me.BtDel.Location = New System.Drawing.Point(201, 70)
        Me.BtDel.Name = "BtDel"
        Me.BtDel.Size = New System.Drawing.Size(96, 36)
        Me.BtDel.TabIndex = 10
        Me.BtDel.Text = "Remover"
        Me.BtDel.UseVisualStyleBackColor = False
        '
        'BtAdd
        '
        Me.BtAdd.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.BtAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.BtAdd.BeforeTouchSize = New System.Drawing.Size(96, 36)
        Me.BtAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtAdd.ForeColor = System.Drawing.Color.White
        Me.BtAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtAdd.ImageIndex = 1
        Me.BtAdd.IsBackStageButton = False
        Me.BtAdd.Location = New System.Drawing.Point(201, 28)
        Me.BtAdd.Name = "BtAdd"
        Me.BtAdd.Size = New System.Drawing.Size(96, 36)
        Me.BtAdd.TabIndex = 9
        Me.BtAdd.Text = "Adicionar"
        Me.BtAdd.UseVisualStyleBackColor = False
        '
        'TextBoxExt1
        '
        Me.TextBoxExt1.BeforeTouchSize = New System.Drawing.Size(192, 20)
        Me.TextBoxExt1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TextBoxExt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt1.Location = New System.Drawing.Point(3, 3)
        Me.TextBoxExt1.Metrocolor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TextBoxExt1.Name = "TextBoxExt1"
        Me.TextBoxExt1.Size = New System.Drawing.Size(192, 20)
        Me.TextBoxExt1.Style = Syncfusion.Windows.Forms.Tools.TextBoxExt.theme.Metro
        Me.TextBoxExt1.TabIndex = 7
        '
        'EditableList1
        '
        Me.EditableList1.BeforeTouchSize = New System.Drawing.Size(192, 176)
        Me.EditableList1.Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.EditableList1.Button.Location = New System.Drawing.Point(112, 120)
        Me.EditableList1.Button.Name = "button"
        Me.EditableList1.Button.Size = New System.Drawing.Size(30, 20)
        Me.EditableList1.Button.TabIndex = 2
        Me.EditableList1.Button.Text = "..."
        Me.EditableList1.Button.Visible = False
        Me.EditableList1.ListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EditableList1.ListBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.EditableList1.ListBox.Location = New System.Drawing.Point(0, 0)
        Me.EditableList1.ListBox.Name = "listBox"
        Me.EditableList1.ListBox.Size = New System.Drawing.Size(192, 173)
        Me.EditableList1.ListBox.TabIndex = 0
        Me.EditableList1.Location = New System.Drawing.Point(3, 31)
        Me.EditableList1.Name = "EditableList1"
        MetroColorTable2.ArrowChecked = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(152, Byte), Integer))
        MetroColorTable2.ArrowCheckedBorderColor = System.Drawing.Color.Empty
        MetroColorTable2.ArrowInActive = System.Drawing.Color.White
        MetroColorTable2.ArrowNormal = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        MetroColorTable2.ArrowNormalBackGround = System.Drawing.Color.Empty
        MetroColorTable2.ArrowNormalBorderColor = System.Drawing.Color.Empty
        MetroColorTable2.ArrowPushed = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(90, Byte), Integer))
        MetroColorTable2.ArrowPushedBackGround = System.Drawing.Color.Empty
        MetroColorTable2.ArrowPushedBorderColor = System.Drawing.Color.Empty
        MetroColorTable2.ScrollerBackground = System.Drawing.Color.White
        MetroColorTable2.ThumbChecked = System.Drawing.Color.FromArgb(CType(CType(147, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(152, Byte), Integer))
        MetroColorTable2.ThumbCheckedBorderColor = System.Drawing.Color.Empty
        MetroColorTable2.ThumbInActive = System.Drawing.Color.White
        MetroColorTable2.ThumbNormal = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(198, Byte), Integer))
        MetroColorTable2.ThumbNormalBorderColor = System.Drawing.Color.Empty
        MetroColorTable2.ThumbPushed = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(90, Byte), Integer))
        MetroColorTable2.ThumbPushedBorder = System.Drawing.Color.Empty
        MetroColorTable2.ThumbPushedBorderColor = System.Drawing.Color.Empty
        Me.EditableList1.ScrollMetroColorTable = MetroColorTable2
        Me.EditableList1.Size = New System.Drawing.Size(192, 176)
        Me.EditableList1.Style = Syncfusion.Windows.Forms.Appearance.Metro
        Me.EditableList1.TabIndex = 8
        Me.EditableList1.TextBox.BeforeTouchSize = New System.Drawing.Size(192, 20)
        Me.EditableList1.TextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EditableList1.TextBox.Location = New System.Drawing.Point(8, 120)
        Me.EditableList1.TextBox.Metrocolor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.EditableList1.TextBox.Name = "textBox"
        Me.EditableList1.TextBox.Style = Syncfusion.Windows.Forms.Tools.TextBoxExt.theme.Normal
        Me.EditableList1.TextBox.TabIndex = 2
        Me.EditableList1.TextBox.Visible = False
        '
        'FrmFiltro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(343, 272)
        Me.ControlBox = False
        Me.Controls.Add(Me.GradientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmFiltro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FrmFiltro"
        Me.PnlEntre.ResumeLayout(False)
        Me.PnlEntre.PerformLayout()
        CType(Me.TxtFim, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtInicio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BorderLayout1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GradientPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GradientPanel1.ResumeLayout(False)
        Me.PnlConjunto.ResumeLayout(False)
        Me.PnlConjunto.PerformLayout()
        CType(Me.TextBoxExt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditableList1.TextBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtConfirma As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtCancela As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents PnlEntre As System.Windows.Forms.Panel
    Friend WithEvents AutoLabel1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TxtFim As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TxtInicio As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel2 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents BorderLayout1 As Syncfusion.Windows.Forms.Tools.BorderLayout
    Friend WithEvents GradientPanel1 As Syncfusion.Windows.Forms.Tools.GradientPanel
    Friend WithEvents PnlConjunto As Panel
    Friend WithEvents TextBoxExt1 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents EditableList1 As Syncfusion.Windows.Forms.Tools.EditableList
    Friend WithEvents BtDel As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtAdd As Syncfusion.Windows.Forms.ButtonAdv
End Class
