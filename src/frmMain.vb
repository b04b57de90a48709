' Declares the main window's shared fields and its controls: list boxes for NDB, VOR, TACAN, ICAO,
' ILS, runway and lighting facility data, combo boxes beside them, a traffic panel with a data
' grid and a checked list, radius and update-rate inputs, and two timers. Every control field is
' Friend WithEvents, so handlers in the class can bind to its events with Handles clauses, and
' assigning a new instance moves those bindings to it. Option Strict Off permits late binding and
' implicit narrowing conversions across the class.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '========================================================================
    'Declare and initialize all global variables
    '========================================================================

    'constant to receive data when we are connected to SimConnect
    Private Const WM_USER_SIMCONNECT As Integer = &H402

    'used to monitor if we are connected or not
    Friend bState As Boolean

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The IContainer groups components so they can be disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lstNDB As ListBox
    Friend WithEvents lstVOR As ListBox
    Friend WithEvents lstTacan As ListBox
    Friend WithEvents grpFacilities As GroupBox
    Friend WithEvents cboFacAlt As ComboBox
    Friend WithEvents cboFacLatLon As ComboBox
    Friend WithEvents lblFacAlt As Label
    Friend WithEvents lblLatLon As Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler may touch these controls
    ''' directly without Invoke.
    ''' </summary>
    Friend WithEvents tmrUpdateCheck As System.Windows.Forms.Timer
    Friend WithEvents cboFacAirDetail As ComboBox
    Friend WithEvents lblFacAirport As Label
    Friend WithEvents pnlAirportDetails As Panel
    Friend WithEvents lstICAO As ListBox
    Friend WithEvents grpDetails As GroupBox
    Friend WithEvents lblAirportName As Label
    Friend WithEvents lblRwySelect As Label
    Friend WithEvents cboFacRwy As ComboBox
    Friend WithEvents lblBGL As Label
    Friend WithEvents lblLatLonAlt As Label
    Friend WithEvents lstILS As ListBox
    Friend WithEvents lblILS As Label
    Friend WithEvents lblFacRwy As Label
    Friend WithEvents lstRwy As ListBox
    Friend WithEvents lstLights As ListBox
    Friend WithEvents lblLIghting As Label
    Friend WithEvents lblMagvar As Label
    Friend WithEvents pnlTraffic As Panel
    Friend WithEvents grpTraffic As GroupBox
    Friend WithEvents cboTrfAlt As ComboBox
    Friend WithEvents cboTrfLatLon As ComboBox
    Friend WithEvents lblTrfDistance As Label
    Friend WithEvents lblTrfLatLon As Label
    Friend WithEvents dgTraffic As DataGridView
    Friend WithEvents btnDatabase As Button
    Friend WithEvents btnTraffic As Button
    ''' <summary>
    ''' Also a Windows Forms Timer, so its Tick handler runs on the UI thread between messages, and
    ''' a slow handler delays redraws and input.
    ''' </summary>
    Friend WithEvents tmrPingTraffic As System.Windows.Forms.Timer
    Friend WithEvents clFacSource As DataGridViewTextBoxColumn
    Friend WithEvents clFacData1 As DataGridViewTextBoxColumn
    Friend WithEvents clFacData2 As DataGridViewTextBoxColumn
    Friend WithEvents clFacData3 As DataGridViewTextBoxColumn
    Friend WithEvents clFacData4 As DataGridViewTextBoxColumn
    Friend WithEvents clFacData5 As DataGridViewTextBoxColumn
    Friend WithEvents clFacData6 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' A CheckedListBox keeps a checked state for each item apart from selection, read through
    ''' CheckedItems or GetItemChecked.
    ''' </summary>
    Friend WithEvents clbTraffic As CheckedListBox
    Friend WithEvents btnTfrSelect As Button
    Friend WithEvents lblTfrSelect As Label
    Friend WithEvents lblRadius As Label
    Friend WithEvents cboTfrRadius As ComboBox
    Friend WithEvents udRadius As NumericUpDown
    Friend WithEvents lblSetRadius As Label
    Friend WithEvents grpUpdate As GroupBox
    Friend WithEvents rbFastUpdate As RadioButton
    Friend WithEvents rbMedUpdate As RadioButton
    Friend WithEvents rbSlowUpdate As RadioButton
    ''' <summary>
    ''' Column names mix the Tfr and Trf prefixes and their numbers skip 7 and 8, so search for both
    ''' spellings when locating a column.
    ''' </summary>
    Friend WithEvents clTfrData6 As DataGridViewTextBoxColumn
    Friend WithEvents clTfrData1 As DataGridViewTextBoxColumn
    Friend WithEvents clTfrData2 As DataGridViewTextBoxColumn
    Friend WithEvents clTrfData3 As DataGridViewTextBoxColumn
    Friend WithEvents clTfrData4 As DataGridViewTextBoxColumn
    Friend WithEvents clTfrData5 As DataGridViewTextBoxColumn
    Friend WithEvents clTfrData9 As DataGridViewTextBoxColumn
    Friend WithEvents clTrfData10 As DataGridViewTextBoxColumn
#End Region
End Class
