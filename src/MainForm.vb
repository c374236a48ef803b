' Declares fields for one part of the partial Windows Forms class MainForm: two parameterless
' delegate types, private serial-port, numeric, timestamp, string and flag fields, a WMI event
' watcher and several designer-created controls, with no executable logic.
Imports System.Runtime.InteropServices

Imports Microsoft.Win32
Imports System.Threading

Imports System.Management
Imports System.Management.Instrumentation
Imports System.Windows.Forms
Imports System.Data.SqlTypes
Imports System.Net.Sockets

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region "Strukturen definieren"

    ''' <summary>
    ''' Both delegates take no arguments and return nothing, so only parameterless Subs can be
    ''' wrapped by them.
    ''' </summary>
    Delegate Sub SerialPortWatcherAssistDelegate()
    Delegate Sub ReceiveTextDelegate()

#End Region

#Region "Variablen"

    Private debug As Integer
    Private loaded As Boolean
    Private com1 As System.IO.Ports.SerialPort
    Private wert1, wert2, wert3, wert4 As Double
    ''' <summary>
    ''' Until assigned, each of these ten DateTime fields holds DateTime.MinValue.
    ''' </summary>
    Private TempATime, TempITime, WindTime, UVTime, SolarTime, RegenTime, Extra1Time, Extra2Time, Extra3Time, Extra4Time As DateTime
    ''' <summary>
    ''' Nullable, so Nothing is a state distinct from zero; reading Value while it is Nothing throws
    ''' InvalidOperationException.
    ''' </summary>
    Private regenticker As Integer?
    Private regentickerstamp, regenstamp As Integer
    Private regenrate As Double
    Private com As String

    Private gustakt As Double
    Private gustticker As Integer
    Private windGesch As Double

    Private funkBB, funkRF, funkModus As String

    Private ZusatzSensorLocked As String

    Private AWEKASBodenSensorSaved As String

    Private ISSfound As Boolean


    ''' <summary>
    ''' WithEvents lets methods of this class attach to the watcher's events through Handles
    ''' clauses, and reassigning the field moves those handlers to the new instance.
    ''' </summary>
    Private WithEvents SerialPortWatcher As ManagementEventWatcher

#End Region

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LabelTempKorr As System.Windows.Forms.Label
    Friend WithEvents ComboBoxAWBodens As System.Windows.Forms.ComboBox
    Friend WithEvents LabelAWBodens As System.Windows.Forms.Label
    Friend WithEvents TimerWatchDog As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelMeteostickVersionNr As System.Windows.Forms.Label
    Friend WithEvents LabelSerialNo As System.Windows.Forms.Label

End Class
