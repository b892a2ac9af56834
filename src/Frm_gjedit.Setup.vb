' Loading the form passes it, its tab control and its grid to CreateLanguageFileWithGrid, then
' applies the language file, records the caption, runs CleckPermission and clears the inputs.
' SetLanguage reads a comma-separated file named after the form from the Language folder under the
' startup path. It sends each line to a ShowLang helper chosen by its first field, and keeps
' message texts in form fields for later prompts.
Imports MySql.Data.MySqlClient
Imports System
Imports System.IO

Partial Public Class Frm_gjedit
    Inherits System.Windows.Forms.Form

    Private Sub Frm_gjedit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CreateLanguageFileWithGrid(Me, TabControl, GridControl)
        SetLanguage()

        ' Taken after SetLanguage, so these hold whatever caption the language file left on the
        ' form.
        mFormtext = Me.Text
        mFormname = Me.Text
        CleckPermission()
        ClearText()
    End Sub
#Region "Function And Sub from Language file"
    Private Sub SetLanguage()
        Dim mFilename As String

        mFilename = Application.StartupPath & "\Language\" & Me.Name & ".ns"
        ' Without the file, the designer texts and the message fields stay as they were, and the
        ' combo is not cleared.
        If Not File.Exists(mFilename) Then
            Exit Sub
        End If
        ComboBeginacc.Items.Clear()
        Dim objReader As StreamReader
        objReader = File.OpenText(mFilename)
        Dim mRecord As String
        Dim mParts() As String
        Dim mOprt As String
        Try
            'Read the first line from the file.
            mRecord = objReader.ReadLine()
            'Loop through the file until end of file
            Do Until mRecord Is Nothing
                ' A line such as "MSG,ADD,..." splits into a type code in part 0, with the rest
                ' passed whole to the helper.
                mParts = Split(mRecord, ",")
                mOprt = Trim(mParts(0))
                '------------------------------------------------------
                If mOprt = "LAB" Or mOprt = "BTN" Or mOprt = "CKB" Or mOprt = "TOT" Or mOprt = "GRB" Or mOprt = "TAB" Then
                    Call ShowLangText(Me, TabControl, ToolTip, mParts)
                End If
                If mOprt = "RBT" Then
                    Call ShowLangRadio(Me, TabControl, mParts)
                End If
                If mOprt = "CMB" Then
                    Call ShowLangCombo(Me, TabControl, mParts)
                End If
                If mOprt = "FRM" Then
                    Call ShowLangForm(Me, mParts)
                End If
                If mOprt = "TST" Or mOprt = "TSP" Then
                    Call ShowLangToolStrip(Me, mParts)
                End If
                If mOprt = "GRD" Then
                    Call ShowLangGrid(Me, GridView, mParts)
                End If
                If mOprt = "MSG" Then
                    ' The second field picks the message field. Unknown keys are ignored, and a
                    ' repeated key overwrites the earlier text.
                    If mParts(1) = "ADD" Then mAddMsg = ShowLangMSG(mParts(1), mParts)
                    If mParts(1) = "EDT" Then mEditMsg = ShowLangMSG(mParts(1), mParts)
                    If mParts(1) = "DEL" Then mDeleteMsg = ShowLangMSG(mParts(1), mParts)
                    If mParts(1) = "WAN1" Then mWarningMsg1 = ShowLangMSG(mParts(1), mParts)
                    If mParts(1) = "WAN2" Then mWarningMsg2 = ShowLangMSG(mParts(1), mParts)
                    If mParts(1) = "WAN3" Then mWarningMsg3 = ShowLangMSG(mParts(1), mParts)
                    If mParts(1) = "WAN4" Then mWarningMsg4 = ShowLangMSG(mParts(1), mParts)
                    If mParts(1) = "WAN5" Then mWarningMsg5 = ShowLangMSG(mParts(1), mParts)
                    If mParts(1) = "DUP" Then mDupMsg = ShowLangMSG(mParts(1), mParts)
                    If mParts(1) = "DUPA" Then mDupaccMsg = ShowLangMSG(mParts(1), mParts)
                    If mParts(1) = "SPM" Then mSplitMsg = ShowLangMSG(mParts(1), mParts)
                    If mParts(1) = "SLM" Then mSingleaccMsg = ShowLangMSG(mParts(1), mParts)
                    If mParts(1) = "NFD" Then mNotFoundMsg = ShowLangMSG(mParts(1), mParts)
                    If mParts(1) = "ERR" Then mErrorMsg = ShowLangMSG(mParts(1), mParts)

                End If

                '-----------------------------------------------------------
                mRecord = objReader.ReadLine
                ' The first blank or whitespace-only line ends reading, so later lines are
                ' skipped. At end of file ReadLine returns Nothing, which Trim turns into an empty
                ' string, so this also ends the loop.
                If Trim(mRecord).Length = 0 Then Exit Do
            Loop
            objReader.Close()
        Finally
            ' This runs even when a helper throws partway through the file, so the reader is still
            ' released.
            If Not objReader Is Nothing Then
                objReader.Dispose()
            End If

        End Try
    End Sub

#End Region
End Class
