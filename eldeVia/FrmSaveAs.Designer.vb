<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSaveAs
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
        Me.AutoLabel1 = New Syncfusion.Windows.Forms.Tools.AutoLabel()
        Me.TextBoxExt1 = New Syncfusion.Windows.Forms.Tools.TextBoxExt()
        Me.CheckBoxAdv1 = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.CheckBoxAdv2 = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv()
        Me.BtGravar = New Syncfusion.Windows.Forms.ButtonAdv()
        Me.BtCancel = New Syncfusion.Windows.Forms.ButtonAdv()
        CType(Me.TextBoxExt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdv2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AutoLabel1
        '
        Me.AutoLabel1.Location = New System.Drawing.Point(24, 34)
        Me.AutoLabel1.Name = "AutoLabel1"
        Me.AutoLabel1.Size = New System.Drawing.Size(65, 13)
        Me.AutoLabel1.TabIndex = 0
        Me.AutoLabel1.Text = "Novo nome:"
        '
        'TextBoxExt1
        '
        Me.TextBoxExt1.BeforeTouchSize = New System.Drawing.Size(375, 20)
        Me.TextBoxExt1.Location = New System.Drawing.Point(24, 59)
        Me.TextBoxExt1.Metrocolor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TextBoxExt1.Name = "TextBoxExt1"
        Me.TextBoxExt1.Size = New System.Drawing.Size(375, 20)
        Me.TextBoxExt1.Style = Syncfusion.Windows.Forms.Tools.TextBoxExt.theme.Default
        Me.TextBoxExt1.TabIndex = 1
        Me.TextBoxExt1.Text = "TxtNovoNome"
        '
        'CheckBoxAdv1
        '
        Me.CheckBoxAdv1.BeforeTouchSize = New System.Drawing.Size(150, 21)
        Me.CheckBoxAdv1.Location = New System.Drawing.Point(24, 101)
        Me.CheckBoxAdv1.MetroColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.CheckBoxAdv1.Name = "CheckBoxAdv1"
        Me.CheckBoxAdv1.Size = New System.Drawing.Size(150, 21)
        Me.CheckBoxAdv1.TabIndex = 2
        Me.CheckBoxAdv1.Text = "Questão padrão"
        Me.CheckBoxAdv1.ThemesEnabled = False
        '
        'CheckBoxAdv2
        '
        Me.CheckBoxAdv2.BeforeTouchSize = New System.Drawing.Size(232, 21)
        Me.CheckBoxAdv2.Location = New System.Drawing.Point(24, 137)
        Me.CheckBoxAdv2.MetroColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.CheckBoxAdv2.Name = "CheckBoxAdv2"
        Me.CheckBoxAdv2.Size = New System.Drawing.Size(232, 21)
        Me.CheckBoxAdv2.TabIndex = 3
        Me.CheckBoxAdv2.Text = "Questão privada para utilizador actual"
        Me.CheckBoxAdv2.ThemesEnabled = False
        '
        'BtGravar
        '
        Me.BtGravar.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.BtGravar.IsBackStageButton = False
        Me.BtGravar.Location = New System.Drawing.Point(24, 220)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(75, 23)
        Me.BtGravar.TabIndex = 4
        Me.BtGravar.Text = "Gravar"
        '
        'BtCancel
        '
        Me.BtCancel.BeforeTouchSize = New System.Drawing.Size(75, 23)
        Me.BtCancel.IsBackStageButton = False
        Me.BtCancel.Location = New System.Drawing.Point(115, 220)
        Me.BtCancel.Name = "BtCancel"
        Me.BtCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtCancel.TabIndex = 5
        Me.BtCancel.Text = "Cancelar"
        '
        'FrmSaveAs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 260)
        Me.Controls.Add(Me.BtCancel)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Me.CheckBoxAdv2)
        Me.Controls.Add(Me.CheckBoxAdv1)
        Me.Controls.Add(Me.TextBoxExt1)
        Me.Controls.Add(Me.AutoLabel1)
        Me.Name = "FrmSaveAs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Gravar questão"
        CType(Me.TextBoxExt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdv2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AutoLabel1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TextBoxExt1 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents CheckBoxAdv1 As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents CheckBoxAdv2 As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents BtGravar As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents BtCancel As Syncfusion.Windows.Forms.ButtonAdv
End Class
