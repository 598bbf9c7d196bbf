<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
		Me.btnGetPrices = New System.Windows.Forms.Button()
		Me.txt_HKstock = New System.Windows.Forms.TextBox()
		Me.lstResults = New System.Windows.Forms.ListBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.dgv_output = New System.Windows.Forms.DataGridView()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txt_USstock = New System.Windows.Forms.TextBox()
		Me.btnGetPricesUS = New System.Windows.Forms.Button()
		CType(Me.dgv_output, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'btnGetPrices
		'
		Me.btnGetPrices.Location = New System.Drawing.Point(124, 142)
		Me.btnGetPrices.Name = "btnGetPrices"
		Me.btnGetPrices.Size = New System.Drawing.Size(141, 35)
		Me.btnGetPrices.TabIndex = 0
		Me.btnGetPrices.Text = "Get HK prices"
		Me.btnGetPrices.UseVisualStyleBackColor = True
		'
		'txt_HKstock
		'
		Me.txt_HKstock.Location = New System.Drawing.Point(124, 90)
		Me.txt_HKstock.Name = "txt_HKstock"
		Me.txt_HKstock.Size = New System.Drawing.Size(472, 20)
		Me.txt_HKstock.TabIndex = 1
		'
		'lstResults
		'
		Me.lstResults.FormattingEnabled = True
		Me.lstResults.Location = New System.Drawing.Point(124, 187)
		Me.lstResults.Name = "lstResults"
		Me.lstResults.Size = New System.Drawing.Size(622, 95)
		Me.lstResults.TabIndex = 2
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(41, 97)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(22, 13)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "HK"
		'
		'dgv_output
		'
		Me.dgv_output.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgv_output.Location = New System.Drawing.Point(124, 288)
		Me.dgv_output.Name = "dgv_output"
		Me.dgv_output.Size = New System.Drawing.Size(622, 150)
		Me.dgv_output.TabIndex = 4
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(41, 52)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(22, 13)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "US"
		'
		'txt_USstock
		'
		Me.txt_USstock.Location = New System.Drawing.Point(124, 45)
		Me.txt_USstock.Name = "txt_USstock"
		Me.txt_USstock.Size = New System.Drawing.Size(472, 20)
		Me.txt_USstock.TabIndex = 5
		'
		'btnGetPricesUS
		'
		Me.btnGetPricesUS.Location = New System.Drawing.Point(336, 142)
		Me.btnGetPricesUS.Name = "btnGetPricesUS"
		Me.btnGetPricesUS.Size = New System.Drawing.Size(141, 35)
		Me.btnGetPricesUS.TabIndex = 7
		Me.btnGetPricesUS.Text = "Get prices US"
		Me.btnGetPricesUS.UseVisualStyleBackColor = True
		'
		'Form1
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(800, 450)
		Me.Controls.Add(Me.btnGetPricesUS)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.txt_USstock)
		Me.Controls.Add(Me.dgv_output)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lstResults)
		Me.Controls.Add(Me.txt_HKstock)
		Me.Controls.Add(Me.btnGetPrices)
		Me.Name = "Form1"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Get stock prices"
		CType(Me.dgv_output, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
Friend WithEvents btnGetPrices As Button
Friend WithEvents txt_HKstock As TextBox
Friend WithEvents lstResults As ListBox
Friend WithEvents Label1 As Label
Friend WithEvents dgv_output As DataGridView
Friend WithEvents Label2 As Label
Friend WithEvents txt_USstock As TextBox
Friend WithEvents btnGetPricesUS As Button
End Class
