<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Button_Model = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label_Deb = New System.Windows.Forms.Label()
        Me.Label_Size = New System.Windows.Forms.Label()
        Me.Label_Signed = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label_Pourcent = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button_Download = New System.Windows.Forms.Button()
        Me.Label_V = New System.Windows.Forms.Label()
        Me.T_Time = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(192, 19)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(238, 26)
        Me.ComboBox1.TabIndex = 0
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(192, 57)
        Me.ComboBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(238, 26)
        Me.ComboBox2.TabIndex = 1
        '
        'Button_Model
        '
        Me.Button_Model.Location = New System.Drawing.Point(441, 17)
        Me.Button_Model.Margin = New System.Windows.Forms.Padding(4)
        Me.Button_Model.Name = "Button_Model"
        Me.Button_Model.Size = New System.Drawing.Size(172, 32)
        Me.Button_Model.TabIndex = 2
        Me.Button_Model.Text = "How to find it ?"
        Me.Button_Model.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(116, 24)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Model : "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(106, 61)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 18)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Version : "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label_Deb)
        Me.GroupBox1.Controls.Add(Me.Label_Size)
        Me.GroupBox1.Controls.Add(Me.Label_Signed)
        Me.GroupBox1.Location = New System.Drawing.Point(525, 159)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(178, 116)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Stat : "
        '
        'Label_Deb
        '
        Me.Label_Deb.AutoSize = True
        Me.Label_Deb.Location = New System.Drawing.Point(10, 76)
        Me.Label_Deb.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_Deb.Name = "Label_Deb"
        Me.Label_Deb.Size = New System.Drawing.Size(82, 18)
        Me.Label_Deb.TabIndex = 8
        Me.Label_Deb.Text = "Debit : N/A "
        '
        'Label_Size
        '
        Me.Label_Size.AutoSize = True
        Me.Label_Size.Location = New System.Drawing.Point(9, 58)
        Me.Label_Size.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_Size.Name = "Label_Size"
        Me.Label_Size.Size = New System.Drawing.Size(94, 18)
        Me.Label_Size.TabIndex = 7
        Me.Label_Size.Text = "Filesize : N/A"
        '
        'Label_Signed
        '
        Me.Label_Signed.AutoSize = True
        Me.Label_Signed.Location = New System.Drawing.Point(10, 40)
        Me.Label_Signed.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_Signed.Name = "Label_Signed"
        Me.Label_Signed.Size = New System.Drawing.Size(89, 18)
        Me.Label_Signed.TabIndex = 0
        Me.Label_Signed.Text = "Signed : N/A"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label_Pourcent)
        Me.GroupBox2.Controls.Add(Me.ProgressBar1)
        Me.GroupBox2.Location = New System.Drawing.Point(18, 159)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(498, 94)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Download : "
        '
        'Label_Pourcent
        '
        Me.Label_Pourcent.AutoSize = True
        Me.Label_Pourcent.Location = New System.Drawing.Point(9, 32)
        Me.Label_Pourcent.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_Pourcent.Name = "Label_Pourcent"
        Me.Label_Pourcent.Size = New System.Drawing.Size(29, 18)
        Me.Label_Pourcent.TabIndex = 1
        Me.Label_Pourcent.Text = "0%"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(9, 54)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(4)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(480, 32)
        Me.ProgressBar1.TabIndex = 0
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'Button_Download
        '
        Me.Button_Download.Enabled = False
        Me.Button_Download.Location = New System.Drawing.Point(441, 54)
        Me.Button_Download.Margin = New System.Windows.Forms.Padding(4)
        Me.Button_Download.Name = "Button_Download"
        Me.Button_Download.Size = New System.Drawing.Size(172, 32)
        Me.Button_Download.TabIndex = 8
        Me.Button_Download.Text = "Download"
        Me.Button_Download.UseVisualStyleBackColor = True
        '
        'Label_V
        '
        Me.Label_V.AutoSize = True
        Me.Label_V.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_V.Location = New System.Drawing.Point(4, 267)
        Me.Label_V.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_V.Name = "Label_V"
        Me.Label_V.Size = New System.Drawing.Size(37, 12)
        Me.Label_V.TabIndex = 9
        Me.Label_V.Text = "Version"
        '
        'T_Time
        '
        Me.T_Time.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 500
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(724, 288)
        Me.Controls.Add(Me.Label_V)
        Me.Controls.Add(Me.Button_Download)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button_Model)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FirmTool"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Button_Model As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Size As System.Windows.Forms.Label
    Friend WithEvents Label_Signed As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label_Pourcent As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button_Download As System.Windows.Forms.Button
    Friend WithEvents Label_V As System.Windows.Forms.Label
    Friend WithEvents T_Time As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Label_Deb As System.Windows.Forms.Label

End Class
