Imports System.IO

''' <summary>
''' Edits the language file Language\&lt;form name&gt;.ns of the form named in myFormParameterStrA:
''' one line per text, as the form's SetLanguage reads them. Save (F2) writes the file; the form
''' shows the new texts at its next Load.
''' </summary>
Public Class Frm_language
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip As New ToolStrip
    Friend WithEvents ToolStripSave As New ToolStripButton("บันทึก (F2)")
    Friend WithEvents ToolStripExit As New ToolStripButton("ออก (F9)")
    Friend WithEvents TxtLanguage As New TextBox
    Dim mFilename As String = ""

    Public Sub New()
        Me.Name = "Frm_language"
        Me.Text = "แก้ไขภาษา"
        Me.KeyPreview = True
        Me.StartPosition = FormStartPosition.Manual
        Me.ClientSize = New Size(760, 520)
        ToolStrip.Items.AddRange(New ToolStripItem() {ToolStripSave, ToolStripExit})
        TxtLanguage.Multiline = True
        TxtLanguage.ScrollBars = ScrollBars.Both
        TxtLanguage.WordWrap = False
        TxtLanguage.Dock = DockStyle.Fill
        Controls.Add(TxtLanguage)
        Controls.Add(ToolStrip)
    End Sub

    Private Sub Frm_language_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mFilename = Application.StartupPath & "\Language\" & myFormParameterStrA & ".ns"
        Me.Text = Me.Text & " - " & myFormParameterStrA
        If File.Exists(mFilename) Then TxtLanguage.Text = File.ReadAllText(mFilename)
    End Sub

    Private Sub SaveData()
        Directory.CreateDirectory(Path.GetDirectoryName(mFilename))
        ' A blank line ends the reading of the file, so blank lines are dropped.
        Dim mLines As New List(Of String)
        For Each mLine As String In TxtLanguage.Lines
            If Trim(mLine).Length > 0 Then mLines.Add(mLine)
        Next
        File.WriteAllLines(mFilename, mLines)
        Me.Close()
    End Sub

    Private Sub ToolStripSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripSave.Click
        SaveData()
    End Sub

    Private Sub ToolStripExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripExit.Click
        Me.Close()
    End Sub

    Private Sub Frm_language_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then SaveData()
        If e.KeyCode = Keys.F9 Then Me.Close()
    End Sub
End Class
