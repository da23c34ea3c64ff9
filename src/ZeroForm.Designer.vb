<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZeroForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ZeroForm))
        Me.State = New System.Windows.Forms.PictureBox()
        Me.CloseForm = New System.Windows.Forms.PictureBox()
        Me.WebOpen = New System.Windows.Forms.PictureBox()
        Me.Download = New System.Windows.Forms.PictureBox()
        CType(Me.State, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CloseForm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WebOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Download, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'State
        '
        Me.State.BackgroundImage = Global.Zero.My.Resources.Resources.State_Updater
        Me.State.ErrorImage = Nothing
        Me.State.InitialImage = Nothing
        Me.State.Location = New System.Drawing.Point(186, 9)
        Me.State.Margin = New System.Windows.Forms.Padding(0)
        Me.State.Name = "State"
        Me.State.Size = New System.Drawing.Size(400, 30)
        Me.State.TabIndex = 6
        Me.State.TabStop = False
        '
        'CloseForm
        '
        Me.CloseForm.BackColor = System.Drawing.Color.Transparent
        Me.CloseForm.BackgroundImage = Global.Zero.My.Resources.Resources.Close_Alap
        Me.CloseForm.ErrorImage = Nothing
        Me.CloseForm.InitialImage = Nothing
        Me.CloseForm.Location = New System.Drawing.Point(397, 58)
        Me.CloseForm.Margin = New System.Windows.Forms.Padding(0)
        Me.CloseForm.Name = "CloseForm"
        Me.CloseForm.Size = New System.Drawing.Size(25, 25)
        Me.CloseForm.TabIndex = 5
        Me.CloseForm.TabStop = False
        '
        'WebOpen
        '
        Me.WebOpen.BackColor = System.Drawing.Color.Transparent
        Me.WebOpen.BackgroundImage = Global.Zero.My.Resources.Resources.Web_Alap
        Me.WebOpen.ErrorImage = Nothing
        Me.WebOpen.InitialImage = Nothing
        Me.WebOpen.Location = New System.Drawing.Point(330, 169)
        Me.WebOpen.Margin = New System.Windows.Forms.Padding(0)
        Me.WebOpen.Name = "WebOpen"
        Me.WebOpen.Size = New System.Drawing.Size(64, 64)
        Me.WebOpen.TabIndex = 4
        Me.WebOpen.TabStop = False
        '
        'Download
        '
        Me.Download.BackColor = System.Drawing.Color.Transparent
        Me.Download.BackgroundImage = CType(resources.GetObject("Download.BackgroundImage"), System.Drawing.Image)
        Me.Download.ErrorImage = Nothing
        Me.Download.InitialImage = Nothing
        Me.Download.Location = New System.Drawing.Point(176, 106)
        Me.Download.Margin = New System.Windows.Forms.Padding(0)
        Me.Download.Name = "Download"
        Me.Download.Size = New System.Drawing.Size(80, 67)
        Me.Download.TabIndex = 3
        Me.Download.TabStop = False
        '
        'ZeroForm
        '
        Me.AccessibleDescription = "CynoRia Updater"
        Me.AccessibleName = "CynoRia Updater"
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BackgroundImage = Global.Zero.My.Resources.Resources.HatterNew
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(600, 300)
        Me.ControlBox = False
        Me.Controls.Add(Me.CloseForm)
        Me.Controls.Add(Me.WebOpen)
        Me.Controls.Add(Me.Download)
        Me.Controls.Add(Me.State)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(600, 300)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 300)
        Me.Name = "ZeroForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CynoRia Updater"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        CType(Me.State, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CloseForm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WebOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Download, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Download As System.Windows.Forms.PictureBox
    Public WithEvents WebOpen As System.Windows.Forms.PictureBox
    Public WithEvents CloseForm As System.Windows.Forms.PictureBox
    Public WithEvents State As System.Windows.Forms.PictureBox

End Class
