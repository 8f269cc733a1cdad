<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConfigIntegrador100C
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConfigIntegrador100C))
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.panelContagHeader = New System.Windows.Forms.Panel()
        Me.label3 = New System.Windows.Forms.Label()
        Me.panelContagHeader.SuspendLayout()
        Me.SuspendLayout
        '
        'imageList1
        '
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"),System.Windows.Forms.ImageListStreamer)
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
        Me.panelContagHeader.TabIndex = 117
        '
        'label3
        '
        Me.label3.AutoSize = true
        Me.label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.label3.ImageIndex = 0
        Me.label3.ImageList = Me.imageList1
        Me.label3.Location = New System.Drawing.Point(21, 9)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(256, 17)
        Me.label3.TabIndex = 1
        Me.label3.Text = "     Configuração do Integrador Sage 100c"
        '
        'FrmConfigIntegrador100C
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.panelContagHeader)
        Me.Name = "FrmConfigIntegrador100C"
        Me.Text = "FrmConfigIntegrador100C"
        Me.panelContagHeader.ResumeLayout(false)
        Me.panelContagHeader.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Private WithEvents imageList1 As System.Windows.Forms.ImageList
    Private WithEvents panelContagHeader As System.Windows.Forms.Panel
    Private WithEvents label3 As System.Windows.Forms.Label
End Class
