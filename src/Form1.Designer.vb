<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.lstDados = New System.Windows.Forms.ListBox
        Me.btnCarregar = New System.Windows.Forms.Button
        Me.btnCarregar2 = New System.Windows.Forms.Button
        Me.btnCarregar3 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstDados
        '
        Me.lstDados.FormattingEnabled = True
        Me.lstDados.Location = New System.Drawing.Point(13, 13)
        Me.lstDados.Name = "lstDados"
        Me.lstDados.Size = New System.Drawing.Size(420, 251)
        Me.lstDados.TabIndex = 0
        '
        'btnCarregar
        '
        Me.btnCarregar.Location = New System.Drawing.Point(12, 270)
        Me.btnCarregar.Name = "btnCarregar"
        Me.btnCarregar.Size = New System.Drawing.Size(119, 42)
        Me.btnCarregar.TabIndex = 1
        Me.btnCarregar.Text = "Carregar Dados - Lazy Loading Ativo"
        Me.btnCarregar.UseVisualStyleBackColor = True
        '
        'btnCarregar2
        '
        Me.btnCarregar2.Location = New System.Drawing.Point(153, 270)
        Me.btnCarregar2.Name = "btnCarregar2"
        Me.btnCarregar2.Size = New System.Drawing.Size(145, 42)
        Me.btnCarregar2.TabIndex = 2
        Me.btnCarregar2.Text = "Carregar Dados - Lazy Loading Inativo"
        Me.btnCarregar2.UseVisualStyleBackColor = True
        '
        'btnCarregar3
        '
        Me.btnCarregar3.Location = New System.Drawing.Point(316, 270)
        Me.btnCarregar3.Name = "btnCarregar3"
        Me.btnCarregar3.Size = New System.Drawing.Size(117, 42)
        Me.btnCarregar3.TabIndex = 3
        Me.btnCarregar3.Text = "Carregar Dados - Eager Loading"
        Me.btnCarregar3.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(445, 324)
        Me.Controls.Add(Me.btnCarregar3)
        Me.Controls.Add(Me.btnCarregar2)
        Me.Controls.Add(Me.btnCarregar)
        Me.Controls.Add(Me.lstDados)
        Me.Name = "Form1"
        Me.Text = "EF 4 - Carregando Dados"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstDados As System.Windows.Forms.ListBox
    Friend WithEvents btnCarregar As System.Windows.Forms.Button
    Friend WithEvents btnCarregar2 As System.Windows.Forms.Button
    Friend WithEvents btnCarregar3 As System.Windows.Forms.Button

End Class
