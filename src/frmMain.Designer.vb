<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.PIX = New System.Windows.Forms.PictureBox()
        Me.Horz = New System.Windows.Forms.HScrollBar()
        Me.Vert = New System.Windows.Forms.VScrollBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblPointer = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblX = New System.Windows.Forms.Label()
        Me.lblY = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnFlip = New System.Windows.Forms.Button()
        Me.btnMirror = New System.Windows.Forms.Button()
        Me.btnRotate = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtXOffset = New System.Windows.Forms.TextBox()
        Me.txtYOffset = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnCLR = New System.Windows.Forms.Button()
        Me.chkPreview = New System.Windows.Forms.CheckBox()
        Me.CodeTextBox = New System.Windows.Forms.RichTextBox()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.chkInfo = New System.Windows.Forms.CheckBox()
        CType(Me.PIX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PIX
        '
        Me.PIX.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PIX.BackColor = System.Drawing.Color.Teal
        Me.PIX.Location = New System.Drawing.Point(0, 34)
        Me.PIX.Name = "PIX"
        Me.PIX.Size = New System.Drawing.Size(594, 511)
        Me.PIX.TabIndex = 0
        Me.PIX.TabStop = False
        '
        'Horz
        '
        Me.Horz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Horz.Location = New System.Drawing.Point(0, 540)
        Me.Horz.Maximum = 1200
        Me.Horz.Name = "Horz"
        Me.Horz.Size = New System.Drawing.Size(592, 22)
        Me.Horz.TabIndex = 1
        '
        'Vert
        '
        Me.Vert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Vert.Location = New System.Drawing.Point(586, 34)
        Me.Vert.Maximum = 1200
        Me.Vert.Name = "Vert"
        Me.Vert.Size = New System.Drawing.Size(22, 510)
        Me.Vert.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Controls.Add(Me.lblPointer)
        Me.Panel1.Location = New System.Drawing.Point(582, 34)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(301, 529)
        Me.Panel1.TabIndex = 4
        '
        'lblPointer
        '
        Me.lblPointer.AutoSize = True
        Me.lblPointer.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPointer.ForeColor = System.Drawing.Color.Red
        Me.lblPointer.Location = New System.Drawing.Point(34, 23)
        Me.lblPointer.Name = "lblPointer"
        Me.lblPointer.Size = New System.Drawing.Size(17, 17)
        Me.lblPointer.TabIndex = 0
        Me.lblPointer.Text = ">"
        Me.lblPointer.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.Label1.Location = New System.Drawing.Point(700, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Ver Código"
        '
        'lblX
        '
        Me.lblX.AutoSize = True
        Me.lblX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblX.ForeColor = System.Drawing.Color.White
        Me.lblX.Location = New System.Drawing.Point(12, 2)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(0, 15)
        Me.lblX.TabIndex = 6
        '
        'lblY
        '
        Me.lblY.AutoSize = True
        Me.lblY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblY.ForeColor = System.Drawing.Color.White
        Me.lblY.Location = New System.Drawing.Point(12, 16)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(0, 15)
        Me.lblY.TabIndex = 7
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NumericUpDown1.Location = New System.Drawing.Point(105, 10)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(34, 16)
        Me.NumericUpDown1.TabIndex = 8
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(65, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Escala"
        '
        'btnFlip
        '
        Me.btnFlip.BackColor = System.Drawing.SystemColors.Control
        Me.btnFlip.Location = New System.Drawing.Point(145, 6)
        Me.btnFlip.Name = "btnFlip"
        Me.btnFlip.Size = New System.Drawing.Size(62, 23)
        Me.btnFlip.TabIndex = 10
        Me.btnFlip.Text = "INVERTE"
        Me.btnFlip.UseVisualStyleBackColor = True
        '
        'btnMirror
        '
        Me.btnMirror.BackColor = System.Drawing.SystemColors.Control
        Me.btnMirror.Location = New System.Drawing.Point(211, 6)
        Me.btnMirror.Name = "btnMirror"
        Me.btnMirror.Size = New System.Drawing.Size(82, 23)
        Me.btnMirror.TabIndex = 11
        Me.btnMirror.Text = "ESPELHAR"
        Me.btnMirror.UseVisualStyleBackColor = True
        '
        'btnRotate
        '
        Me.btnRotate.BackColor = System.Drawing.SystemColors.Control
        Me.btnRotate.Location = New System.Drawing.Point(297, 6)
        Me.btnRotate.Name = "btnRotate"
        Me.btnRotate.Size = New System.Drawing.Size(56, 23)
        Me.btnRotate.TabIndex = 12
        Me.btnRotate.Text = "RODAR"
        Me.btnRotate.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.Label3.Location = New System.Drawing.Point(475, -1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Code Offsets"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(433, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "X ="
        '
        'txtXOffset
        '
        Me.txtXOffset.Location = New System.Drawing.Point(456, 16)
        Me.txtXOffset.Name = "txtXOffset"
        Me.txtXOffset.Size = New System.Drawing.Size(48, 20)
        Me.txtXOffset.TabIndex = 15
        Me.txtXOffset.Text = "0"
        '
        'txtYOffset
        '
        Me.txtYOffset.Location = New System.Drawing.Point(534, 16)
        Me.txtYOffset.Name = "txtYOffset"
        Me.txtYOffset.Size = New System.Drawing.Size(48, 20)
        Me.txtYOffset.TabIndex = 17
        Me.txtYOffset.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(511, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Y ="
        '
        'btnCLR
        '
        Me.btnCLR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCLR.BackColor = System.Drawing.SystemColors.Control
        Me.btnCLR.Location = New System.Drawing.Point(808, 6)
        Me.btnCLR.Name = "btnCLR"
        Me.btnCLR.Size = New System.Drawing.Size(39, 23)
        Me.btnCLR.TabIndex = 18
        Me.btnCLR.Text = "CLR"
        Me.btnCLR.UseVisualStyleBackColor = True
        '
        'chkPreview
        '
        Me.chkPreview.AutoSize = True
        Me.chkPreview.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.chkPreview.Location = New System.Drawing.Point(360, 1)
        Me.chkPreview.Name = "chkPreview"
        Me.chkPreview.Size = New System.Drawing.Size(70, 17)
        Me.chkPreview.TabIndex = 19
        Me.chkPreview.Text = "Visualizar"
        Me.chkPreview.UseVisualStyleBackColor = True
        '
        'CodeTextBox
        '
        Me.CodeTextBox.AcceptsTab = True
        Me.CodeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CodeTextBox.AutoWordSelection = True
        Me.CodeTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CodeTextBox.EnableAutoDragDrop = True
        Me.CodeTextBox.Location = New System.Drawing.Point(628, 45)
        Me.CodeTextBox.Name = "CodeTextBox"
        Me.CodeTextBox.Size = New System.Drawing.Size(240, 505)
        Me.CodeTextBox.TabIndex = 20
        Me.CodeTextBox.TabStop = False
        Me.CodeTextBox.Text = ""
        Me.CodeTextBox.WordWrap = False
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.BackColor = System.Drawing.SystemColors.Control
        Me.btnImport.Location = New System.Drawing.Point(610, 6)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 21
        Me.btnImport.Text = "IMPORTAR"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnInfo
        '
        Me.btnInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInfo.BackColor = System.Drawing.SystemColors.Control
        Me.btnInfo.Location = New System.Drawing.Point(853, 6)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Size = New System.Drawing.Size(20, 23)
        Me.btnInfo.TabIndex = 22
        Me.btnInfo.Text = "?"
        Me.btnInfo.UseVisualStyleBackColor = True
        '
        'chkInfo
        '
        Me.chkInfo.AutoSize = True
        Me.chkInfo.Checked = True
        Me.chkInfo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInfo.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.chkInfo.Location = New System.Drawing.Point(360, 17)
        Me.chkInfo.Name = "chkInfo"
        Me.chkInfo.Size = New System.Drawing.Size(75, 17)
        Me.chkInfo.TabIndex = 23
        Me.chkInfo.Text = "Info Ponto"
        Me.chkInfo.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(880, 562)
        Me.Controls.Add(Me.btnInfo)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.CodeTextBox)
        Me.Controls.Add(Me.chkPreview)
        Me.Controls.Add(Me.btnCLR)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnRotate)
        Me.Controls.Add(Me.btnMirror)
        Me.Controls.Add(Me.btnFlip)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.lblY)
        Me.Controls.Add(Me.lblX)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Vert)
        Me.Controls.Add(Me.Horz)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PIX)
        Me.Controls.Add(Me.txtXOffset)
        Me.Controls.Add(Me.txtYOffset)
        Me.Controls.Add(Me.chkInfo)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(896, 300)
        Me.Name = "frmMain"
        Me.Text = "Polígonos"
        CType(Me.PIX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PIX As System.Windows.Forms.PictureBox
    Friend WithEvents Horz As System.Windows.Forms.HScrollBar
    Friend WithEvents Vert As System.Windows.Forms.VScrollBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnFlip As System.Windows.Forms.Button
    Friend WithEvents btnMirror As System.Windows.Forms.Button
    Friend WithEvents btnRotate As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtXOffset As System.Windows.Forms.TextBox
    Friend WithEvents txtYOffset As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnCLR As System.Windows.Forms.Button
    Friend WithEvents chkPreview As System.Windows.Forms.CheckBox
    Friend WithEvents lblPointer As System.Windows.Forms.Label
    Friend WithEvents CodeTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents chkInfo As System.Windows.Forms.CheckBox

End Class
