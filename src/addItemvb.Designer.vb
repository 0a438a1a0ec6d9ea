<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class addItemvb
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SelectPicture = New System.Windows.Forms.Button()
        Me.itemName = New System.Windows.Forms.TextBox()
        Me.itemCost = New System.Windows.Forms.TextBox()
        Me.categorylist = New System.Windows.Forms.ComboBox()
        Me.confirm = New System.Windows.Forms.Button()
        Me.cancel = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 345)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Name:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 390)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Cost:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 439)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 24)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Category:"
        '
        'SelectPicture
        '
        Me.SelectPicture.BackColor = System.Drawing.Color.LimeGreen
        Me.SelectPicture.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SelectPicture.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectPicture.Location = New System.Drawing.Point(12, 278)
        Me.SelectPicture.Name = "SelectPicture"
        Me.SelectPicture.Size = New System.Drawing.Size(398, 51)
        Me.SelectPicture.TabIndex = 4
        Me.SelectPicture.Text = "Select Photo"
        Me.SelectPicture.UseVisualStyleBackColor = False
        '
        'itemName
        '
        Me.itemName.Location = New System.Drawing.Point(105, 350)
        Me.itemName.Name = "itemName"
        Me.itemName.Size = New System.Drawing.Size(244, 20)
        Me.itemName.TabIndex = 5
        '
        'itemCost
        '
        Me.itemCost.Location = New System.Drawing.Point(105, 395)
        Me.itemCost.Name = "itemCost"
        Me.itemCost.Size = New System.Drawing.Size(244, 20)
        Me.itemCost.TabIndex = 6
        '
        'categorylist
        '
        Me.categorylist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.categorylist.FormattingEnabled = True
        Me.categorylist.Location = New System.Drawing.Point(105, 444)
        Me.categorylist.Name = "categorylist"
        Me.categorylist.Size = New System.Drawing.Size(244, 21)
        Me.categorylist.TabIndex = 7
        '
        'confirm
        '
        Me.confirm.Location = New System.Drawing.Point(55, 526)
        Me.confirm.Name = "confirm"
        Me.confirm.Size = New System.Drawing.Size(98, 45)
        Me.confirm.TabIndex = 8
        Me.confirm.Text = "Add"
        Me.confirm.UseVisualStyleBackColor = True
        '
        'cancel
        '
        Me.cancel.Location = New System.Drawing.Point(264, 526)
        Me.cancel.Name = "cancel"
        Me.cancel.Size = New System.Drawing.Size(93, 45)
        Me.cancel.TabIndex = 9
        Me.cancel.Text = "Cancel"
        Me.cancel.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.Controls.Add(Me.itemimage)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(398, 260)
        Me.Panel1.TabIndex = 10
        '
        'addItemvb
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
        Me.Name = "addItemvb"
        Me.Text = "Add Item"
        CType(Me.itemimage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents itemimage As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents SelectPicture As Button
    Friend WithEvents itemName As TextBox
    Friend WithEvents itemCost As TextBox
    Friend WithEvents categorylist As ComboBox
    Friend WithEvents confirm As Button
    Friend WithEvents cancel As Button
    Friend WithEvents Panel1 As Panel
End Class
