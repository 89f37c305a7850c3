<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDebug
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。  
    ' コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtメッセージ = New System.Windows.Forms.TextBox()
        Me.XlsCreator1 = New ExcelCreator6.XlsxCreator(Me.components)
        Me.SuspendLayout()
        '
        'txtメッセージ
        '
        Me.txtメッセージ.BackColor = System.Drawing.Color.White
        Me.txtメッセージ.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtメッセージ.Location = New System.Drawing.Point(12, 12)
        Me.txtメッセージ.Multiline = True
        Me.txtメッセージ.Name = "txtメッセージ"
        Me.txtメッセージ.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtメッセージ.Size = New System.Drawing.Size(415, 569)
        Me.txtメッセージ.TabIndex = 0
        '
        'XlsCreator1
        '
        Me.XlsCreator1.DoubleMode = false
        Me.XlsCreator1.TempPath = ""
        '
        'frmDebug
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(478, 604)
        Me.Controls.Add(Me.txtメッセージ)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.MaximizeBox = false
        Me.Name = "frmDebug"
        Me.Text = "Form1"
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents txtメッセージ As System.Windows.Forms.TextBox
    Friend WithEvents XlsCreator1 As ExcelCreator6.XlsxCreator
End Class
