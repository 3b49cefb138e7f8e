<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BPResultEditForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BPResultEditForm))
        Me.lb_hDia = New System.Windows.Forms.Label()
        Me.lb_hSys = New System.Windows.Forms.Label()
        Me.lb_hDateTime = New System.Windows.Forms.Label()
        Me.lb_hPulse = New System.Windows.Forms.Label()
        Me.PB_Cancel = New System.Windows.Forms.PictureBox()
        Me.TT_BPResultEditForm = New System.Windows.Forms.ToolTip(Me.components)
        Me.PB_Save = New System.Windows.Forms.PictureBox()
        Me.tableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lb_DateTime = New System.Windows.Forms.Label()
        Me.lb_Sys = New System.Windows.Forms.Label()
        Me.lb_Dia = New System.Windows.Forms.Label()
        Me.lb_Pulse = New System.Windows.Forms.Label()
        Me.TB_Note = New System.Windows.Forms.TextBox()
        CType(Me.PB_Cancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_Save, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lb_hDia
        '
        Me.lb_hDia.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_hDia.AutoSize = True
        Me.lb_hDia.BackColor = System.Drawing.Color.Transparent
        Me.lb_hDia.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_hDia.Location = New System.Drawing.Point(3, 85)
        Me.lb_hDia.Name = "lb_hDia"
        Me.lb_hDia.Size = New System.Drawing.Size(26, 15)
        Me.lb_hDia.TabIndex = 23
        Me.lb_hDia.Text = "Dia"
        '
        'lb_hSys
        '
        Me.lb_hSys.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_hSys.AutoSize = True
        Me.lb_hSys.BackColor = System.Drawing.Color.Transparent
        Me.lb_hSys.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_hSys.Location = New System.Drawing.Point(3, 48)
        Me.lb_hSys.Name = "lb_hSys"
        Me.lb_hSys.Size = New System.Drawing.Size(27, 15)
        Me.lb_hSys.TabIndex = 22
        Me.lb_hSys.Text = "Sys"
        '
        'lb_hDateTime
        '
        Me.lb_hDateTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_hDateTime.AutoSize = True
        Me.lb_hDateTime.BackColor = System.Drawing.Color.Transparent
        Me.lb_hDateTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_hDateTime.Location = New System.Drawing.Point(3, 11)
        Me.lb_hDateTime.Name = "lb_hDateTime"
        Me.lb_hDateTime.Size = New System.Drawing.Size(61, 15)
        Me.lb_hDateTime.TabIndex = 21
        Me.lb_hDateTime.Text = "DateTime"
        '
        'lb_hPulse
        '
        Me.lb_hPulse.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_hPulse.AutoSize = True
        Me.lb_hPulse.BackColor = System.Drawing.Color.Transparent
        Me.lb_hPulse.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_hPulse.Location = New System.Drawing.Point(3, 123)
        Me.lb_hPulse.Name = "lb_hPulse"
        Me.lb_hPulse.Size = New System.Drawing.Size(39, 15)
        Me.lb_hPulse.TabIndex = 25
        Me.lb_hPulse.Text = "Pulse"
        '
        'PB_Cancel
        '
        Me.PB_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.PB_Cancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Cancel.Image = Global.Teldalor.My.Resources.Resources.Button_Cancel
        Me.PB_Cancel.Location = New System.Drawing.Point(458, 361)
        Me.PB_Cancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PB_Cancel.Name = "PB_Cancel"
        Me.PB_Cancel.Size = New System.Drawing.Size(85, 44)
        Me.PB_Cancel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Cancel.TabIndex = 28
        Me.PB_Cancel.TabStop = False
        '
        'PB_Save
        '
        Me.PB_Save.BackColor = System.Drawing.Color.Transparent
        Me.PB_Save.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PB_Save.Image = Global.Teldalor.My.Resources.Resources.Button_Save
        Me.PB_Save.Location = New System.Drawing.Point(367, 361)
        Me.PB_Save.Name = "PB_Save"
        Me.PB_Save.Size = New System.Drawing.Size(85, 44)
        Me.PB_Save.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PB_Save.TabIndex = 29
        Me.PB_Save.TabStop = False
        '
        'tableLayoutPanel1
        '
        Me.tableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.tableLayoutPanel1.ColumnCount = 2
        Me.tableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.68702!))
        Me.tableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 64.31298!))
        Me.tableLayoutPanel1.Controls.Add(Me.lb_DateTime, 1, 0)
        Me.tableLayoutPanel1.Controls.Add(Me.lb_hDateTime, 0, 0)
        Me.tableLayoutPanel1.Controls.Add(Me.lb_hSys, 0, 1)
        Me.tableLayoutPanel1.Controls.Add(Me.lb_hDia, 0, 2)
        Me.tableLayoutPanel1.Controls.Add(Me.lb_hPulse, 0, 3)
        Me.tableLayoutPanel1.Controls.Add(Me.lb_Sys, 1, 1)
        Me.tableLayoutPanel1.Controls.Add(Me.lb_Dia, 1, 2)
        Me.tableLayoutPanel1.Controls.Add(Me.lb_Pulse, 1, 3)
        Me.tableLayoutPanel1.Location = New System.Drawing.Point(33, 146)
        Me.tableLayoutPanel1.Name = "tableLayoutPanel1"
        Me.tableLayoutPanel1.RowCount = 4
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tableLayoutPanel1.Size = New System.Drawing.Size(524, 150)
        Me.tableLayoutPanel1.TabIndex = 30
        '
        'lb_DateTime
        '
        Me.lb_DateTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_DateTime.AutoSize = True
        Me.lb_DateTime.BackColor = System.Drawing.Color.Transparent
        Me.lb_DateTime.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_DateTime.Location = New System.Drawing.Point(189, 11)
        Me.lb_DateTime.Name = "lb_DateTime"
        Me.lb_DateTime.Size = New System.Drawing.Size(45, 15)
        Me.lb_DateTime.TabIndex = 21
        Me.lb_DateTime.Text = "Label1"
        '
        'lb_Sys
        '
        Me.lb_Sys.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Sys.AutoSize = True
        Me.lb_Sys.BackColor = System.Drawing.Color.Transparent
        Me.lb_Sys.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_Sys.Location = New System.Drawing.Point(189, 48)
        Me.lb_Sys.Name = "lb_Sys"
        Me.lb_Sys.Size = New System.Drawing.Size(45, 15)
        Me.lb_Sys.TabIndex = 21
        Me.lb_Sys.Text = "Label1"
        '
        'lb_Dia
        '
        Me.lb_Dia.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Dia.AutoSize = True
        Me.lb_Dia.BackColor = System.Drawing.Color.Transparent
        Me.lb_Dia.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_Dia.Location = New System.Drawing.Point(189, 85)
        Me.lb_Dia.Name = "lb_Dia"
        Me.lb_Dia.Size = New System.Drawing.Size(45, 15)
        Me.lb_Dia.TabIndex = 21
        Me.lb_Dia.Text = "Label1"
        '
        'lb_Pulse
        '
        Me.lb_Pulse.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Pulse.AutoSize = True
        Me.lb_Pulse.BackColor = System.Drawing.Color.Transparent
        Me.lb_Pulse.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_Pulse.Location = New System.Drawing.Point(189, 123)
        Me.lb_Pulse.Name = "lb_Pulse"
        Me.lb_Pulse.Size = New System.Drawing.Size(45, 15)
        Me.lb_Pulse.TabIndex = 21
        Me.lb_Pulse.Text = "Label1"
        '
        'TB_Note
        '
        Me.TB_Note.Location = New System.Drawing.Point(33, 302)
        Me.TB_Note.MaxLength = 30
        Me.TB_Note.Multiline = True
        Me.TB_Note.Name = "TB_Note"
        Me.TB_Note.Size = New System.Drawing.Size(524, 52)
        Me.TB_Note.TabIndex = 31
        '
        'BPResultEditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Teldalor.My.Resources.Resources.pop_window
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(586, 440)
        Me.Controls.Add(Me.TB_Note)
        Me.Controls.Add(Me.tableLayoutPanel1)
        Me.Controls.Add(Me.PB_Save)
        Me.Controls.Add(Me.PB_Cancel)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "BPResultEditForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FENVELIA Pet Glucose Management System"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(0, Byte), Integer))
        CType(Me.PB_Cancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_Save, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tableLayoutPanel1.ResumeLayout(False)
        Me.tableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lb_hDia As System.Windows.Forms.Label
    Friend WithEvents lb_hSys As System.Windows.Forms.Label
    Friend WithEvents lb_hDateTime As System.Windows.Forms.Label
    Friend WithEvents lb_hPulse As System.Windows.Forms.Label
    Friend WithEvents PB_Cancel As System.Windows.Forms.PictureBox
    Friend WithEvents TT_BPResultEditForm As System.Windows.Forms.ToolTip
    Friend WithEvents PB_Save As System.Windows.Forms.PictureBox
    Private WithEvents tableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lb_DateTime As System.Windows.Forms.Label
    Friend WithEvents lb_Sys As System.Windows.Forms.Label
    Friend WithEvents lb_Dia As System.Windows.Forms.Label
    Friend WithEvents lb_Pulse As System.Windows.Forms.Label
    Private WithEvents TB_Note As System.Windows.Forms.TextBox
End Class
