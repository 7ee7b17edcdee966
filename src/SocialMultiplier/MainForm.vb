<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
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

    Friend WithEvents btnPinterestInvitesNew As System.Windows.Forms.Button
    Friend WithEvents numPinterestMaxFollows As System.Windows.Forms.NumericUpDown
    Friend WithEvents numCPUMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents timResourceCheck As System.Windows.Forms.Timer
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents numMemMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents statusCPU As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statusMem As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents timInvites As System.Windows.Forms.Timer
    Friend WithEvents chkAutoUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents btnPinterestBulkModifyPins As System.Windows.Forms.Button
    Friend WithEvents chkPinterestRandomize As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnAffiliates As System.Windows.Forms.Button
    Friend WithEvents btnPinterestLogin As System.Windows.Forms.Button
    Friend WithEvents tabVersions As System.Windows.Forms.TabPage
    Friend WithEvents webVersions As System.Windows.Forms.WebBrowser
    Friend WithEvents chkDebug As System.Windows.Forms.CheckBox
    Friend WithEvents btnBulkBoardPin As System.Windows.Forms.Button
    Friend WithEvents tabHelp As System.Windows.Forms.TabPage
    Friend WithEvents webHelp As System.Windows.Forms.WebBrowser
    Friend WithEvents tabFollow As System.Windows.Forms.TabPage
    Friend WithEvents wbFollow As System.Windows.Forms.WebBrowser
    Friend WithEvents tabPinning As System.Windows.Forms.TabPage
    Friend WithEvents wbPinning As System.Windows.Forms.WebBrowser
    Friend WithEvents tabGroup As System.Windows.Forms.TabPage
    Friend WithEvents wbGroup As System.Windows.Forms.WebBrowser
    Friend WithEvents chkAutoRun As System.Windows.Forms.CheckBox
    Friend WithEvents timAutoRun As System.Windows.Forms.Timer

    ' Rotating user agents
    Dim m_user_agents() As String = {
    "Mozilla/5.0 (Windows NT 6.1; WOW64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/41.0.2272.118 Safari/537.36", ' Chrome Windows 7
    "Mozilla/5.0 (Windows NT 6.1; WOW64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/41.0.2272.101 Safari/537.36", ' Chrome Windows 7
    "Mozilla/5.0 (Macintosh; Intel Mac OS X 10_10_2) AppleWebKit/600.4.10 (KHTML, like Gecko) Version/8.0.4", ' Safari Mac
    "Mozilla/5.0 (Windows NT 6.1; WOW64; rv:36.0) Gecko/20100101 Firefox/36.0" & vbTab & "Firefox Generic", ' Firefox Windows 7
    "Mozilla/5.0 (Windows NT 6.3; WOW64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/41.0.2272.118 Safari/537.36", ' Chrome Windows 8.1
    "Mozilla/5.0 (Macintosh; Intel Mac OS X 10_10_2) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/41.0.2272.104 Safari/537.36", ' Chrome Mac
    "Mozilla/5.0 (Windows NT 6.3; WOW64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/41.0.2272.101 Safari/537.36", ' Chrome Windows 8.1
    "Mozilla/5.0 (Macintosh; Intel Mac OS X 10_10_2) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/41.0.2272.118 Safari/537.36", ' Chrome Mac
    "Mozilla/5.0 (Windows NT 6.1; WOW64; rv:37.0) Gecko/20100101 Firefox/37.0" & vbTab & "Firefox Generic", ' Firefox Windows 7
    "Mozilla/5.0 (Macintosh; Intel Mac OS X 10_10_3) AppleWebKit/600.5.17 (KHTML, like Gecko) Version/8.0.5 Safari/600.5.17", ' Safari Mac
    "Mozilla/5.0 (Windows NT 6.1; WOW64; Trident/7.0; rv:11.0) like Gecko", ' IE11 Windows 7
    "Mozilla/5.0 (Windows NT 6.1; WOW64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/42.0.2311.90 Safari/537.36", ' Chrome Windows 7
    "Mozilla/5.0 (iPhone; CPU iPhone OS 8_2 like Mac OS X)",
    "AppleWebKit/600.1.4 (KHTML, like Gecko) Version/8.0 Mobile/12D508 Safari/600.1.4", ' iPhone Safari
    "Mozilla/5.0 (Macintosh; Intel Mac OS X 10_10_3) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/41.0.2272.118 Safari/537.36"} ' Chrome Mac
    Dim m_user_agent As String = ""
    Dim m_running As Boolean = False
    Dim m_pinning As Boolean = False
    Dim m_pinstate As Integer = 0 ' 0 - nothing, 1 - navigate to favicon for later search (speed up), 2 - navigating to pinterest.com, 3 - login page, 4 - login in, 5 - loading main page, 6 - nav to pins, 7 - new pin
    Dim m_pintry As Integer = 0

    Dim m_cpu As New System.Diagnostics.PerformanceCounter
    Dim m_mem As New System.Diagnostics.PerformanceCounter
    Dim m_autoprocess As Boolean = False
    Dim m_lastlaunch As Date 'the last time invites were run
    Dim m_lastupdatecheck As Date
    Public DEBUG As Boolean = False
    Public m_lastAutoRun As Date

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
