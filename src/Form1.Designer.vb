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
        Me.ev = New random_equation_generator.equationViewer()
        Me.sEv = New random_equation_generator.solutionViewer()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ev
        '
        Me.ev.equationString = Nothing
        Me.ev.Location = New System.Drawing.Point(12, 12)
        Me.ev.Name = "ev"
        Me.ev.Size = New System.Drawing.Size(436, 68)
        Me.ev.solutionStep = 0
        Me.ev.TabIndex = 0
        Me.ev.TabStop = False
        Me.ev.x = 0
        '
        'sEv
        '
        Me.sEv.BackColor = System.Drawing.Color.Black
        Me.sEv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sEv.Location = New System.Drawing.Point(163, 53)
        Me.sEv.Name = "sEv"
        Me.sEv.Size = New System.Drawing.Size(482, 437)
        Me.sEv.TabIndex = 4
        Me.sEv.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 45)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "New Problem"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.ev)
        Me.Panel1.Controls.Add(Me.sEv)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(665, 550)
        Me.Panel1.TabIndex = 5
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(304, 12)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(71, 45)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "Show Solution"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(665, 550)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Form1"
        Me.Text = "Random Equation Generator"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ev As random_equation_generator.equationViewer
    Private WithEvents sEv As random_equation_generator.solutionViewer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents Button3 As System.Windows.Forms.Button

End Class
