' Declares the fields of the partial form class Frm_gj and builds its controls when constructed.
' The fields include grid columns, a print-type combo box with its label, Y/N permission flags and
' the Thai message text. When the form is disposed, it releases its component container before
' handing off to the base form.
Imports Microsoft.Win32
Imports MySql.Data.MySqlClient
Imports Stimulsoft.Report
Imports Stimulsoft.Report.Components
Imports Stimulsoft.Base
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_gj
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The columns come in code/description pairs, with a second pair suffixed GL.
    ''' </summary>
    Friend WithEvents Accmaincode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Accmaindes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AccmaincodeGL As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AccmaindesGL As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ComboPrinttype As System.Windows.Forms.ComboBox
    Friend WithEvents LbPrinttype As System.Windows.Forms.Label

    ''' <summary>
    ''' Flags are stored as the strings "Y" or "N", not Booleans, and each permission here starts as
    ''' "Y", allowing every action.
    ''' </summary>
    Dim mCanopen As String = "Y"
    Dim mCanadd As String = "Y"
    Dim mCanedit As String = "Y"
    Dim mCandelete As String = "Y"
    Dim mCanprint As String = "Y"
    Dim mCandesign As String = "Y"
    Dim mFormtext As String = ""
    Dim mFormname As String = ""
    ''' <summary>
    ''' mChkrundoc is the one string flag here that starts as "N" instead of "Y".
    ''' </summary>
    Dim mChkrundoc As String = "N"
    Dim mChkLoop As Boolean = False
    ''' <summary>
    ''' mErrorMsg ends with a space, so any text appended to it stays separated from the prefix.
    ''' </summary>
    Dim mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "
    Dim mAddMsg As String = "ต้องการบันทึกข้อมูลนี้หรือไม่ ? "
    Dim mEditMsg As String = "ต้องการแก้ไขข้อมูลนี้หรือไม่ ? "
    Dim mDeleteMsg As String = "ต้องการลบข้อมูลนี้หรือไม่ ? "
    Dim mWarningMsg1 As String = "ไม่มีการป้อนเลขที่เอกสารโปรดตรวจสอบ !"
    Dim mWarningMsg2 As String = "ไม่มีการป้อนรายการบัญชี โปรดตรวจสอบ !"
    Dim mWarningMsg3 As String = "ไม่มีการผ่านรายการไปยังบัญชีแยกประเภท โปรดตรวจสอบ !"
    Dim mWarningMsg4 As String = "จำนวนเงินด้านเดบิตและด้านเครดิตไม่เท่ากัน โปรดตรวจสอบ !"
    Dim mWarningMsg5 As String = "มีบัญชีที่ไม่มีจำนวนเงินทั้งด้านเดบิตและเครดิต โปรดตรวจสอบ !"
    Dim mNotFoundMsg As String = "ไม่พบช้อมูล โปรดตรวจสอบ !"
    Dim mDupMsg As String = "ข้อมูลซ้ำ โปรดตรวจสอบ !"
    Dim mDupaccMsg As String = "เลขบัญชีซ้ำ โปรดตรวจสอบ !"
    Dim mSplitMsg As String = "กรุณาทำการบันทึกบัญชีแยกรายตัว โปรดตรวจสอบ !"
    Dim mSingleaccMsg As String = "กรุณากรอกจำนวนเงิน"
    Dim mPart As String = "สมุดรายวันทั่วไป"

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents control fields exist before anything
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component container
        ' throws.
        Try
            ' When disposing is False, the call comes from finalization, so the managed container
            ' is left alone. A container that is Nothing is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
