<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds designer-created components that have no parent control. They are released in Dispose
    ''' only when disposing is True.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    Friend WithEvents txtDongleSn As TextBox
    Friend WithEvents Label48 As Label
    Friend WithEvents txtRemainingMeasurments As TextBox
    Friend WithEvents Label49 As Label
    Friend WithEvents txtUpgradeId As TextBox
    Friend WithEvents Label50 As Label
    Friend WithEvents txtUpgradeCode As TextBox
    Friend WithEvents btnSave As Button
    Friend WithEvents btnSaveAs As Button
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents lblLicensesLeft As Label
    Friend WithEvents PrintDialog1 As PrintDialog
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents btnExportResult As OptionButton
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents TestToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TestToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents Label51 As Label
    Friend WithEvents btnSaveLog As Button
    Friend WithEvents btnSendLogFile As Button
    Friend WithEvents Label52 As Label
    Friend WithEvents btnLicensesUpgrade As Button
    Friend WithEvents btnBack As Button
    Friend WithEvents lblCoordLabel As Label
    Friend WithEvents btnUpgradeRequest As Button
    Friend WithEvents FlowLayoutPanel13 As FlowLayoutPanel
    Friend WithEvents lblPoolName As Label

    ''' <summary>
    ''' This field has no initializer, so it stays Nothing until a project is opened or created.
    ''' Code that reads it must allow for that.
    ''' </summary>
    Public ProjectAct As Project
    ''' <summary>
    ''' Created empty, so callers can add to it or enumerate it without a null check.
    ''' </summary>
    Public lstDefaults As New List(Of ProjectInfo)
    ''' <summary>
    ''' These format strings are read once, when the form instance is created, and kept for its
    ''' lifetime.
    ''' </summary>
    Private _valueFormat As String = StringTable.GetString(534138843)
    Private AngleFormat As String = StringTable.GetString(534138820)
    Private AngleFormat2 As String = StringTable.GetString(534138867)
    Private _quaternaryKeyName As String = StringTable.GetString(534138849)
    Private _currentDirectory As String = String.Empty
    ''' <summary>
    ''' Declared with an upper bound, not a length, so each of these arrays holds
    ''' Kinematics.MaxDimension + 1 slots, indexed 0 to MaxDimension. Keep that in mind when looping
    ''' or sizing matching data.
    ''' </summary>
    Private _coordinateSlots(Kinematics.MaxDimension) As Kinematics.Pose
    Private _referencePoses(Kinematics.MaxDimension) As Kinematics.Pose
    Private _firstCoordinate As Kinematics.Pose
    Private _bestPose As Kinematics.Pose
    Private _labels(Kinematics.MaxDimension) As String
    Private LabelNames(Kinematics.MaxDimension) As String
    Private _slotUnits(Kinematics.MaxDimension) As String
    Private _thirdCoordinate As Kinematics.Pose
    Private _fourthCoordinate As Kinematics.Pose
    Private _fifthCoordinate As Kinematics.Pose
    Private CurrentPose As Kinematics.Pose
    Private _measurementRecord As Kinematics.Pose
    Private RobotSamples(Kinematics.MaxDimension) As Kinematics.Quaternion
    Private _firstErrorRecord As Kinematics.Quaternion
    Private _minDeviation As Kinematics.Quaternion
    Private _meanDeviation As Kinematics.Quaternion
    ''' <summary>
    ''' Both flags start False for every new form instance.
    ''' </summary>
    Private _cancelRequested As Boolean = False
    Private _isFitting As Boolean = False
    Private RobotModel As String
    ''' <summary>
    ''' The path is joined with plain string concatenation. Any separator between the local
    ''' application data folder and the product name must therefore come from the string-table
    ''' piece. The file names used here, at 234 and at 236 all share the same folder prefix and
    ''' differ only in the last piece.
    ''' </summary>
    Private DefaultsFilePath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + StringTable.GetString(534138862) + Me.ProductName + StringTable.GetString(534138390)
    Private ExportDirectory As String = String.Empty
    Private ReportPath As String = String.Empty
    ''' <summary>
    ''' Lic has no initializer and stays Nothing until it is assigned elsewhere.
    ''' </summary>
    Public Lic As LicenseCounter
    Private _logFilePath As String = String.Empty
    Private _licenseFilePath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + StringTable.GetString(534138862) + Me.ProductName + StringTable.GetString(534138378)
    Private _appSettings As Settings
    Private SourceFilePath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + StringTable.GetString(534138862) + Me.ProductName + StringTable.GetString(534138430)

    ''' <summary>
    ''' Public and writable, so other code can replace the value set in the constructor.
    ''' </summary>
    Public actAppPath As String 'path where talmeto is installed

    'Check internet connection
    Private Declare Function InternetGetConnectedState Lib "wininet.dll" (ByRef p0 As Integer, _
                                                                          ByVal p1 As Integer) _
                                                                          As Boolean

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' This runs after InitializeComponent, so actAppPath is still Nothing while the designer
        ' code runs. Nothing set up in InitializeComponent can read it.
        actAppPath = My.Application.Info.DirectoryPath.ToString
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
