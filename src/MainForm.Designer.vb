<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.MainControl = New System.Windows.Forms.TabControl()
        Me.MenuTab = New System.Windows.Forms.TabPage()
        Me.CategoriesTab = New System.Windows.Forms.TabControl()
        Me.addItem = New System.Windows.Forms.Button()
        Me.RCat = New System.Windows.Forms.Button()
        Me.addCat = New System.Windows.Forms.Button()
        Me.OrderTab = New System.Windows.Forms.TabPage()
        Me.orders = New System.Windows.Forms.Panel()
        Me.ServerStatus = New System.Windows.Forms.Button()
        Me.MainControl.SuspendLayout()
        Me.MenuTab.SuspendLayout()
        Me.OrderTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainControl
        '
        Me.MainControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainControl.Controls.Add(Me.MenuTab)
        Me.MainControl.Controls.Add(Me.OrderTab)
        Me.MainControl.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainControl.Location = New System.Drawing.Point(8, 91)
        Me.MainControl.Name = "MainControl"
        Me.MainControl.SelectedIndex = 0
        Me.MainControl.Size = New System.Drawing.Size(1033, 693)
        Me.MainControl.TabIndex = 3
        '
        'MenuTab
        '
        Me.MenuTab.Controls.Add(Me.CategoriesTab)
        Me.MenuTab.Controls.Add(Me.addItem)
        Me.MenuTab.Controls.Add(Me.RCat)
        Me.MenuTab.Controls.Add(Me.addCat)
        Me.MenuTab.Location = New System.Drawing.Point(4, 31)
        Me.MenuTab.Name = "MenuTab"
        Me.MenuTab.Padding = New System.Windows.Forms.Padding(3)
        Me.MenuTab.Size = New System.Drawing.Size(1025, 658)
        Me.MenuTab.TabIndex = 0
        Me.MenuTab.Text = "Menu"
        Me.MenuTab.UseVisualStyleBackColor = True
        '
        'CategoriesTab
        '
        Me.CategoriesTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CategoriesTab.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CategoriesTab.Location = New System.Drawing.Point(6, 102)
        Me.CategoriesTab.Name = "CategoriesTab"
        Me.CategoriesTab.SelectedIndex = 0
        Me.CategoriesTab.Size = New System.Drawing.Size(1013, 545)
        Me.CategoriesTab.TabIndex = 3
        '
        'addItem
        '
        Me.addItem.BackColor = System.Drawing.Color.Gold
        Me.addItem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.addItem.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.addItem.Location = New System.Drawing.Point(390, 30)
        Me.addItem.Name = "addItem"
        Me.addItem.Size = New System.Drawing.Size(128, 49)
        Me.addItem.TabIndex = 2
        Me.addItem.Text = "Add Item"
        Me.addItem.UseVisualStyleBackColor = False
        '
        'RCat
        '
        Me.RCat.BackColor = System.Drawing.Color.Firebrick
        Me.RCat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RCat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RCat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RCat.Location = New System.Drawing.Point(193, 30)
        Me.RCat.Name = "RCat"
        Me.RCat.Size = New System.Drawing.Size(150, 46)
        Me.RCat.TabIndex = 1
        Me.RCat.Text = "Remove Category"
        Me.RCat.UseVisualStyleBackColor = False
        '
        'addCat
        '
        Me.addCat.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.addCat.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.addCat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.addCat.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.addCat.Location = New System.Drawing.Point(19, 30)
        Me.addCat.Name = "addCat"
        Me.addCat.Size = New System.Drawing.Size(146, 46)
        Me.addCat.TabIndex = 0
        Me.addCat.Text = "Add Category"
        Me.addCat.UseVisualStyleBackColor = False
        '
        'OrderTab
        '
        Me.OrderTab.Controls.Add(Me.orders)
        Me.OrderTab.Location = New System.Drawing.Point(4, 31)
        Me.OrderTab.Name = "OrderTab"
        Me.OrderTab.Padding = New System.Windows.Forms.Padding(3)
        Me.OrderTab.Size = New System.Drawing.Size(1025, 658)
        Me.OrderTab.TabIndex = 1
        Me.OrderTab.Text = "Order"
        Me.OrderTab.UseVisualStyleBackColor = True
        '
        'orders
        '
        Me.orders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.orders.Location = New System.Drawing.Point(3, 3)
        Me.orders.Name = "orders"
        Me.orders.Size = New System.Drawing.Size(1019, 652)
        Me.orders.TabIndex = 0
        '
        'ServerStatus
        '
        Me.ServerStatus.BackColor = System.Drawing.Color.LimeGreen
        Me.ServerStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ServerStatus.Location = New System.Drawing.Point(12, 12)
        Me.ServerStatus.Name = "ServerStatus"
        Me.ServerStatus.Size = New System.Drawing.Size(213, 59)
        Me.ServerStatus.TabIndex = 2
        Me.ServerStatus.Text = "Start Server"
        Me.ServerStatus.UseVisualStyleBackColor = False
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1042, 783)
        Me.Controls.Add(Me.MainControl)
        Me.Controls.Add(Me.ServerStatus)
        Me.MinimumSize = New System.Drawing.Size(1058, 821)
        Me.Name = "MainForm"
        Me.Text = "Canteen System"
        Me.MainControl.ResumeLayout(False)
        Me.MenuTab.ResumeLayout(False)
        Me.OrderTab.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainControl As TabControl
    Friend WithEvents MenuTab As TabPage
    Friend WithEvents CategoriesTab As TabControl
    Friend WithEvents addItem As Button
    Friend WithEvents RCat As Button
    Friend WithEvents addCat As Button
    Friend WithEvents OrderTab As TabPage
    Friend WithEvents orders As Panel
    Friend WithEvents ServerStatus As Button
End Class
