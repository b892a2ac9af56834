' Defines the designer-side half of a journal entry editing form. It holds the controls: header
' fields (ID, date, time, map code, descriptions, source and reference documents, a
' beginning-account combo), a DevExpress grid of account lines with debit and credit columns and
' in-place editors, debit and credit total boxes, add and remove line buttons, save and exit
' toolbar buttons, and a timer. Permission flags, a run-document flag and Thai user messages are
' kept as fields. The constructor only runs InitializeComponent.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_gjedit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' Child components are released only on an explicit Dispose call, and only if a
            ' container was created.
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
    ''' WithEvents lets handlers attach through Handles clauses. Friend makes each control reachable
    ''' from elsewhere in the same assembly.
    ''' </summary>
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TxtID As System.Windows.Forms.TextBox
    Friend WithEvents LbID As System.Windows.Forms.Label
    Friend WithEvents LbDays As System.Windows.Forms.Label
    Friend WithEvents LbMapcode As System.Windows.Forms.Label
    Friend WithEvents TxtMapcode As System.Windows.Forms.TextBox
    Friend WithEvents LbDescription As System.Windows.Forms.Label
    Friend WithEvents TxtDescription1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtDescription2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtSourcedoc As System.Windows.Forms.TextBox
    Friend WithEvents LbSourcedoc As System.Windows.Forms.Label
    Friend WithEvents LbRefdoc As System.Windows.Forms.Label
    Friend WithEvents TxtRefdoc As System.Windows.Forms.TextBox
    ''' <summary>
    ''' GridControl renders its data through GridView. The ID through Credit, Accmaincode and
    ''' Accmaindes fields are that view's columns.
    ''' </summary>
    Friend WithEvents GridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LbTotaldabit As System.Windows.Forms.Label
    ''' <summary>
    ''' Calculator editors show the debit and credit totals. mWarningMsg4 is the message for the
    ''' case where the two sides differ.
    ''' </summary>
    Friend WithEvents TxtTotaldabit As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LbTotalcredit As System.Windows.Forms.Label
    Friend WithEvents TxtTotalcredit As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents BtnRemoveItem As System.Windows.Forms.Button
    Friend WithEvents BtnAddItem As System.Windows.Forms.Button
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents TxtTimes As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents TxtDays As DevExpress.XtraEditors.DateEdit
    Friend WithEvents BtnSeekmapcode As System.Windows.Forms.Button
    Friend WithEvents ComboBeginacc As System.Windows.Forms.ComboBox
    Friend WithEvents LbBeginacc As System.Windows.Forms.Label
    Friend WithEvents ID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Item As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Acccode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Accdes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Accgroup As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Acctype As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Comments As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Dabit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Credit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BtnSeekrefdoc As System.Windows.Forms.Button
    ''' <summary>
    ''' Repository items are editors that grid cells can host in place. RpAcccode is a button-style
    ''' editor, and the other four are calculator editors.
    ''' </summary>
    Friend WithEvents RpDabitGL As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents RpCreditGL As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents Accmaincode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Accmaindes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RpAcccode As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RpDabit As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents RpCredit As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents Timer As System.Windows.Forms.Timer

    ''' <summary>
    ''' Permission flags are "Y"/"N" strings, not Booleans, and each defaults to "Y".
    ''' </summary>
    Private mCanopen As String = "Y"
    Private mCanadd As String = "Y"
    Private mCanedit As String = "Y"
    Private mCandelete As String = "Y"
    Private mCanprint As String = "Y"
    Private mCandesign As String = "Y"
    Private mFormtext As String = ""
    Private mFormname As String = ""

    ''' <summary>
    ''' mChkrundoc is another "Y"/"N" string flag and defaults to "N". mChkLoop is declared with Dim
    ''' at class level, which makes it Private.
    ''' </summary>
    Private mChkrundoc As String = "N"
    Dim mChkLoop As Boolean = False

    ''' <summary>
    ''' Thai text for "cannot handle the data because". It ends in a space so that a reason can be
    ''' appended after it.
    ''' </summary>
    Private mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "
    ''' <summary>
    ''' Confirmation prompts asking whether to save, edit or delete the data.
    ''' </summary>
    Private mAddMsg As String = "ต้องการบันทึกข้อมูลนี้หรือไม่ ? "
    Private mEditMsg As String = "ต้องการแก้ไขข้อมูลนี้หรือไม่ ? "
    Private mDeleteMsg As String = "ต้องการลบข้อมูลนี้หรือไม่ ? "

    ''' <summary>
    ''' Thai validation warnings: no document number, no account lines, nothing posted to the
    ''' ledger, unequal debit and credit amounts, and an account with neither a debit nor a credit
    ''' amount.
    ''' </summary>
    Private mWarningMsg1 As String = "ไม่มีการป้อนเลขที่เอกสารโปรดตรวจสอบ !"
    Private mWarningMsg2 As String = "ไม่มีการป้อนรายการบัญชี โปรดตรวจสอบ !"
    Private mWarningMsg3 As String = "ไม่มีการผ่านรายการไปยังบัญชีแยกประเภท โปรดตรวจสอบ !"
    Private mWarningMsg4 As String = "จำนวนเงินด้านเดบิตและด้านเครดิตไม่เท่ากัน โปรดตรวจสอบ !"
    Private mWarningMsg5 As String = "มีบัญชีที่ไม่มีจำนวนเงินทั้งด้านเดบิตและเครดิต โปรดตรวจสอบ !"

    ''' <summary>
    ''' Messages for data not found, duplicate data, duplicate account number, and a request to
    ''' record the entry split per item.
    ''' </summary>
    Private mNotFoundMsg As String = "ไม่พบช้อมูล โปรดตรวจสอบ !"
    Private mDupMsg As String = "ข้อมูลซ้ำ โปรดตรวจสอบ !"
    Private mDupaccMsg As String = "เลขบัญชีซ้ำ โปรดตรวจสอบ !"
    Private mSplitMsg As String = "กรุณาทำการบันทึกบัญชีแยกรายตัว โปรดตรวจสอบ !"

    ''' <summary>
    ''' Prompt asking the user to enter an amount.
    ''' </summary>
    Private mSingleaccMsg As String = "กรุณากรอกจำนวนเงิน"

    ''' <summary>
    ''' The control fields have no initializers, so any code that uses them must run after this
    ''' InitializeComponent call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
