<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MenueFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MenueFrm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Mon4Rdo = New System.Windows.Forms.RadioButton()
        Me.Mon3Rdo = New System.Windows.Forms.RadioButton()
        Me.Mon2Rdo = New System.Windows.Forms.RadioButton()
        Me.Mon1Rdo = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Seigen4Rdo = New System.Windows.Forms.RadioButton()
        Me.Seigen3Rdo = New System.Windows.Forms.RadioButton()
        Me.Seigen2Rdo = New System.Windows.Forms.RadioButton()
        Me.Seigen1Rdo = New System.Windows.Forms.RadioButton()
        Me.StartBtn = New System.Windows.Forms.Button()
        Me.EndBtn = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Mon4Rdo)
        Me.GroupBox1.Controls.Add(Me.Mon3Rdo)
        Me.GroupBox1.Controls.Add(Me.Mon2Rdo)
        Me.GroupBox1.Controls.Add(Me.Mon1Rdo)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.UseCompatibleTextRendering = True
        '
        'Mon4Rdo
        '
        resources.ApplyResources(Me.Mon4Rdo, "Mon4Rdo")
        Me.Mon4Rdo.Name = "Mon4Rdo"
        Me.Mon4Rdo.UseVisualStyleBackColor = True
        '
        'Mon3Rdo
        '
        resources.ApplyResources(Me.Mon3Rdo, "Mon3Rdo")
        Me.Mon3Rdo.Name = "Mon3Rdo"
        Me.Mon3Rdo.UseVisualStyleBackColor = True
        '
        'Mon2Rdo
        '
        resources.ApplyResources(Me.Mon2Rdo, "Mon2Rdo")
        Me.Mon2Rdo.Name = "Mon2Rdo"
        Me.Mon2Rdo.UseVisualStyleBackColor = True
        '
        'Mon1Rdo
        '
        resources.ApplyResources(Me.Mon1Rdo, "Mon1Rdo")
        Me.Mon1Rdo.Checked = True
        Me.Mon1Rdo.Name = "Mon1Rdo"
        Me.Mon1Rdo.TabStop = True
        Me.Mon1Rdo.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Seigen4Rdo)
        Me.GroupBox2.Controls.Add(Me.Seigen3Rdo)
        Me.GroupBox2.Controls.Add(Me.Seigen2Rdo)
        Me.GroupBox2.Controls.Add(Me.Seigen1Rdo)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.UseCompatibleTextRendering = True
        '
        'Seigen4Rdo
        '
        resources.ApplyResources(Me.Seigen4Rdo, "Seigen4Rdo")
        Me.Seigen4Rdo.Name = "Seigen4Rdo"
        Me.Seigen4Rdo.UseVisualStyleBackColor = True
        '
        'Seigen3Rdo
        '
        resources.ApplyResources(Me.Seigen3Rdo, "Seigen3Rdo")
        Me.Seigen3Rdo.Name = "Seigen3Rdo"
        Me.Seigen3Rdo.UseVisualStyleBackColor = True
        '
        'Seigen2Rdo
        '
        resources.ApplyResources(Me.Seigen2Rdo, "Seigen2Rdo")
        Me.Seigen2Rdo.Name = "Seigen2Rdo"
        Me.Seigen2Rdo.UseVisualStyleBackColor = True
        '
        'Seigen1Rdo
        '
        resources.ApplyResources(Me.Seigen1Rdo, "Seigen1Rdo")
        Me.Seigen1Rdo.Checked = True
        Me.Seigen1Rdo.Name = "Seigen1Rdo"
        Me.Seigen1Rdo.TabStop = True
        Me.Seigen1Rdo.UseVisualStyleBackColor = True
        '
        'StartBtn
        '
        resources.ApplyResources(Me.StartBtn, "StartBtn")
        Me.StartBtn.Name = "StartBtn"
        Me.StartBtn.UseVisualStyleBackColor = True
        '
        'EndBtn
        '
        resources.ApplyResources(Me.EndBtn, "EndBtn")
        Me.EndBtn.Name = "EndBtn"
        Me.EndBtn.UseVisualStyleBackColor = True
        '
        'MenueFrm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.EndBtn)
        Me.Controls.Add(Me.StartBtn)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "MenueFrm"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Seigen1Rdo As System.Windows.Forms.RadioButton
    Friend WithEvents Seigen2Rdo As System.Windows.Forms.RadioButton
    Friend WithEvents Seigen4Rdo As System.Windows.Forms.RadioButton
    Friend WithEvents Seigen3Rdo As System.Windows.Forms.RadioButton
    Friend WithEvents Mon4Rdo As System.Windows.Forms.RadioButton
    Friend WithEvents Mon3Rdo As System.Windows.Forms.RadioButton
    Friend WithEvents Mon2Rdo As System.Windows.Forms.RadioButton
    Friend WithEvents Mon1Rdo As System.Windows.Forms.RadioButton
    Friend WithEvents StartBtn As System.Windows.Forms.Button
    Friend WithEvents EndBtn As System.Windows.Forms.Button

End Class
