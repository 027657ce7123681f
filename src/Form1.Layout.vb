Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Flow8 = New System.Windows.Forms.FlowLayoutPanel
        Me.Caption32 = New System.Windows.Forms.Label
        Me.wcMain = New ControlHost
        Me.wpStart = New CommitLabel
        Me.ChartLayout = New System.Windows.Forms.TableLayoutPanel
        Me.CancelButton = New OptionButton
        Me.ApplyButton = New OptionButton
        Me.ChartButton = New OptionButton
        Me.ActionButton5 = New OptionButton
        Me.wpProjectInfo = New CommitLabel
        Me.LayoutTable = New System.Windows.Forms.TableLayoutPanel
        Me.ThresholdBox = New System.Windows.Forms.TextBox
        Me.ThresholdLabel = New System.Windows.Forms.Label
        Me.WeightBox = New System.Windows.Forms.TextBox
        Me.WeightLabel = New System.Windows.Forms.Label
        Me.ScaleLabel = New System.Windows.Forms.Label
        Me.InputBox = New System.Windows.Forms.TextBox
        Me.InputCaption = New System.Windows.Forms.Label
        Me.OutputBox = New System.Windows.Forms.TextBox
        Me.ParameterBox = New System.Windows.Forms.TextBox
        Me.ParameterCaption = New System.Windows.Forms.Label
        Me.OutputCaption = New System.Windows.Forms.Label
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.NoteBox = New System.Windows.Forms.TextBox
        Me.NoteLabel = New System.Windows.Forms.Label
        Me.HeaderLabel = New System.Windows.Forms.Label
        Me.FooterLabel = New System.Windows.Forms.Label
        Me.OptionsFlow = New System.Windows.Forms.FlowLayoutPanel
        Me.OptionRadioA = New System.Windows.Forms.RadioButton
        Me.OptionRadioB = New System.Windows.Forms.RadioButton
        Me.OptionRadioD = New System.Windows.Forms.RadioButton
        Me.OptionRadioC = New System.Windows.Forms.RadioButton
        Me.OptionCaption = New System.Windows.Forms.Label
        Me.OptionNote = New System.Windows.Forms.Label
        Me.ScaleBox = New System.Windows.Forms.TextBox
        Me.OffsetBox = New System.Windows.Forms.TextBox
        Me.LimitBox = New System.Windows.Forms.TextBox
        Me.Selector1 = New System.Windows.Forms.ComboBox
        Me.DatePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Flow7 = New System.Windows.Forms.FlowLayoutPanel
        Me.Link1 = New System.Windows.Forms.LinkLabel
        Me.Link2 = New System.Windows.Forms.LinkLabel
        Me.Link3 = New System.Windows.Forms.LinkLabel
        Me.wpCoordinates = New CommitLabel
        Me.ResultLayout = New System.Windows.Forms.TableLayoutPanel
        Me.ReferenceButtonFlow = New System.Windows.Forms.FlowLayoutPanel
        Me.ReferenceLoadButton = New System.Windows.Forms.Button
        Me.ReferenceAddButton = New System.Windows.Forms.Button
        Me.ReferenceRemoveButton = New System.Windows.Forms.Button
        Me.ReferenceClearButton = New System.Windows.Forms.Button
        Me.ResultList = New System.Windows.Forms.ListView
        Me.ColumnName = New System.Windows.Forms.ColumnHeader
        Me.ColumnValue = New System.Windows.Forms.ColumnHeader
        Me.ColumnUnit = New System.Windows.Forms.ColumnHeader
        Me.ColumnError = New System.Windows.Forms.ColumnHeader
        Me.HistoryList = New System.Windows.Forms.ListView
        Me.HistoryColumnA = New System.Windows.Forms.ColumnHeader
        Me.HistoryColumnB = New System.Windows.Forms.ColumnHeader
        Me.HistoryColumnC = New System.Windows.Forms.ColumnHeader
        Me.HistoryColumnD = New System.Windows.Forms.ColumnHeader
        Me.HistoryColumnE = New System.Windows.Forms.ColumnHeader
        Me.HistoryColumnF = New System.Windows.Forms.ColumnHeader
        Me.HistoryColumnG = New System.Windows.Forms.ColumnHeader
        Me.HistoryLabel = New System.Windows.Forms.Label
        Me.HistoryCaption = New System.Windows.Forms.Label
        Me.RobotButtonFlow = New System.Windows.Forms.FlowLayoutPanel
        Me.RobotLoadButton = New System.Windows.Forms.Button
        Me.RobotAddButton = New System.Windows.Forms.Button
        Me.RobotRemoveButton = New System.Windows.Forms.Button
        Me.RobotClearButton = New System.Windows.Forms.Button
        Me.Caption35 = New System.Windows.Forms.Label
        Me.wpResult = New CommitLabel
        Me.FooterLayout = New System.Windows.Forms.TableLayoutPanel
        Me.Grid1 = New System.Windows.Forms.TableLayoutPanel
        Me.ChartImage = New System.Windows.Forms.PictureBox
        Me.Grid2 = New System.Windows.Forms.TableLayoutPanel
        Me.Caption22 = New System.Windows.Forms.Label
        Me.Flow3 = New System.Windows.Forms.FlowLayoutPanel
        Me.Option1 = New System.Windows.Forms.RadioButton
        Me.Option2 = New System.Windows.Forms.RadioButton
        Me.Flow1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Caption7 = New System.Windows.Forms.Label
        Me.Caption5 = New System.Windows.Forms.Label
        Me.Input5 = New System.Windows.Forms.TextBox
        Me.Caption6 = New System.Windows.Forms.Label
        Me.Caption18 = New System.Windows.Forms.Label
        Me.Input11 = New System.Windows.Forms.TextBox
        Me.Caption19 = New System.Windows.Forms.Label
        Me.Caption20 = New System.Windows.Forms.Label
        Me.Input12 = New System.Windows.Forms.TextBox
        Me.Caption21 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.FitLayout = New System.Windows.Forms.TableLayoutPanel
        Me.Caption4 = New System.Windows.Forms.Label
        Me.Caption14 = New System.Windows.Forms.Label
        Me.Caption15 = New System.Windows.Forms.Label
        Me.Flow4 = New System.Windows.Forms.FlowLayoutPanel
        Me.Option3 = New System.Windows.Forms.RadioButton
        Me.Option4 = New System.Windows.Forms.RadioButton
        Me.Option6 = New System.Windows.Forms.RadioButton
        Me.Option5 = New System.Windows.Forms.RadioButton
        Me.Caption17 = New System.Windows.Forms.Label
        Me.FitFlow = New System.Windows.Forms.FlowLayoutPanel
        Me.FitLabel = New System.Windows.Forms.Label
        Me.FitBox = New System.Windows.Forms.TextBox
        Me.FitCaption = New System.Windows.Forms.Label
        Me.ErrorBox = New System.Windows.Forms.TextBox
        Me.ErrorLabel = New System.Windows.Forms.Label
        Me.ErrorValueBox = New System.Windows.Forms.TextBox
        Me.Picture1 = New System.Windows.Forms.PictureBox
        Me.ErrorFlow = New System.Windows.Forms.FlowLayoutPanel
        Me.SlopeLabel = New System.Windows.Forms.Label
        Me.SlopeBox = New System.Windows.Forms.TextBox
        Me.InterceptLabel = New System.Windows.Forms.Label
        Me.InterceptBox = New System.Windows.Forms.TextBox
        Me.RSquaredLabel = New System.Windows.Forms.Label
        Me.Input1 = New System.Windows.Forms.TextBox
        Me.Caption1 = New System.Windows.Forms.Label
        Me.Input2 = New System.Windows.Forms.TextBox
        Me.Caption2 = New System.Windows.Forms.Label
        Me.Input3 = New System.Windows.Forms.TextBox
        Me.Caption3 = New System.Windows.Forms.Label
        Me.Input4 = New System.Windows.Forms.TextBox
        Me.Picture2 = New System.Windows.Forms.PictureBox
        Me.Flow5 = New System.Windows.Forms.FlowLayoutPanel
        Me.Input13 = New System.Windows.Forms.TextBox
        Me.Picture4 = New System.Windows.Forms.PictureBox
        Me.Flow2 = New System.Windows.Forms.FlowLayoutPanel
        Me.Caption8 = New System.Windows.Forms.Label
        Me.Input6 = New System.Windows.Forms.TextBox
        Me.Caption9 = New System.Windows.Forms.Label
        Me.Input7 = New System.Windows.Forms.TextBox
        Me.Caption10 = New System.Windows.Forms.Label
        Me.Input8 = New System.Windows.Forms.TextBox
        Me.Caption11 = New System.Windows.Forms.Label
        Me.Input9 = New System.Windows.Forms.TextBox
        Me.Caption12 = New System.Windows.Forms.Label
        Me.Input15 = New System.Windows.Forms.TextBox
        Me.Caption13 = New System.Windows.Forms.Label
        Me.Input10 = New System.Windows.Forms.TextBox
        Me.Picture3 = New System.Windows.Forms.PictureBox
        Me.Caption16 = New System.Windows.Forms.Label
        Me.Caption23 = New System.Windows.Forms.Label
        Me.Caption24 = New System.Windows.Forms.Label
        Me.Flow6 = New System.Windows.Forms.FlowLayoutPanel
        Me.Input14 = New System.Windows.Forms.TextBox
        Me.Picture5 = New System.Windows.Forms.PictureBox
        Me.Grid3 = New System.Windows.Forms.TableLayoutPanel
        Me.ActionButton1 = New OptionButton
        Me.wpFinally = New CommitLabel
        Me.Grid4 = New System.Windows.Forms.TableLayoutPanel
        Me.ActionButton3 = New OptionButton
        Me.ActionButton4 = New OptionButton
        Me.ActionButton2 = New OptionButton
        Me.ActionButton8 = New OptionButton
        Me.wpLanguage = New CommitLabel
        Me.Grid5 = New System.Windows.Forms.TableLayoutPanel
        Me.ActionButton6 = New OptionButton
        Me.ActionButton7 = New OptionButton
        Me.wpConfig = New CommitLabel
        Me.Grid6 = New System.Windows.Forms.TableLayoutPanel
        Me.Grid8 = New System.Windows.Forms.TableLayoutPanel
        Me.Caption34 = New System.Windows.Forms.Label
        Me.Caption28 = New System.Windows.Forms.Label
        Me.Input16 = New System.Windows.Forms.TextBox
        Me.Caption30 = New System.Windows.Forms.Label
        Me.Input18 = New System.Windows.Forms.TextBox
        Me.Caption29 = New System.Windows.Forms.Label
        Me.Input17 = New System.Windows.Forms.TextBox
        Me.Caption31 = New System.Windows.Forms.Label
        Me.Input19 = New System.Windows.Forms.TextBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Caption25 = New System.Windows.Forms.Label
        Me.Caption26 = New System.Windows.Forms.Label
        Me.Grid7 = New System.Windows.Forms.TableLayoutPanel
        Me.Caption33 = New System.Windows.Forms.Label
        Me.Selector2 = New System.Windows.Forms.ComboBox
        Me.Caption27 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.Button6 = New System.Windows.Forms.Button
        Me.Flow9 = New System.Windows.Forms.FlowLayoutPanel
        Me.Caption36 = New System.Windows.Forms.Label
        Me.Flow8.SuspendLayout()
        CType(Me.wcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpStart.SuspendLayout()
        Me.ChartLayout.SuspendLayout()
        Me.wpProjectInfo.SuspendLayout()
        Me.LayoutTable.SuspendLayout()
        Me.OptionsFlow.SuspendLayout()
        Me.Flow7.SuspendLayout()
        Me.wpCoordinates.SuspendLayout()
        Me.ResultLayout.SuspendLayout()
        Me.ReferenceButtonFlow.SuspendLayout()
        Me.RobotButtonFlow.SuspendLayout()
        Me.wpResult.SuspendLayout()
        Me.FooterLayout.SuspendLayout()
        Me.Grid1.SuspendLayout()
        CType(Me.ChartImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grid2.SuspendLayout()
        Me.Flow3.SuspendLayout()
        Me.Flow1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.FitLayout.SuspendLayout()
        Me.Flow4.SuspendLayout()
        Me.FitFlow.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ErrorFlow.SuspendLayout()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Flow5.SuspendLayout()
        CType(Me.Picture4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Flow2.SuspendLayout()
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Flow6.SuspendLayout()
        CType(Me.Picture5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grid3.SuspendLayout()
        Me.wpFinally.SuspendLayout()
        Me.Grid4.SuspendLayout()
        Me.wpLanguage.SuspendLayout()
        Me.Grid5.SuspendLayout()
        Me.wpConfig.SuspendLayout()
        Me.Grid6.SuspendLayout()
        Me.Grid8.SuspendLayout()
        Me.Grid7.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.Flow9.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.AutoSize = True
        Me.Button1.Enabled = False
        Me.Button1.Image = ResourceStrings.GetSaveImage()
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(0, 0)
        Me.Button1.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Button1.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(70, 25)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "新建"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.AutoSize = True
        Me.Button2.Enabled = False
        Me.Button2.Image = ResourceStrings.GetSaveImage()
        Me.Button2.Location = New System.Drawing.Point(76, 0)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Button2.MinimumSize = New System.Drawing.Size(70, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(81, 25)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "载入到关联表单"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Flow8
        '
        Me.Flow8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Flow8.AutoSize = True
        Me.Flow8.Controls.Add(Me.Button1)
        Me.Flow8.Controls.Add(Me.Button2)
        Me.Flow8.Controls.Add(Me.Caption32)
        Me.Flow8.Location = New System.Drawing.Point(38, 530)
        Me.Flow8.Name = "Flow8"
        Me.Flow8.Size = New System.Drawing.Size(307, 25)
        Me.Flow8.TabIndex = 3
        '
        'Caption32
        '
        Me.Caption32.AutoSize = True
        Me.Caption32.Location = New System.Drawing.Point(177, 7)
        Me.Caption32.Margin = New System.Windows.Forms.Padding(20, 7, 3, 0)
        Me.Caption32.Name = "Caption32"
        Me.Caption32.Size = New System.Drawing.Size(0, 13)
        Me.Caption32.TabIndex = 3
        '
        'wcMain
        '
        Me.wcMain.BackButtonToolTipText = "上一步"
        Me.wcMain.Location = New System.Drawing.Point(0, 0)
        Me.wcMain.Name = "DataSource"
        Me.wcMain.Pages.Add(Me.wpStart)
        Me.wcMain.Pages.Add(Me.wpProjectInfo)
        Me.wcMain.Pages.Add(Me.wpCoordinates)
        Me.wcMain.Pages.Add(Me.wpResult)
        Me.wcMain.Pages.Add(Me.wpFinally)
        Me.wcMain.Pages.Add(Me.wpLanguage)
        Me.wcMain.Pages.Add(Me.wpConfig)
        Me.wcMain.Size = New System.Drawing.Size(756, 564)
        Me.wcMain.TabIndex = 0
        Me.wcMain.Title = "入库单"
        Me.wcMain.TitleIcon = CType(resources.GetObject("Card1.TitleIcon"), System.Drawing.Icon)
        '
        'wpStart
        '
        Me.wpStart.AllowEdit = False
        Me.wpStart.ShowLabel = False
        Me.wpStart.AllowEmpty = False
        Me.wpStart.Controls.Add(Me.ChartLayout)
        Me.wpStart.LinkText = String.Empty
        Me.wpStart.Name = "MainPanel"
        Me.wpStart.AllowPaste = False
        Me.wpStart.ControlSize = New System.Drawing.Size(709, 409)
        Me.wpStart.TabIndex = 0
        Me.wpStart.Text = "是否启用直接入库功能"
        '
        'ChartLayout
        '
        Me.ChartLayout.ColumnCount = 1
        Me.ChartLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ChartLayout.Controls.Add(Me.CancelButton, 0, 0)
        Me.ChartLayout.Controls.Add(Me.ApplyButton, 0, 1)
        Me.ChartLayout.Controls.Add(Me.ChartButton, 0, 2)
        Me.ChartLayout.Controls.Add(Me.ActionButton5, 0, 3)
        Me.ChartLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartLayout.Location = New System.Drawing.Point(0, 0)
        Me.ChartLayout.Name = "ChartLayout"
        Me.ChartLayout.RowCount = 4
        Me.ChartLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.ChartLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.ChartLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.ChartLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.ChartLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ChartLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ChartLayout.Size = New System.Drawing.Size(709, 394)
        Me.ChartLayout.TabIndex = 1
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton.BackColor = System.Drawing.Color.White
        Me.CancelButton.Description = "相同情况下的处理方式为"
        Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CancelButton.Location = New System.Drawing.Point(3, 14)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(703, 70)
        Me.CancelButton.TabIndex = 1
        Me.CancelButton.TabStop = False
        Me.CancelButton.Text = "直接入库"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApplyButton.BackColor = System.Drawing.Color.White
        Me.ApplyButton.Description = "相同情况下的处理方式为"
        Me.ApplyButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ApplyButton.Location = New System.Drawing.Point(3, 112)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(703, 70)
        Me.ApplyButton.TabIndex = 2
        Me.ApplyButton.TabStop = False
        Me.ApplyButton.Text = "需求部环保员确认"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'ChartButton
        '
        Me.ChartButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChartButton.BackColor = System.Drawing.Color.White
        Me.ChartButton.Description = "相同情况下的处理方式为"
        Me.ChartButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ChartButton.Location = New System.Drawing.Point(3, 210)
        Me.ChartButton.Name = "ChartButton"
        Me.ChartButton.Size = New System.Drawing.Size(703, 70)
        Me.ChartButton.TabIndex = 4
        Me.ChartButton.TabStop = False
        Me.ChartButton.Text = "物资公司仓库内部统计员确认"
        Me.ChartButton.UseVisualStyleBackColor = False
        '
        'ActionButton5
        '
        Me.ActionButton5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton5.BackColor = System.Drawing.Color.White
        Me.ActionButton5.Description = "相同情况下的处理方式为"
        Me.ActionButton5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ActionButton5.Location = New System.Drawing.Point(3, 311)
        Me.ActionButton5.Name = "ActionButton5"
        Me.ActionButton5.Size = New System.Drawing.Size(703, 80)
        Me.ActionButton5.State = OptionButton.OptionState.Highlighted
        Me.ActionButton5.TabIndex = 5
        Me.ActionButton5.TabStop = False
        Me.ActionButton5.Text = "库管员确认"
        Me.ActionButton5.UseVisualStyleBackColor = False
        '
        'wpProjectInfo
        '
        Me.wpProjectInfo.ShowLabel = False
        Me.wpProjectInfo.Controls.Add(Me.LayoutTable)
        Me.wpProjectInfo.Name = "SidePanel"
        Me.wpProjectInfo.Owner = Me.wpCoordinates
        Me.wpProjectInfo.AllowPaste = False
        Me.wpProjectInfo.ControlSize = New System.Drawing.Size(709, 409)
        Me.wpProjectInfo.TabIndex = 1
        Me.wpProjectInfo.Text = "建立入库单"
        '
        'LayoutTable
        '
        Me.LayoutTable.ColumnCount = 4
        Me.LayoutTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutTable.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LayoutTable.Controls.Add(Me.ThresholdBox, 3, 2)
        Me.LayoutTable.Controls.Add(Me.ThresholdLabel, 2, 2)
        Me.LayoutTable.Controls.Add(Me.WeightBox, 3, 1)
        Me.LayoutTable.Controls.Add(Me.WeightLabel, 2, 1)
        Me.LayoutTable.Controls.Add(Me.ScaleLabel, 2, 0)
        Me.LayoutTable.Controls.Add(Me.InputBox, 1, 0)
        Me.LayoutTable.Controls.Add(Me.InputCaption, 0, 0)
        Me.LayoutTable.Controls.Add(Me.OutputBox, 1, 1)
        Me.LayoutTable.Controls.Add(Me.ParameterBox, 1, 2)
        Me.LayoutTable.Controls.Add(Me.ParameterCaption, 0, 3)
        Me.LayoutTable.Controls.Add(Me.OutputCaption, 0, 2)
        Me.LayoutTable.Controls.Add(Me.StatusLabel, 0, 1)
        Me.LayoutTable.Controls.Add(Me.NoteBox, 1, 3)
        Me.LayoutTable.Controls.Add(Me.NoteLabel, 0, 4)
        Me.LayoutTable.Controls.Add(Me.HeaderLabel, 0, 6)
        Me.LayoutTable.Controls.Add(Me.FooterLabel, 0, 7)
        Me.LayoutTable.Controls.Add(Me.OptionsFlow, 1, 4)
        Me.LayoutTable.Controls.Add(Me.OptionCaption, 0, 5)
        Me.LayoutTable.Controls.Add(Me.OptionNote, 0, 8)
        Me.LayoutTable.Controls.Add(Me.ScaleBox, 1, 6)
        Me.LayoutTable.Controls.Add(Me.OffsetBox, 1, 7)
        Me.LayoutTable.Controls.Add(Me.LimitBox, 1, 8)
        Me.LayoutTable.Controls.Add(Me.Selector1, 1, 5)
        Me.LayoutTable.Controls.Add(Me.DatePicker1, 3, 0)
        Me.LayoutTable.Controls.Add(Me.Flow7, 2, 9)
        Me.LayoutTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutTable.Location = New System.Drawing.Point(0, 0)
        Me.LayoutTable.Margin = New System.Windows.Forms.Padding(0)
        Me.LayoutTable.Name = "LayoutTable"
        Me.LayoutTable.RowCount = 10
        Me.LayoutTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutTable.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LayoutTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutTable.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutTable.Size = New System.Drawing.Size(709, 409)
        Me.LayoutTable.TabIndex = 1
        '
        'ThresholdBox
        '
        Me.ThresholdBox.Location = New System.Drawing.Point(419, 61)
        Me.ThresholdBox.Name = "ThresholdBox"
        Me.ThresholdBox.Size = New System.Drawing.Size(140, 23)
        Me.ThresholdBox.TabIndex = 19
        '
        'ThresholdLabel
        '
        Me.ThresholdLabel.AutoSize = True
        Me.ThresholdLabel.Location = New System.Drawing.Point(320, 65)
        Me.ThresholdLabel.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.ThresholdLabel.Name = "ThresholdLabel"
        Me.ThresholdLabel.Size = New System.Drawing.Size(54, 15)
        Me.ThresholdLabel.TabIndex = 18
        Me.ThresholdLabel.Text = "总金额"
        '
        'WeightBox
        '
        Me.WeightBox.Location = New System.Drawing.Point(419, 32)
        Me.WeightBox.Name = "WeightBox"
        Me.WeightBox.Size = New System.Drawing.Size(140, 23)
        Me.WeightBox.TabIndex = 17
        '
        'WeightLabel
        '
        Me.WeightLabel.AutoSize = True
        Me.WeightLabel.Location = New System.Drawing.Point(320, 36)
        Me.WeightLabel.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.WeightLabel.Name = "WeightLabel"
        Me.WeightLabel.Size = New System.Drawing.Size(93, 15)
        Me.WeightLabel.TabIndex = 16
        Me.WeightLabel.Text = "供应商总报价"
        '
        'ScaleLabel
        '
        Me.ScaleLabel.AutoSize = True
        Me.ScaleLabel.Location = New System.Drawing.Point(320, 7)
        Me.ScaleLabel.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.ScaleLabel.Name = "ScaleLabel"
        Me.ScaleLabel.Size = New System.Drawing.Size(31, 15)
        Me.ScaleLabel.TabIndex = 14
        Me.ScaleLabel.Text = "日期"
        '
        'InputBox
        '
        Me.InputBox.Location = New System.Drawing.Point(91, 3)
        Me.InputBox.Name = "InputBox"
        Me.InputBox.Size = New System.Drawing.Size(140, 23)
        Me.InputBox.TabIndex = 0
        '
        'InputCaption
        '
        Me.InputCaption.AutoSize = True
        Me.InputCaption.Location = New System.Drawing.Point(3, 7)
        Me.InputCaption.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.InputCaption.Name = "InputCaption"
        Me.InputCaption.Size = New System.Drawing.Size(59, 15)
        Me.InputCaption.TabIndex = 1
        Me.InputCaption.Text = "入库单号"
        '
        'OutputBox
        '
        Me.OutputBox.Location = New System.Drawing.Point(91, 32)
        Me.OutputBox.Name = "OutputBox"
        Me.OutputBox.Size = New System.Drawing.Size(140, 23)
        Me.OutputBox.TabIndex = 2
        '
        'ParameterBox
        '
        Me.ParameterBox.Location = New System.Drawing.Point(91, 61)
        Me.ParameterBox.Name = "ParameterBox"
        Me.ParameterBox.Size = New System.Drawing.Size(140, 23)
        Me.ParameterBox.TabIndex = 4
        '
        'ParameterCaption
        '
        Me.ParameterCaption.AutoSize = True
        Me.ParameterCaption.Location = New System.Drawing.Point(3, 94)
        Me.ParameterCaption.Margin = New System.Windows.Forms.Padding(3, 7, 3, 30)
        Me.ParameterCaption.Name = "ParameterCaption"
        Me.ParameterCaption.Size = New System.Drawing.Size(42, 15)
        Me.ParameterCaption.TabIndex = 5
        Me.ParameterCaption.Text = "地址："
        '
        'OutputCaption
        '
        Me.OutputCaption.AutoSize = True
        Me.OutputCaption.Location = New System.Drawing.Point(3, 65)
        Me.OutputCaption.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.OutputCaption.Name = "OutputCaption"
        Me.OutputCaption.Size = New System.Drawing.Size(44, 15)
        Me.OutputCaption.TabIndex = 3
        Me.OutputCaption.Text = "供应商"
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(3, 36)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(29, 15)
        Me.StatusLabel.TabIndex = 6
        Me.StatusLabel.Text = "类型"
        '
        'NoteBox
        '
        Me.NoteBox.Location = New System.Drawing.Point(91, 90)
        Me.NoteBox.Name = "NoteBox"
        Me.NoteBox.Size = New System.Drawing.Size(140, 23)
        Me.NoteBox.TabIndex = 7
        '
        'NoteLabel
        '
        Me.NoteLabel.AutoSize = True
        Me.NoteLabel.Location = New System.Drawing.Point(3, 146)
        Me.NoteLabel.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.NoteLabel.Name = "NoteLabel"
        Me.NoteLabel.Size = New System.Drawing.Size(47, 15)
        Me.NoteLabel.TabIndex = 8
        Me.NoteLabel.Text = "备注："
        '
        'HeaderLabel
        '
        Me.HeaderLabel.AutoSize = True
        Me.HeaderLabel.Location = New System.Drawing.Point(3, 200)
        Me.HeaderLabel.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.HeaderLabel.Name = "HeaderLabel"
        Me.HeaderLabel.Size = New System.Drawing.Size(82, 15)
        Me.HeaderLabel.TabIndex = 10
        Me.HeaderLabel.Text = "入库期望时间"
        '
        'FooterLabel
        '
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.Location = New System.Drawing.Point(3, 229)
        Me.FooterLabel.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.FooterLabel.Name = "FooterLabel"
        Me.FooterLabel.Size = New System.Drawing.Size(70, 15)
        Me.FooterLabel.TabIndex = 11
        Me.FooterLabel.Text = "发起人部门"
        '
        'OptionsFlow
        '
        Me.OptionsFlow.AutoSize = True
        Me.OptionsFlow.Controls.Add(Me.OptionRadioA)
        Me.OptionsFlow.Controls.Add(Me.OptionRadioB)
        Me.OptionsFlow.Controls.Add(Me.OptionRadioD)
        Me.OptionsFlow.Controls.Add(Me.OptionRadioC)
        Me.OptionsFlow.Location = New System.Drawing.Point(91, 142)
        Me.OptionsFlow.Name = "OptionsFlow"
        Me.OptionsFlow.Size = New System.Drawing.Size(223, 19)
        Me.OptionsFlow.TabIndex = 12
        '
        'OptionRadioA
        '
        Me.OptionRadioA.AutoSize = True
        Me.OptionRadioA.Location = New System.Drawing.Point(0, 0)
        Me.OptionRadioA.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionRadioA.Name = "OptionRadioA"
        Me.OptionRadioA.Size = New System.Drawing.Size(55, 19)
        Me.OptionRadioA.TabIndex = 0
        Me.OptionRadioA.TabStop = True
        Me.OptionRadioA.Text = "A"
        Me.OptionRadioA.UseVisualStyleBackColor = True
        '
        'OptionRadioB
        '
        Me.OptionRadioB.AutoSize = True
        Me.OptionRadioB.Location = New System.Drawing.Point(55, 0)
        Me.OptionRadioB.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionRadioB.Name = "OptionRadioB"
        Me.OptionRadioB.Size = New System.Drawing.Size(47, 19)
        Me.OptionRadioB.TabIndex = 1
        Me.OptionRadioB.TabStop = True
        Me.OptionRadioB.Text = "B"
        Me.OptionRadioB.UseVisualStyleBackColor = True
        '
        'OptionRadioD
        '
        Me.OptionRadioD.AutoSize = True
        Me.OptionRadioD.Location = New System.Drawing.Point(102, 0)
        Me.OptionRadioD.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionRadioD.Name = "OptionRadioD"
        Me.OptionRadioD.Size = New System.Drawing.Size(64, 19)
        Me.OptionRadioD.TabIndex = 3
        Me.OptionRadioD.TabStop = True
        Me.OptionRadioD.Text = "D"
        Me.OptionRadioD.UseVisualStyleBackColor = True
        '
        'OptionRadioC
        '
        Me.OptionRadioC.AutoSize = True
        Me.OptionRadioC.Location = New System.Drawing.Point(166, 0)
        Me.OptionRadioC.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionRadioC.Name = "OptionRadioC"
        Me.OptionRadioC.Size = New System.Drawing.Size(57, 19)
        Me.OptionRadioC.TabIndex = 2
        Me.OptionRadioC.TabStop = True
        Me.OptionRadioC.Text = "C"
        Me.OptionRadioC.UseVisualStyleBackColor = True
        '
        'OptionCaption
        '
        Me.OptionCaption.AutoSize = True
        Me.OptionCaption.Location = New System.Drawing.Point(3, 171)
        Me.OptionCaption.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.OptionCaption.Name = "OptionCaption"
        Me.OptionCaption.Size = New System.Drawing.Size(68, 15)
        Me.OptionCaption.TabIndex = 9
        Me.OptionCaption.Text = "数量单位："
        '
        'OptionNote
        '
        Me.OptionNote.AutoSize = True
        Me.OptionNote.Location = New System.Drawing.Point(3, 258)
        Me.OptionNote.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.OptionNote.Name = "OptionNote"
        Me.OptionNote.Size = New System.Drawing.Size(59, 15)
        Me.OptionNote.TabIndex = 13
        Me.OptionNote.Text = "来源单号"
        '
        'ScaleBox
        '
        Me.ScaleBox.Location = New System.Drawing.Point(91, 196)
        Me.ScaleBox.Name = "ScaleBox"
        Me.ScaleBox.Size = New System.Drawing.Size(140, 23)
        Me.ScaleBox.TabIndex = 21
        '
        'OffsetBox
        '
        Me.OffsetBox.Location = New System.Drawing.Point(91, 225)
        Me.OffsetBox.Name = "OffsetBox"
        Me.OffsetBox.Size = New System.Drawing.Size(140, 23)
        Me.OffsetBox.TabIndex = 22
        '
        'LimitBox
        '
        Me.LimitBox.Location = New System.Drawing.Point(91, 254)
        Me.LimitBox.Name = "LimitBox"
        Me.LimitBox.Size = New System.Drawing.Size(140, 23)
        Me.LimitBox.TabIndex = 23
        '
        'Selector1
        '
        Me.Selector1.FormattingEnabled = True
        Me.Selector1.Location = New System.Drawing.Point(91, 167)
        Me.Selector1.Name = "Selector1"
        Me.Selector1.Size = New System.Drawing.Size(223, 23)
        Me.Selector1.TabIndex = 24
        '
        'DatePicker1
        '
        Me.DatePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DatePicker1.Location = New System.Drawing.Point(419, 3)
        Me.DatePicker1.Name = "DatePicker1"
        Me.DatePicker1.Size = New System.Drawing.Size(100, 23)
        Me.DatePicker1.TabIndex = 25
        '
        'Flow7
        '
        Me.Flow7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Flow7.AutoSize = True
        Me.LayoutTable.SetColumnSpan(Me.Flow7, 2)
        Me.Flow7.Controls.Add(Me.Link1)
        Me.Flow7.Controls.Add(Me.Link2)
        Me.Flow7.Controls.Add(Me.Link3)
        Me.Flow7.Location = New System.Drawing.Point(481, 391)
        Me.Flow7.Name = "Flow7"
        Me.Flow7.Size = New System.Drawing.Size(225, 15)
        Me.Flow7.TabIndex = 26
        '
        'Link1
        '
        Me.Link1.AutoSize = True
        Me.Link1.Location = New System.Drawing.Point(3, 0)
        Me.Link1.Name = "Link1"
        Me.Link1.Size = New System.Drawing.Size(73, 15)
        Me.Link1.TabIndex = 0
        Me.Link1.TabStop = True
        Me.Link1.Text = "清除条件"
        '
        'Link2
        '
        Me.Link2.AutoSize = True
        Me.Link2.Location = New System.Drawing.Point(82, 0)
        Me.Link2.Name = "Link2"
        Me.Link2.Size = New System.Drawing.Size(85, 15)
        Me.Link2.TabIndex = 1
        Me.Link2.TabStop = True
        Me.Link2.Text = "删除当前行"
        '
        'Link3
        '
        Me.Link3.AutoSize = True
        Me.Link3.Location = New System.Drawing.Point(173, 0)
        Me.Link3.Name = "Link3"
        Me.Link3.Size = New System.Drawing.Size(49, 15)
        Me.Link3.TabIndex = 2
        Me.Link3.TabStop = True
        Me.Link3.Text = "上一行"
        '
        'wpCoordinates
        '
        Me.wpCoordinates.ShowLabel = False
        Me.wpCoordinates.Controls.Add(Me.ResultLayout)
        Me.wpCoordinates.Name = "ResultPanel"
        Me.wpCoordinates.AllowPaste = False
        Me.wpCoordinates.ControlSize = New System.Drawing.Size(709, 409)
        Me.wpCoordinates.TabIndex = 2
        Me.wpCoordinates.Text = "物资转入清单"
        '
        'ResultLayout
        '
        Me.ResultLayout.ColumnCount = 2
        Me.ResultLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ResultLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ResultLayout.Controls.Add(Me.ReferenceButtonFlow, 1, 2)
        Me.ResultLayout.Controls.Add(Me.ResultList, 1, 1)
        Me.ResultLayout.Controls.Add(Me.HistoryList, 0, 1)
        Me.ResultLayout.Controls.Add(Me.HistoryLabel, 1, 0)
        Me.ResultLayout.Controls.Add(Me.HistoryCaption, 0, 0)
        Me.ResultLayout.Controls.Add(Me.RobotButtonFlow, 0, 2)
        Me.ResultLayout.Controls.Add(Me.Caption35, 0, 3)
        Me.ResultLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultLayout.Location = New System.Drawing.Point(0, 0)
        Me.ResultLayout.Name = "ResultLayout"
        Me.ResultLayout.RowCount = 4
        Me.ResultLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ResultLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ResultLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ResultLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.ResultLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ResultLayout.Size = New System.Drawing.Size(709, 409)
        Me.ResultLayout.TabIndex = 1
        '
        'ReferenceButtonFlow
        '
        Me.ReferenceButtonFlow.AutoSize = True
        Me.ReferenceButtonFlow.Controls.Add(Me.ReferenceLoadButton)
        Me.ReferenceButtonFlow.Controls.Add(Me.ReferenceAddButton)
        Me.ReferenceButtonFlow.Controls.Add(Me.ReferenceRemoveButton)
        Me.ReferenceButtonFlow.Controls.Add(Me.ReferenceClearButton)
        Me.ReferenceButtonFlow.Location = New System.Drawing.Point(354, 327)
        Me.ReferenceButtonFlow.Margin = New System.Windows.Forms.Padding(0)
        Me.ReferenceButtonFlow.Name = "ButtonFlow"
        Me.ReferenceButtonFlow.Size = New System.Drawing.Size(344, 32)
        Me.ReferenceButtonFlow.TabIndex = 5
        '
        'ReferenceLoadButton
        '
        Me.ReferenceLoadButton.Image = ResourceStrings.GetOpenImage()
        Me.ReferenceLoadButton.Location = New System.Drawing.Point(3, 3)
        Me.ReferenceLoadButton.Name = "RunButton"
        Me.ReferenceLoadButton.Size = New System.Drawing.Size(80, 26)
        Me.ReferenceLoadButton.TabIndex = 0
        Me.ReferenceLoadButton.Text = "装载到仓"
        Me.ReferenceLoadButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ReferenceLoadButton.UseVisualStyleBackColor = True
        '
        'ReferenceAddButton
        '
        Me.ReferenceAddButton.Image = ResourceStrings.GetAddImage()
        Me.ReferenceAddButton.Location = New System.Drawing.Point(89, 3)
        Me.ReferenceAddButton.Name = "ExportButton"
        Me.ReferenceAddButton.Size = New System.Drawing.Size(80, 26)
        Me.ReferenceAddButton.TabIndex = 1
        Me.ReferenceAddButton.Text = "第二步"
        Me.ReferenceAddButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ReferenceAddButton.UseVisualStyleBackColor = True
        '
        'ReferenceRemoveButton
        '
        Me.ReferenceRemoveButton.Image = ResourceStrings.GetRemoveImage()
        Me.ReferenceRemoveButton.Location = New System.Drawing.Point(175, 3)
        Me.ReferenceRemoveButton.Name = "ImportButton"
        Me.ReferenceRemoveButton.Size = New System.Drawing.Size(80, 26)
        Me.ReferenceRemoveButton.TabIndex = 2
        Me.ReferenceRemoveButton.Text = "生成入库单PDF"
        Me.ReferenceRemoveButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ReferenceRemoveButton.UseVisualStyleBackColor = True
        '
        'ReferenceClearButton
        '
        Me.ReferenceClearButton.Image = ResourceStrings.GetClearImage()
        Me.ReferenceClearButton.Location = New System.Drawing.Point(261, 3)
        Me.ReferenceClearButton.Name = "ResetButton"
        Me.ReferenceClearButton.Size = New System.Drawing.Size(80, 26)
        Me.ReferenceClearButton.TabIndex = 3
        Me.ReferenceClearButton.Text = "保存表单"
        Me.ReferenceClearButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ReferenceClearButton.UseVisualStyleBackColor = True
        '
        'ResultList
        '
        Me.ResultList.AllowDrop = True
        Me.ResultList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnName, Me.ColumnValue, Me.ColumnUnit, Me.ColumnError})
        Me.ResultList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultList.Font = New System.Drawing.Font("Simsun", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResultList.FullRowSelect = True
        Me.ResultList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ResultList.Location = New System.Drawing.Point(357, 18)
        Me.ResultList.Name = "ResultList"
        Me.ResultList.Size = New System.Drawing.Size(349, 306)
        Me.ResultList.TabIndex = 3
        Me.ResultList.UseCompatibleStateImageBehavior = False
        Me.ResultList.View = System.Windows.Forms.View.Details
        '
        'ColumnName
        '
        Me.ColumnName.Text = "物料代码"
        Me.ColumnName.Width = 100
        '
        'ColumnValue
        '
        Me.ColumnValue.Text = "总"
        Me.ColumnValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnValue.Width = 78
        '
        'ColumnUnit
        '
        Me.ColumnUnit.Text = "已"
        Me.ColumnUnit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnUnit.Width = 78
        '
        'ColumnError
        '
        Me.ColumnError.Text = "未"
        Me.ColumnError.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnError.Width = 78
        '
        'HistoryList
        '
        Me.HistoryList.AllowDrop = True
        Me.HistoryList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.HistoryColumnA, Me.HistoryColumnB, Me.HistoryColumnC, Me.HistoryColumnD, Me.HistoryColumnE, Me.HistoryColumnF, Me.HistoryColumnG})
        Me.HistoryList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HistoryList.Font = New System.Drawing.Font("Simsun", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HistoryList.FullRowSelect = True
        Me.HistoryList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.HistoryList.Location = New System.Drawing.Point(3, 18)
        Me.HistoryList.Name = "HistoryList"
        Me.HistoryList.Size = New System.Drawing.Size(348, 306)
        Me.HistoryList.TabIndex = 2
        Me.HistoryList.UseCompatibleStateImageBehavior = False
        Me.HistoryList.View = System.Windows.Forms.View.Details
        '
        'HistoryColumnA
        '
        Me.HistoryColumnA.Text = "物料代码"
        Me.HistoryColumnA.Width = 100
        '
        'HistoryColumnB
        '
        Me.HistoryColumnB.Text = "总"
        Me.HistoryColumnB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HistoryColumnB.Width = 78
        '
        'HistoryColumnC
        '
        Me.HistoryColumnC.Text = "已"
        Me.HistoryColumnC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HistoryColumnC.Width = 78
        '
        'HistoryColumnD
        '
        Me.HistoryColumnD.Text = "未"
        Me.HistoryColumnD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HistoryColumnD.Width = 78
        '
        'HistoryColumnE
        '
        Me.HistoryColumnE.Text = "折"
        Me.HistoryColumnE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HistoryColumnE.Width = 78
        '
        'HistoryColumnF
        '
        Me.HistoryColumnF.Text = "报"
        Me.HistoryColumnF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HistoryColumnF.Width = 78
        '
        'HistoryColumnG
        '
        Me.HistoryColumnG.Text = "破"
        Me.HistoryColumnG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HistoryColumnG.Width = 78
        '
        'HistoryLabel
        '
        Me.HistoryLabel.AutoSize = True
        Me.HistoryLabel.Location = New System.Drawing.Point(357, 0)
        Me.HistoryLabel.Name = "HistoryLabel"
        Me.HistoryLabel.Size = New System.Drawing.Size(173, 15)
        Me.HistoryLabel.TabIndex = 1
        Me.HistoryLabel.Text = "计划内物料列表（双击添加）：" & StringTable.abr(534144533)
        '
        'HistoryCaption
        '
        Me.HistoryCaption.AutoSize = True
        Me.HistoryCaption.Location = New System.Drawing.Point(3, 0)
        Me.HistoryCaption.Name = "HistoryCaption"
        Me.HistoryCaption.Size = New System.Drawing.Size(90, 15)
        Me.HistoryCaption.TabIndex = 0
        Me.HistoryCaption.Text = "已选物料列表：" & StringTable.abr(534144533)
        '
        'RobotButtonFlow
        '
        Me.RobotButtonFlow.AutoSize = True
        Me.RobotButtonFlow.Controls.Add(Me.RobotLoadButton)
        Me.RobotButtonFlow.Controls.Add(Me.RobotAddButton)
        Me.RobotButtonFlow.Controls.Add(Me.RobotRemoveButton)
        Me.RobotButtonFlow.Controls.Add(Me.RobotClearButton)
        Me.RobotButtonFlow.Location = New System.Drawing.Point(0, 327)
        Me.RobotButtonFlow.Margin = New System.Windows.Forms.Padding(0)
        Me.RobotButtonFlow.Name = "ToolFlow"
        Me.RobotButtonFlow.Size = New System.Drawing.Size(344, 32)
        Me.RobotButtonFlow.TabIndex = 4
        '
        'RobotLoadButton
        '
        Me.RobotLoadButton.Image = ResourceStrings.GetOpenImage()
        Me.RobotLoadButton.Location = New System.Drawing.Point(3, 3)
        Me.RobotLoadButton.Name = "BrowseButton"
        Me.RobotLoadButton.Size = New System.Drawing.Size(80, 26)
        Me.RobotLoadButton.TabIndex = 0
        Me.RobotLoadButton.Text = "装载到仓"
        Me.RobotLoadButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RobotLoadButton.UseVisualStyleBackColor = True
        '
        'RobotAddButton
        '
        Me.RobotAddButton.Image = ResourceStrings.GetAddImage()
        Me.RobotAddButton.Location = New System.Drawing.Point(89, 3)
        Me.RobotAddButton.Name = "CopyButton"
        Me.RobotAddButton.Size = New System.Drawing.Size(80, 26)
        Me.RobotAddButton.TabIndex = 1
        Me.RobotAddButton.Text = "第二步"
        Me.RobotAddButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RobotAddButton.UseVisualStyleBackColor = True
        '
        'RobotRemoveButton
        '
        Me.RobotRemoveButton.Image = ResourceStrings.GetRemoveImage()
        Me.RobotRemoveButton.Location = New System.Drawing.Point(175, 3)
        Me.RobotRemoveButton.Name = "SaveButton"
        Me.RobotRemoveButton.Size = New System.Drawing.Size(80, 26)
        Me.RobotRemoveButton.TabIndex = 2
        Me.RobotRemoveButton.Text = "生成入库单PDF"
        Me.RobotRemoveButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RobotRemoveButton.UseVisualStyleBackColor = True
        '
        'RobotClearButton
        '
        Me.RobotClearButton.Image = ResourceStrings.GetClearImage()
        Me.RobotClearButton.Location = New System.Drawing.Point(261, 3)
        Me.RobotClearButton.Name = "LoadButton"
        Me.RobotClearButton.Size = New System.Drawing.Size(80, 26)
        Me.RobotClearButton.TabIndex = 3
        Me.RobotClearButton.Text = "保存表单"
        Me.RobotClearButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RobotClearButton.UseVisualStyleBackColor = True
        '
        'Caption35
        '
        Me.Caption35.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Caption35.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ResultLayout.SetColumnSpan(Me.Caption35, 2)
        Me.Caption35.Image = ResourceStrings.GetCoordLabelImage()
        Me.Caption35.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Caption35.Location = New System.Drawing.Point(3, 369)
        Me.Caption35.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Caption35.Name = "Caption35"
        Me.Caption35.Size = New System.Drawing.Size(703, 30)
        Me.Caption35.TabIndex = 6
        Me.Caption35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Caption35.Visible = False
        '
        'wpResult
        '
        Me.wpResult.ShowLabel = False
        Me.wpResult.AllowEmpty = False
        Me.wpResult.Controls.Add(Me.FooterLayout)
        Me.wpResult.Name = "ChartPanel"
        Me.wpResult.Owner = Me.wpFinally
        Me.wpResult.AllowPaste = False
        Me.wpResult.ControlSize = New System.Drawing.Size(709, 409)
        Me.wpResult.TabIndex = 3
        Me.wpResult.Text = "入库单"
        '
        'FooterLayout
        '
        Me.FooterLayout.ColumnCount = 1
        Me.FooterLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FooterLayout.Controls.Add(Me.Grid1, 0, 0)
        Me.FooterLayout.Controls.Add(Me.Panel1, 0, 1)
        Me.FooterLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FooterLayout.Location = New System.Drawing.Point(0, 0)
        Me.FooterLayout.Name = "FooterLayout"
        Me.FooterLayout.RowCount = 2
        Me.FooterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.FooterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.FooterLayout.Size = New System.Drawing.Size(709, 409)
        Me.FooterLayout.TabIndex = 1
        '
        'Grid1
        '
        Me.Grid1.ColumnCount = 1
        Me.Grid1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Grid1.Controls.Add(Me.ChartImage, 0, 2)
        Me.Grid1.Controls.Add(Me.Grid2, 0, 1)
        Me.Grid1.Controls.Add(Me.Flow1, 0, 0)
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.Location = New System.Drawing.Point(0, 0)
        Me.Grid1.Margin = New System.Windows.Forms.Padding(0)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.RowCount = 3
        Me.Grid1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Grid1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Grid1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Grid1.Size = New System.Drawing.Size(709, 204)
        Me.Grid1.TabIndex = 4
        '
        'ChartImage
        '
        Me.ChartImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartImage.Location = New System.Drawing.Point(0, 58)
        Me.ChartImage.Margin = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.ChartImage.Name = "ChartImage"
        Me.ChartImage.Size = New System.Drawing.Size(709, 136)
        Me.ChartImage.TabIndex = 1
        Me.ChartImage.TabStop = False
        '
        'Grid2
        '
        Me.Grid2.AutoSize = True
        Me.Grid2.ColumnCount = 2
        Me.Grid2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Grid2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Grid2.Controls.Add(Me.Caption22, 0, 0)
        Me.Grid2.Controls.Add(Me.Flow3, 1, 0)
        Me.Grid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid2.Location = New System.Drawing.Point(0, 39)
        Me.Grid2.Margin = New System.Windows.Forms.Padding(0)
        Me.Grid2.Name = "Grid2"
        Me.Grid2.RowCount = 1
        Me.Grid2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Grid2.Size = New System.Drawing.Size(709, 19)
        Me.Grid2.TabIndex = 4
        '
        'Caption22
        '
        Me.Caption22.AutoSize = True
        Me.Caption22.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Caption22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Caption22.Location = New System.Drawing.Point(0, 0)
        Me.Caption22.Margin = New System.Windows.Forms.Padding(0)
        Me.Caption22.Name = "Caption22"
        Me.Caption22.Size = New System.Drawing.Size(217, 17)
        Me.Caption22.TabIndex = 2
        Me.Caption22.Text = "入库单的基本信息状态是否需要是否保存"
        '
        'Flow3
        '
        Me.Flow3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Flow3.AutoSize = True
        Me.Flow3.Controls.Add(Me.Option1)
        Me.Flow3.Controls.Add(Me.Option2)
        Me.Flow3.Location = New System.Drawing.Point(499, 0)
        Me.Flow3.Margin = New System.Windows.Forms.Padding(0)
        Me.Flow3.Name = "Flow3"
        Me.Flow3.Size = New System.Drawing.Size(210, 19)
        Me.Flow3.TabIndex = 3
        '
        'Option1
        '
        Me.Option1.AutoSize = True
        Me.Option1.Checked = True
        Me.Option1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Option1.Location = New System.Drawing.Point(0, 0)
        Me.Option1.Margin = New System.Windows.Forms.Padding(0)
        Me.Option1.Name = "Option1"
        Me.Option1.Size = New System.Drawing.Size(105, 19)
        Me.Option1.TabIndex = 24
        Me.Option1.TabStop = True
        Me.Option1.Text = "保存入库单"
        Me.Option1.UseVisualStyleBackColor = True
        '
        'Option2
        '
        Me.Option2.AutoSize = True
        Me.Option2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Option2.Location = New System.Drawing.Point(105, 0)
        Me.Option2.Margin = New System.Windows.Forms.Padding(0)
        Me.Option2.Name = "Option2"
        Me.Option2.Size = New System.Drawing.Size(105, 19)
        Me.Option2.TabIndex = 25
        Me.Option2.Text = "不保存入库单"
        Me.Option2.UseVisualStyleBackColor = True
        '
        'Flow1
        '
        Me.Flow1.AutoSize = True
        Me.Flow1.Controls.Add(Me.Caption7)
        Me.Flow1.Controls.Add(Me.Caption5)
        Me.Flow1.Controls.Add(Me.Input5)
        Me.Flow1.Controls.Add(Me.Caption6)
        Me.Flow1.Controls.Add(Me.Caption18)
        Me.Flow1.Controls.Add(Me.Input11)
        Me.Flow1.Controls.Add(Me.Caption19)
        Me.Flow1.Controls.Add(Me.Caption20)
        Me.Flow1.Controls.Add(Me.Input12)
        Me.Flow1.Controls.Add(Me.Caption21)
        Me.Flow1.Location = New System.Drawing.Point(0, 0)
        Me.Flow1.Margin = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Flow1.Name = "Flow1"
        Me.Flow1.Size = New System.Drawing.Size(529, 29)
        Me.Flow1.TabIndex = 2
        '
        'Caption7
        '
        Me.Caption7.AutoSize = True
        Me.Caption7.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Caption7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Caption7.Location = New System.Drawing.Point(0, 6)
        Me.Caption7.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Caption7.Name = "Caption7"
        Me.Caption7.Size = New System.Drawing.Size(48, 17)
        Me.Caption7.TabIndex = 1
        Me.Caption7.Text = "总数量"
        '
        'Caption5
        '
        Me.Caption5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption5.AutoSize = True
        Me.Caption5.Location = New System.Drawing.Point(51, 8)
        Me.Caption5.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption5.Name = "Caption5"
        Me.Caption5.Size = New System.Drawing.Size(57, 15)
        Me.Caption5.TabIndex = 0
        Me.Caption5.Text = "入库数量"
        '
        'Input5
        '
        Me.Input5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Input5.Location = New System.Drawing.Point(111, 3)
        Me.Input5.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input5.Name = "Input5"
        Me.Input5.ReadOnly = True
        Me.Input5.Size = New System.Drawing.Size(63, 23)
        Me.Input5.TabIndex = 1
        Me.Input5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Caption6
        '
        Me.Caption6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption6.AutoSize = True
        Me.Caption6.Location = New System.Drawing.Point(177, 8)
        Me.Caption6.Margin = New System.Windows.Forms.Padding(3, 3, 0, 6)
        Me.Caption6.Name = "Caption6"
        Me.Caption6.Size = New System.Drawing.Size(35, 15)
        Me.Caption6.TabIndex = 2
        Me.Caption6.Text = "捐赠"
        '
        'Caption18
        '
        Me.Caption18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption18.AutoSize = True
        Me.Caption18.Location = New System.Drawing.Point(212, 8)
        Me.Caption18.Margin = New System.Windows.Forms.Padding(0, 3, 3, 6)
        Me.Caption18.Name = "Caption18"
        Me.Caption18.Size = New System.Drawing.Size(56, 15)
        Me.Caption18.TabIndex = 3
        Me.Caption18.Text = "入库数量"
        '
        'Input11
        '
        Me.Input11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Input11.Location = New System.Drawing.Point(271, 3)
        Me.Input11.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input11.Name = "Input11"
        Me.Input11.ReadOnly = True
        Me.Input11.Size = New System.Drawing.Size(63, 23)
        Me.Input11.TabIndex = 4
        Me.Input11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Caption19
        '
        Me.Caption19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption19.AutoSize = True
        Me.Caption19.Location = New System.Drawing.Point(337, 8)
        Me.Caption19.Margin = New System.Windows.Forms.Padding(3, 3, 0, 6)
        Me.Caption19.Name = "Caption19"
        Me.Caption19.Size = New System.Drawing.Size(35, 15)
        Me.Caption19.TabIndex = 5
        Me.Caption19.Text = "捐赠"
        '
        'Caption20
        '
        Me.Caption20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption20.AutoSize = True
        Me.Caption20.Location = New System.Drawing.Point(372, 8)
        Me.Caption20.Margin = New System.Windows.Forms.Padding(0, 3, 3, 6)
        Me.Caption20.Name = "Caption20"
        Me.Caption20.Size = New System.Drawing.Size(56, 15)
        Me.Caption20.TabIndex = 6
        Me.Caption20.Text = "入库数量"
        '
        'Input12
        '
        Me.Input12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Input12.Location = New System.Drawing.Point(431, 3)
        Me.Input12.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input12.Name = "Input12"
        Me.Input12.ReadOnly = True
        Me.Input12.Size = New System.Drawing.Size(63, 23)
        Me.Input12.TabIndex = 7
        Me.Input12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Caption21
        '
        Me.Caption21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption21.AutoSize = True
        Me.Caption21.Location = New System.Drawing.Point(497, 8)
        Me.Caption21.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption21.Name = "Caption21"
        Me.Caption21.Size = New System.Drawing.Size(29, 15)
        Me.Caption21.TabIndex = 8
        Me.Caption21.Text = "单位"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FitLayout)
        Me.Panel1.Controls.Add(Me.Grid3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 207)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(703, 199)
        Me.Panel1.TabIndex = 9
        '
        'FitLayout
        '
        Me.FitLayout.ColumnCount = 3
        Me.FitLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FitLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FitLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FitLayout.Controls.Add(Me.Caption4, 1, 1)
        Me.FitLayout.Controls.Add(Me.Caption14, 1, 2)
        Me.FitLayout.Controls.Add(Me.Caption15, 1, 3)
        Me.FitLayout.Controls.Add(Me.Flow4, 1, 4)
        Me.FitLayout.Controls.Add(Me.Caption17, 0, 4)
        Me.FitLayout.Controls.Add(Me.FitFlow, 2, 3)
        Me.FitLayout.Controls.Add(Me.ErrorFlow, 2, 2)
        Me.FitLayout.Controls.Add(Me.Flow5, 2, 6)
        Me.FitLayout.Controls.Add(Me.Flow2, 2, 1)
        Me.FitLayout.Controls.Add(Me.Caption16, 0, 1)
        Me.FitLayout.Controls.Add(Me.Caption23, 1, 5)
        Me.FitLayout.Controls.Add(Me.Caption24, 1, 6)
        Me.FitLayout.Controls.Add(Me.Flow6, 2, 5)
        Me.FitLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FitLayout.Location = New System.Drawing.Point(0, 0)
        Me.FitLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.FitLayout.Name = "FitLayout"
        Me.FitLayout.RowCount = 8
        Me.FitLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FitLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FitLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FitLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FitLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FitLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FitLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FitLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FitLayout.Size = New System.Drawing.Size(703, 199)
        Me.FitLayout.TabIndex = 3
        '
        'Caption4
        '
        Me.Caption4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption4.AutoSize = True
        Me.Caption4.Location = New System.Drawing.Point(47, 8)
        Me.Caption4.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption4.Name = "Caption4"
        Me.Caption4.Size = New System.Drawing.Size(58, 15)
        Me.Caption4.TabIndex = 4
        Me.Caption4.Text = "入库信息"
        '
        'Caption14
        '
        Me.Caption14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption14.AutoSize = True
        Me.Caption14.Location = New System.Drawing.Point(47, 37)
        Me.Caption14.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption14.Name = "Caption14"
        Me.Caption14.Size = New System.Drawing.Size(58, 15)
        Me.Caption14.TabIndex = 17
        Me.Caption14.Text = "物料名称"
        '
        'Caption15
        '
        Me.Caption15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption15.AutoSize = True
        Me.Caption15.Location = New System.Drawing.Point(47, 62)
        Me.Caption15.Margin = New System.Windows.Forms.Padding(3, 3, 3, 16)
        Me.Caption15.Name = "Caption15"
        Me.Caption15.Size = New System.Drawing.Size(69, 15)
        Me.Caption15.TabIndex = 18
        Me.Caption15.Text = "入库部门："
        '
        'Flow4
        '
        Me.Flow4.AutoSize = True
        Me.FitLayout.SetColumnSpan(Me.Flow4, 2)
        Me.Flow4.Controls.Add(Me.Option3)
        Me.Flow4.Controls.Add(Me.Option4)
        Me.Flow4.Controls.Add(Me.Option6)
        Me.Flow4.Controls.Add(Me.Option5)
        Me.Flow4.Location = New System.Drawing.Point(49, 93)
        Me.Flow4.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Flow4.Name = "Flow4"
        Me.Flow4.Size = New System.Drawing.Size(247, 28)
        Me.Flow4.TabIndex = 23
        '
        'Option3
        '
        Me.Option3.AutoSize = True
        Me.Option3.Checked = True
        Me.Option3.Location = New System.Drawing.Point(3, 6)
        Me.Option3.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Option3.Name = "Option3"
        Me.Option3.Size = New System.Drawing.Size(55, 19)
        Me.Option3.TabIndex = 0
        Me.Option3.TabStop = True
        Me.Option3.Text = "积压"
        Me.Option3.UseVisualStyleBackColor = True
        '
        'Option4
        '
        Me.Option4.AutoSize = True
        Me.Option4.Location = New System.Drawing.Point(64, 6)
        Me.Option4.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Option4.Name = "Option4"
        Me.Option4.Size = New System.Drawing.Size(47, 19)
        Me.Option4.TabIndex = 1
        Me.Option4.Text = "损坏"
        Me.Option4.UseVisualStyleBackColor = True
        '
        'Option6
        '
        Me.Option6.AutoSize = True
        Me.Option6.Location = New System.Drawing.Point(117, 6)
        Me.Option6.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Option6.Name = "Option6"
        Me.Option6.Size = New System.Drawing.Size(64, 19)
        Me.Option6.TabIndex = 3
        Me.Option6.Text = "已报废"
        Me.Option6.UseVisualStyleBackColor = True
        '
        'Option5
        '
        Me.Option5.AutoSize = True
        Me.Option5.Location = New System.Drawing.Point(187, 6)
        Me.Option5.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.Option5.Name = "Option5"
        Me.Option5.Size = New System.Drawing.Size(57, 19)
        Me.Option5.TabIndex = 2
        Me.Option5.Text = "等待定"
        Me.Option5.UseVisualStyleBackColor = True
        '
        'Caption17
        '
        Me.Caption17.AutoSize = True
        Me.Caption17.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Caption17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Caption17.Location = New System.Drawing.Point(0, 99)
        Me.Caption17.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Caption17.Name = "Caption17"
        Me.Caption17.Size = New System.Drawing.Size(44, 17)
        Me.Caption17.TabIndex = 22
        Me.Caption17.Text = ""
        '
        'FitFlow
        '
        Me.FitFlow.AutoSize = True
        Me.FitFlow.Controls.Add(Me.FitLabel)
        Me.FitFlow.Controls.Add(Me.FitBox)
        Me.FitFlow.Controls.Add(Me.FitCaption)
        Me.FitFlow.Controls.Add(Me.ErrorBox)
        Me.FitFlow.Controls.Add(Me.ErrorLabel)
        Me.FitFlow.Controls.Add(Me.ErrorValueBox)
        Me.FitFlow.Controls.Add(Me.Picture1)
        Me.FitFlow.Location = New System.Drawing.Point(119, 58)
        Me.FitFlow.Margin = New System.Windows.Forms.Padding(0, 0, 0, 6)
        Me.FitFlow.Name = "FitFlow"
        Me.FitFlow.Size = New System.Drawing.Size(274, 29)
        Me.FitFlow.TabIndex = 20
        '
        'FitLabel
        '
        Me.FitLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FitLabel.AutoSize = True
        Me.FitLabel.Location = New System.Drawing.Point(3, 8)
        Me.FitLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.FitLabel.Name = "FitLabel"
        Me.FitLabel.Size = New System.Drawing.Size(14, 15)
        Me.FitLabel.TabIndex = 5
        Me.FitLabel.Text = "总"
        '
        'FitBox
        '
        Me.FitBox.Location = New System.Drawing.Point(20, 3)
        Me.FitBox.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.FitBox.Name = "FitBox"
        Me.FitBox.ReadOnly = True
        Me.FitBox.Size = New System.Drawing.Size(63, 23)
        Me.FitBox.TabIndex = 3
        Me.FitBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FitCaption
        '
        Me.FitCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FitCaption.AutoSize = True
        Me.FitCaption.Location = New System.Drawing.Point(86, 8)
        Me.FitCaption.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.FitCaption.Name = "FitCaption"
        Me.FitCaption.Size = New System.Drawing.Size(14, 15)
        Me.FitCaption.TabIndex = 6
        Me.FitCaption.Text = "已"
        '
        'ErrorBox
        '
        Me.ErrorBox.Location = New System.Drawing.Point(103, 3)
        Me.ErrorBox.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.ErrorBox.Name = "ErrorBox"
        Me.ErrorBox.ReadOnly = True
        Me.ErrorBox.Size = New System.Drawing.Size(63, 23)
        Me.ErrorBox.TabIndex = 11
        Me.ErrorBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ErrorLabel
        '
        Me.ErrorLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ErrorLabel.AutoSize = True
        Me.ErrorLabel.Location = New System.Drawing.Point(169, 8)
        Me.ErrorLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.Size = New System.Drawing.Size(14, 15)
        Me.ErrorLabel.TabIndex = 7
        Me.ErrorLabel.Text = "未"
        '
        'ErrorValueBox
        '
        Me.ErrorValueBox.Location = New System.Drawing.Point(186, 3)
        Me.ErrorValueBox.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.ErrorValueBox.Name = "ErrorValueBox"
        Me.ErrorValueBox.ReadOnly = True
        Me.ErrorValueBox.Size = New System.Drawing.Size(63, 23)
        Me.ErrorValueBox.TabIndex = 12
        Me.ErrorValueBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Picture1
        '
        Me.Picture1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Picture1.Image = ResourceStrings.GetCopyImage()
        Me.Picture1.Location = New System.Drawing.Point(255, 7)
        Me.Picture1.Margin = New System.Windows.Forms.Padding(6, 3, 3, 6)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(16, 16)
        Me.Picture1.TabIndex = 26
        Me.Picture1.TabStop = False
        '
        'ErrorFlow
        '
        Me.ErrorFlow.AutoSize = True
        Me.ErrorFlow.Controls.Add(Me.SlopeLabel)
        Me.ErrorFlow.Controls.Add(Me.SlopeBox)
        Me.ErrorFlow.Controls.Add(Me.InterceptLabel)
        Me.ErrorFlow.Controls.Add(Me.InterceptBox)
        Me.ErrorFlow.Controls.Add(Me.RSquaredLabel)
        Me.ErrorFlow.Controls.Add(Me.Input1)
        Me.ErrorFlow.Controls.Add(Me.Caption1)
        Me.ErrorFlow.Controls.Add(Me.Input2)
        Me.ErrorFlow.Controls.Add(Me.Caption2)
        Me.ErrorFlow.Controls.Add(Me.Input3)
        Me.ErrorFlow.Controls.Add(Me.Caption3)
        Me.ErrorFlow.Controls.Add(Me.Input4)
        Me.ErrorFlow.Controls.Add(Me.Picture2)
        Me.ErrorFlow.Location = New System.Drawing.Point(119, 29)
        Me.ErrorFlow.Margin = New System.Windows.Forms.Padding(0)
        Me.ErrorFlow.Name = "ErrorFlow"
        Me.ErrorFlow.Size = New System.Drawing.Size(535, 29)
        Me.ErrorFlow.TabIndex = 19
        '
        'SlopeLabel
        '
        Me.SlopeLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SlopeLabel.AutoSize = True
        Me.SlopeLabel.Location = New System.Drawing.Point(3, 8)
        Me.SlopeLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.SlopeLabel.Name = "SlopeLabel"
        Me.SlopeLabel.Size = New System.Drawing.Size(14, 15)
        Me.SlopeLabel.TabIndex = 5
        Me.SlopeLabel.Text = "总"
        '
        'SlopeBox
        '
        Me.SlopeBox.Location = New System.Drawing.Point(20, 3)
        Me.SlopeBox.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.SlopeBox.Name = "SlopeBox"
        Me.SlopeBox.ReadOnly = True
        Me.SlopeBox.Size = New System.Drawing.Size(63, 23)
        Me.SlopeBox.TabIndex = 3
        Me.SlopeBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'InterceptLabel
        '
        Me.InterceptLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InterceptLabel.AutoSize = True
        Me.InterceptLabel.Location = New System.Drawing.Point(86, 8)
        Me.InterceptLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.InterceptLabel.Name = "InterceptLabel"
        Me.InterceptLabel.Size = New System.Drawing.Size(14, 15)
        Me.InterceptLabel.TabIndex = 6
        Me.InterceptLabel.Text = "已"
        '
        'InterceptBox
        '
        Me.InterceptBox.Location = New System.Drawing.Point(103, 3)
        Me.InterceptBox.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.InterceptBox.Name = "InterceptBox"
        Me.InterceptBox.ReadOnly = True
        Me.InterceptBox.Size = New System.Drawing.Size(63, 23)
        Me.InterceptBox.TabIndex = 11
        Me.InterceptBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RSquaredLabel
        '
        Me.RSquaredLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RSquaredLabel.AutoSize = True
        Me.RSquaredLabel.Location = New System.Drawing.Point(169, 8)
        Me.RSquaredLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.RSquaredLabel.Name = "RSquaredLabel"
        Me.RSquaredLabel.Size = New System.Drawing.Size(14, 15)
        Me.RSquaredLabel.TabIndex = 7
        Me.RSquaredLabel.Text = "未"
        '
        'Input1
        '
        Me.Input1.Location = New System.Drawing.Point(186, 3)
        Me.Input1.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input1.Name = "Input1"
        Me.Input1.ReadOnly = True
        Me.Input1.Size = New System.Drawing.Size(63, 23)
        Me.Input1.TabIndex = 12
        Me.Input1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Caption1
        '
        Me.Caption1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption1.AutoSize = True
        Me.Caption1.Location = New System.Drawing.Point(252, 8)
        Me.Caption1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption1.Name = "Caption1"
        Me.Caption1.Size = New System.Drawing.Size(18, 15)
        Me.Caption1.TabIndex = 8
        Me.Caption1.Text = "破"
        '
        'Input2
        '
        Me.Input2.Location = New System.Drawing.Point(273, 3)
        Me.Input2.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input2.Name = "Input2"
        Me.Input2.ReadOnly = True
        Me.Input2.Size = New System.Drawing.Size(63, 23)
        Me.Input2.TabIndex = 13
        Me.Input2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Caption2
        '
        Me.Caption2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption2.AutoSize = True
        Me.Caption2.Location = New System.Drawing.Point(339, 8)
        Me.Caption2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption2.Name = "Caption2"
        Me.Caption2.Size = New System.Drawing.Size(18, 15)
        Me.Caption2.TabIndex = 9
        Me.Caption2.Text = "报"
        '
        'Input3
        '
        Me.Input3.Location = New System.Drawing.Point(360, 3)
        Me.Input3.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input3.Name = "Input3"
        Me.Input3.ReadOnly = True
        Me.Input3.Size = New System.Drawing.Size(63, 23)
        Me.Input3.TabIndex = 14
        Me.Input3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Caption3
        '
        Me.Caption3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption3.AutoSize = True
        Me.Caption3.Location = New System.Drawing.Point(426, 8)
        Me.Caption3.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption3.Name = "Caption3"
        Me.Caption3.Size = New System.Drawing.Size(18, 15)
        Me.Caption3.TabIndex = 10
        Me.Caption3.Text = "折"
        '
        'Input4
        '
        Me.Input4.Location = New System.Drawing.Point(447, 3)
        Me.Input4.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input4.Name = "Input4"
        Me.Input4.ReadOnly = True
        Me.Input4.Size = New System.Drawing.Size(63, 23)
        Me.Input4.TabIndex = 15
        Me.Input4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Picture2
        '
        Me.Picture2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Picture2.Image = ResourceStrings.GetCopyImage()
        Me.Picture2.Location = New System.Drawing.Point(516, 7)
        Me.Picture2.Margin = New System.Windows.Forms.Padding(6, 3, 3, 6)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.Size = New System.Drawing.Size(16, 16)
        Me.Picture2.TabIndex = 26
        Me.Picture2.TabStop = False
        '
        'Flow5
        '
        Me.Flow5.AutoSize = True
        Me.Flow5.Controls.Add(Me.Input13)
        Me.Flow5.Controls.Add(Me.Picture4)
        Me.Flow5.Location = New System.Drawing.Point(119, 148)
        Me.Flow5.Margin = New System.Windows.Forms.Padding(0)
        Me.Flow5.Name = "Flow5"
        Me.Flow5.Size = New System.Drawing.Size(535, 27)
        Me.Flow5.TabIndex = 28
        '
        'Input13
        '
        Me.Input13.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.Input13.Location = New System.Drawing.Point(0, 3)
        Me.Input13.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input13.Name = "Input13"
        Me.Input13.ReadOnly = True
        Me.Input13.Size = New System.Drawing.Size(510, 21)
        Me.Input13.TabIndex = 3
        '
        'Picture4
        '
        Me.Picture4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Picture4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Picture4.Image = ResourceStrings.GetCopyImage()
        Me.Picture4.Location = New System.Drawing.Point(516, 5)
        Me.Picture4.Margin = New System.Windows.Forms.Padding(6, 3, 3, 6)
        Me.Picture4.Name = "Picture4"
        Me.Picture4.Size = New System.Drawing.Size(16, 16)
        Me.Picture4.TabIndex = 26
        Me.Picture4.TabStop = False
        '
        'Flow2
        '
        Me.Flow2.AutoSize = True
        Me.Flow2.Controls.Add(Me.Caption8)
        Me.Flow2.Controls.Add(Me.Input6)
        Me.Flow2.Controls.Add(Me.Caption9)
        Me.Flow2.Controls.Add(Me.Input7)
        Me.Flow2.Controls.Add(Me.Caption10)
        Me.Flow2.Controls.Add(Me.Input8)
        Me.Flow2.Controls.Add(Me.Caption11)
        Me.Flow2.Controls.Add(Me.Input9)
        Me.Flow2.Controls.Add(Me.Caption12)
        Me.Flow2.Controls.Add(Me.Input15)
        Me.Flow2.Controls.Add(Me.Caption13)
        Me.Flow2.Controls.Add(Me.Input10)
        Me.Flow2.Controls.Add(Me.Picture3)
        Me.Flow2.Location = New System.Drawing.Point(119, 0)
        Me.Flow2.Margin = New System.Windows.Forms.Padding(0)
        Me.Flow2.Name = "Flow2"
        Me.Flow2.Size = New System.Drawing.Size(535, 29)
        Me.Flow2.TabIndex = 16
        '
        'Caption8
        '
        Me.Caption8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption8.AutoSize = True
        Me.Caption8.Location = New System.Drawing.Point(3, 8)
        Me.Caption8.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption8.Name = "Caption8"
        Me.Caption8.Size = New System.Drawing.Size(14, 15)
        Me.Caption8.TabIndex = 5
        Me.Caption8.Text = "总"
        '
        'Input6
        '
        Me.Input6.Location = New System.Drawing.Point(20, 3)
        Me.Input6.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input6.Name = "Input6"
        Me.Input6.ReadOnly = True
        Me.Input6.Size = New System.Drawing.Size(63, 23)
        Me.Input6.TabIndex = 3
        Me.Input6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Caption9
        '
        Me.Caption9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption9.AutoSize = True
        Me.Caption9.Location = New System.Drawing.Point(86, 8)
        Me.Caption9.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption9.Name = "Caption9"
        Me.Caption9.Size = New System.Drawing.Size(14, 15)
        Me.Caption9.TabIndex = 6
        Me.Caption9.Text = "已"
        '
        'Input7
        '
        Me.Input7.Location = New System.Drawing.Point(103, 3)
        Me.Input7.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input7.Name = "Input7"
        Me.Input7.ReadOnly = True
        Me.Input7.Size = New System.Drawing.Size(63, 23)
        Me.Input7.TabIndex = 11
        Me.Input7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Caption10
        '
        Me.Caption10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption10.AutoSize = True
        Me.Caption10.Location = New System.Drawing.Point(169, 8)
        Me.Caption10.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption10.Name = "Caption10"
        Me.Caption10.Size = New System.Drawing.Size(14, 15)
        Me.Caption10.TabIndex = 7
        Me.Caption10.Text = "未"
        '
        'Input8
        '
        Me.Input8.Location = New System.Drawing.Point(186, 3)
        Me.Input8.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input8.Name = "Input8"
        Me.Input8.ReadOnly = True
        Me.Input8.Size = New System.Drawing.Size(63, 23)
        Me.Input8.TabIndex = 12
        Me.Input8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Caption11
        '
        Me.Caption11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption11.AutoSize = True
        Me.Caption11.Location = New System.Drawing.Point(252, 8)
        Me.Caption11.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption11.Name = "Caption11"
        Me.Caption11.Size = New System.Drawing.Size(18, 15)
        Me.Caption11.TabIndex = 8
        Me.Caption11.Text = "破"
        '
        'Input9
        '
        Me.Input9.Location = New System.Drawing.Point(273, 3)
        Me.Input9.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input9.Name = "Input9"
        Me.Input9.ReadOnly = True
        Me.Input9.Size = New System.Drawing.Size(63, 23)
        Me.Input9.TabIndex = 13
        Me.Input9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Caption12
        '
        Me.Caption12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption12.AutoSize = True
        Me.Caption12.Location = New System.Drawing.Point(339, 8)
        Me.Caption12.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption12.Name = "Caption12"
        Me.Caption12.Size = New System.Drawing.Size(18, 15)
        Me.Caption12.TabIndex = 9
        Me.Caption12.Text = "报"
        '
        'Input15
        '
        Me.Input15.Location = New System.Drawing.Point(360, 3)
        Me.Input15.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input15.Name = "Input15"
        Me.Input15.ReadOnly = True
        Me.Input15.Size = New System.Drawing.Size(63, 23)
        Me.Input15.TabIndex = 14
        Me.Input15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Caption13
        '
        Me.Caption13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption13.AutoSize = True
        Me.Caption13.Location = New System.Drawing.Point(426, 8)
        Me.Caption13.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption13.Name = "Caption13"
        Me.Caption13.Size = New System.Drawing.Size(18, 15)
        Me.Caption13.TabIndex = 10
        Me.Caption13.Text = "折"
        '
        'Input10
        '
        Me.Input10.Location = New System.Drawing.Point(447, 3)
        Me.Input10.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input10.Name = "Input10"
        Me.Input10.ReadOnly = True
        Me.Input10.Size = New System.Drawing.Size(63, 23)
        Me.Input10.TabIndex = 15
        Me.Input10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Picture3
        '
        Me.Picture3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Picture3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Picture3.Image = ResourceStrings.GetCopyImage()
        Me.Picture3.Location = New System.Drawing.Point(516, 7)
        Me.Picture3.Margin = New System.Windows.Forms.Padding(6, 3, 3, 6)
        Me.Picture3.Name = "Picture3"
        Me.Picture3.Size = New System.Drawing.Size(16, 16)
        Me.Picture3.TabIndex = 25
        Me.Picture3.TabStop = False
        '
        'Caption16
        '
        Me.Caption16.AutoSize = True
        Me.Caption16.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Caption16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Caption16.Location = New System.Drawing.Point(0, 6)
        Me.Caption16.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Caption16.Name = "Caption16"
        Me.Caption16.Size = New System.Drawing.Size(43, 17)
        Me.Caption16.TabIndex = 21
        Me.Caption16.Text = "入库单"
        '
        'Caption23
        '
        Me.Caption23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption23.AutoSize = True
        Me.Caption23.Location = New System.Drawing.Point(47, 127)
        Me.Caption23.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption23.Name = "Caption23"
        Me.Caption23.Size = New System.Drawing.Size(31, 15)
        Me.Caption23.TabIndex = 25
        Me.Caption23.Text = "状态"
        '
        'Caption24
        '
        Me.Caption24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Caption24.AutoSize = True
        Me.Caption24.Location = New System.Drawing.Point(47, 154)
        Me.Caption24.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.Caption24.Name = "Caption24"
        Me.Caption24.Size = New System.Drawing.Size(31, 15)
        Me.Caption24.TabIndex = 26
        Me.Caption24.Text = "质量"
        '
        'Flow6
        '
        Me.Flow6.AutoSize = True
        Me.Flow6.Controls.Add(Me.Input14)
        Me.Flow6.Controls.Add(Me.Picture5)
        Me.Flow6.Location = New System.Drawing.Point(119, 121)
        Me.Flow6.Margin = New System.Windows.Forms.Padding(0)
        Me.Flow6.Name = "Flow6"
        Me.Flow6.Size = New System.Drawing.Size(535, 27)
        Me.Flow6.TabIndex = 27
        '
        'Input14
        '
        Me.Input14.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Input14.Location = New System.Drawing.Point(0, 3)
        Me.Input14.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Input14.Name = "Input14"
        Me.Input14.ReadOnly = True
        Me.Input14.Size = New System.Drawing.Size(510, 21)
        Me.Input14.TabIndex = 3
        Me.Input14.Text = ""
        '
        'Picture5
        '
        Me.Picture5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Picture5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Picture5.Image = ResourceStrings.GetCopyImage()
        Me.Picture5.Location = New System.Drawing.Point(516, 5)
        Me.Picture5.Margin = New System.Windows.Forms.Padding(6, 3, 3, 6)
        Me.Picture5.Name = "Picture5"
        Me.Picture5.Size = New System.Drawing.Size(16, 16)
        Me.Picture5.TabIndex = 26
        Me.Picture5.TabStop = False
        '
        'Grid3
        '
        Me.Grid3.ColumnCount = 1
        Me.Grid3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Grid3.Controls.Add(Me.ActionButton1, 0, 0)
        Me.Grid3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid3.Location = New System.Drawing.Point(0, 0)
        Me.Grid3.Name = "Grid3"
        Me.Grid3.RowCount = 1
        Me.Grid3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Grid3.Size = New System.Drawing.Size(703, 199)
        Me.Grid3.TabIndex = 0
        '
        'ActionButton1
        '
        Me.ActionButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton1.BackColor = System.Drawing.Color.White
        Me.ActionButton1.Description = "相同情况下的处理方式为"
        Me.ActionButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ActionButton1.Location = New System.Drawing.Point(50, 63)
        Me.ActionButton1.Margin = New System.Windows.Forms.Padding(50, 3, 50, 3)
        Me.ActionButton1.Name = "ActionButton1"
        Me.ActionButton1.Size = New System.Drawing.Size(603, 72)
        Me.ActionButton1.State = OptionButton.OptionState.Highlighted
        Me.ActionButton1.TabIndex = 0
        Me.ActionButton1.TabStop = False
        Me.ActionButton1.Text = "建议"
        Me.ActionButton1.UseVisualStyleBackColor = False
        '
        'wpFinally
        '
        Me.wpFinally.ShowLabel = False
        Me.wpFinally.Controls.Add(Me.Grid4)
        Me.wpFinally.Name = "MarkerView1"
        Me.wpFinally.Owner = Me.wpStart
        Me.wpFinally.AllowPaste = False
        Me.wpFinally.ControlSize = New System.Drawing.Size(709, 409)
        Me.wpFinally.TabIndex = 4
        Me.wpFinally.Text = "确认"
        '
        'Grid4
        '
        Me.Grid4.ColumnCount = 1
        Me.Grid4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Grid4.Controls.Add(Me.ActionButton3, 0, 2)
        Me.Grid4.Controls.Add(Me.ActionButton4, 0, 1)
        Me.Grid4.Controls.Add(Me.ActionButton2, 0, 4)
        Me.Grid4.Controls.Add(Me.ActionButton8, 0, 3)
        Me.Grid4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid4.Location = New System.Drawing.Point(0, 0)
        Me.Grid4.Name = "Grid4"
        Me.Grid4.RowCount = 6
        Me.Grid4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.102041!))
        Me.Grid4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 22.44898!))
        Me.Grid4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 22.44898!))
        Me.Grid4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 22.44898!))
        Me.Grid4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 22.44898!))
        Me.Grid4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.102041!))
        Me.Grid4.Size = New System.Drawing.Size(709, 409)
        Me.Grid4.TabIndex = 2
        '
        'ActionButton3
        '
        Me.ActionButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton3.BackColor = System.Drawing.Color.White
        Me.ActionButton3.Description = ""
        Me.ActionButton3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ActionButton3.Location = New System.Drawing.Point(3, 121)
        Me.ActionButton3.Name = "ActionButton3"
        Me.ActionButton3.Size = New System.Drawing.Size(703, 70)
        Me.ActionButton3.TabIndex = 2
        Me.ActionButton3.TabStop = False
        Me.ActionButton3.Text = ""
        Me.ActionButton3.UseVisualStyleBackColor = False
        '
        'ActionButton4
        '
        Me.ActionButton4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton4.BackColor = System.Drawing.Color.White
        Me.ActionButton4.Description = ""
        Me.ActionButton4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ActionButton4.Location = New System.Drawing.Point(3, 30)
        Me.ActionButton4.Name = "ActionButton4"
        Me.ActionButton4.Size = New System.Drawing.Size(703, 70)
        Me.ActionButton4.TabIndex = 1
        Me.ActionButton4.TabStop = False
        Me.ActionButton4.Text = ""
        Me.ActionButton4.UseVisualStyleBackColor = False
        '
        'ActionButton2
        '
        Me.ActionButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton2.BackColor = System.Drawing.Color.White
        Me.ActionButton2.Description = ""
        Me.ActionButton2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ActionButton2.Location = New System.Drawing.Point(3, 303)
        Me.ActionButton2.Name = "ActionButton2"
        Me.ActionButton2.Size = New System.Drawing.Size(703, 70)
        Me.ActionButton2.TabIndex = 4
        Me.ActionButton2.TabStop = False
        Me.ActionButton2.Text = ""
        Me.ActionButton2.UseVisualStyleBackColor = False
        '
        'ActionButton8
        '
        Me.ActionButton8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton8.BackColor = System.Drawing.Color.White
        Me.ActionButton8.Description = ""
        Me.ActionButton8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ActionButton8.Location = New System.Drawing.Point(3, 212)
        Me.ActionButton8.Name = "ActionButton8"
        Me.ActionButton8.Size = New System.Drawing.Size(703, 70)
        Me.ActionButton8.TabIndex = 5
        Me.ActionButton8.TabStop = False
        Me.ActionButton8.Text = ""
        Me.ActionButton8.UseVisualStyleBackColor = False
        '
        'wpLanguage
        '
        Me.wpLanguage.AllowEdit = False
        Me.wpLanguage.ShowLabel = False
        Me.wpLanguage.AllowEmpty = False
        Me.wpLanguage.Controls.Add(Me.Grid5)
        Me.wpLanguage.Name = "MarkerView2"
        Me.wpLanguage.AllowPaste = False
        Me.wpLanguage.ControlSize = New System.Drawing.Size(709, 409)
        Me.wpLanguage.TabIndex = 5
        Me.wpLanguage.Text = ""
        '
        'Grid5
        '
        Me.Grid5.ColumnCount = 1
        Me.Grid5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Grid5.Controls.Add(Me.ActionButton6, 0, 2)
        Me.Grid5.Controls.Add(Me.ActionButton7, 0, 1)
        Me.Grid5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid5.Location = New System.Drawing.Point(0, 0)
        Me.Grid5.Name = "Grid5"
        Me.Grid5.RowCount = 4
        Me.Grid5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.Grid5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.Grid5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.Grid5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.Grid5.Size = New System.Drawing.Size(709, 409)
        Me.Grid5.TabIndex = 3
        '
        'ActionButton6
        '
        Me.ActionButton6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton6.BackColor = System.Drawing.Color.White
        Me.ActionButton6.Description = ""
        Me.ActionButton6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ActionButton6.Location = New System.Drawing.Point(3, 219)
        Me.ActionButton6.Name = "ActionButton6"
        Me.ActionButton6.Size = New System.Drawing.Size(703, 70)
        Me.ActionButton6.TabIndex = 2
        Me.ActionButton6.TabStop = False
        Me.ActionButton6.Text = ""
        Me.ActionButton6.UseVisualStyleBackColor = False
        '
        'ActionButton7
        '
        Me.ActionButton7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton7.BackColor = System.Drawing.Color.White
        Me.ActionButton7.Description = ""
        Me.ActionButton7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ActionButton7.Location = New System.Drawing.Point(3, 76)
        Me.ActionButton7.Name = "ActionButton7"
        Me.ActionButton7.Size = New System.Drawing.Size(703, 70)
        Me.ActionButton7.TabIndex = 1
        Me.ActionButton7.TabStop = False
        Me.ActionButton7.Text = ""
        Me.ActionButton7.UseVisualStyleBackColor = False
        '
        'wpConfig
        '
        Me.wpConfig.ShowLabel = False
        Me.wpConfig.AllowEmpty = False
        Me.wpConfig.Controls.Add(Me.Grid6)
        Me.wpConfig.Name = "MarkerView3"
        Me.wpConfig.Owner = Me.wpStart
        Me.wpConfig.AllowPaste = False
        Me.wpConfig.ControlSize = New System.Drawing.Size(709, 409)
        Me.wpConfig.TabIndex = 6
        Me.wpConfig.Text = "打印了"
        '
        'Grid6
        '
        Me.Grid6.ColumnCount = 1
        Me.Grid6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Grid6.Controls.Add(Me.Grid8, 0, 3)
        Me.Grid6.Controls.Add(Me.Caption25, 0, 0)
        Me.Grid6.Controls.Add(Me.Caption26, 0, 2)
        Me.Grid6.Controls.Add(Me.Grid7, 0, 1)
        Me.Grid6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid6.Location = New System.Drawing.Point(0, 0)
        Me.Grid6.Margin = New System.Windows.Forms.Padding(0)
        Me.Grid6.Name = "Grid6"
        Me.Grid6.RowCount = 4
        Me.Grid6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Grid6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Grid6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Grid6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Grid6.Size = New System.Drawing.Size(709, 409)
        Me.Grid6.TabIndex = 1
        '
        'Grid8
        '
        Me.Grid8.ColumnCount = 4
        Me.Grid8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Grid8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Grid8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Grid8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Grid8.Controls.Add(Me.Caption34, 0, 5)
        Me.Grid8.Controls.Add(Me.Caption29, 0, 0)
        Me.Grid8.Controls.Add(Me.Input17, 1, 0)
        Me.Grid8.Controls.Add(Me.Caption31, 0, 3)
        Me.Grid8.Controls.Add(Me.Input19, 1, 3)
        Me.Grid8.Controls.Add(Me.Button7, 1, 4)
        Me.Grid8.Controls.Add(Me.Button5, 1, 5)
        Me.Grid8.Controls.Add(Me.Input16, 1, 2)
        Me.Grid8.Controls.Add(Me.Caption30, 0, 1)
        Me.Grid8.Controls.Add(Me.Caption28, 0, 2)
        Me.Grid8.Controls.Add(Me.Flow9, 1, 1)
        Me.Grid8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid8.Location = New System.Drawing.Point(0, 221)
        Me.Grid8.Margin = New System.Windows.Forms.Padding(0)
        Me.Grid8.Name = "Grid8"
        Me.Grid8.RowCount = 6
        Me.Grid8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Grid8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Grid8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Grid8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Grid8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Grid8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.Grid8.Size = New System.Drawing.Size(709, 188)
        Me.Grid8.TabIndex = 5
        '
        'Caption34
        '
        Me.Caption34.AutoSize = True
        Me.Caption34.Location = New System.Drawing.Point(3, 154)
        Me.Caption34.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.Caption34.Name = "Caption34"
        Me.Caption34.Size = New System.Drawing.Size(73, 15)
        Me.Caption34.TabIndex = 11
        Me.Caption34.Text = ""
        '
        'Caption28
        '
        Me.Caption28.AutoSize = True
        Me.Caption28.Location = New System.Drawing.Point(3, 65)
        Me.Caption28.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.Caption28.Name = "Caption28"
        Me.Caption28.Size = New System.Drawing.Size(65, 15)
        Me.Caption28.TabIndex = 0
        Me.Caption28.Text = ""
        '
        'Input16
        '
        Me.Input16.Location = New System.Drawing.Point(153, 61)
        Me.Input16.Name = "Input16"
        Me.Input16.ReadOnly = True
        Me.Input16.Size = New System.Drawing.Size(70, 23)
        Me.Input16.TabIndex = 1
        '
        'Caption30
        '
        Me.Caption30.AutoSize = True
        Me.Caption30.Location = New System.Drawing.Point(3, 36)
        Me.Caption30.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.Caption30.Name = "Caption30"
        Me.Caption30.Size = New System.Drawing.Size(144, 15)
        Me.Caption30.TabIndex = 5
        Me.Caption30.Text = ""
        '
        'Input18
        '
        Me.Input18.Location = New System.Drawing.Point(3, 3)
        Me.Input18.Name = "Input18"
        Me.Input18.ReadOnly = True
        Me.Input18.Size = New System.Drawing.Size(40, 23)
        Me.Input18.TabIndex = 6
        '
        'Caption29
        '
        Me.Caption29.AutoSize = True
        Me.Caption29.Location = New System.Drawing.Point(3, 7)
        Me.Caption29.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.Caption29.Name = "Caption29"
        Me.Caption29.Size = New System.Drawing.Size(108, 15)
        Me.Caption29.TabIndex = 2
        Me.Caption29.Text = ""
        '
        'Input17
        '
        Me.Input17.Location = New System.Drawing.Point(153, 3)
        Me.Input17.Name = "Input17"
        Me.Input17.ReadOnly = True
        Me.Input17.Size = New System.Drawing.Size(40, 23)
        Me.Input17.TabIndex = 3
        '
        'Caption31
        '
        Me.Caption31.AutoSize = True
        Me.Caption31.Location = New System.Drawing.Point(3, 94)
        Me.Caption31.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.Caption31.Name = "Caption31"
        Me.Caption31.Size = New System.Drawing.Size(81, 15)
        Me.Caption31.TabIndex = 7
        Me.Caption31.Text = ""
        Me.Caption31.Visible = False
        '
        'Input19
        '
        Me.Input19.Location = New System.Drawing.Point(153, 90)
        Me.Input19.Name = "Input19"
        Me.Input19.Size = New System.Drawing.Size(126, 23)
        Me.Input19.TabIndex = 8
        Me.Input19.Visible = False
        '
        'Button7
        '
        Me.Button7.AutoSize = True
        Me.Button7.Location = New System.Drawing.Point(153, 119)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(158, 25)
        Me.Button7.TabIndex = 9
        Me.Button7.Text = ""
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Visible = False
        '
        'Button5
        '
        Me.Button5.AutoSize = True
        Me.Grid8.SetColumnSpan(Me.Button5, 3)
        Me.Button5.Location = New System.Drawing.Point(153, 150)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(158, 25)
        Me.Button5.TabIndex = 10
        Me.Button5.Text = ""
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Caption25
        '
        Me.Caption25.AutoSize = True
        Me.Caption25.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Caption25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Caption25.Location = New System.Drawing.Point(0, 0)
        Me.Caption25.Margin = New System.Windows.Forms.Padding(0)
        Me.Caption25.Name = "Caption25"
        Me.Caption25.Size = New System.Drawing.Size(87, 17)
        Me.Caption25.TabIndex = 2
        Me.Caption25.Text = ""
        '
        'Caption26
        '
        Me.Caption26.AutoSize = True
        Me.Caption26.Font = New System.Drawing.Font("宋体", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Caption26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Caption26.Location = New System.Drawing.Point(0, 204)
        Me.Caption26.Margin = New System.Windows.Forms.Padding(0)
        Me.Caption26.Name = "Caption26"
        Me.Caption26.Size = New System.Drawing.Size(130, 17)
        Me.Caption26.TabIndex = 3
        Me.Caption26.Text = ""
        '
        'Grid7
        '
        Me.Grid7.ColumnCount = 4
        Me.Grid7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Grid7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Grid7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Grid7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.Grid7.Controls.Add(Me.Caption33, 0, 1)
        Me.Grid7.Controls.Add(Me.Selector2, 1, 0)
        Me.Grid7.Controls.Add(Me.Caption27, 0, 0)
        Me.Grid7.Controls.Add(Me.Button3, 1, 1)
        Me.Grid7.Controls.Add(Me.Button4, 2, 1)
        Me.Grid7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid7.Location = New System.Drawing.Point(0, 17)
        Me.Grid7.Margin = New System.Windows.Forms.Padding(0)
        Me.Grid7.Name = "Grid7"
        Me.Grid7.RowCount = 2
        Me.Grid7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Grid7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Grid7.Size = New System.Drawing.Size(709, 187)
        Me.Grid7.TabIndex = 4
        '
        'Caption33
        '
        Me.Caption33.AutoSize = True
        Me.Caption33.Location = New System.Drawing.Point(3, 36)
        Me.Caption33.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.Caption33.Name = "Caption33"
        Me.Caption33.Size = New System.Drawing.Size(46, 15)
        Me.Caption33.TabIndex = 26
        Me.Caption33.Text = ""
        '
        'Selector2
        '
        Me.Selector2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Selector2.FormattingEnabled = True
        Me.Selector2.Items.AddRange(New Object() {"", ""})
        Me.Selector2.Location = New System.Drawing.Point(68, 3)
        Me.Selector2.Name = "Selector2"
        Me.Selector2.Size = New System.Drawing.Size(105, 23)
        Me.Selector2.TabIndex = 25
        '
        'Caption27
        '
        Me.Caption27.AutoSize = True
        Me.Caption27.Location = New System.Drawing.Point(3, 7)
        Me.Caption27.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.Caption27.Name = "Caption27"
        Me.Caption27.Size = New System.Drawing.Size(59, 15)
        Me.Caption27.TabIndex = 0
        Me.Caption27.Text = ""
        '
        'Button3
        '
        Me.Button3.AutoSize = True
        Me.Button3.Location = New System.Drawing.Point(68, 32)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(105, 25)
        Me.Button3.TabIndex = 27
        Me.Button3.Text = ""
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.AutoSize = True
        Me.Button4.Location = New System.Drawing.Point(179, 32)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(128, 25)
        Me.Button4.TabIndex = 28
        Me.Button4.Text = ""
        Me.Button4.UseVisualStyleBackColor = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPR21.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.UseAntiAlias = True
        Me.PrintPreviewDialog1.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(756, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(41, 20)
        Me.ToolStripMenuItem1.Text = "打印"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Enabled = False
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(139, 22)
        Me.ToolStripMenuItem2.Text = "打印"
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.Location = New System.Drawing.Point(600, 530)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(70, 25)
        Me.Button6.TabIndex = 5
        Me.Button6.Text = "关闭"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Flow9
        '
        Me.Flow9.AutoSize = True
        Me.Flow9.Controls.Add(Me.Input18)
        Me.Flow9.Controls.Add(Me.Caption36)
        Me.Flow9.Location = New System.Drawing.Point(150, 29)
        Me.Flow9.Margin = New System.Windows.Forms.Padding(0)
        Me.Flow9.Name = "Flow9"
        Me.Flow9.Size = New System.Drawing.Size(52, 29)
        Me.Flow9.TabIndex = 12
        '
        'Caption36
        '
        Me.Caption36.AutoSize = True
        Me.Caption36.Location = New System.Drawing.Point(49, 7)
        Me.Caption36.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Caption36.Name = "Caption36"
        Me.Caption36.Size = New System.Drawing.Size(0, 15)
        Me.Caption36.TabIndex = 7
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(756, 564)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Flow8)
        Me.Controls.Add(Me.wcMain)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.Flow8.ResumeLayout(False)
        Me.Flow8.PerformLayout()
        CType(Me.wcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpStart.ResumeLayout(False)
        Me.wpStart.PerformLayout()
        Me.ChartLayout.ResumeLayout(False)
        Me.wpProjectInfo.ResumeLayout(False)
        Me.LayoutTable.ResumeLayout(False)
        Me.LayoutTable.PerformLayout()
        Me.OptionsFlow.ResumeLayout(False)
        Me.OptionsFlow.PerformLayout()
        Me.Flow7.ResumeLayout(False)
        Me.Flow7.PerformLayout()
        Me.wpCoordinates.ResumeLayout(False)
        Me.ResultLayout.ResumeLayout(False)
        Me.ResultLayout.PerformLayout()
        Me.ReferenceButtonFlow.ResumeLayout(False)
        Me.RobotButtonFlow.ResumeLayout(False)
        Me.wpResult.ResumeLayout(False)
        Me.FooterLayout.ResumeLayout(False)
        Me.Grid1.ResumeLayout(False)
        Me.Grid1.PerformLayout()
        CType(Me.ChartImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grid2.ResumeLayout(False)
        Me.Grid2.PerformLayout()
        Me.Flow3.ResumeLayout(False)
        Me.Flow3.PerformLayout()
        Me.Flow1.ResumeLayout(False)
        Me.Flow1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.FitLayout.ResumeLayout(False)
        Me.FitLayout.PerformLayout()
        Me.Flow4.ResumeLayout(False)
        Me.Flow4.PerformLayout()
        Me.FitFlow.ResumeLayout(False)
        Me.FitFlow.PerformLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ErrorFlow.ResumeLayout(False)
        Me.ErrorFlow.PerformLayout()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Flow5.ResumeLayout(False)
        Me.Flow5.PerformLayout()
        CType(Me.Picture4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Flow2.ResumeLayout(False)
        Me.Flow2.PerformLayout()
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Flow6.ResumeLayout(False)
        Me.Flow6.PerformLayout()
        CType(Me.Picture5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grid3.ResumeLayout(False)
        Me.wpFinally.ResumeLayout(False)
        Me.Grid4.ResumeLayout(False)
        Me.wpLanguage.ResumeLayout(False)
        Me.Grid5.ResumeLayout(False)
        Me.wpConfig.ResumeLayout(False)
        Me.Grid6.ResumeLayout(False)
        Me.Grid6.PerformLayout()
        Me.Grid8.ResumeLayout(False)
        Me.Grid8.PerformLayout()
        Me.Grid7.ResumeLayout(False)
        Me.Grid7.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Flow9.ResumeLayout(False)
        Me.Flow9.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
