' Declares the designer half of a dockable form, a DockContent, that pairs a TreeView with a
' DataGridView and carries toolbar, link-label and status-strip controls. It also holds public
' fields that outside code can set before showing the form or read afterwards. The constructor
' builds the controls through InitializeComponent, and Dispose releases the component container
' before handing off to the base class. Field initialisers run before the constructor body, so
' every field below already has its default value by the time the controls exist.
#Region " 引用命名空间 "
Imports System
Imports System.IO.File
Imports System.Data.Common
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Image
Imports Microsoft.Win32.Registry
Imports MT.WindowsUI
Imports BSE.Windows.Forms
Imports System.ComponentModel
Imports System.Threading
Imports System.Web
Imports DBBase
Imports iExcel.MBCallFunc
Imports SpreadsheetGear
Imports SpreadsheetGear.Windows.Forms
Imports SpreadsheetGear.Drawing
Imports SpreadsheetGear.Advanced.Cells
Imports WeifenLuo.WinFormsUI
Imports iExcel.BrightIdeasSoftware
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainBasicData
    Inherits WeifenLuo.WinFormsUI.DockContent

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these controls WithEvents lets Handles clauses attach handlers to them. If one of
    ''' these fields is assigned a new control, those handlers move to the new instance, so replace
    ''' controls with care.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelDegradado1 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents CheckBoxActive As System.Windows.Forms.CheckBox
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents LinkLabelNew As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelQuery As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelMod As System.Windows.Forms.LinkLabel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TBCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TBNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBQuery As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TBDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents TBConfig As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel

    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutButton As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DVData As System.Windows.Forms.DataGridView
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseallToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseallotherToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MtSplitter1 As MT.WindowsUI.MTSplitter
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton

#Region "自定义变量"
    ''' <summary>
    ''' These fields are Public, so code outside the form can preset them or read them back once the
    ''' form closes. Each starts empty or False, so a caller that reads them before the form sets
    ''' them gets those defaults.
    ''' </summary>
    Public mIniValue As String = "" '返回值
    Public booOK As Boolean = False '返回标示
    Public booType As Boolean = False '是否修改
    Public booID As String = "" '修改ID号
    Public mForm As Form = Nothing '回填窗体
    ''' <summary>
    ''' This flag is private, while mBooSize below is public, so code outside the form sees only
    ''' mBooSize.
    ''' </summary>
    Dim booSize As Boolean = False
    Public mQuerySql As String = ""
    Public mUIID As String = ""
    Public mBill_ID As String = ""
    Public mBooSize As Boolean = False
    ''' <summary>
    ''' These private strings all start empty. Code that reads them before assigning them gets an
    ''' empty string, not Nothing.
    ''' </summary>
    Dim mFLang As String = ""
    Dim mFLangValue As String = ""
    Dim mFType As String = ""
    Dim mFVisual As String = ""
    Dim mFWidth As String = ""
    Dim mFBackColor As String = ""
    Dim mFForeColor As String = ""
    Dim mFBold As String = ""
    Dim mFormat As String = ""
    Dim mSqlValue As String = ""
    Dim mSqlQueryValue As String = ""
    Private mType As String = ""
    Private mIntCount As Integer = 0
    ''' <summary>
    ''' The worker is created in the field initialiser, so each form instance owns its own
    ''' BackgroundWorker from the start, even before InitializeComponent runs.
    ''' </summary>
    Private m_AsyncWorker As New BackgroundWorker
    ''' <summary>
    ''' Starts as Nothing, so any use of it must first check that a tree node has been assigned.
    ''' </summary>
    Private mParentNode As System.Windows.Forms.TreeNode = Nothing
    Public mSpecial As String = ""
    Public mBascDataType As String = ""
    Public mOpenUiid As String = ""
    Public mOpenType As String = ""
    Public mBooDel As Boolean = False
#End Region

#Region "Private Variable"
    Private booRefresh As Boolean = False
    ''' <summary>
    ''' This field has the same type as the form itself and starts as Nothing. It only points
    ''' somewhere once code assigns it.
    ''' </summary>
    Private myfrmMainBasicData As frmMainBasicData = Nothing
#End Region

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, because until then every
    ''' WithEvents field above is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure MyBase.Dispose runs even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from the finalizer, where other managed
            ' objects may already be gone, so components is left alone. Components is also Nothing
            ' when no container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base DockContent and Form cleanup runs last, after the form's own components are
            ' released.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
