Partial Public Class MusepaxxGUI
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btnEnc As System.Windows.Forms.Button
    Friend WithEvents btnTrans As System.Windows.Forms.Button
    Friend WithEvents lbFiles As System.Windows.Forms.ListBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtEncLoc As System.Windows.Forms.TextBox
    Friend WithEvents txtDecLoc As System.Windows.Forms.TextBox
    Friend WithEvents gbDecoder As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDecSet As System.Windows.Forms.TextBox
    Friend WithEvents gbEncoder As System.Windows.Forms.GroupBox
    Friend WithEvents txtEncSet As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnDec As System.Windows.Forms.Button
    Friend WithEvents gbMusepaxx As System.Windows.Forms.GroupBox
    Friend WithEvents txtMusepaxx As System.Windows.Forms.TextBox
    Friend WithEvents btnMusepaxx As System.Windows.Forms.Button
    Friend WithEvents btnLoadSettings As System.Windows.Forms.Button
    Friend WithEvents btnSaveSettings As System.Windows.Forms.Button
    Friend WithEvents chDir As System.Windows.Forms.CheckBox
    Friend WithEvents txtDir As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEncExt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDecExt As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MusepaxxGUI))
        Me.txtEncLoc = New System.Windows.Forms.TextBox
        Me.btnEnc = New System.Windows.Forms.Button
        Me.btnDec = New System.Windows.Forms.Button
        Me.txtDecLoc = New System.Windows.Forms.TextBox
        Me.btnTrans = New System.Windows.Forms.Button
        Me.lbFiles = New System.Windows.Forms.ListBox
        Me.gbDecoder = New System.Windows.Forms.GroupBox
        Me.txtDecExt = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDecSet = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.gbEncoder = New System.Windows.Forms.GroupBox
        Me.txtEncExt = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtEncSet = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.gbMusepaxx = New System.Windows.Forms.GroupBox
        Me.btnSaveSettings = New System.Windows.Forms.Button
        Me.btnMusepaxx = New System.Windows.Forms.Button
        Me.txtMusepaxx = New System.Windows.Forms.TextBox
        Me.btnLoadSettings = New System.Windows.Forms.Button
        Me.chDir = New System.Windows.Forms.CheckBox
        Me.txtDir = New System.Windows.Forms.TextBox
        Me.gbDecoder.SuspendLayout()
        Me.gbEncoder.SuspendLayout()
        Me.gbMusepaxx.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtEncLoc
        '
        Me.txtEncLoc.Location = New System.Drawing.Point(16, 16)
        Me.txtEncLoc.Name = "txtEncLoc"
        Me.txtEncLoc.Size = New System.Drawing.Size(224, 20)
        Me.txtEncLoc.TabIndex = 0
        Me.txtEncLoc.Text = ""
        '
        'btnEnc
        '
        Me.btnEnc.Location = New System.Drawing.Point(248, 16)
        Me.btnEnc.Name = "btnEnc"
        Me.btnEnc.Size = New System.Drawing.Size(72, 24)
        Me.btnEnc.TabIndex = 1
        Me.btnEnc.Text = "Encoder"
        '
        'btnDec
        '
        Me.btnDec.Location = New System.Drawing.Point(248, 16)
        Me.btnDec.Name = "btnDec"
        Me.btnDec.Size = New System.Drawing.Size(72, 24)
        Me.btnDec.TabIndex = 2
        Me.btnDec.Text = "Decoder"
        '
        'txtDecLoc
        '
        Me.txtDecLoc.Location = New System.Drawing.Point(16, 16)
        Me.txtDecLoc.Name = "txtDecLoc"
        Me.txtDecLoc.Size = New System.Drawing.Size(224, 20)
        Me.txtDecLoc.TabIndex = 3
        Me.txtDecLoc.Text = ""
        '
        'btnTrans
        '
        Me.btnTrans.Location = New System.Drawing.Point(256, 312)
        Me.btnTrans.Name = "btnTrans"
        Me.btnTrans.TabIndex = 6
        Me.btnTrans.Text = "Transcode"
        '
        'lbFiles
        '
        Me.lbFiles.AllowDrop = True
        Me.lbFiles.Location = New System.Drawing.Point(8, 344)
        Me.lbFiles.Name = "lbFiles"
        Me.lbFiles.Size = New System.Drawing.Size(336, 134)
        Me.lbFiles.TabIndex = 8
        '
        'gbDecoder
        '
        Me.gbDecoder.Controls.Add(Me.txtDecExt)
        Me.gbDecoder.Controls.Add(Me.Label5)
        Me.gbDecoder.Controls.Add(Me.txtDecSet)
        Me.gbDecoder.Controls.Add(Me.Label1)
        Me.gbDecoder.Controls.Add(Me.txtDecLoc)
        Me.gbDecoder.Controls.Add(Me.btnDec)
        Me.gbDecoder.Location = New System.Drawing.Point(8, 104)
        Me.gbDecoder.Name = "gbDecoder"
        Me.gbDecoder.Size = New System.Drawing.Size(336, 100)
        Me.gbDecoder.TabIndex = 9
        Me.gbDecoder.TabStop = False
        Me.gbDecoder.Text = "Decoder"
        '
        'txtDecExt
        '
        Me.txtDecExt.Location = New System.Drawing.Point(248, 72)
        Me.txtDecExt.Name = "txtDecExt"
        Me.txtDecExt.Size = New System.Drawing.Size(72, 20)
        Me.txtDecExt.TabIndex = 7
        Me.txtDecExt.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(248, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Extension"
        '
        'txtDecSet
        '
        Me.txtDecSet.Location = New System.Drawing.Point(16, 72)
        Me.txtDecSet.Name = "txtDecSet"
        Me.txtDecSet.Size = New System.Drawing.Size(224, 20)
        Me.txtDecSet.TabIndex = 5
        Me.txtDecSet.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Settings"
        '
        'gbEncoder
        '
        Me.gbEncoder.Controls.Add(Me.txtEncExt)
        Me.gbEncoder.Controls.Add(Me.Label4)
        Me.gbEncoder.Controls.Add(Me.Label2)
        Me.gbEncoder.Controls.Add(Me.txtEncSet)
        Me.gbEncoder.Controls.Add(Me.txtEncLoc)
        Me.gbEncoder.Controls.Add(Me.btnEnc)
        Me.gbEncoder.Location = New System.Drawing.Point(8, 208)
        Me.gbEncoder.Name = "gbEncoder"
        Me.gbEncoder.Size = New System.Drawing.Size(336, 100)
        Me.gbEncoder.TabIndex = 10
        Me.gbEncoder.TabStop = False
        Me.gbEncoder.Text = "Encoder"
        '
        'txtEncExt
        '
        Me.txtEncExt.Location = New System.Drawing.Point(248, 72)
        Me.txtEncExt.Name = "txtEncExt"
        Me.txtEncExt.Size = New System.Drawing.Size(72, 20)
        Me.txtEncExt.TabIndex = 5
        Me.txtEncExt.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(248, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Extension"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Settings"
        '
        'txtEncSet
        '
        Me.txtEncSet.Location = New System.Drawing.Point(16, 72)
        Me.txtEncSet.Name = "txtEncSet"
        Me.txtEncSet.Size = New System.Drawing.Size(224, 20)
        Me.txtEncSet.TabIndex = 2
        Me.txtEncSet.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 320)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Drag your files here:"
        '
        'gbMusepaxx
        '
        Me.gbMusepaxx.Controls.Add(Me.btnSaveSettings)
        Me.gbMusepaxx.Controls.Add(Me.btnMusepaxx)
        Me.gbMusepaxx.Controls.Add(Me.txtMusepaxx)
        Me.gbMusepaxx.Controls.Add(Me.btnLoadSettings)
        Me.gbMusepaxx.Location = New System.Drawing.Point(8, 8)
        Me.gbMusepaxx.Name = "gbMusepaxx"
        Me.gbMusepaxx.Size = New System.Drawing.Size(336, 88)
        Me.gbMusepaxx.TabIndex = 12
        Me.gbMusepaxx.TabStop = False
        Me.gbMusepaxx.Text = "Musepaxx"
        '
        'btnSaveSettings
        '
        Me.btnSaveSettings.Location = New System.Drawing.Point(104, 56)
        Me.btnSaveSettings.Name = "btnSaveSettings"
        Me.btnSaveSettings.Size = New System.Drawing.Size(80, 23)
        Me.btnSaveSettings.TabIndex = 14
        Me.btnSaveSettings.Text = "Save settings"
        '
        'btnMusepaxx
        '
        Me.btnMusepaxx.Location = New System.Drawing.Point(248, 24)
        Me.btnMusepaxx.Name = "btnMusepaxx"
        Me.btnMusepaxx.Size = New System.Drawing.Size(72, 23)
        Me.btnMusepaxx.TabIndex = 1
        Me.btnMusepaxx.Text = "Musepaxx"
        '
        'txtMusepaxx
        '
        Me.txtMusepaxx.Location = New System.Drawing.Point(16, 24)
        Me.txtMusepaxx.Name = "txtMusepaxx"
        Me.txtMusepaxx.Size = New System.Drawing.Size(224, 20)
        Me.txtMusepaxx.TabIndex = 0
        Me.txtMusepaxx.Text = ""
        '
        'btnLoadSettings
        '
        Me.btnLoadSettings.Location = New System.Drawing.Point(16, 56)
        Me.btnLoadSettings.Name = "btnLoadSettings"
        Me.btnLoadSettings.Size = New System.Drawing.Size(80, 23)
        Me.btnLoadSettings.TabIndex = 13
        Me.btnLoadSettings.Text = "Load settings"
        '
        'chDir
        '
        Me.chDir.Location = New System.Drawing.Point(8, 488)
        Me.chDir.Name = "chDir"
        Me.chDir.Size = New System.Drawing.Size(128, 24)
        Me.chDir.TabIndex = 13
        Me.chDir.Text = "Output to this folder:"
        '
        'txtDir
        '
        Me.txtDir.Enabled = False
        Me.txtDir.Location = New System.Drawing.Point(136, 488)
        Me.txtDir.Name = "txtDir"
        Me.txtDir.Size = New System.Drawing.Size(208, 20)
        Me.txtDir.TabIndex = 14
        Me.txtDir.Text = ""
        '
        'MusepaxxGUI
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(352, 516)
        Me.Controls.Add(Me.txtDir)
        Me.Controls.Add(Me.chDir)
        Me.Controls.Add(Me.gbMusepaxx)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.gbEncoder)
        Me.Controls.Add(Me.gbDecoder)
        Me.Controls.Add(Me.lbFiles)
        Me.Controls.Add(Me.btnTrans)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "MusepaxxGUI"
        Me.Text = " Musepaxx GUI 0.1"
        Me.gbDecoder.ResumeLayout(False)
        Me.gbEncoder.ResumeLayout(False)
        Me.gbMusepaxx.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
