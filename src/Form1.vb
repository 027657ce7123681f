' Keeps the main window's shared state and connects the controls that InitializeComponent creates
' to handler methods defined elsewhere in the partial class. The constructor must call
' InitializeComponent first, because every AddHandler and alias assignment after it uses those
' controls and would fail on Nothing. The pose and quaternion arrays, format strings, flags and
' per-user file paths are fields that every handler of the class can read and change. The many Get
' functions and ReadOnly properties only return existing controls under a second name. Several of
' those names lead to the same control, so a change made through one name is seen through all of
' its aliases.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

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
    ''' Public and Nothing until some code assigns it, so any reader that runs before then gets
    ''' Nothing.
    ''' </summary>
    Public ProjectAct As Project
    ''' <summary>
    ''' Created along with the form, so it is an empty list rather than Nothing until code fills or
    ''' replaces it.
    ''' </summary>
    Public lstDefaults As New List(Of ProjectInfo)
    ''' <summary>
    ''' This field and the other string-table fields below are evaluated once when the form is
    ''' constructed, before the constructor body runs.
    ''' </summary>
    Private _valueFormat As String = StringTable.GetString(534138843)
    Private AngleFormat As String = StringTable.GetString(534138820)
    Private AngleFormat2 As String = StringTable.GetString(534138867)
    Private _quaternaryKeyName As String = StringTable.GetString(534138849)
    Private _currentDirectory As String = String.Empty
    ''' <summary>
    ''' Each array declared with upper bound Kinematics.MaxDimension holds MaxDimension + 1
    ''' elements, with indices 0 through MaxDimension. If MaxDimension were 5, for example, each
    ''' array would have six slots.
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
    ''' Both flags start False for each new form instance.
    ''' </summary>
    Private _cancelRequested As Boolean = False
    Private _isFitting As Boolean = False
    Private RobotModel As String
    ''' <summary>
    ''' The path is joined with plain string concatenation. Any separator between the local
    ''' application data folder and the product name must therefore come from the string-table
    ''' piece. The file names used here, in _licenseFilePath and in SourceFilePath all share the
    ''' same folder prefix and differ only in the last piece.
    ''' </summary>
    Private DefaultsFilePath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + StringTable.GetString(534138862) + Me.ProductName + StringTable.GetString(534138390)
    Private ExportDirectory As String = String.Empty
    Private ReportPath As String = String.Empty
    Public Lic As LicenseCounter
    Private _logFilePath As String = String.Empty
    ''' <summary>
    ''' Me.ProductName can be read in a field initializer, before InitializeComponent, because it
    ''' comes from the assembly's attributes and not from any control.
    ''' </summary>
    Private _licenseFilePath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + StringTable.GetString(534138862) + Me.ProductName + StringTable.GetString(534138378)
    Private _appSettings As Settings
    Private SourceFilePath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + StringTable.GetString(534138862) + Me.ProductName + StringTable.GetString(534138430)

    Public actAppPath As String 'path where talmeto is installed


    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Holds the folder of the running application; calling ToString on a String returns the
        ' same text.
        actAppPath = My.Application.Info.DirectoryPath.ToString
        ' The handlers of the wizard's pages, connected to the controls InitializeComponent creates.
        AddHandler CancelButton.Click, AddressOf AdministratorToolStripMenuItem_Click
        AddHandler ApplyButton.Click, AddressOf OnOpenButtonClicked
        AddHandler ChartButton.Click, AddressOf OnLanguageComboLoaded
        AddHandler ActionButton5.Click, AddressOf OnShowAboutClick
        AddHandler wpStart.VisibleChanged, AddressOf OnPanelVisibleChanged
        ' All four radio buttons share one handler, so it must tell them apart through its sender.
        ' If the buttons share a container, one switch clears one button and sets another, which
        ' raises CheckedChanged twice.
        For Each rb As RadioButton In New RadioButton() {OptionRadioA, OptionRadioB, OptionRadioC, OptionRadioD}
            AddHandler rb.CheckedChanged, AddressOf OnSourceChanged
        Next
        AddHandler Link1.LinkClicked, AddressOf OnLoadLinkClicked
        AddHandler Link2.LinkClicked, AddressOf OnOpenRobotLinkClicked
        AddHandler Link3.LinkClicked, AddressOf OnEditLinkClicked
        AddHandler RobotLoadButton.Click, AddressOf BrowseAndLoad
        AddHandler RobotAddButton.Click, AddressOf EditAndSaveValues
        AddHandler RobotRemoveButton.Click, AddressOf OnRemoveRobPosClicked
        AddHandler RobotClearButton.Click, AddressOf OnClearRobPosClicked
        AddHandler ReferenceLoadButton.Click, AddressOf OpenDataFile
        AddHandler ReferenceAddButton.Click, AddressOf EnterNewValues
        AddHandler ReferenceRemoveButton.Click, AddressOf OnRemoveRefPosClicked
        AddHandler ReferenceClearButton.Click, AddressOf OnClearRefPosClicked
        ' Both lists share the same five drag handlers, so the sender argument is the only thing
        ' that tells the handlers which list raised the event.
        For Each lv As ListView In New ListView() {HistoryList, ResultList}
            AddHandler lv.DragDrop, AddressOf CalibrationLV_DragDrop
            AddHandler lv.DragLeave, AddressOf CalibrationLV_DragLeave
            AddHandler lv.DragOver, AddressOf CalibrationLV_DragOver
            AddHandler lv.ItemDrag, AddressOf CalibrationLV_ItemDrag
            AddHandler lv.DragEnter, AddressOf CalibrationLV_DragEnter_Left
        Next
        ' Double-clicking is the one list event with a separate handler per list.
        AddHandler HistoryList.MouseDoubleClick, AddressOf EditFirstListItem
        AddHandler ResultList.MouseDoubleClick, AddressOf EditSecondListItem
        AddHandler ToolStripMenuItem2.Click, AddressOf OnImportClick
        AddHandler wpCoordinates.VisibleChanged, AddressOf SyncEnabledFromSender
        AddHandler ChartImage.Paint, AddressOf DrawChartOnPaint
        AddHandler Option1.CheckedChanged, AddressOf OnUnitChanged
        AddHandler Option2.CheckedChanged, AddressOf OnScaleChanged
        ' These four buttons update the same mode labels, and each change of selection can raise
        ' the handler once for the button cleared and once for the button set.
        For Each rb As RadioButton In New RadioButton() {Option3, Option4, Option5, Option6}
            AddHandler rb.CheckedChanged, AddressOf UpdateSelectedModeLabels
        Next
        AddHandler ActionButton1.Click, AddressOf OnConfirmLicenseUse
        AddHandler Picture1.Click, AddressOf CopyStationInfoToClipboard
        AddHandler Picture2.Click, AddressOf CopyRobotInfoToClipboard
        AddHandler Picture3.Click, AddressOf CopyHeaderToClipboard
        AddHandler Picture4.Click, AddressOf CopyPosToClipboard
        AddHandler Picture5.Click, AddressOf CopyTextToClipboard
        AddHandler ActionButton3.Click, AddressOf OnOpenReportClick
        AddHandler ActionButton4.Click, AddressOf OnSaveExportClick
        AddHandler ActionButton8.Click, AddressOf ExportReport
        AddHandler ActionButton2.Click, AddressOf OnPrintPreviewClicked
        AddHandler ActionButton7.Click, AddressOf SelectLanguageFirst
        AddHandler ActionButton6.Click, AddressOf SelectLanguageSecond
        AddHandler Button3.Click, AddressOf OnSaveCopyClick
        AddHandler Button4.Click, AddressOf OnShowSourceClick
        ' ShowDialog(Me) blocks until the dialog closes and makes this form its owner. No
        ' reference to these lambdas is kept, so RemoveHandler cannot detach them later.
        AddHandler Button5.Click, Sub() FormLicenseUpgrade.ShowDialog(Me)
        AddHandler Button7.Click, Sub() FormTransferLic.ShowDialog(Me)
        AddHandler Button1.Click, AddressOf OnSaveCurrentClicked
        AddHandler Button2.Click, AddressOf OnSaveAsClicked
        ' Closing from this handler goes through the form's normal FormClosing and FormClosed
        ' events.
        AddHandler Button6.Click, Sub() Close()
        ' The save buttons and the mismatch message under the names ResetProject and the list check use.
        btnSave = Button1
        btnSaveAs = Button2
        ' Points coordLabel at Caption35, so text set through either name appears on the same
        ' label.
        coordLabel = Caption35
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is disposed only when disposing is True, that is, on an explicit
            ' Dispose rather than during finalization. It may be Nothing if no designer component
            ' needed one.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form releases its handle even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' The code reads the controls that InitializeComponent creates under these names too.
    Private Function GetDataSource() As ControlHost
        ' Each Get function returns the control field directly and creates nothing, so every call
        ' returns the same instance.
        Return wcMain
    End Function
    Private Function GetSidePanel() As CommitLabel
        Return wpProjectInfo
    End Function
    Private Function GetResultPanel() As CommitLabel
        Return wpCoordinates
    End Function
    Private Function GetChartPanel() As CommitLabel
        Return wpResult
    End Function
    Private Function GetFitLayout() As TableLayoutPanel
        Return FitLayout
    End Function
    Private Function GetChartImage() As PictureBox
        Return ChartImage
    End Function
    Private Function GetHistoryList() As ListView
        Return HistoryList
    End Function
    Private Function GetResultList() As ListView
        Return ResultList
    End Function
    Private Function GetHistoryCaption() As Label
        Return HistoryCaption
    End Function
    Private Function GetHistoryLabel() As Label
        Return HistoryLabel
    End Function
    Private Function GetInputBox() As TextBox
        Return InputBox
    End Function
    Private Function GetOutputBox() As TextBox
        Return OutputBox
    End Function
    Private Function GetParameterBox() As TextBox
        Return ParameterBox
    End Function
    Private Function GetNoteBox() As TextBox
        Return NoteBox
    End Function
    Private Function GetThresholdBox() As TextBox
        Return ThresholdBox
    End Function
    ''' <summary>
    ''' GetCommentBox, GetMeasureSystemBox, GetToleranceBox and txtFAxMeasSystem all return
    ''' WeightBox. A value written through any of these four names is what the others read.
    ''' </summary>
    Private Function GetCommentBox() As TextBox
        Return WeightBox
    End Function
    Private Function GetMeasureSystemBox() As TextBox
        Return WeightBox
    End Function
    Private Function GetToleranceBox() As TextBox
        Return WeightBox
    End Function
    Private Function GetScaleBox() As TextBox
        Return ScaleBox
    End Function
    Private Function GetOffsetBox() As TextBox
        Return OffsetBox
    End Function
    Private Function GetLimitBox() As TextBox
        Return LimitBox
    End Function
    Private Function GetOptionsFlow() As FlowLayoutPanel
        Return OptionsFlow
    End Function
    Private Function GetOptionRadioA() As RadioButton
        Return OptionRadioA
    End Function
    Private Function GetOptionRadioB() As RadioButton
        Return OptionRadioB
    End Function
    Private Function GetOptionRadioC() As RadioButton
        Return OptionRadioC
    End Function
    Private Function GetOptionRadioD() As RadioButton
        Return OptionRadioD
    End Function
    Private Function GetDefaultModeOption() As RadioButton
        Return Option3
    End Function
    Private Function GetSlopeBox() As TextBox
        Return SlopeBox
    End Function
    Private Function GetInterceptBox() As TextBox
        Return InterceptBox
    End Function
    ''' <summary>
    ''' Input1 is also exposed as txtRobZR, and Input2 as txtRefXR.
    ''' </summary>
    Private Function GetTargetZBox() As TextBox
        Return Input1
    End Function
    Private Function GetTargetAngleZBox() As TextBox
        Return Input2
    End Function
    ''' <summary>
    ''' FitBox is also reached as txtXTE, and ErrorBox as txtYTE, so both names of each pair edit
    ''' the same text.
    ''' </summary>
    Private Function GetOffsetXBox() As TextBox
        Return FitBox
    End Function
    Private Function GetOffsetYBox() As TextBox
        Return ErrorBox
    End Function
    Private Function GetErrorValueBox() As TextBox
        Return ErrorValueBox
    End Function
    ''' <summary>
    ''' Returns the menu item whose Click the constructor routes to OnImportClick.
    ''' </summary>
    Private Function GetCalibrationPanel() As ToolStripMenuItem
        Return ToolStripMenuItem2
    End Function
    ''' <summary>
    ''' These properties are ReadOnly, so callers can change the returned control's contents but
    ''' cannot swap in a different control.
    ''' </summary>
    Friend ReadOnly Property txtXTE() As TextBox
        Get
            Return FitBox
        End Get
    End Property
    Friend ReadOnly Property txtYTE() As TextBox
        Get
            Return ErrorBox
        End Get
    End Property
    Friend ReadOnly Property txtRobZR() As TextBox
        Get
            Return Input1
        End Get
    End Property
    Friend ReadOnly Property txtRefXR() As TextBox
        Get
            Return Input2
        End Get
    End Property
    Friend ReadOnly Property txtFAxMeasSystem() As TextBox
        Get
            Return WeightBox
        End Get
    End Property
    ''' <summary>
    ''' Input17, Input18 and Input19 are reached only through these property names in the code
    ''' shown.
    ''' </summary>
    Friend ReadOnly Property txtFActDemoDayCount() As TextBox
        Get
            Return Input17
        End Get
    End Property
    Friend ReadOnly Property txtUpgradeNumber() As TextBox
        Get
            Return Input18
        End Get
    End Property
    ''' <summary>
    ''' Caption36 and Caption34 are used as status labels under these names.
    ''' </summary>
    Friend ReadOnly Property lUpgradeStatus() As Label
        Get
            Return Caption36
        End Get
    End Property
    Friend ReadOnly Property lStatMesCountValue() As Label
        Get
            Return Caption34
        End Get
    End Property
    ''' <summary>
    ''' Button5 is the button whose Click opens FormLicenseUpgrade as a modal dialog, so clicking it
    ''' by code through this name opens that dialog.
    ''' </summary>
    Friend ReadOnly Property btPropertiesSend() As Button
        Get
            Return Button5
        End Get
    End Property
    ''' <summary>
    ''' Button7 is the button whose Click opens FormTransferLic as a modal dialog.
    ''' </summary>
    Friend ReadOnly Property btListServer() As Button
        Get
            Return Button7
        End Get
    End Property
    Friend ReadOnly Property AuthKey() As TextBox
        Get
            Return Input19
        End Get
    End Property
    ''' <summary>
    ''' Button1 is also btnSave, and Button2 further down is also btnSaveAs. Enabling or hiding it
    ''' under any of these names affects the one button that runs OnSaveCurrentClicked, or
    ''' OnSaveAsClicked for Button2.
    ''' </summary>
    Friend ReadOnly Property LinkSaveProject() As Button
        Get
            Return Button1
        End Get
    End Property
    Friend ReadOnly Property LinkSaveProjectAs() As Button
        Get
            Return Button2
        End Get
    End Property
End Class
