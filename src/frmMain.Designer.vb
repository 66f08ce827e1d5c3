Imports Infragistics.Win.UltraWinGauge
Imports Infragistics.UltraGauge
Imports Infragistics.UltraGauge.Resources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim LinearGauge1 As Infragistics.UltraGauge.Resources.LinearGauge = New Infragistics.UltraGauge.Resources.LinearGauge()
        Dim SimpleGradientBrushElement1 As Infragistics.UltraGauge.Resources.SimpleGradientBrushElement = New Infragistics.UltraGauge.Resources.SimpleGradientBrushElement()
        Dim LinearGaugeScale1 As Infragistics.UltraGauge.Resources.LinearGaugeScale = New Infragistics.UltraGauge.Resources.LinearGaugeScale()
        Dim SimpleGradientBrushElement2 As Infragistics.UltraGauge.Resources.SimpleGradientBrushElement = New Infragistics.UltraGauge.Resources.SimpleGradientBrushElement()
        Dim LinearGaugeScale2 As Infragistics.UltraGauge.Resources.LinearGaugeScale = New Infragistics.UltraGauge.Resources.LinearGaugeScale()
        Dim NumericAxis1 As Infragistics.UltraGauge.Resources.NumericAxis = New Infragistics.UltraGauge.Resources.NumericAxis()
        Dim LinearGaugeBarMarker1 As Infragistics.UltraGauge.Resources.LinearGaugeBarMarker = New Infragistics.UltraGauge.Resources.LinearGaugeBarMarker()
        Dim SimpleGradientBrushElement3 As Infragistics.UltraGauge.Resources.SimpleGradientBrushElement = New Infragistics.UltraGauge.Resources.SimpleGradientBrushElement()
        Dim MultiStopLinearGradientBrushElement1 As Infragistics.UltraGauge.Resources.MultiStopLinearGradientBrushElement = New Infragistics.UltraGauge.Resources.MultiStopLinearGradientBrushElement()
        Dim ColorStop1 As Infragistics.UltraGauge.Resources.ColorStop = New Infragistics.UltraGauge.Resources.ColorStop()
        Dim ColorStop2 As Infragistics.UltraGauge.Resources.ColorStop = New Infragistics.UltraGauge.Resources.ColorStop()
        Dim ColorStop3 As Infragistics.UltraGauge.Resources.ColorStop = New Infragistics.UltraGauge.Resources.ColorStop()
        Dim ColorStop4 As Infragistics.UltraGauge.Resources.ColorStop = New Infragistics.UltraGauge.Resources.ColorStop()
        Dim StrokeElement1 As Infragistics.UltraGauge.Resources.StrokeElement = New Infragistics.UltraGauge.Resources.StrokeElement()
        Dim LinearGaugeScale3 As Infragistics.UltraGauge.Resources.LinearGaugeScale = New Infragistics.UltraGauge.Resources.LinearGaugeScale()
        Dim NumericAxis2 As Infragistics.UltraGauge.Resources.NumericAxis = New Infragistics.UltraGauge.Resources.NumericAxis()
        Dim LinearGaugeScale4 As Infragistics.UltraGauge.Resources.LinearGaugeScale = New Infragistics.UltraGauge.Resources.LinearGaugeScale()
        Dim NumericAxis3 As Infragistics.UltraGauge.Resources.NumericAxis = New Infragistics.UltraGauge.Resources.NumericAxis()
        Dim SolidFillBrushElement1 As Infragistics.UltraGauge.Resources.SolidFillBrushElement = New Infragistics.UltraGauge.Resources.SolidFillBrushElement()
        Dim LinearGaugeScale5 As Infragistics.UltraGauge.Resources.LinearGaugeScale = New Infragistics.UltraGauge.Resources.LinearGaugeScale()
        Dim NumericAxis4 As Infragistics.UltraGauge.Resources.NumericAxis = New Infragistics.UltraGauge.Resources.NumericAxis()
        Dim SolidFillBrushElement2 As Infragistics.UltraGauge.Resources.SolidFillBrushElement = New Infragistics.UltraGauge.Resources.SolidFillBrushElement()
        Dim SolidFillBrushElement3 As Infragistics.UltraGauge.Resources.SolidFillBrushElement = New Infragistics.UltraGauge.Resources.SolidFillBrushElement()
        Dim BoxAnnotation1 As Infragistics.UltraGauge.Resources.BoxAnnotation = New Infragistics.UltraGauge.Resources.BoxAnnotation()
        Dim SolidFillBrushElement4 As Infragistics.UltraGauge.Resources.SolidFillBrushElement = New Infragistics.UltraGauge.Resources.SolidFillBrushElement()
        Dim SolidFillBrushElement5 As Infragistics.UltraGauge.Resources.SolidFillBrushElement = New Infragistics.UltraGauge.Resources.SolidFillBrushElement()
        Dim LinearGauge2 As Infragistics.UltraGauge.Resources.LinearGauge = New Infragistics.UltraGauge.Resources.LinearGauge()
        Dim SimpleGradientBrushElement4 As Infragistics.UltraGauge.Resources.SimpleGradientBrushElement = New Infragistics.UltraGauge.Resources.SimpleGradientBrushElement()
        Dim LinearGaugeScale6 As Infragistics.UltraGauge.Resources.LinearGaugeScale = New Infragistics.UltraGauge.Resources.LinearGaugeScale()
        Dim SimpleGradientBrushElement5 As Infragistics.UltraGauge.Resources.SimpleGradientBrushElement = New Infragistics.UltraGauge.Resources.SimpleGradientBrushElement()
        Dim LinearGaugeScale7 As Infragistics.UltraGauge.Resources.LinearGaugeScale = New Infragistics.UltraGauge.Resources.LinearGaugeScale()
        Dim NumericAxis5 As Infragistics.UltraGauge.Resources.NumericAxis = New Infragistics.UltraGauge.Resources.NumericAxis()
        Dim LinearGaugeBarMarker2 As Infragistics.UltraGauge.Resources.LinearGaugeBarMarker = New Infragistics.UltraGauge.Resources.LinearGaugeBarMarker()
        Dim SimpleGradientBrushElement6 As Infragistics.UltraGauge.Resources.SimpleGradientBrushElement = New Infragistics.UltraGauge.Resources.SimpleGradientBrushElement()
        Dim MultiStopLinearGradientBrushElement2 As Infragistics.UltraGauge.Resources.MultiStopLinearGradientBrushElement = New Infragistics.UltraGauge.Resources.MultiStopLinearGradientBrushElement()
        Dim ColorStop5 As Infragistics.UltraGauge.Resources.ColorStop = New Infragistics.UltraGauge.Resources.ColorStop()
        Dim ColorStop6 As Infragistics.UltraGauge.Resources.ColorStop = New Infragistics.UltraGauge.Resources.ColorStop()
        Dim ColorStop7 As Infragistics.UltraGauge.Resources.ColorStop = New Infragistics.UltraGauge.Resources.ColorStop()
        Dim ColorStop8 As Infragistics.UltraGauge.Resources.ColorStop = New Infragistics.UltraGauge.Resources.ColorStop()
        Dim StrokeElement2 As Infragistics.UltraGauge.Resources.StrokeElement = New Infragistics.UltraGauge.Resources.StrokeElement()
        Dim LinearGaugeScale8 As Infragistics.UltraGauge.Resources.LinearGaugeScale = New Infragistics.UltraGauge.Resources.LinearGaugeScale()
        Dim NumericAxis6 As Infragistics.UltraGauge.Resources.NumericAxis = New Infragistics.UltraGauge.Resources.NumericAxis()
        Dim LinearGaugeScale9 As Infragistics.UltraGauge.Resources.LinearGaugeScale = New Infragistics.UltraGauge.Resources.LinearGaugeScale()
        Dim NumericAxis7 As Infragistics.UltraGauge.Resources.NumericAxis = New Infragistics.UltraGauge.Resources.NumericAxis()
        Dim SolidFillBrushElement6 As Infragistics.UltraGauge.Resources.SolidFillBrushElement = New Infragistics.UltraGauge.Resources.SolidFillBrushElement()
        Dim LinearGaugeScale10 As Infragistics.UltraGauge.Resources.LinearGaugeScale = New Infragistics.UltraGauge.Resources.LinearGaugeScale()
        Dim NumericAxis8 As Infragistics.UltraGauge.Resources.NumericAxis = New Infragistics.UltraGauge.Resources.NumericAxis()
        Dim SolidFillBrushElement7 As Infragistics.UltraGauge.Resources.SolidFillBrushElement = New Infragistics.UltraGauge.Resources.SolidFillBrushElement()
        Dim SolidFillBrushElement8 As Infragistics.UltraGauge.Resources.SolidFillBrushElement = New Infragistics.UltraGauge.Resources.SolidFillBrushElement()
        Me.lblPortCheck1 = New System.Windows.Forms.Label()
        Me.lblPortCheck2 = New System.Windows.Forms.Label()
        Me.lblSpeedTest1 = New System.Windows.Forms.Label()
        Me.lblSpeedTest2 = New System.Windows.Forms.Label()
        Me.btnCheckStart = New System.Windows.Forms.Button()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.lblSpeedTestResult1 = New System.Windows.Forms.Label()
        Me.lblPortCheckResult1 = New System.Windows.Forms.Label()
        Me.picSpeedTestStatus = New System.Windows.Forms.PictureBox()
        Me.lblSpeedTestResult3 = New System.Windows.Forms.Label()
        Me.lblPortCheckResult2 = New System.Windows.Forms.Label()
        Me.lblSpeedTestResult2 = New System.Windows.Forms.Label()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.lblHelp = New System.Windows.Forms.LinkLabel()
        Me.lblSpeed1 = New System.Windows.Forms.Label()
        Me.lblSpeed2 = New System.Windows.Forms.Label()
        Me.prgSpeedTest = New Infragistics.Win.UltraWinGauge.UltraGauge()
        Me.lblViewHelp = New System.Windows.Forms.Label()
        Me.lblSpeedValue = New System.Windows.Forms.Label()
        Me.DownloadCheckTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.picSpeedTestStatusUpload = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picSpeedTestStatusTotal = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.prgSpeedTestUpload = New Infragistics.Win.UltraWinGauge.UltraGauge()
        Me.lblSpeedValueUpload = New System.Windows.Forms.Label()
        Me.lblSpeedTestResult3Upload = New System.Windows.Forms.Label()
        Me.lblSpeedTestResultTotal = New System.Windows.Forms.Label()
        Me.UploadCheckTimer = New System.Windows.Forms.Timer(Me.components)
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.btnServerInformation = New System.Windows.Forms.Button()
        Me.pnlSqlPort = New System.Windows.Forms.Panel()
        Me.uclSqlPortResult0 = New Jalnorex.Pap05.Tools.ePAPCloudConnectChecker.uclSqlPortCheckItem()
        CType(Me.picSpeedTestStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSpeedTestStatusUpload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSpeedTestStatusTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFooter.SuspendLayout()
        Me.pnlSqlPort.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPortCheck1
        '
        Me.lblPortCheck1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPortCheck1.Location = New System.Drawing.Point(15, 7)
        Me.lblPortCheck1.Name = "lblPortCheck1"
        Me.lblPortCheck1.Size = New System.Drawing.Size(264, 21)
        Me.lblPortCheck1.TabIndex = 0
        Me.lblPortCheck1.Text = "１．SQL Server接続ポートチェック"
        Me.lblPortCheck1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPortCheck2
        '
        Me.lblPortCheck2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPortCheck2.Location = New System.Drawing.Point(43, 25)
        Me.lblPortCheck2.Name = "lblPortCheck2"
        Me.lblPortCheck2.Size = New System.Drawing.Size(350, 35)
        Me.lblPortCheck2.TabIndex = 0
        Me.lblPortCheck2.Text = "SQL Serverがファイアウォール経由で通信するために必要な" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TCP/IPポート（ポート番号：1433）の設定チェックを行います。"
        Me.lblPortCheck2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSpeedTest1
        '
        Me.lblSpeedTest1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpeedTest1.Location = New System.Drawing.Point(15, 66)
        Me.lblSpeedTest1.Name = "lblSpeedTest1"
        Me.lblSpeedTest1.Size = New System.Drawing.Size(154, 21)
        Me.lblSpeedTest1.TabIndex = 0
        Me.lblSpeedTest1.Text = "２．回線速度チェック"
        Me.lblSpeedTest1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSpeedTest2
        '
        Me.lblSpeedTest2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpeedTest2.Location = New System.Drawing.Point(43, 86)
        Me.lblSpeedTest2.Name = "lblSpeedTest2"
        Me.lblSpeedTest2.Size = New System.Drawing.Size(241, 19)
        Me.lblSpeedTest2.TabIndex = 0
        Me.lblSpeedTest2.Text = "インターネット回線の速度を測定します。"
        Me.lblSpeedTest2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCheckStart
        '
        Me.btnCheckStart.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCheckStart.Location = New System.Drawing.Point(181, 116)
        Me.btnCheckStart.Name = "btnCheckStart"
        Me.btnCheckStart.Size = New System.Drawing.Size(218, 40)
        Me.btnCheckStart.TabIndex = 0
        Me.btnCheckStart.Text = "チェック開始"
        Me.btnCheckStart.UseVisualStyleBackColor = True
        '
        'lblResult
        '
        Me.lblResult.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult.Location = New System.Drawing.Point(14, 176)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(107, 21)
        Me.lblResult.TabIndex = 5
        Me.lblResult.Text = "【チェック結果】"
        Me.lblResult.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSpeedTestResult1
        '
        Me.lblSpeedTestResult1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpeedTestResult1.Location = New System.Drawing.Point(25, 3)
        Me.lblSpeedTestResult1.Name = "lblSpeedTestResult1"
        Me.lblSpeedTestResult1.Size = New System.Drawing.Size(142, 21)
        Me.lblSpeedTestResult1.TabIndex = 0
        Me.lblSpeedTestResult1.Text = "２．回線速度チェック"
        Me.lblSpeedTestResult1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPortCheckResult1
        '
        Me.lblPortCheckResult1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPortCheckResult1.Location = New System.Drawing.Point(26, 198)
        Me.lblPortCheckResult1.Name = "lblPortCheckResult1"
        Me.lblPortCheckResult1.Size = New System.Drawing.Size(209, 21)
        Me.lblPortCheckResult1.TabIndex = 0
        Me.lblPortCheckResult1.Text = "１．SQL Server接続ポートチェック"
        Me.lblPortCheckResult1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picSpeedTestStatus
        '
        Me.picSpeedTestStatus.Location = New System.Drawing.Point(84, 73)
        Me.picSpeedTestStatus.Name = "picSpeedTestStatus"
        Me.picSpeedTestStatus.Size = New System.Drawing.Size(28, 28)
        Me.picSpeedTestStatus.TabIndex = 9
        Me.picSpeedTestStatus.TabStop = False
        '
        'lblSpeedTestResult3
        '
        Me.lblSpeedTestResult3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpeedTestResult3.ForeColor = System.Drawing.Color.Blue
        Me.lblSpeedTestResult3.Location = New System.Drawing.Point(118, 80)
        Me.lblSpeedTestResult3.Name = "lblSpeedTestResult3"
        Me.lblSpeedTestResult3.Size = New System.Drawing.Size(162, 24)
        Me.lblSpeedTestResult3.TabIndex = 0
        '
        'lblPortCheckResult2
        '
        Me.lblPortCheckResult2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPortCheckResult2.Location = New System.Drawing.Point(62, 222)
        Me.lblPortCheckResult2.Name = "lblPortCheckResult2"
        Me.lblPortCheckResult2.Size = New System.Drawing.Size(23, 21)
        Me.lblPortCheckResult2.TabIndex = 0
        Me.lblPortCheckResult2.Text = "…"
        Me.lblPortCheckResult2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSpeedTestResult2
        '
        Me.lblSpeedTestResult2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpeedTestResult2.Location = New System.Drawing.Point(61, 26)
        Me.lblSpeedTestResult2.Name = "lblSpeedTestResult2"
        Me.lblSpeedTestResult2.Size = New System.Drawing.Size(23, 21)
        Me.lblSpeedTestResult2.TabIndex = 0
        Me.lblSpeedTestResult2.Text = "…"
        Me.lblSpeedTestResult2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEnd
        '
        Me.btnEnd.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEnd.Location = New System.Drawing.Point(219, 183)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(140, 35)
        Me.btnEnd.TabIndex = 3
        Me.btnEnd.Text = "終了"
        Me.btnEnd.UseVisualStyleBackColor = True
        '
        'lblHelp
        '
        Me.lblHelp.AutoSize = True
        Me.lblHelp.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHelp.Location = New System.Drawing.Point(11, 205)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(39, 13)
        Me.lblHelp.TabIndex = 2
        Me.lblHelp.TabStop = True
        Me.lblHelp.Text = "ヘルプ"
        '
        'lblSpeed1
        '
        Me.lblSpeed1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpeed1.Location = New System.Drawing.Point(99, 162)
        Me.lblSpeed1.Name = "lblSpeed1"
        Me.lblSpeed1.Size = New System.Drawing.Size(57, 19)
        Me.lblSpeed1.TabIndex = 0
        Me.lblSpeed1.Text = "測定値："
        Me.lblSpeed1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSpeed2
        '
        Me.lblSpeed2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpeed2.Location = New System.Drawing.Point(201, 161)
        Me.lblSpeed2.Name = "lblSpeed2"
        Me.lblSpeed2.Size = New System.Drawing.Size(38, 19)
        Me.lblSpeed2.TabIndex = 0
        Me.lblSpeed2.Text = "Mbps"
        Me.lblSpeed2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prgSpeedTest
        '
        Me.prgSpeedTest.BackColor = System.Drawing.Color.Transparent
        SimpleGradientBrushElement1.EndColor = System.Drawing.Color.FromArgb(150, 150, 150)
        SimpleGradientBrushElement1.GradientStyle = CType(2, Infragistics.UltraGauge.Resources.Gradient)
        SimpleGradientBrushElement1.StartColor = System.Drawing.Color.Black
        LinearGauge1.BrushElements.Add(SimpleGradientBrushElement1)
        LinearGauge1.CornerExtent = 10.0R
        LinearGauge1.Margin = New Infragistics.UltraGauge.Resources.Margin(2.0R, 10.0R, 2.0R, 10.0R, CType(0, Infragistics.UltraGauge.Resources.Measure))
        SimpleGradientBrushElement2.EndColor = System.Drawing.Color.FromArgb(10, 255, 255, 255)
        SimpleGradientBrushElement2.StartColor = System.Drawing.Color.FromArgb(80, 255, 255, 255)
        LinearGaugeScale1.BrushElements.Add(SimpleGradientBrushElement2)
        LinearGaugeScale1.EndExtent = 98.0R
        LinearGaugeScale1.StartExtent = 2.0R
        NumericAxis1.EndValue = 100.0R
        NumericAxis1.TickmarkInterval = 6.0R
        LinearGaugeScale2.Axes.Add(NumericAxis1)
        LinearGaugeScale2.EndExtent = 90.0R
        LinearGaugeScale2.MajorTickmarks.EndExtent = 73.0R
        LinearGaugeScale2.MajorTickmarks.StartExtent = 45.0R
        LinearGaugeScale2.MajorTickmarks.StrokeElement.Color = System.Drawing.Color.DimGray
        SimpleGradientBrushElement3.EndColor = System.Drawing.Color.DimGray
        SimpleGradientBrushElement3.StartColor = System.Drawing.Color.FromArgb(64, 64, 64)
        LinearGaugeBarMarker1.Background.BrushElements.Add(SimpleGradientBrushElement3)
        MultiStopLinearGradientBrushElement1.Angle = 90.0!
        ColorStop1.Color = System.Drawing.Color.FromArgb(253, 119, 119)
        ColorStop2.Color = System.Drawing.Color.FromArgb(239, 87, 87)
        ColorStop2.Stop = 0.4172414!
        ColorStop3.Color = System.Drawing.Color.FromArgb(224, 0, 0)
        ColorStop3.Stop = 0.4288991!
        ColorStop4.Color = System.Drawing.Color.FromArgb(199, 0, 0)
        ColorStop4.Stop = 1.0!
        MultiStopLinearGradientBrushElement1.ColorStops.Add(ColorStop1)
        MultiStopLinearGradientBrushElement1.ColorStops.Add(ColorStop2)
        MultiStopLinearGradientBrushElement1.ColorStops.Add(ColorStop3)
        MultiStopLinearGradientBrushElement1.ColorStops.Add(ColorStop4)
        LinearGaugeBarMarker1.BrushElements.Add(MultiStopLinearGradientBrushElement1)
        LinearGaugeBarMarker1.InnerExtent = 35.0R
        LinearGaugeBarMarker1.OuterExtent = 85.0R
        LinearGaugeBarMarker1.SegmentSpan = 99.0R
        LinearGaugeBarMarker1.Value = 0.0R
        LinearGaugeScale2.Markers.Add(LinearGaugeBarMarker1)
        LinearGaugeScale2.StartExtent = 10.0R
        StrokeElement1.Color = System.Drawing.Color.Transparent
        LinearGaugeScale2.StrokeElement = StrokeElement1
        NumericAxis2.EndValue = 100.0R
        NumericAxis2.TickmarkInterval = 10.0R
        LinearGaugeScale3.Axes.Add(NumericAxis2)
        LinearGaugeScale3.EndExtent = 90.0R
        LinearGaugeScale3.MajorTickmarks.EndExtent = 80.0R
        LinearGaugeScale3.MajorTickmarks.StartExtent = 45.0R
        LinearGaugeScale3.MajorTickmarks.StrokeElement.Color = System.Drawing.Color.LightGray
        LinearGaugeScale3.StartExtent = 10.0R
        NumericAxis3.EndValue = 100.0R
        NumericAxis3.TickmarkInterval = 20.0R
        LinearGaugeScale4.Axes.Add(NumericAxis3)
        LinearGaugeScale4.EndExtent = 90.0R
        SolidFillBrushElement1.Color = System.Drawing.Color.FromArgb(255, 61, 22)
        LinearGaugeScale4.MajorTickmarks.BrushElements.Add(SolidFillBrushElement1)
        LinearGaugeScale4.MajorTickmarks.EndExtent = 85.0R
        LinearGaugeScale4.MajorTickmarks.StartExtent = 35.0R
        LinearGaugeScale4.MajorTickmarks.StrokeElement.Color = System.Drawing.Color.FromArgb(225, 225, 225)
        LinearGaugeScale4.StartExtent = 10.0R
        NumericAxis4.EndValue = 100.0R
        NumericAxis4.TickmarkInterval = 20.0R
        LinearGaugeScale5.Axes.Add(NumericAxis4)
        LinearGaugeScale5.EndExtent = 90.0R
        SolidFillBrushElement2.Color = System.Drawing.Color.White
        SolidFillBrushElement2.RelativeBounds = New System.Drawing.Rectangle(0, 0, 80, 0)
        SolidFillBrushElement2.RelativeBoundsMeasure = CType(1, Infragistics.UltraGauge.Resources.Measure)
        LinearGaugeScale5.Labels.BrushElements.Add(SolidFillBrushElement2)
        LinearGaugeScale5.Labels.Extent = 15.0R
        LinearGaugeScale5.Labels.Font = New System.Drawing.Font("Franklin Gothic Medium", 13.0!)
        LinearGaugeScale5.Labels.Shadow.BrushElements.Add(SolidFillBrushElement3)
        LinearGaugeScale5.Labels.Shadow.Depth = 2
        LinearGaugeScale5.Labels.ZPosition = CType(0, Infragistics.UltraGauge.Resources.LinearTickmarkZPosition)
        LinearGaugeScale5.MajorTickmarks.EndExtent = 50.0R
        LinearGaugeScale5.MajorTickmarks.EndWidth = 2
        LinearGaugeScale5.MajorTickmarks.StartExtent = 10.0R
        LinearGaugeScale5.MajorTickmarks.StartWidth = 2
        LinearGaugeScale5.MajorTickmarks.StrokeElement.Color = System.Drawing.Color.Transparent
        LinearGaugeScale5.MinorTickmarks.EndExtent = 75.0R
        LinearGaugeScale5.MinorTickmarks.Frequency = 0.2R
        LinearGaugeScale5.MinorTickmarks.StartExtent = 65.0R
        LinearGaugeScale5.MinorTickmarks.StrokeElement.Color = System.Drawing.Color.Transparent
        LinearGaugeScale5.StartExtent = 10.0R
        LinearGauge1.Scales.Add(LinearGaugeScale1)
        LinearGauge1.Scales.Add(LinearGaugeScale2)
        LinearGauge1.Scales.Add(LinearGaugeScale3)
        LinearGauge1.Scales.Add(LinearGaugeScale4)
        LinearGauge1.Scales.Add(LinearGaugeScale5)
        Me.prgSpeedTest.Gauges.Add(LinearGauge1)
        Me.prgSpeedTest.Location = New System.Drawing.Point(42, 96)
        Me.prgSpeedTest.Name = "prgSpeedTest"
        Me.prgSpeedTest.Size = New System.Drawing.Size(236, 70)
        Me.prgSpeedTest.TabIndex = 0
        Me.prgSpeedTest.TabStop = False
        '
        'lblViewHelp
        '
        Me.lblViewHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblViewHelp.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblViewHelp.ForeColor = System.Drawing.Color.Red
        Me.lblViewHelp.Location = New System.Drawing.Point(119, 373)
        Me.lblViewHelp.Name = "lblViewHelp"
        Me.lblViewHelp.Size = New System.Drawing.Size(209, 16)
        Me.lblViewHelp.TabIndex = 0
        Me.lblViewHelp.Text = "詳細はヘルプを参照してください。"
        Me.lblViewHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblViewHelp.Visible = False
        '
        'lblSpeedValue
        '
        Me.lblSpeedValue.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpeedValue.Location = New System.Drawing.Point(145, 162)
        Me.lblSpeedValue.Name = "lblSpeedValue"
        Me.lblSpeedValue.Size = New System.Drawing.Size(57, 19)
        Me.lblSpeedValue.TabIndex = 0
        Me.lblSpeedValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DownloadCheckTimer
        '
        Me.DownloadCheckTimer.Interval = 10
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(156, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(162, 19)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "※30Mbps以上が推奨です。"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picSpeedTestStatusUpload
        '
        Me.picSpeedTestStatusUpload.Location = New System.Drawing.Point(348, 73)
        Me.picSpeedTestStatusUpload.Name = "picSpeedTestStatusUpload"
        Me.picSpeedTestStatusUpload.Size = New System.Drawing.Size(28, 28)
        Me.picSpeedTestStatusUpload.TabIndex = 13
        Me.picSpeedTestStatusUpload.TabStop = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(306, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(154, 21)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "（２）上り（アップロード）"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(42, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 21)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "（１）下り（ダウンロード）"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picSpeedTestStatusTotal
        '
        Me.picSpeedTestStatusTotal.Location = New System.Drawing.Point(84, 24)
        Me.picSpeedTestStatusTotal.Name = "picSpeedTestStatusTotal"
        Me.picSpeedTestStatusTotal.Size = New System.Drawing.Size(28, 28)
        Me.picSpeedTestStatusTotal.TabIndex = 14
        Me.picSpeedTestStatusTotal.TabStop = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(470, 161)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 19)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Mbps"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(368, 162)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 19)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "測定値："
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'prgSpeedTestUpload
        '
        BoxAnnotation1.Bounds = New System.Drawing.Rectangle(364, 43, 0, 0)
        SolidFillBrushElement4.Color = System.Drawing.Color.FromArgb(0, 0, 0, 0)
        BoxAnnotation1.BrushElements.Add(SolidFillBrushElement4)
        SolidFillBrushElement5.Color = System.Drawing.Color.White
        BoxAnnotation1.Label.BrushElements.Add(SolidFillBrushElement5)
        BoxAnnotation1.Label.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        BoxAnnotation1.Label.FormatString = "Mbps"
        Me.prgSpeedTestUpload.Annotations.Add(BoxAnnotation1)
        Me.prgSpeedTestUpload.BackColor = System.Drawing.Color.Transparent
        SimpleGradientBrushElement4.EndColor = System.Drawing.Color.FromArgb(150, 150, 150)
        SimpleGradientBrushElement4.GradientStyle = CType(2, Infragistics.UltraGauge.Resources.Gradient)
        SimpleGradientBrushElement4.StartColor = System.Drawing.Color.Black
        LinearGauge2.BrushElements.Add(SimpleGradientBrushElement4)
        LinearGauge2.CornerExtent = 10.0R
        LinearGauge2.Margin = New Infragistics.UltraGauge.Resources.Margin(2.0R, 10.0R, 2.0R, 10.0R, CType(0, Infragistics.UltraGauge.Resources.Measure))
        SimpleGradientBrushElement5.EndColor = System.Drawing.Color.FromArgb(10, 255, 255, 255)
        SimpleGradientBrushElement5.StartColor = System.Drawing.Color.FromArgb(80, 255, 255, 255)
        LinearGaugeScale6.BrushElements.Add(SimpleGradientBrushElement5)
        LinearGaugeScale6.EndExtent = 98.0R
        LinearGaugeScale6.StartExtent = 2.0R
        NumericAxis5.EndValue = 100.0R
        NumericAxis5.TickmarkInterval = 6.0R
        LinearGaugeScale7.Axes.Add(NumericAxis5)
        LinearGaugeScale7.EndExtent = 90.0R
        LinearGaugeScale7.MajorTickmarks.EndExtent = 73.0R
        LinearGaugeScale7.MajorTickmarks.StartExtent = 45.0R
        LinearGaugeScale7.MajorTickmarks.StrokeElement.Color = System.Drawing.Color.DimGray
        SimpleGradientBrushElement6.EndColor = System.Drawing.Color.DimGray
        SimpleGradientBrushElement6.StartColor = System.Drawing.Color.FromArgb(64, 64, 64)
        LinearGaugeBarMarker2.Background.BrushElements.Add(SimpleGradientBrushElement6)
        MultiStopLinearGradientBrushElement2.Angle = 90.0!
        ColorStop5.Color = System.Drawing.Color.FromArgb(253, 119, 119)
        ColorStop6.Color = System.Drawing.Color.FromArgb(239, 87, 87)
        ColorStop6.Stop = 0.4172414!
        ColorStop7.Color = System.Drawing.Color.FromArgb(224, 0, 0)
        ColorStop7.Stop = 0.4288991!
        ColorStop8.Color = System.Drawing.Color.FromArgb(199, 0, 0)
        ColorStop8.Stop = 1.0!
        MultiStopLinearGradientBrushElement2.ColorStops.Add(ColorStop5)
        MultiStopLinearGradientBrushElement2.ColorStops.Add(ColorStop6)
        MultiStopLinearGradientBrushElement2.ColorStops.Add(ColorStop7)
        MultiStopLinearGradientBrushElement2.ColorStops.Add(ColorStop8)
        LinearGaugeBarMarker2.BrushElements.Add(MultiStopLinearGradientBrushElement2)
        LinearGaugeBarMarker2.InnerExtent = 35.0R
        LinearGaugeBarMarker2.OuterExtent = 85.0R
        LinearGaugeBarMarker2.SegmentSpan = 99.0R
        LinearGaugeBarMarker2.Value = 0.0R
        LinearGaugeScale7.Markers.Add(LinearGaugeBarMarker2)
        LinearGaugeScale7.StartExtent = 10.0R
        StrokeElement2.Color = System.Drawing.Color.Transparent
        LinearGaugeScale7.StrokeElement = StrokeElement2
        NumericAxis6.EndValue = 100.0R
        NumericAxis6.TickmarkInterval = 10.0R
        LinearGaugeScale8.Axes.Add(NumericAxis6)
        LinearGaugeScale8.EndExtent = 90.0R
        LinearGaugeScale8.MajorTickmarks.EndExtent = 80.0R
        LinearGaugeScale8.MajorTickmarks.StartExtent = 45.0R
        LinearGaugeScale8.MajorTickmarks.StrokeElement.Color = System.Drawing.Color.LightGray
        LinearGaugeScale8.StartExtent = 10.0R
        NumericAxis7.EndValue = 100.0R
        NumericAxis7.TickmarkInterval = 20.0R
        LinearGaugeScale9.Axes.Add(NumericAxis7)
        LinearGaugeScale9.EndExtent = 90.0R
        SolidFillBrushElement6.Color = System.Drawing.Color.FromArgb(255, 61, 22)
        LinearGaugeScale9.MajorTickmarks.BrushElements.Add(SolidFillBrushElement6)
        LinearGaugeScale9.MajorTickmarks.EndExtent = 85.0R
        LinearGaugeScale9.MajorTickmarks.StartExtent = 35.0R
        LinearGaugeScale9.MajorTickmarks.StrokeElement.Color = System.Drawing.Color.FromArgb(225, 225, 225)
        LinearGaugeScale9.StartExtent = 10.0R
        NumericAxis8.EndValue = 100.0R
        NumericAxis8.TickmarkInterval = 20.0R
        LinearGaugeScale10.Axes.Add(NumericAxis8)
        LinearGaugeScale10.EndExtent = 90.0R
        SolidFillBrushElement7.Color = System.Drawing.Color.White
        SolidFillBrushElement7.RelativeBounds = New System.Drawing.Rectangle(0, 0, 80, 0)
        SolidFillBrushElement7.RelativeBoundsMeasure = CType(1, Infragistics.UltraGauge.Resources.Measure)
        LinearGaugeScale10.Labels.BrushElements.Add(SolidFillBrushElement7)
        LinearGaugeScale10.Labels.Extent = 15.0R
        LinearGaugeScale10.Labels.Font = New System.Drawing.Font("Franklin Gothic Medium", 13.0!)
        LinearGaugeScale10.Labels.Shadow.BrushElements.Add(SolidFillBrushElement8)
        LinearGaugeScale10.Labels.Shadow.Depth = 2
        LinearGaugeScale10.Labels.ZPosition = CType(0, Infragistics.UltraGauge.Resources.LinearTickmarkZPosition)
        LinearGaugeScale10.MajorTickmarks.EndExtent = 50.0R
        LinearGaugeScale10.MajorTickmarks.EndWidth = 2
        LinearGaugeScale10.MajorTickmarks.StartExtent = 10.0R
        LinearGaugeScale10.MajorTickmarks.StartWidth = 2
        LinearGaugeScale10.MajorTickmarks.StrokeElement.Color = System.Drawing.Color.Transparent
        LinearGaugeScale10.MinorTickmarks.EndExtent = 75.0R
        LinearGaugeScale10.MinorTickmarks.Frequency = 0.2R
        LinearGaugeScale10.MinorTickmarks.StartExtent = 65.0R
        LinearGaugeScale10.MinorTickmarks.StrokeElement.Color = System.Drawing.Color.Transparent
        LinearGaugeScale10.StartExtent = 10.0R
        LinearGauge2.Scales.Add(LinearGaugeScale6)
        LinearGauge2.Scales.Add(LinearGaugeScale7)
        LinearGauge2.Scales.Add(LinearGaugeScale8)
        LinearGauge2.Scales.Add(LinearGaugeScale9)
        LinearGauge2.Scales.Add(LinearGaugeScale10)
        Me.prgSpeedTestUpload.Gauges.Add(LinearGauge2)
        Me.prgSpeedTestUpload.Location = New System.Drawing.Point(311, 96)
        Me.prgSpeedTestUpload.Name = "prgSpeedTestUpload"
        Me.prgSpeedTestUpload.Size = New System.Drawing.Size(236, 70)
        Me.prgSpeedTestUpload.TabIndex = 17
        Me.prgSpeedTestUpload.TabStop = False
        '
        'lblSpeedValueUpload
        '
        Me.lblSpeedValueUpload.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpeedValueUpload.Location = New System.Drawing.Point(414, 162)
        Me.lblSpeedValueUpload.Name = "lblSpeedValueUpload"
        Me.lblSpeedValueUpload.Size = New System.Drawing.Size(57, 19)
        Me.lblSpeedValueUpload.TabIndex = 18
        Me.lblSpeedValueUpload.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSpeedTestResult3Upload
        '
        Me.lblSpeedTestResult3Upload.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpeedTestResult3Upload.ForeColor = System.Drawing.Color.Blue
        Me.lblSpeedTestResult3Upload.Location = New System.Drawing.Point(382, 80)
        Me.lblSpeedTestResult3Upload.Name = "lblSpeedTestResult3Upload"
        Me.lblSpeedTestResult3Upload.Size = New System.Drawing.Size(168, 24)
        Me.lblSpeedTestResult3Upload.TabIndex = 19
        '
        'lblSpeedTestResultTotal
        '
        Me.lblSpeedTestResultTotal.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSpeedTestResultTotal.ForeColor = System.Drawing.Color.Blue
        Me.lblSpeedTestResultTotal.Location = New System.Drawing.Point(118, 30)
        Me.lblSpeedTestResultTotal.Name = "lblSpeedTestResultTotal"
        Me.lblSpeedTestResultTotal.Size = New System.Drawing.Size(400, 24)
        Me.lblSpeedTestResultTotal.TabIndex = 20
        '
        'UploadCheckTimer
        '
        Me.UploadCheckTimer.Interval = 10
        '
        'pnlFooter
        '
        Me.pnlFooter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlFooter.Controls.Add(Me.Label3)
        Me.pnlFooter.Controls.Add(Me.lblSpeedTestResult1)
        Me.pnlFooter.Controls.Add(Me.picSpeedTestStatusTotal)
        Me.pnlFooter.Controls.Add(Me.lblSpeedTestResultTotal)
        Me.pnlFooter.Controls.Add(Me.picSpeedTestStatus)
        Me.pnlFooter.Controls.Add(Me.lblSpeedTestResult3)
        Me.pnlFooter.Controls.Add(Me.picSpeedTestStatusUpload)
        Me.pnlFooter.Controls.Add(Me.lblSpeedTestResult3Upload)
        Me.pnlFooter.Controls.Add(Me.prgSpeedTest)
        Me.pnlFooter.Controls.Add(Me.lblSpeedValueUpload)
        Me.pnlFooter.Controls.Add(Me.lblSpeedTestResult2)
        Me.pnlFooter.Controls.Add(Me.Label6)
        Me.pnlFooter.Controls.Add(Me.btnEnd)
        Me.pnlFooter.Controls.Add(Me.Label4)
        Me.pnlFooter.Controls.Add(Me.lblHelp)
        Me.pnlFooter.Controls.Add(Me.prgSpeedTestUpload)
        Me.pnlFooter.Controls.Add(Me.lblSpeed1)
        Me.pnlFooter.Controls.Add(Me.Label2)
        Me.pnlFooter.Controls.Add(Me.lblSpeed2)
        Me.pnlFooter.Controls.Add(Me.Label1)
        Me.pnlFooter.Controls.Add(Me.lblSpeedValue)
        Me.pnlFooter.Location = New System.Drawing.Point(1, 401)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(561, 225)
        Me.pnlFooter.TabIndex = 2
        '
        'btnServerInformation
        '
        Me.btnServerInformation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnServerInformation.Enabled = False
        Me.btnServerInformation.Location = New System.Drawing.Point(403, 368)
        Me.btnServerInformation.Name = "btnServerInformation"
        Me.btnServerInformation.Size = New System.Drawing.Size(104, 33)
        Me.btnServerInformation.TabIndex = 1
        Me.btnServerInformation.Text = "サーバ接続情報"
        Me.btnServerInformation.UseVisualStyleBackColor = True
        '
        'pnlSqlPort
        '
        Me.pnlSqlPort.AutoScroll = True
        Me.pnlSqlPort.Controls.Add(Me.uclSqlPortResult0)
        Me.pnlSqlPort.Location = New System.Drawing.Point(80, 218)
        Me.pnlSqlPort.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlSqlPort.Name = "pnlSqlPort"
        Me.pnlSqlPort.Size = New System.Drawing.Size(471, 149)
        Me.pnlSqlPort.TabIndex = 23
        '
        'uclSqlPortResult0
        '
        Me.uclSqlPortResult0.ConnectServer = ""
        Me.uclSqlPortResult0.IsEpapCloudInstalled = False
        Me.uclSqlPortResult0.Location = New System.Drawing.Point(4, 0)
        Me.uclSqlPortResult0.Name = "uclSqlPortResult0"
        Me.uclSqlPortResult0.Size = New System.Drawing.Size(444, 28)
        Me.uclSqlPortResult0.TabIndex = 24
        Me.uclSqlPortResult0.TabStop = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(563, 625)
        Me.Controls.Add(Me.pnlSqlPort)
        Me.Controls.Add(Me.btnServerInformation)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.lblViewHelp)
        Me.Controls.Add(Me.lblPortCheckResult2)
        Me.Controls.Add(Me.lblPortCheckResult1)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.btnCheckStart)
        Me.Controls.Add(Me.lblSpeedTest2)
        Me.Controls.Add(Me.lblSpeedTest1)
        Me.Controls.Add(Me.lblPortCheck2)
        Me.Controls.Add(Me.lblPortCheck1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "e-PAPクラウド 接続チェックツール"
        CType(Me.picSpeedTestStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSpeedTestStatusUpload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSpeedTestStatusTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.pnlSqlPort.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPortCheck1 As System.Windows.Forms.Label
    Friend WithEvents lblPortCheck2 As System.Windows.Forms.Label
    Friend WithEvents lblSpeedTest1 As System.Windows.Forms.Label
    Friend WithEvents lblSpeedTest2 As System.Windows.Forms.Label
    Friend WithEvents btnCheckStart As System.Windows.Forms.Button
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents lblSpeedTestResult1 As System.Windows.Forms.Label
    Friend WithEvents lblPortCheckResult1 As System.Windows.Forms.Label
    Friend WithEvents picSpeedTestStatus As System.Windows.Forms.PictureBox
    Friend WithEvents lblSpeedTestResult3 As System.Windows.Forms.Label
    Friend WithEvents lblPortCheckResult2 As System.Windows.Forms.Label
    Friend WithEvents lblSpeedTestResult2 As System.Windows.Forms.Label
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents lblHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSpeed1 As System.Windows.Forms.Label
    Friend WithEvents lblSpeed2 As System.Windows.Forms.Label
    Friend WithEvents lblViewHelp As System.Windows.Forms.Label
    Friend WithEvents lblSpeedValue As System.Windows.Forms.Label
    Friend WithEvents DownloadCheckTimer As System.Windows.Forms.Timer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents picSpeedTestStatusUpload As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents prgSpeedTest As Infragistics.Win.UltraWinGauge.UltraGauge
    Friend WithEvents picSpeedTestStatusTotal As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents prgSpeedTestUpload As Infragistics.Win.UltraWinGauge.UltraGauge
    Friend WithEvents lblSpeedValueUpload As System.Windows.Forms.Label
    Friend WithEvents lblSpeedTestResult3Upload As System.Windows.Forms.Label
    Friend WithEvents lblSpeedTestResultTotal As System.Windows.Forms.Label
    Friend WithEvents UploadCheckTimer As System.Windows.Forms.Timer
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnServerInformation As System.Windows.Forms.Button
    Friend WithEvents pnlSqlPort As System.Windows.Forms.Panel
    Friend WithEvents uclSqlPortResult0 As Jalnorex.Pap05.Tools.ePAPCloudConnectChecker.uclSqlPortCheckItem
End Class
