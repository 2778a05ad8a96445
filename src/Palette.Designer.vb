<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Palette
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Palette))
        Me.dgv = New System.Windows.Forms.DataGridView
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.MenuTV = New System.Windows.Forms.ToolStripComboBox
        Me.ActiveColorToolStripMenuItem = New System.Windows.Forms.ToolStripTextBox
        Me.lblColor = New System.Windows.Forms.ToolStripTextBox
        Me.lblCode = New System.Windows.Forms.ToolStripTextBox
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToResizeColumns = False
        Me.dgv.AllowUserToResizeRows = False
        Me.dgv.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dgv.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgv.Location = New System.Drawing.Point(0, 28)
        Me.dgv.MultiSelect = False
        Me.dgv.Name = "dgv"
        Me.dgv.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgv.RowTemplate.Height = 20
        Me.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgv.Size = New System.Drawing.Size(448, 416)
        Me.dgv.TabIndex = 3
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuTV, Me.ActiveColorToolStripMenuItem, Me.lblColor, Me.lblCode})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(380, 27)
        Me.MenuStrip1.TabIndex = 8
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MenuTV
        '
        Me.MenuTV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MenuTV.Items.AddRange(New Object() {"NTSC", "PAL"})
        Me.MenuTV.Name = "MenuTV"
        Me.MenuTV.Size = New System.Drawing.Size(75, 23)
        '
        'ActiveColorToolStripMenuItem
        '
        Me.ActiveColorToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.ActiveColorToolStripMenuItem.Name = "ActiveColorToolStripMenuItem"
        Me.ActiveColorToolStripMenuItem.ReadOnly = True
        Me.ActiveColorToolStripMenuItem.Size = New System.Drawing.Size(77, 23)
        Me.ActiveColorToolStripMenuItem.Text = "Active Color"
        '
        'lblColor
        '
        Me.lblColor.Name = "lblColor"
        Me.lblColor.ReadOnly = True
        Me.lblColor.Size = New System.Drawing.Size(40, 23)
        '
        'lblCode
        '
        Me.lblCode.BackColor = System.Drawing.Color.White
        Me.lblCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.ReadOnly = True
        Me.lblCode.Size = New System.Drawing.Size(31, 23)
        Me.lblCode.Text = "00"
        Me.lblCode.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Palette
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 374)
        Me.Controls.Add(Me.dgv)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Palette"
        Me.Text = "TIA Color Chart"
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuTV As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ActiveColorToolStripMenuItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lblColor As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lblCode As System.Windows.Forms.ToolStripTextBox
End Class
