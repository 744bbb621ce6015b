<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.picOnScreenH = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.picOnScreenM = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox01 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox02 = New System.Windows.Forms.PictureBox()
        Me.picOffScreenM = New System.Windows.Forms.PictureBox()
        Me.picOffScreenH = New System.Windows.Forms.PictureBox()
        CType(Me.picOnScreenH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOnScreenM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOffScreenM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOffScreenH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picOnScreenH
        '
        Me.picOnScreenH.Location = New System.Drawing.Point(1, 0)
        Me.picOnScreenH.Name = "picOnScreenH"
        Me.picOnScreenH.Size = New System.Drawing.Size(100, 50)
        Me.picOnScreenH.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picOnScreenH.TabIndex = 0
        Me.picOnScreenH.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 180
        '
        'picOnScreenM
        '
        Me.picOnScreenM.Location = New System.Drawing.Point(324, 0)
        Me.picOnScreenM.Name = "picOnScreenM"
        Me.picOnScreenM.Size = New System.Drawing.Size(100, 50)
        Me.picOnScreenM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picOnScreenM.TabIndex = 1
        Me.picOnScreenM.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(324, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'PictureBox01
        '
        Me.PictureBox01.Location = New System.Drawing.Point(324, 0)
        Me.PictureBox01.Name = "PictureBox01"
        Me.PictureBox01.Size = New System.Drawing.Size(100, 50)
        Me.PictureBox01.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox01.TabIndex = 3
        Me.PictureBox01.TabStop = False
        Me.PictureBox01.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(100, 50)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox02
        '
        Me.PictureBox02.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox02.Name = "PictureBox02"
        Me.PictureBox02.Size = New System.Drawing.Size(100, 50)
        Me.PictureBox02.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox02.TabIndex = 5
        Me.PictureBox02.TabStop = False
        Me.PictureBox02.Visible = False
        '
        'picOffScreenM
        '
        Me.picOffScreenM.Location = New System.Drawing.Point(324, 69)
        Me.picOffScreenM.Name = "picOffScreenM"
        Me.picOffScreenM.Size = New System.Drawing.Size(100, 50)
        Me.picOffScreenM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picOffScreenM.TabIndex = 6
        Me.picOffScreenM.TabStop = False
        Me.picOffScreenM.Visible = False
        '
        'picOffScreenH
        '
        Me.picOffScreenH.Location = New System.Drawing.Point(1, 69)
        Me.picOffScreenH.Name = "picOffScreenH"
        Me.picOffScreenH.Size = New System.Drawing.Size(100, 50)
        Me.picOffScreenH.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picOffScreenH.TabIndex = 7
        Me.picOffScreenH.TabStop = False
        Me.picOffScreenH.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(648, 500)
        Me.Controls.Add(Me.picOffScreenH)
        Me.Controls.Add(Me.picOffScreenM)
        Me.Controls.Add(Me.PictureBox02)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox01)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.picOnScreenM)
        Me.Controls.Add(Me.picOnScreenH)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RAY BOOK 「LAYER RAY」 FENNEFEN"
        Me.TransparencyKey = System.Drawing.Color.White
        CType(Me.picOnScreenH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOnScreenM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOffScreenM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOffScreenH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picOnScreenH As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents picOnScreenM As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox01 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox02 As PictureBox
    Friend WithEvents picOffScreenM As PictureBox
    Friend WithEvents picOffScreenH As PictureBox
End Class
