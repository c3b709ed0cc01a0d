<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        btnOpenSDCard = New Button()
        SuspendLayout()
        ' 
        ' btnOpenSDCard
        ' 
        btnOpenSDCard.Location = New Point(12, 12)
        btnOpenSDCard.Margin = New Padding(3, 4, 3, 4)
        btnOpenSDCard.Name = "btnOpenSDCard"
        btnOpenSDCard.Size = New Size(203, 31)
        btnOpenSDCard.TabIndex = 0
        btnOpenSDCard.Text = "OPEN SD CARD"
        btnOpenSDCard.UseVisualStyleBackColor = True
        ' 
        ' frmMain
        ' 
        AutoScaleDimensions = New SizeF(8F, 20F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(227, 56)
        Controls.Add(btnOpenSDCard)
        FormBorderStyle = FormBorderStyle.Fixed3D
        Margin = New Padding(3, 4, 3, 4)
        Name = "frmMain"
        StartPosition = FormStartPosition.CenterScreen
        Text = "SD CARD EDITOR"
        ResumeLayout(False)
    End Sub

    Friend WithEvents btnOpenSDCard As Button
End Class
