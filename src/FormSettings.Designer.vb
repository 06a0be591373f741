<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSettings
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSettings))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.LabelScale = New System.Windows.Forms.Label
        Me.LabelY = New System.Windows.Forms.Label
        Me.TextBoxX = New System.Windows.Forms.TextBox
        Me.TextBoxY = New System.Windows.Forms.TextBox
        Me.TextBoxScale = New System.Windows.Forms.TextBox
        Me.ButtonGo = New System.Windows.Forms.Button
        Me.LabelX = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LabelScale, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelY, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxX, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxY, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxScale, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonGo, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(234, 116)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'LabelScale
        '
        Me.LabelScale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelScale.ForeColor = System.Drawing.Color.LightGray
        Me.LabelScale.Location = New System.Drawing.Point(3, 58)
        Me.LabelScale.Name = "LabelScale"
        Me.LabelScale.Size = New System.Drawing.Size(52, 29)
        Me.LabelScale.TabIndex = 6
        Me.LabelScale.Text = "Scale"
        Me.LabelScale.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LabelY
        '
        Me.LabelY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelY.ForeColor = System.Drawing.Color.LightGray
        Me.LabelY.Location = New System.Drawing.Point(3, 29)
        Me.LabelY.Name = "LabelY"
        Me.LabelY.Size = New System.Drawing.Size(52, 29)
        Me.LabelY.TabIndex = 5
        Me.LabelY.Text = "Y"
        Me.LabelY.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TextBoxX
        '
        Me.TextBoxX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxX.Location = New System.Drawing.Point(61, 3)
        Me.TextBoxX.MaxLength = 100
        Me.TextBoxX.Name = "TextBoxX"
        Me.TextBoxX.Size = New System.Drawing.Size(170, 21)
        Me.TextBoxX.TabIndex = 0
        '
        'TextBoxY
        '
        Me.TextBoxY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxY.Location = New System.Drawing.Point(61, 32)
        Me.TextBoxY.MaxLength = 100
        Me.TextBoxY.Name = "TextBoxY"
        Me.TextBoxY.Size = New System.Drawing.Size(170, 21)
        Me.TextBoxY.TabIndex = 1
        '
        'TextBoxScale
        '
        Me.TextBoxScale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxScale.Location = New System.Drawing.Point(61, 61)
        Me.TextBoxScale.MaxLength = 100
        Me.TextBoxScale.Name = "TextBoxScale"
        Me.TextBoxScale.Size = New System.Drawing.Size(170, 21)
        Me.TextBoxScale.TabIndex = 2
        '
        'ButtonGo
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.ButtonGo, 2)
        Me.ButtonGo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonGo.Location = New System.Drawing.Point(3, 90)
        Me.ButtonGo.Name = "ButtonGo"
        Me.ButtonGo.Size = New System.Drawing.Size(228, 23)
        Me.ButtonGo.TabIndex = 3
        Me.ButtonGo.Text = "Generate Random Maze"
        Me.ButtonGo.UseVisualStyleBackColor = True
        '
        'LabelX
        '
        Me.LabelX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX.ForeColor = System.Drawing.Color.LightGray
        Me.LabelX.Location = New System.Drawing.Point(3, 0)
        Me.LabelX.Name = "LabelX"
        Me.LabelX.Size = New System.Drawing.Size(52, 29)
        Me.LabelX.TabIndex = 4
        Me.LabelX.Text = "X"
        Me.LabelX.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FormSettings
        '
        Me.AcceptButton = Me.ButtonGo
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(234, 116)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(250, 150)
        Me.Name = "FormSettings"
        Me.Text = "FormSettings"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelScale As System.Windows.Forms.Label
    Friend WithEvents LabelY As System.Windows.Forms.Label
    Friend WithEvents TextBoxX As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxY As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxScale As System.Windows.Forms.TextBox
    Friend WithEvents ButtonGo As System.Windows.Forms.Button
    Friend WithEvents LabelX As System.Windows.Forms.Label
End Class
