<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZaldaNix
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZaldaNix))
    Me.Button2 = New System.Windows.Forms.Button()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.TextBox1 = New System.Windows.Forms.TextBox()
    Me.ComboBox1 = New System.Windows.Forms.ComboBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.chkEyeMADE = New System.Windows.Forms.CheckBox()
    Me.Button3 = New System.Windows.Forms.Button()
    Me.nudSatuNegros = New System.Windows.Forms.NumericUpDown()
    Me.nudSatuBlancos = New System.Windows.Forms.NumericUpDown()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    CType(Me.nudSatuNegros, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudSatuBlancos, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Button2
    '
    Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
    Me.Button2.Location = New System.Drawing.Point(12, 21)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(49, 42)
    Me.Button2.TabIndex = 3
    Me.Button2.UseVisualStyleBackColor = True
    '
    'Button1
    '
    Me.Button1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button1.Location = New System.Drawing.Point(12, 69)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(303, 42)
    Me.Button1.TabIndex = 6
    Me.Button1.Text = "Scan && Send"
    Me.Button1.UseVisualStyleBackColor = True
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(-2, 0)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(39, 13)
    Me.Label1.TabIndex = 10
    Me.Label1.Text = "Label1"
    '
    'TextBox1
    '
    Me.TextBox1.Enabled = False
    Me.TextBox1.Location = New System.Drawing.Point(67, 123)
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.Size = New System.Drawing.Size(100, 20)
    Me.TextBox1.TabIndex = 11
    '
    'ComboBox1
    '
    Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.ComboBox1.FormattingEnabled = True
    Me.ComboBox1.Location = New System.Drawing.Point(67, 42)
    Me.ComboBox1.Name = "ComboBox1"
    Me.ComboBox1.Size = New System.Drawing.Size(248, 21)
    Me.ComboBox1.TabIndex = 15
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.Location = New System.Drawing.Point(64, 26)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(27, 13)
    Me.Label3.TabIndex = 14
    Me.Label3.Text = "To:"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(12, 126)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(48, 13)
    Me.Label2.TabIndex = 16
    Me.Label2.Text = "Client Id:"
    '
    'chkEyeMADE
    '
    Me.chkEyeMADE.AutoSize = True
    Me.chkEyeMADE.Location = New System.Drawing.Point(186, 125)
    Me.chkEyeMADE.Name = "chkEyeMADE"
    Me.chkEyeMADE.Size = New System.Drawing.Size(129, 17)
    Me.chkEyeMADE.TabIndex = 17
    Me.chkEyeMADE.Text = "EyeMADE o MAXIMA"
    Me.chkEyeMADE.UseVisualStyleBackColor = True
    '
    'Button3
    '
    Me.Button3.Location = New System.Drawing.Point(267, 0)
    Me.Button3.Name = "Button3"
    Me.Button3.Size = New System.Drawing.Size(48, 39)
    Me.Button3.TabIndex = 19
    Me.Button3.Text = "Help"
    Me.Button3.UseVisualStyleBackColor = True
    '
    'nudSatuNegros
    '
    Me.nudSatuNegros.Increment = New Decimal(New Integer() {5, 0, 0, 0})
    Me.nudSatuNegros.Location = New System.Drawing.Point(12, 176)
    Me.nudSatuNegros.Name = "nudSatuNegros"
    Me.nudSatuNegros.Size = New System.Drawing.Size(120, 20)
    Me.nudSatuNegros.TabIndex = 20
    Me.nudSatuNegros.Value = New Decimal(New Integer() {50, 0, 0, 0})
    Me.nudSatuNegros.Visible = False
    '
    'nudSatuBlancos
    '
    Me.nudSatuBlancos.Increment = New Decimal(New Integer() {5, 0, 0, 0})
    Me.nudSatuBlancos.Location = New System.Drawing.Point(195, 176)
    Me.nudSatuBlancos.Name = "nudSatuBlancos"
    Me.nudSatuBlancos.Size = New System.Drawing.Size(120, 20)
    Me.nudSatuBlancos.TabIndex = 21
    Me.nudSatuBlancos.Value = New Decimal(New Integer() {90, 0, 0, 0})
    Me.nudSatuBlancos.Visible = False
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.Location = New System.Drawing.Point(9, 160)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(123, 13)
    Me.Label4.TabIndex = 22
    Me.Label4.Text = "Saturación negros %"
    Me.Label4.Visible = False
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label5.Location = New System.Drawing.Point(192, 160)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(129, 13)
    Me.Label5.TabIndex = 23
    Me.Label5.Text = "Saturación blancos %"
    Me.Label5.Visible = False
    '
    'frmZaldaNix
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(327, 151)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.nudSatuBlancos)
    Me.Controls.Add(Me.nudSatuNegros)
    Me.Controls.Add(Me.Button3)
    Me.Controls.Add(Me.chkEyeMADE)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.ComboBox1)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.TextBox1)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.Button2)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MaximumSize = New System.Drawing.Size(335, 185)
    Me.MinimumSize = New System.Drawing.Size(335, 185)
    Me.Name = "frmZaldaNix"
    Me.Text = " "
    CType(Me.nudSatuNegros, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudSatuBlancos, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Button2 As System.Windows.Forms.Button
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
  Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents chkEyeMADE As System.Windows.Forms.CheckBox
  Friend WithEvents Button3 As System.Windows.Forms.Button
  Friend WithEvents nudSatuNegros As System.Windows.Forms.NumericUpDown
  Friend WithEvents nudSatuBlancos As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
