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
        Me.components = New System.ComponentModel.Container()
        Me.zgc1 = New ZedGraph.ZedGraphControl()
        Me.openb = New System.Windows.Forms.Button()
        Me.expb = New System.Windows.Forms.Button()
        Me.exitb = New System.Windows.Forms.Button()
        Me.opentxt = New System.Windows.Forms.OpenFileDialog()
        Me.savecsv = New System.Windows.Forms.SaveFileDialog()
        Me.calcb = New System.Windows.Forms.Button()
        Me.resetb = New System.Windows.Forms.Button()
        Me.getimb = New System.Windows.Forms.Button()
        Me.saveimage = New System.Windows.Forms.SaveFileDialog()
        Me.pinfc = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.smorz = New System.Windows.Forms.NumericUpDown()
        Me.plast = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.duct = New System.Windows.Forms.NumericUpDown()
        CType(Me.pinfc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.smorz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.duct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'zgc1
        '
        Me.zgc1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.zgc1.Location = New System.Drawing.Point(2, 5)
        Me.zgc1.Name = "zgc1"
        Me.zgc1.ScrollGrace = 0.0R
        Me.zgc1.ScrollMaxX = 0.0R
        Me.zgc1.ScrollMaxY = 0.0R
        Me.zgc1.ScrollMaxY2 = 0.0R
        Me.zgc1.ScrollMinX = 0.0R
        Me.zgc1.ScrollMinY = 0.0R
        Me.zgc1.ScrollMinY2 = 0.0R
        Me.zgc1.Size = New System.Drawing.Size(493, 336)
        Me.zgc1.TabIndex = 0
        '
        'openb
        '
        Me.openb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.openb.Location = New System.Drawing.Point(511, 12)
        Me.openb.Name = "openb"
        Me.openb.Size = New System.Drawing.Size(75, 23)
        Me.openb.TabIndex = 1
        Me.openb.Text = "Open"
        Me.openb.UseVisualStyleBackColor = True
        '
        'expb
        '
        Me.expb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.expb.Location = New System.Drawing.Point(511, 100)
        Me.expb.Name = "expb"
        Me.expb.Size = New System.Drawing.Size(75, 23)
        Me.expb.TabIndex = 2
        Me.expb.Text = "Export CSV"
        Me.expb.UseVisualStyleBackColor = True
        '
        'exitb
        '
        Me.exitb.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.exitb.Location = New System.Drawing.Point(621, 307)
        Me.exitb.Name = "exitb"
        Me.exitb.Size = New System.Drawing.Size(75, 23)
        Me.exitb.TabIndex = 3
        Me.exitb.Text = "Exit"
        Me.exitb.UseVisualStyleBackColor = True
        '
        'opentxt
        '
        Me.opentxt.Filter = "All|*.*"
        Me.opentxt.Title = "Open record"
        '
        'savecsv
        '
        Me.savecsv.DefaultExt = "csv"
        Me.savecsv.Filter = "File CSV|*.csv"
        Me.savecsv.Title = "Save spectrum"
        '
        'calcb
        '
        Me.calcb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.calcb.Location = New System.Drawing.Point(511, 41)
        Me.calcb.Name = "calcb"
        Me.calcb.Size = New System.Drawing.Size(75, 53)
        Me.calcb.TabIndex = 4
        Me.calcb.Text = "Calculate spectrum"
        Me.calcb.UseVisualStyleBackColor = True
        '
        'resetb
        '
        Me.resetb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.resetb.Location = New System.Drawing.Point(511, 129)
        Me.resetb.Name = "resetb"
        Me.resetb.Size = New System.Drawing.Size(75, 23)
        Me.resetb.TabIndex = 5
        Me.resetb.Text = "Reset plot"
        Me.resetb.UseVisualStyleBackColor = True
        '
        'getimb
        '
        Me.getimb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.getimb.Location = New System.Drawing.Point(511, 158)
        Me.getimb.Name = "getimb"
        Me.getimb.Size = New System.Drawing.Size(75, 23)
        Me.getimb.TabIndex = 6
        Me.getimb.Text = "Get image"
        Me.getimb.UseVisualStyleBackColor = True
        '
        'saveimage
        '
        Me.saveimage.DefaultExt = "bmp"
        Me.saveimage.Filter = "Bitmap Image|*.bmp"
        '
        'pinfc
        '
        Me.pinfc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pinfc.Location = New System.Drawing.Point(511, 207)
        Me.pinfc.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.pinfc.Name = "pinfc"
        Me.pinfc.Size = New System.Drawing.Size(75, 20)
        Me.pinfc.TabIndex = 7
        Me.pinfc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.pinfc.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(506, 188)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Interpolation"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(506, 233)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Damping ratio"
        '
        'smorz
        '
        Me.smorz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.smorz.DecimalPlaces = 3
        Me.smorz.Increment = New Decimal(New Integer() {5, 0, 0, 196608})
        Me.smorz.Location = New System.Drawing.Point(512, 252)
        Me.smorz.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.smorz.Name = "smorz"
        Me.smorz.Size = New System.Drawing.Size(75, 20)
        Me.smorz.TabIndex = 9
        Me.smorz.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.smorz.Value = New Decimal(New Integer() {50, 0, 0, 196608})
        '
        'plast
        '
        Me.plast.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.plast.AutoSize = True
        Me.plast.Location = New System.Drawing.Point(606, 17)
        Me.plast.Name = "plast"
        Me.plast.Size = New System.Drawing.Size(90, 17)
        Me.plast.TabIndex = 11
        Me.plast.Text = "Elastic-plastic"
        Me.plast.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(603, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Ductility"
        '
        'duct
        '
        Me.duct.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.duct.DecimalPlaces = 1
        Me.duct.Enabled = False
        Me.duct.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.duct.Location = New System.Drawing.Point(608, 60)
        Me.duct.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.duct.Name = "duct"
        Me.duct.Size = New System.Drawing.Size(75, 20)
        Me.duct.TabIndex = 12
        Me.duct.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.duct.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(699, 342)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.duct)
        Me.Controls.Add(Me.plast)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.smorz)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pinfc)
        Me.Controls.Add(Me.getimb)
        Me.Controls.Add(Me.resetb)
        Me.Controls.Add(Me.calcb)
        Me.Controls.Add(Me.exitb)
        Me.Controls.Add(Me.expb)
        Me.Controls.Add(Me.openb)
        Me.Controls.Add(Me.zgc1)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FastSpectra v2.1 - G. Nortania 2011-2014"
        CType(Me.pinfc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.smorz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.duct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents zgc1 As ZedGraph.ZedGraphControl
    Friend WithEvents openb As System.Windows.Forms.Button
    Friend WithEvents expb As System.Windows.Forms.Button
    Friend WithEvents exitb As System.Windows.Forms.Button
    Friend WithEvents opentxt As System.Windows.Forms.OpenFileDialog
    Friend WithEvents savecsv As System.Windows.Forms.SaveFileDialog
    Friend WithEvents calcb As System.Windows.Forms.Button
    Friend WithEvents resetb As System.Windows.Forms.Button
    Friend WithEvents getimb As System.Windows.Forms.Button
    Friend WithEvents saveimage As System.Windows.Forms.SaveFileDialog
    Friend WithEvents pinfc As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents smorz As System.Windows.Forms.NumericUpDown
    Friend WithEvents plast As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents duct As System.Windows.Forms.NumericUpDown

End Class
