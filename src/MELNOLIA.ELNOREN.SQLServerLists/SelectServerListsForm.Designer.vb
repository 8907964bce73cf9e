<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectServerListsForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectServerListsForm))
        Me.uxServerListsBut = New Infragistics.Win.Misc.UltraButton()
        Me.uxSetServerBut = New Infragistics.Win.Misc.UltraButton()
        Me.uxCancelBut = New Infragistics.Win.Misc.UltraButton()
        Me.uxServerListsTG = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.uxServerListsTG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxServerListsBut
        '
        Me.uxServerListsBut.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsForwardButton
        Me.uxServerListsBut.Location = New System.Drawing.Point(35, 22)
        Me.uxServerListsBut.Name = "uxServerListsBut"
        Me.uxServerListsBut.Size = New System.Drawing.Size(119, 30)
        Me.uxServerListsBut.TabIndex = 4
        Me.uxServerListsBut.Text = "서버목록 구성"
        '
        'uxSetServerBut
        '
        Me.uxSetServerBut.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsForwardButton
        Me.uxSetServerBut.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.uxSetServerBut.Location = New System.Drawing.Point(157, 254)
        Me.uxSetServerBut.Name = "uxSetServerBut"
        Me.uxSetServerBut.Size = New System.Drawing.Size(94, 30)
        Me.uxSetServerBut.TabIndex = 5
        Me.uxSetServerBut.Text = "서버로 지정"
        '
        'uxCancelBut
        '
        Me.uxCancelBut.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsForwardButton
        Me.uxCancelBut.Location = New System.Drawing.Point(338, 254)
        Me.uxCancelBut.Name = "uxCancelBut"
        Me.uxCancelBut.Size = New System.Drawing.Size(94, 30)
        Me.uxCancelBut.TabIndex = 6
        Me.uxCancelBut.Text = "취소"
        '
        'uxServerListsTG
        '
        Me.uxServerListsTG.GroupByCaption = "Drag a column header here to group by that column"
        Me.uxServerListsTG.Images.Add(CType(resources.GetObject("uxServerListsTG.Images"), System.Drawing.Image))
        Me.uxServerListsTG.Location = New System.Drawing.Point(35, 60)
        Me.uxServerListsTG.Name = "uxServerListsTG"
        Me.uxServerListsTG.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.uxServerListsTG.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.uxServerListsTG.PreviewInfo.ZoomFactor = 75.0R
        Me.uxServerListsTG.PrintInfo.MeasurementDevice = C1.Win.C1TrueDBGrid.PrintInfo.MeasurementDeviceEnum.Screen
        Me.uxServerListsTG.PrintInfo.MeasurementPrinterName = Nothing
        Me.uxServerListsTG.Size = New System.Drawing.Size(500, 175)
        Me.uxServerListsTG.TabIndex = 7
        Me.uxServerListsTG.Text = "C1TrueDBGrid1"
        Me.uxServerListsTG.UseCompatibleTextRendering = False
        Me.uxServerListsTG.PropBag = resources.GetString("uxServerListsTG.PropBag")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label1.Location = New System.Drawing.Point(170, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(357, 12)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "'서버목록 구성' 클릭 후, 목록 중 선택하여 '서버로 지정'하십시오"
        '
        'SelectServerListsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(565, 303)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.uxServerListsTG)
        Me.Controls.Add(Me.uxCancelBut)
        Me.Controls.Add(Me.uxSetServerBut)
        Me.Controls.Add(Me.uxServerListsBut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SelectServerListsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "서버찾기"
        Me.TopMost = True
        CType(Me.uxServerListsTG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxServerListsBut As Infragistics.Win.Misc.UltraButton
    Friend WithEvents uxSetServerBut As Infragistics.Win.Misc.UltraButton
    Friend WithEvents uxCancelBut As Infragistics.Win.Misc.UltraButton
    Friend WithEvents uxServerListsTG As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
