<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmData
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgAddData = New System.Windows.Forms.DataGridView()
        Me.clSource = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clData1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clData2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        CType(Me.dgAddData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgAddData
        '
        Me.dgAddData.AllowUserToResizeColumns = False
        Me.dgAddData.AllowUserToResizeRows = False
        Me.dgAddData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgAddData.BackgroundColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Gold
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.DarkRed
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Gold
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAddData.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgAddData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgAddData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clSource, Me.clData1, Me.clData2})
        Me.dgAddData.GridColor = System.Drawing.Color.DimGray
        Me.dgAddData.Location = New System.Drawing.Point(12, 12)
        Me.dgAddData.MultiSelect = False
        Me.dgAddData.Name = "dgAddData"
        Me.dgAddData.ReadOnly = True
        Me.dgAddData.RowHeadersVisible = False
        Me.dgAddData.RowHeadersWidth = 51
        Me.dgAddData.RowTemplate.Height = 24
        Me.dgAddData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgAddData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgAddData.Size = New System.Drawing.Size(351, 244)
        Me.dgAddData.TabIndex = 24
        '
        'clSource
        '
        Me.clSource.HeaderText = " "
        Me.clSource.MinimumWidth = 60
        Me.clSource.Name = "clSource"
        Me.clSource.ReadOnly = True
        Me.clSource.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.clSource.Width = 60
        '
        'clData1
        '
        Me.clData1.HeaderText = ""
        Me.clData1.MinimumWidth = 90
        Me.clData1.Name = "clData1"
        Me.clData1.ReadOnly = True
        Me.clData1.Width = 90
        '
        'clData2
        '
        Me.clData2.HeaderText = ""
        Me.clData2.MinimumWidth = 50
        Me.clData2.Name = "clData2"
        Me.clData2.ReadOnly = True
        Me.clData2.Width = 50
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Gainsboro
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Location = New System.Drawing.Point(245, 265)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(118, 25)
        Me.btnClose.TabIndex = 25
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.BackColor = System.Drawing.Color.Gainsboro
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.ForeColor = System.Drawing.Color.Black
        Me.btnRefresh.Location = New System.Drawing.Point(12, 265)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(118, 25)
        Me.btnRefresh.TabIndex = 26
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'frmData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(376, 301)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.dgAddData)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.MediumBlue
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Additional Data"
        CType(Me.dgAddData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgAddData As DataGridView
    Friend WithEvents btnClose As Button
    Friend WithEvents clSource As DataGridViewTextBoxColumn
    Friend WithEvents clData1 As DataGridViewTextBoxColumn
    Friend WithEvents clData2 As DataGridViewTextBoxColumn
    Friend WithEvents btnRefresh As Button
End Class
