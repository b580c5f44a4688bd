<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.lblCom = New System.Windows.Forms.Label()
        Me.cboCom = New System.Windows.Forms.ComboBox()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnAbout = New System.Windows.Forms.Button()
        Me.cboSpeed = New System.Windows.Forms.ComboBox()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.lblPoint = New System.Windows.Forms.Label()
        Me.cboPoint = New System.Windows.Forms.ComboBox()
        Me.GBox = New System.Windows.Forms.GroupBox()
        Me.cboStation = New System.Windows.Forms.ComboBox()
        Me.lblStation = New System.Windows.Forms.Label()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.tkbData = New System.Windows.Forms.TrackBar()
        Me.lblData = New System.Windows.Forms.Label()
        Me.cboComSpeed = New System.Windows.Forms.ComboBox()
        Me.lblComSpeed = New System.Windows.Forms.Label()
        Me.GBox.SuspendLayout()
        CType(Me.tkbData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCom
        '
        Me.lblCom.AutoSize = True
        Me.lblCom.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCom.Location = New System.Drawing.Point(12, 21)
        Me.lblCom.Name = "lblCom"
        Me.lblCom.Size = New System.Drawing.Size(102, 21)
        Me.lblCom.TabIndex = 9
        Me.lblCom.Text = "電腦通訊埠 :"
        '
        'cboCom
        '
        Me.cboCom.Font = New System.Drawing.Font("微軟正黑體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCom.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cboCom.Location = New System.Drawing.Point(115, 18)
        Me.cboCom.Name = "cboCom"
        Me.cboCom.Size = New System.Drawing.Size(103, 27)
        Me.cboCom.TabIndex = 10
        '
        'btnRead
        '
        Me.btnRead.BackColor = System.Drawing.SystemColors.Control
        Me.btnRead.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRead.Image = CType(resources.GetObject("btnRead.Image"), System.Drawing.Image)
        Me.btnRead.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRead.Location = New System.Drawing.Point(312, 175)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(138, 46)
        Me.btnRead.TabIndex = 1
        Me.btnRead.Text = "讀取參數"
        Me.btnRead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRead.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExit.Location = New System.Drawing.Point(368, 342)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(82, 46)
        Me.btnExit.TabIndex = 0
        Me.btnExit.Text = "離開"
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnAbout
        '
        Me.btnAbout.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbout.Image = CType(resources.GetObject("btnAbout.Image"), System.Drawing.Image)
        Me.btnAbout.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAbout.Location = New System.Drawing.Point(280, 342)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(82, 46)
        Me.btnAbout.TabIndex = 6
        Me.btnAbout.Text = "關於"
        Me.btnAbout.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAbout.UseVisualStyleBackColor = True
        '
        'cboSpeed
        '
        Me.cboSpeed.BackColor = System.Drawing.SystemColors.Window
        Me.cboSpeed.Font = New System.Drawing.Font("Consolas", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSpeed.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cboSpeed.Items.AddRange(New Object() {"2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.cboSpeed.Location = New System.Drawing.Point(127, 26)
        Me.cboSpeed.Name = "cboSpeed"
        Me.cboSpeed.Size = New System.Drawing.Size(98, 28)
        Me.cboSpeed.TabIndex = 1
        '
        'lblSpeed
        '
        Me.lblSpeed.AutoSize = True
        Me.lblSpeed.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpeed.Location = New System.Drawing.Point(41, 30)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(85, 21)
        Me.lblSpeed.TabIndex = 0
        Me.lblSpeed.Text = "傳輸速率 :"
        '
        'lblPoint
        '
        Me.lblPoint.AutoSize = True
        Me.lblPoint.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPoint.Location = New System.Drawing.Point(24, 73)
        Me.lblPoint.Name = "lblPoint"
        Me.lblPoint.Size = New System.Drawing.Size(102, 21)
        Me.lblPoint.TabIndex = 2
        Me.lblPoint.Text = "小數點位置 :"
        '
        'cboPoint
        '
        Me.cboPoint.Font = New System.Drawing.Font("Consolas", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPoint.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cboPoint.Items.AddRange(New Object() {"0", "1", "2", "3", "4"})
        Me.cboPoint.Location = New System.Drawing.Point(127, 69)
        Me.cboPoint.Name = "cboPoint"
        Me.cboPoint.Size = New System.Drawing.Size(98, 28)
        Me.cboPoint.TabIndex = 3
        '
        'GBox
        '
        Me.GBox.Controls.Add(Me.cboStation)
        Me.GBox.Controls.Add(Me.lblPoint)
        Me.GBox.Controls.Add(Me.lblStation)
        Me.GBox.Controls.Add(Me.cboPoint)
        Me.GBox.Controls.Add(Me.cboSpeed)
        Me.GBox.Controls.Add(Me.lblSpeed)
        Me.GBox.Font = New System.Drawing.Font("微軟正黑體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.GBox.Location = New System.Drawing.Point(16, 230)
        Me.GBox.Name = "GBox"
        Me.GBox.Size = New System.Drawing.Size(246, 158)
        Me.GBox.TabIndex = 11
        Me.GBox.TabStop = False
        Me.GBox.Text = "參數"
        '
        'cboStation
        '
        Me.cboStation.Font = New System.Drawing.Font("Consolas", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStation.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cboStation.Location = New System.Drawing.Point(127, 112)
        Me.cboStation.Name = "cboStation"
        Me.cboStation.Size = New System.Drawing.Size(98, 28)
        Me.cboStation.TabIndex = 5
        '
        'lblStation
        '
        Me.lblStation.AutoSize = True
        Me.lblStation.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStation.Location = New System.Drawing.Point(75, 116)
        Me.lblStation.Name = "lblStation"
        Me.lblStation.Size = New System.Drawing.Size(51, 21)
        Me.lblStation.TabIndex = 4
        Me.lblStation.Text = "站號 :"
        '
        'btnReset
        '
        Me.btnReset.BackColor = System.Drawing.SystemColors.Control
        Me.btnReset.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReset.Image = CType(resources.GetObject("btnReset.Image"), System.Drawing.Image)
        Me.btnReset.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReset.Location = New System.Drawing.Point(312, 279)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(138, 46)
        Me.btnReset.TabIndex = 3
        Me.btnReset.Text = "恢復出廠值"
        Me.btnReset.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnRun
        '
        Me.btnRun.BackColor = System.Drawing.SystemColors.Control
        Me.btnRun.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRun.Image = CType(resources.GetObject("btnRun.Image"), System.Drawing.Image)
        Me.btnRun.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRun.Location = New System.Drawing.Point(312, 59)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(138, 46)
        Me.btnRun.TabIndex = 4
        Me.btnRun.Text = "開啟通訊埠"
        Me.btnRun.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.BackColor = System.Drawing.SystemColors.Control
        Me.btnStop.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStop.Image = CType(resources.GetObject("btnStop.Image"), System.Drawing.Image)
        Me.btnStop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStop.Location = New System.Drawing.Point(312, 111)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(138, 46)
        Me.btnStop.TabIndex = 5
        Me.btnStop.Text = "關閉通訊埠"
        Me.btnStop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(312, 227)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(138, 46)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "寫入參數"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'tkbData
        '
        Me.tkbData.LargeChange = 10
        Me.tkbData.Location = New System.Drawing.Point(12, 183)
        Me.tkbData.Maximum = 99999
        Me.tkbData.Minimum = -9999
        Me.tkbData.Name = "tkbData"
        Me.tkbData.Size = New System.Drawing.Size(278, 45)
        Me.tkbData.TabIndex = 8
        Me.tkbData.TickFrequency = 5000
        '
        'lblData
        '
        Me.lblData.BackColor = System.Drawing.Color.Black
        Me.lblData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblData.Font = New System.Drawing.Font("Segoe UI", 56.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData.ForeColor = System.Drawing.Color.Red
        Me.lblData.Location = New System.Drawing.Point(16, 59)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(274, 121)
        Me.lblData.TabIndex = 7
        Me.lblData.Text = "0"
        Me.lblData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboComSpeed
        '
        Me.cboComSpeed.Font = New System.Drawing.Font("微軟正黑體", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboComSpeed.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cboComSpeed.Items.AddRange(New Object() {"2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.cboComSpeed.Location = New System.Drawing.Point(343, 18)
        Me.cboComSpeed.Name = "cboComSpeed"
        Me.cboComSpeed.Size = New System.Drawing.Size(106, 27)
        Me.cboComSpeed.TabIndex = 13
        '
        'lblComSpeed
        '
        Me.lblComSpeed.AutoSize = True
        Me.lblComSpeed.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComSpeed.Location = New System.Drawing.Point(257, 21)
        Me.lblComSpeed.Name = "lblComSpeed"
        Me.lblComSpeed.Size = New System.Drawing.Size(85, 21)
        Me.lblComSpeed.TabIndex = 12
        Me.lblComSpeed.Text = "通訊速度 :"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(466, 404)
        Me.Controls.Add(Me.cboComSpeed)
        Me.Controls.Add(Me.lblComSpeed)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.tkbData)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnAbout)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnRead)
        Me.Controls.Add(Me.cboCom)
        Me.Controls.Add(Me.lblCom)
        Me.Controls.Add(Me.GBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.Text = "CALRIBEX-ASC 串口數值顯示器"
        Me.GBox.ResumeLayout(False)
        Me.GBox.PerformLayout()
        CType(Me.tkbData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCom As System.Windows.Forms.Label
    Friend WithEvents cboCom As System.Windows.Forms.ComboBox
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnAbout As System.Windows.Forms.Button
    Friend WithEvents cboSpeed As System.Windows.Forms.ComboBox
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents lblPoint As System.Windows.Forms.Label
    Friend WithEvents cboPoint As System.Windows.Forms.ComboBox
    Friend WithEvents GBox As System.Windows.Forms.GroupBox
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents tkbData As System.Windows.Forms.TrackBar
    Friend WithEvents cboStation As System.Windows.Forms.ComboBox
    Friend WithEvents lblStation As System.Windows.Forms.Label
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents cboComSpeed As System.Windows.Forms.ComboBox
    Friend WithEvents lblComSpeed As System.Windows.Forms.Label

End Class
