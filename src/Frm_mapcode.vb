' Holds the controls and starting state of a Windows Forms window built from a toolbar, a tab page
' of text boxes and buttons, and a DevExpress grid whose columns carry account code, description,
' group, type and main-account fields. The constructor must run InitializeComponent before any
' control field is used, and Dispose releases the components container before the base form.
' Beside the controls sit Y/N permission and option flags, Thai prompt and warning texts, and two
' Decimal totals.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_mapcode
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents fields only hook up their Handles clauses once a control is assigned to them, so
    ''' nothing here reacts to events until InitializeComponent has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose (disposing = True), not from
            ' finalization, and it is skipped when no container was ever created.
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
    ''' Toolbar buttons for save, delete, clear, print, design and exit, split into groups by the
    ''' two separators.
    ''' </summary>
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDesign As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents LbDescription As System.Windows.Forms.Label
    Friend WithEvents TxtMapcode As System.Windows.Forms.TextBox
    Friend WithEvents BtnRemoveItem As System.Windows.Forms.Button
    Friend WithEvents LbMapcode As System.Windows.Forms.Label
    Friend WithEvents BtnAddItem As System.Windows.Forms.Button
    Friend WithEvents BtnSeekMapcode As System.Windows.Forms.Button
    Friend WithEvents TxtDescription2 As System.Windows.Forms.TextBox
    Friend WithEvents GridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView As DevExpress.XtraGrid.Views.Grid.GridView
    ''' <summary>
    ''' Repository items are the in-cell editors the grid columns use: calc edits for numbers,
    ''' button edits for lookups and combo boxes for fixed choices.
    ''' </summary>
    Friend WithEvents RpRoomcode As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RpRoomtypecode As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RpPrice As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents RpReducemoney As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents RpBotton As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RpReduceitemmoney As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RpPaxadult As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents RpPaxchild As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents RpExtrabedprice As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents RpSalestatus As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents TxtDescription1 As System.Windows.Forms.TextBox
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Grid columns that bind the account fields shown in the grid.
    ''' </summary>
    Friend WithEvents Acccode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Rp As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents RpAccsubcode As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RpAmount As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents Accdes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Accgroup As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemButtonEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RpAcctype As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents Acctype As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Accmaincode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Accmaindes As DevExpress.XtraGrid.Columns.GridColumn

    ''' <summary>
    ''' Permissions are kept as the strings "Y"/"N" rather than Boolean, so any check must compare
    ''' with the exact text "Y"; a lowercase "y" or an empty value is not equal to it.
    ''' </summary>
    Private mCanopen As String = "Y"                'ตอนนี้ให้ True ทั้งหมดก่อน

    Private mCanadd As String = "Y"
    Private mCanedit As String = "Y"
    Private mCandelete As String = "Y"
    Private mCanprint As String = "Y"
    Private mCandesign As String = "Y"

    Private mFormtext As String = ""

    ''' <summary>
    ''' These two options default to "N" and follow the same Y/N text rule as the permissions.
    ''' </summary>
    Private mChkrundoc As String = "N"
    Private mChkruntax As String = "N"

    Private mChkroom As String = "Y"
    ''' <summary>
    ''' A plain Boolean flag, unlike the string flags above, starting as False.
    ''' </summary>
    Private mChkLoop As Boolean = False
    Private mArcode As String = ""


    ''' <summary>
    ''' Reads "cannot manage the data because"; the trailing space lets a reason be appended
    ''' straight after it.
    ''' </summary>
    Private mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "
    ''' <summary>
    ''' Confirmation prompts asking whether to save, edit or delete this data.
    ''' </summary>
    Private mAddMsg As String = "ต้องการบันทึกข้อมูลนี้หรือไม่ ? "
    Private mEditMsg As String = "ต้องการแก้ไขข้อมูลนี้หรือไม่ ? "
    Private mDeleteMsg As String = "ต้องการลบข้อมูลนี้หรือไม่ ? "

    ''' <summary>
    ''' Warnings, in order: no chart-of-accounts code entered, duplicate account number, no account
    ''' number entered, no debit account, no credit account.
    ''' </summary>
    Private mWarningMsg1 As String = "ไม่มีการป้อนรหัสผังบัญชี โปรดตรวจสอบ !"
    Private mWarningMsg2 As String = "เลขที่บัญชีซ้ำ โปรดตรวจสอบ !"
    Private mWarningMsg3 As String = "ไม่มีการป้อนเลขที่บัญชี โปรดตรวจสอบ !"
    Private mWarningMsg4 As String = "ไม่มีบัญชีประเภทเดบิต โปรดตรวจสอบ!"
    Private mWarningMsg5 As String = "ไม่มีบัญชีประเภทเครดิต โปรดตรวจสอบ !"

    ''' <summary>
    ''' General "data not found" and "duplicate data" warnings.
    ''' </summary>
    Private mNotFoundMsg As String = "ไม่พบข้อมูล โปรดตรวจสอบ !"
    Private mDupMsg As String = "ข้อมูลซ้ำโปรดตรวจสอบ !"

    ''' <summary>
    ''' Decimal fields start at 0 in Visual Basic, so both totals are zero until code assigns them.
    ''' </summary>
    Private mTotalroomcost As Decimal
    Private mTotalmealcost As Decimal

End Class
