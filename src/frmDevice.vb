' A Windows Forms window for device settings. It declares designer controls for HTTP, GPRS, GSM
' roaming and security options, and fields for about two dozen user-control panels that all share
' one layout point. The constructor builds the designer controls. Dispose releases the designer's
' component container before it hands off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDevice
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even when disposing the component container
        ' throws, so the form's own handle and resources are always released.
        Try
            ' The container is disposed only on an explicit Dispose call, where disposing is True,
            ' and not during finalization. The Nothing check covers forms whose designer never
            ' created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets members of this partial class wire handlers with Handles clauses. Friend
    ''' scope makes these controls reachable from the rest of the assembly.
    ''' </summary>
    Friend WithEvents lblSmsNumber2 As System.Windows.Forms.Label
    Friend WithEvents txtSmsNumber2 As System.Windows.Forms.TextBox
    Friend WithEvents gbHttp As System.Windows.Forms.GroupBox
    Friend WithEvents lblHttpUrl As System.Windows.Forms.Label
    Friend WithEvents txtHttpUrl As System.Windows.Forms.TextBox
    Friend WithEvents cmbHttpTest As System.Windows.Forms.ComboBox
    Friend WithEvents chkHttpTest As System.Windows.Forms.CheckBox
    Friend WithEvents chkHttpAlarmOff As System.Windows.Forms.CheckBox
    Friend WithEvents chkHttpAlarmOn As System.Windows.Forms.CheckBox
    Friend WithEvents btnWriteHttp As System.Windows.Forms.Button
    Friend WithEvents chkGsmRoaming As System.Windows.Forms.CheckBox
    Friend WithEvents gbGprs As System.Windows.Forms.GroupBox
    Friend WithEvents lblGprsPswd As System.Windows.Forms.Label
    Friend WithEvents txtGprsPswd As System.Windows.Forms.TextBox
    Friend WithEvents lblGprsApn As System.Windows.Forms.Label
    Friend WithEvents txtGprsApn As System.Windows.Forms.TextBox
    Friend WithEvents lblGprsUser As System.Windows.Forms.Label
    Friend WithEvents btnWriteGprs As System.Windows.Forms.Button
    Friend WithEvents txtGprsUser As System.Windows.Forms.TextBox
    Friend WithEvents btnSecurityWrite As System.Windows.Forms.Button
    Friend WithEvents txtSecuriryPswd As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkSecurityMac As System.Windows.Forms.CheckBox
    Friend WithEvents chkSecurityPswd As System.Windows.Forms.CheckBox
    Friend WithEvents gbSecurity As System.Windows.Forms.GroupBox

    Private imgName As String
    ''' <summary>
    ''' Where every settings panel and group box stands.
    ''' </summary>
    Private UCL As Point = New Point(148, 58)
    ''' <summary>
    ''' Each panel field is Nothing until code assigns it, so any use must check for Nothing or run
    ''' after the panel has been created and placed at UCL.
    ''' </summary>
    Private ucAccMag As ucAccMag
    Private ucEnergy As ucEnergy
    Private ucBluetooth As ucBluetooth
    Private ucData As ucData
    Private ucBeacon As ucBeacon
    Private ucFirmware As ucFirmware
    Private ucOut As ucOut
    Private ucScanner1 As ucScanner1
    Private ucScanner2 As ucScanner2
    Private ucThermo As ucThermo
    Private ucHigro As ucHigro
    Private ucSecurity As ucSecurity
    Private ucMag As ucMag
    Private ucGsmAlarm As ucGsmAlarm
    Private ucTerminal As ucTerminal
    Private ucUart As ucUart
    Private ucHall As ucHall
    Private ucInput As ucInput
    Private ucAcc As ucAcc
    Private ucPressure As ucPressure
    Private ucSensorAlarm As ucSensorAlarm
    Private ucScannerAlarm As ucScannerAlarm
    Private ucDemoNav As ucDemoNav
    Private ucThermocouple As ucThermocouple
    Private ucVoltage As ucVoltage
    Private ucDemoVoltage As ucDemoVoltage
    Private selectMenu As menuTab
    ''' <summary>
    ''' The password-change flag starts False for every new form instance.
    ''' </summary>
    Private changePswd As Boolean = False

    ''' <summary>
    ''' The controls declared above exist only after InitializeComponent returns. Code added to this
    ''' constructor that touches controls must come after that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
