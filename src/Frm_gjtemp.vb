' A Windows Forms window for a journal-style screen: a toolbar with save, clear, print, design and
' exit buttons, date-range pickers, and two DevExpress grids, one for header rows (days, times,
' documents, debit and credit totals, status) and one for account detail lines with debit and
' credit amounts. The constructor builds every control through InitializeComponent, and Dispose
' releases the component container before the base form. Private fields hold permission flags
' defaulting to "Y" and the Thai prompt and warning texts the screen shows.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_gjtemp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent creates and wires the WithEvents controls declared below; until it runs
    ''' those fields are Nothing, so nothing in the constructor may touch a control before this
    ''' call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees that MyBase.Dispose runs even if disposing the component
        ' container throws.
        Try
            ' components stays Nothing when the designer registers no components, hence the check;
            ' when disposing is False (finalizer path) managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal releases the form's window handle and child controls, so it must run
            ' last, after the container it owns is gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDesign As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents BtnFindData As System.Windows.Forms.Button
    Friend WithEvents LbPost As System.Windows.Forms.Label
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ComboPostdata As System.Windows.Forms.ComboBox
    Friend WithEvents BtnAdj As System.Windows.Forms.Button
    ''' <summary>
    ''' GridControlD and GridViewD carry the detail lines: the account code, description, group,
    ''' main account and type, with debit (spelled Dabit here) and credit columns edited through
    ''' calculator editors.
    ''' </summary>
    Friend WithEvents GridControlD As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewD As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Item As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Acccode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RpAcccode As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents Accdes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Accgroup As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Accmaincode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Accmaindes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Acctype As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Comments As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Dabit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RpDabit As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents Credit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RpCredit As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' GridControl and GridView carry the header rows: date, time, map code, descriptions, source
    ''' and reference documents, debit and credit totals, user code, posting data and status.
    ''' </summary>
    Friend WithEvents GridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents HID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Days As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Times As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents Mapcode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Description1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Description2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Sourcedoc As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Refdoc As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Beginacc As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Totaldabit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCalcEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents Totalcredit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCalcEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents ChkAllTrans As System.Windows.Forms.CheckBox
    Friend WithEvents TxtEndday As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LbEndday As System.Windows.Forms.Label
    Friend WithEvents TxtBeginday As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LbBeginday As System.Windows.Forms.Label
    Friend WithEvents Usercode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Postdata As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Status As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents BtnDeleteItem As System.Windows.Forms.Button
    Friend WithEvents RpChkPost As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents ImageList As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Permission flags are kept as "Y"/non-"Y" strings rather than Booleans, and every one starts
    ''' as "Y", so all actions are allowed until something assigns another value.
    ''' </summary>
    Private mCanopen As String = "Y"
    Private mCanadd As String = "Y"
    Private mCanedit As String = "Y"
    Private mCandelete As String = "Y"
    Private mCanprint As String = "Y"
    Private mCandesign As String = "Y"
    Private mFormtext As String = ""

    ''' <summary>
    ''' mErrorMsg ends with "because" and a trailing space, so it reads as the opening of a
    ''' sentence. The next three strings are confirmation questions for save, edit and delete.
    ''' </summary>
    Private mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "
    Private mAddMsg As String = "ต้องการบันทึกข้อมูลนี้หรือไม่ ? "
    Private mEditMsg As String = "ต้องการแก้ไขข้อมูลนี้หรือไม่ ? "
    Private mDeleteMsg As String = "ต้องการลบข้อมูลนี้หรือไม่ ? "
    ''' <summary>
    ''' Transfer warnings in Thai: nothing found to transfer (search first), nothing found to
    ''' delete, data already transferred, transfer complete, and accounts with no amount on either
    ''' the debit or the credit side.
    ''' </summary>
    Private mWarningMsg As String = "ไม่พบข้อมูลที่ต้องการโอน กรุณาค้นหาข้อมูลก่อน !"
    Private mWarningMsg1 As String = "ไม่พบข้อมูลที่ต้องการลบ โปรดตรวจสอบ !"
    Private mWarningMsg2 As String = "มีการโอนข้อมูลแล้วไม่สามารถโอนข้อมูลได้ โปรดตรวจสอบ !"
    Private mWarningMsg3 As String = "การโอนข้อมูลเสร็จสมบูรณ์"
    Private mWarningMsg4 As String = "มีบัญชีที่ไม่มีจำนวนเงินทั้งด้านเดบิตและเครดิต โปรดตรวจสอบ !"

    ''' <summary>
    ''' Generic not-found and duplicate-data warnings.
    ''' </summary>
    Private mNotFoundMsg As String = "ไม่พบช้อมูล โปรดตรวจสอบ !"
    Private mDupMsg As String = "ช้อมูลซ้ำ โปรดตรวจสอบ !"
    ''' <summary>
    ''' Thai text meaning "general journal".
    ''' </summary>
    Private mPart As String = "สมุดรายวันทั่วไป"

End Class
