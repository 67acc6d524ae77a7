<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FR_LayerName
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents LB_Bunrui As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LB_koumoku As System.Windows.Forms.ListBox
    Friend WithEvents LB_File As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LB_KorN As System.Windows.Forms.ListBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LB_Bunrui = New System.Windows.Forms.ListBox()
        Me.LB_koumoku = New System.Windows.Forms.ListBox()
        Me.LB_File = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LB_KorN = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'LB_Bunrui
        '
        Me.LB_Bunrui.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LB_Bunrui.ItemHeight = 12
        Me.LB_Bunrui.Location = New System.Drawing.Point(16, 96)
        Me.LB_Bunrui.Name = "LB_Bunrui"
        Me.LB_Bunrui.Size = New System.Drawing.Size(176, 144)
        Me.LB_Bunrui.TabIndex = 0
        '
        'LB_koumoku
        '
        Me.LB_koumoku.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LB_koumoku.ItemHeight = 12
        Me.LB_koumoku.Location = New System.Drawing.Point(200, 40)
        Me.LB_koumoku.Name = "LB_koumoku"
        Me.LB_koumoku.Size = New System.Drawing.Size(200, 204)
        Me.LB_koumoku.TabIndex = 1
        '
        'LB_File
        '
        Me.LB_File.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LB_File.ItemHeight = 12
        Me.LB_File.Location = New System.Drawing.Point(408, 40)
        Me.LB_File.Name = "LB_File"
        Me.LB_File.Size = New System.Drawing.Size(160, 204)
        Me.LB_File.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(408, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "図面名"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(200, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "分類"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "対象工種"
        '
        'LB_KorN
        '
        Me.LB_KorN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LB_KorN.ItemHeight = 12
        Me.LB_KorN.Items.AddRange(New Object() {"国土交通省", "農林水産省"})
        Me.LB_KorN.Location = New System.Drawing.Point(16, 40)
        Me.LB_KorN.Name = "LB_KorN"
        Me.LB_KorN.Size = New System.Drawing.Size(176, 24)
        Me.LB_KorN.TabIndex = 6
        '
        'FR_LayerName
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(576, 262)
        Me.Controls.Add(Me.LB_KorN)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LB_File)
        Me.Controls.Add(Me.LB_koumoku)
        Me.Controls.Add(Me.LB_Bunrui)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FR_LayerName"
        Me.Text = "レイヤー名称リスト"
        Me.ResumeLayout(False)

    End Sub

End Class
