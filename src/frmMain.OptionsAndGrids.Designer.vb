Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents clTrfData9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clTfrData8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clTfrData7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rbManUpdate As System.Windows.Forms.RadioButton
    Friend WithEvents btnTrafficUpdate As System.Windows.Forms.Button
    Friend WithEvents cboTfrSpeed As System.Windows.Forms.ComboBox
    Friend WithEvents lblTfrSpeed As System.Windows.Forms.Label
    Friend WithEvents cboAvionicsLatLon As System.Windows.Forms.ComboBox
    Friend WithEvents lblAvLatLon As System.Windows.Forms.Label
    Friend WithEvents cboAvionicsAlt As System.Windows.Forms.ComboBox
    Friend WithEvents lblAvionicsAlt As System.Windows.Forms.Label
    Friend WithEvents dgLatLonAlt As System.Windows.Forms.DataGridView
    Friend WithEvents cl2Source As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cl2Data As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cboGPSLatLon As System.Windows.Forms.ComboBox
    Friend WithEvents lblGPSLatLon As System.Windows.Forms.Label
    Friend WithEvents cboStatusLatLon As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatusLatlon As System.Windows.Forms.Label
    Friend WithEvents tmrConnectionCheck As System.Windows.Forms.Timer
    Friend WithEvents lblNoData As System.Windows.Forms.Label
End Class
