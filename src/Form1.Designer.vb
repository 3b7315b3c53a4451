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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.EquationViewer1 = New random_equation_generator.equationViewer()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Calculator1 = New random_equation_generator.calculator()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.sEv = New random_equation_generator.solutionViewer()
        Me.Panel1.SuspendLayout()
        CType(Me.EquationViewer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(325, 73)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "new"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Label1"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 102)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(393, 103)
        Me.TextBox1.TabIndex = 3
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(239, 73)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 23)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "step"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.EquationViewer1)
        Me.Panel1.Location = New System.Drawing.Point(15, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(390, 50)
        Me.Panel1.TabIndex = 5
        '
        'EquationViewer1
        '
        Me.EquationViewer1.equationString = Nothing
        Me.EquationViewer1.Location = New System.Drawing.Point(0, 0)
        Me.EquationViewer1.Name = "EquationViewer1"
        Me.EquationViewer1.Size = New System.Drawing.Size(250, 50)
        Me.EquationViewer1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.EquationViewer1.TabIndex = 2
        Me.EquationViewer1.TabStop = False
        Me.EquationViewer1.x = 0
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(153, 73)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 23)
        Me.Button3.TabIndex = 7
        Me.Button3.Text = "solve ( x = ? )"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Calculator1
        '
        Me.Calculator1.Location = New System.Drawing.Point(423, 12)
        Me.Calculator1.Name = "Calculator1"
        Me.Calculator1.Size = New System.Drawing.Size(258, 205)
        Me.Calculator1.TabIndex = 6
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(12, 223)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(71, 45)
        Me.Button4.TabIndex = 8
        Me.Button4.Text = "Show Solution"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'sEv
        '
        Me.sEv.BackColor = System.Drawing.Color.Black
        Me.sEv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sEv.Location = New System.Drawing.Point(89, 223)
        Me.sEv.Name = "sEv"
        Me.sEv.Size = New System.Drawing.Size(574, 160)
        Me.sEv.TabIndex = 9
        Me.sEv.viewer = Me.EquationViewer1
        Me.sEv.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(675, 395)
        Me.Controls.Add(Me.sEv)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Calculator1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "random equation generator / solver"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.EquationViewer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents sEv As random_equation_generator.solutionViewer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents Button3 As System.Windows.Forms.Button
    Private WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents EquationViewer1 As random_equation_generator.equationViewer
    Friend WithEvents Calculator1 As random_equation_generator.calculator

End Class
