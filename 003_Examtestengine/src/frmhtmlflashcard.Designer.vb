<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmhtmlflashcard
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmhtmlflashcard))
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.butclose = New System.Windows.Forms.Button()
    Me.webexpln = New System.Windows.Forms.WebBrowser()
    Me.popupmenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuhighlightext = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuremovehighlights = New System.Windows.Forms.ToolStripMenuItem()
    Me.TableLayoutPanel1.SuspendLayout()
    Me.popupmenu.SuspendLayout()
    Me.SuspendLayout()
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.ColumnCount = 1
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.butclose, 0, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.webexpln, 0, 0)
    Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 2
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(696, 492)
    Me.TableLayoutPanel1.TabIndex = 1
    '
    'butclose
    '
    Me.butclose.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.butclose.BackColor = System.Drawing.SystemColors.Control
    Me.butclose.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.butclose.Location = New System.Drawing.Point(607, 456)
    Me.butclose.Name = "butclose"
    Me.butclose.Size = New System.Drawing.Size(86, 29)
    Me.butclose.TabIndex = 4
    Me.butclose.Text = "&Close"
    Me.butclose.UseVisualStyleBackColor = False
    '
    'webexpln
    '
    Me.webexpln.ContextMenuStrip = Me.popupmenu
    Me.webexpln.Dock = System.Windows.Forms.DockStyle.Fill
    Me.webexpln.IsWebBrowserContextMenuEnabled = False
    Me.webexpln.Location = New System.Drawing.Point(3, 3)
    Me.webexpln.MinimumSize = New System.Drawing.Size(20, 20)
    Me.webexpln.Name = "webexpln"
    Me.webexpln.ScriptErrorsSuppressed = True
    Me.webexpln.Size = New System.Drawing.Size(690, 443)
    Me.webexpln.TabIndex = 5
    '
    'popupmenu
    '
    Me.popupmenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuhighlightext, Me.mnuremovehighlights})
    Me.popupmenu.Name = "popupmenu"
    Me.popupmenu.Size = New System.Drawing.Size(173, 48)
    '
    'mnuhighlightext
    '
    Me.mnuhighlightext.Name = "mnuhighlightext"
    Me.mnuhighlightext.Size = New System.Drawing.Size(172, 22)
    Me.mnuhighlightext.Text = "HighlightText"
    '
    'mnuremovehighlights
    '
    Me.mnuremovehighlights.Name = "mnuremovehighlights"
    Me.mnuremovehighlights.Size = New System.Drawing.Size(172, 22)
    Me.mnuremovehighlights.Text = "RemoveHighlights"
    '
    'frmhtmlflashcard
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Window
    Me.ClientSize = New System.Drawing.Size(696, 492)
    Me.ContextMenuStrip = Me.popupmenu
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MinimumSize = New System.Drawing.Size(712, 530)
    Me.Name = "frmhtmlflashcard"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Flash Card"
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.popupmenu.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents butclose As System.Windows.Forms.Button
  Friend WithEvents webexpln As System.Windows.Forms.WebBrowser
  Friend WithEvents popupmenu As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents mnuhighlightext As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuremovehighlights As System.Windows.Forms.ToolStripMenuItem
End Class
