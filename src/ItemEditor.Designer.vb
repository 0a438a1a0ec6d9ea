<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemEditor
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
        Me.itemimage = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cancel = New System.Windows.Forms.Button()
        Me.confirm = New System.Windows.Forms.Button()
        Me.categorylist = New System.Windows.Forms.ComboBox()
        Me.itemCost = New System.Windows.Forms.TextBox()
        Me.itemName = New System.Windows.Forms.TextBox()
        Me.SelectPicture = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.itemimage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'itemimage
        '
        Me.itemimage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.itemimage.Location = New System.Drawing.Point(0, 0)
        Me.itemimage.Name = "itemimage"
        Me.itemimage.Size = New System.Drawing.Size(398, 260)
        Me.itemimage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.itemimage.TabIndex = 0
        Me.itemimage.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.Controls.Add(Me.itemimage)
        Me.Panel1.Location = New System.Drawing.Point(12, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(398, 260)
        Me.Panel1.TabIndex = 20
        '
        'cancel
        '
        Me.cancel.Location = New System.Drawing.Point(264, 539)
        Me.cancel.Name = "cancel"
        Me.cancel.Size = New System.Drawing.Size(93, 45)
        Me.cancel.TabIndex = 19
        Me.cancel.Text = "Cancel"
        Me.cancel.UseVisualStyleBackColor = True
        '
        'confirm
        '
        Me.confirm.Location = New System.Drawing.Point(55, 539)
        Me.confirm.Name = "confirm"
        Me.confirm.Size = New System.Drawing.Size(98, 45)
        Me.confirm.TabIndex = 18
        Me.confirm.Text = "Edit"
        Me.confirm.UseVisualStyleBackColor = True
        '
        'categorylist
        '
        Me.categorylist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.categorylist.FormattingEnabled = True
        Me.categorylist.Location = New System.Drawing.Point(105, 457)
        Me.categorylist.Name = "categorylist"
        Me.categorylist.Size = New System.Drawing.Size(244, 21)
        Me.categorylist.TabIndex = 17
        '
        'itemCost
        '
        Me.itemCost.Location = New System.Drawing.Point(105, 408)
        Me.itemCost.Name = "itemCost"
        Me.itemCost.Size = New System.Drawing.Size(244, 20)
        Me.itemCost.TabIndex = 16
        '
        'itemName
        '
        Me.itemName.Location = New System.Drawing.Point(105, 363)
        Me.itemName.Name = "itemName"
        Me.itemName.Size = New System.Drawing.Size(244, 20)
        Me.itemName.TabIndex = 15
        '
        'SelectPicture
        '
        Me.SelectPicture.BackColor = System.Drawing.Color.LimeGreen
        Me.SelectPicture.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SelectPicture.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectPicture.Location = New System.Drawing.Point(12, 291)
        Me.SelectPicture.Name = "SelectPicture"
        Me.SelectPicture.Size = New System.Drawing.Size(398, 51)
        Me.SelectPicture.TabIndex = 14
        Me.SelectPicture.Text = "Select Photo"
        Me.SelectPicture.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 452)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 24)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Category:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 403)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 24)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Cost:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 358)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 24)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Name:"
        '
        'ItemEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 609)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cancel)
        Me.Controls.Add(Me.confirm)
        Me.Controls.Add(Me.categorylist)
        Me.Controls.Add(Me.itemCost)
        Me.Controls.Add(Me.itemName)
        Me.Controls.Add(Me.SelectPicture)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(438, 647)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(438, 647)
        Me.Name = "ItemEditor"
        Me.Text = "Edit Item"
        CType(Me.itemimage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents itemimage As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents cancel As Button
    Friend WithEvents confirm As Button
    Friend WithEvents categorylist As ComboBox
    Friend WithEvents itemCost As TextBox
    Friend WithEvents itemName As TextBox
    Friend WithEvents SelectPicture As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
End Class
