<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Uninstall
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Uninstall))
        Me.LV1 = New System.Windows.Forms.ListView
        Me.CHname = New System.Windows.Forms.ColumnHeader
        Me.CHcmd = New System.Windows.Forms.ColumnHeader
        Me.IL = New System.Windows.Forms.ImageList(Me.components)
        Me.Butdel = New System.Windows.Forms.Button
        Me.Butuninstall = New System.Windows.Forms.Button
        Me.Butrefresh = New System.Windows.Forms.Button
        Me.ButOK = New System.Windows.Forms.Button
        Me.TBcmd = New System.Windows.Forms.TextBox
        Me.TBname = New System.Windows.Forms.TextBox
        Me.TC = New System.Windows.Forms.TabControl
        Me.TP1 = New System.Windows.Forms.TabPage
        Me.TP2 = New System.Windows.Forms.TabPage
        Me.LV2 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.Buthelp = New System.Windows.Forms.Button
        Me.TC.SuspendLayout()
        Me.TP1.SuspendLayout()
        Me.TP2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LV1
        '
        Me.LV1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHname, Me.CHcmd})
        Me.LV1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LV1.FullRowSelect = True
        Me.LV1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LV1.HideSelection = False
        Me.LV1.Location = New System.Drawing.Point(3, 3)
        Me.LV1.Name = "LV1"
        Me.LV1.Size = New System.Drawing.Size(480, 350)
        Me.LV1.SmallImageList = Me.IL
        Me.LV1.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.LV1.TabIndex = 1
        Me.LV1.UseCompatibleStateImageBehavior = False
        Me.LV1.View = System.Windows.Forms.View.Details
        '
        'CHname
        '
        Me.CHname.Text = "Tên chương trình"
        Me.CHname.Width = 145
        '
        'CHcmd
        '
        Me.CHcmd.Text = "Đường dẫn đến tập tin Uninstall"
        Me.CHcmd.Width = 328
        '
        'IL
        '
        Me.IL.ImageStream = CType(resources.GetObject("IL.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IL.TransparentColor = System.Drawing.Color.Transparent
        Me.IL.Images.SetKeyName(0, "df")
        '
        'Butdel
        '
        Me.Butdel.Location = New System.Drawing.Point(193, 440)
        Me.Butdel.Name = "Butdel"
        Me.Butdel.Size = New System.Drawing.Size(75, 23)
        Me.Butdel.TabIndex = 2
        Me.Butdel.Text = "Xóa"
        Me.Butdel.UseVisualStyleBackColor = True
        '
        'Butuninstall
        '
        Me.Butuninstall.Location = New System.Drawing.Point(112, 440)
        Me.Butuninstall.Name = "Butuninstall"
        Me.Butuninstall.Size = New System.Drawing.Size(75, 23)
        Me.Butuninstall.TabIndex = 4
        Me.Butuninstall.Text = "Gỡ bỏ"
        Me.Butuninstall.UseVisualStyleBackColor = True
        '
        'Butrefresh
        '
        Me.Butrefresh.Location = New System.Drawing.Point(274, 440)
        Me.Butrefresh.Name = "Butrefresh"
        Me.Butrefresh.Size = New System.Drawing.Size(75, 23)
        Me.Butrefresh.TabIndex = 5
        Me.Butrefresh.Text = "Làm tươi"
        Me.Butrefresh.UseVisualStyleBackColor = True
        '
        'ButOK
        '
        Me.ButOK.Location = New System.Drawing.Point(407, 399)
        Me.ButOK.Name = "ButOK"
        Me.ButOK.Size = New System.Drawing.Size(75, 23)
        Me.ButOK.TabIndex = 8
        Me.ButOK.Text = "OK"
        Me.ButOK.UseVisualStyleBackColor = True
        '
        'TBcmd
        '
        Me.TBcmd.AcceptsReturn = True
        Me.TBcmd.Location = New System.Drawing.Point(12, 414)
        Me.TBcmd.Name = "TBcmd"
        Me.TBcmd.Size = New System.Drawing.Size(389, 20)
        Me.TBcmd.TabIndex = 7
        '
        'TBname
        '
        Me.TBname.AcceptsReturn = True
        Me.TBname.Location = New System.Drawing.Point(12, 388)
        Me.TBname.Name = "TBname"
        Me.TBname.Size = New System.Drawing.Size(389, 20)
        Me.TBname.TabIndex = 9
        '
        'TC
        '
        Me.TC.Controls.Add(Me.TP1)
        Me.TC.Controls.Add(Me.TP2)
        Me.TC.Dock = System.Windows.Forms.DockStyle.Top
        Me.TC.Location = New System.Drawing.Point(0, 0)
        Me.TC.Name = "TC"
        Me.TC.SelectedIndex = 0
        Me.TC.Size = New System.Drawing.Size(494, 382)
        Me.TC.TabIndex = 10
        '
        'TP1
        '
        Me.TP1.Controls.Add(Me.LV1)
        Me.TP1.Location = New System.Drawing.Point(4, 22)
        Me.TP1.Name = "TP1"
        Me.TP1.Padding = New System.Windows.Forms.Padding(3)
        Me.TP1.Size = New System.Drawing.Size(486, 356)
        Me.TP1.TabIndex = 0
        Me.TP1.Text = "1"
        Me.TP1.UseVisualStyleBackColor = True
        '
        'TP2
        '
        Me.TP2.Controls.Add(Me.LV2)
        Me.TP2.Location = New System.Drawing.Point(4, 22)
        Me.TP2.Name = "TP2"
        Me.TP2.Padding = New System.Windows.Forms.Padding(3)
        Me.TP2.Size = New System.Drawing.Size(486, 356)
        Me.TP2.TabIndex = 1
        Me.TP2.Text = "2"
        Me.TP2.UseVisualStyleBackColor = True
        '
        'LV2
        '
        Me.LV2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.LV2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LV2.FullRowSelect = True
        Me.LV2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LV2.HideSelection = False
        Me.LV2.Location = New System.Drawing.Point(3, 3)
        Me.LV2.Name = "LV2"
        Me.LV2.Size = New System.Drawing.Size(480, 350)
        Me.LV2.SmallImageList = Me.IL
        Me.LV2.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.LV2.TabIndex = 2
        Me.LV2.UseCompatibleStateImageBehavior = False
        Me.LV2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Tên chương trình"
        Me.ColumnHeader1.Width = 465
        '
        'Buthelp
        '
        Me.Buthelp.Location = New System.Drawing.Point(355, 440)
        Me.Buthelp.Name = "Buthelp"
        Me.Buthelp.Size = New System.Drawing.Size(23, 23)
        Me.Buthelp.TabIndex = 11
        Me.Buthelp.Text = "?"
        Me.Buthelp.UseVisualStyleBackColor = True
        '
        'Uninstall
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(494, 468)
        Me.Controls.Add(Me.Buthelp)
        Me.Controls.Add(Me.TC)
        Me.Controls.Add(Me.TBname)
        Me.Controls.Add(Me.ButOK)
        Me.Controls.Add(Me.TBcmd)
        Me.Controls.Add(Me.Butrefresh)
        Me.Controls.Add(Me.Butuninstall)
        Me.Controls.Add(Me.Butdel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Uninstall"
        Me.Text = "RegToy - Uninstall Manager"
        Me.TC.ResumeLayout(False)
        Me.TP1.ResumeLayout(False)
        Me.TP2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LV1 As System.Windows.Forms.ListView
    Friend WithEvents Butdel As System.Windows.Forms.Button
    Friend WithEvents CHname As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHcmd As System.Windows.Forms.ColumnHeader
    Friend WithEvents Butuninstall As System.Windows.Forms.Button
    Friend WithEvents Butrefresh As System.Windows.Forms.Button
    Friend WithEvents IL As System.Windows.Forms.ImageList
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents TBcmd As System.Windows.Forms.TextBox
    Friend WithEvents TBname As System.Windows.Forms.TextBox
    Friend WithEvents TC As System.Windows.Forms.TabControl
    Friend WithEvents TP1 As System.Windows.Forms.TabPage
    Friend WithEvents TP2 As System.Windows.Forms.TabPage
    Friend WithEvents LV2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Buthelp As System.Windows.Forms.Button
End Class
