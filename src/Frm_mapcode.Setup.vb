' Localizes the map code form from a per-form text file when it loads. The Load handler applies
' the language before it records the form caption, checks permissions and clears inputs.
' SetLanguage reads the form's .ns file line by line and splits each line on commas. The first
' field sends the line to a shared handler for labels, buttons, radio buttons, combo boxes, tool
' strips, grid columns or the form itself. MSG lines instead fill the form's message fields.
Imports System.IO

Partial Public Class Frm_mapcode
    Inherits System.Windows.Forms.Form

    Private Sub Frm_mapcode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateLanguageFileWithGrid(Me, TabControl, GridControl)
        Call SetLanguage()
        ' This runs after SetLanguage, so mFormtext holds the caption as it stands once the
        ' language file is applied.
        mFormtext = Me.Text
        Call CleckPermission()
        Call ClearText()
    End Sub

    Private Sub SetLanguage()
        Dim strPartname As String
        Dim FileName As String
        Dim objSearch As StreamReader
        Dim objGroup() As String
        Dim strKeyWord As String
        ' The path comes from the form's Name, e.g. StartupPath\Language\Frm_mapcode.ns. If the
        ' file is absent nothing changes: controls keep their designer text and message fields
        ' keep their values.
        FileName = Application.StartupPath & "\Language\" & Me.Name & ".ns"
        Dim IsFileExists = File.Exists(FileName)
        If Not IsFileExists Then
        Else
            objSearch = File.OpenText(FileName)
            Try
                strPartname = objSearch.ReadLine()
                Do While Not strPartname Is Nothing
                    ' The split has no quoting, so text that contains a comma spans several
                    ' fields. Only the first field is trimmed.
                    objGroup = Split(strPartname, ",")
                    strKeyWord = Trim(objGroup(0))
                    If strKeyWord = "LAB" Or strKeyWord = "BTN" Or strKeyWord = "CHB" Or strKeyWord = "TOT" Or strKeyWord = "GRB" Or strKeyWord = "TAB" Then 'Label
                        Call ShowLangText(Me, TabControl, ToolTip, objGroup)
                    End If
                    If strKeyWord = "RBT" Then 'Radio
                        Call ShowLangRadio(Me, TabControl, objGroup)
                    End If
                    If strKeyWord = "FRM" Then 'Form
                        Call ShowLangForm(Me, objGroup)
                    End If
                    If strKeyWord = "CMB" Then 'Combobox
                        Call ShowLangCombo(Me, TabControl, objGroup)
                    End If
                    If strKeyWord = "TST" Or strKeyWord = "TSP" Then 'ToolStrip
                        Call ShowLangToolStrip(Me, objGroup)
                    End If

                    If strKeyWord = "GRD" Then 'Grid
                        Call ShowLangGrid(Me, GridView, objGroup)
                    End If

                    ' The second field picks which message field is set, e.g. "MSG,DUP,..." fills
                    ' mDupMsg. Unknown codes are ignored, and a MSG line needs at least two
                    ' fields.
                    If strKeyWord = "MSG" Then 'Message
                        If objGroup(1) = "ADD" Then
                            mAddMsg = ShowLangMSG(objGroup(1), objGroup)
                        End If
                        If objGroup(1) = "EDT" Then
                            mEditMsg = ShowLangMSG(objGroup(1), objGroup)
                        End If
                        If objGroup(1) = "DEL" Then
                            mDeleteMsg = ShowLangMSG(objGroup(1), objGroup)
                        End If
                        If objGroup(1) = "WAN1" Then
                            mWarningMsg1 = ShowLangMSG(objGroup(1), objGroup)
                        End If
                        If objGroup(1) = "WAN2" Then
                            mWarningMsg2 = ShowLangMSG(objGroup(1), objGroup)
                        End If
                        If objGroup(1) = "WAN3" Then
                            mWarningMsg3 = ShowLangMSG(objGroup(1), objGroup)
                        End If
                        If objGroup(1) = "WAN4" Then
                            mWarningMsg4 = ShowLangMSG(objGroup(1), objGroup)
                        End If
                        If objGroup(1) = "WAN5" Then
                            mWarningMsg5 = ShowLangMSG(objGroup(1), objGroup)
                        End If
                        If objGroup(1) = "DUP" Then
                            mDupMsg = ShowLangMSG(objGroup(1), objGroup)
                        End If
                        If objGroup(1) = "NFD" Then
                            mNotFoundMsg = ShowLangMSG(objGroup(1), objGroup)
                        End If
                        If objGroup(1) = "ERR" Then
                            mErrorMsg = ShowLangMSG(objGroup(1), objGroup)
                        End If
                    End If
                    strPartname = objSearch.ReadLine()
                    ' Trim of Nothing gives an empty string, so reading stops at end of file and
                    ' also at the first blank line. Lines after a blank line are never read.
                    If Trim(strPartname).Length = 0 Then
                        Exit Do
                    End If
                Loop
                objSearch.Close()
            Finally
                ' This runs even when a handler throws, so the reader is released while the
                ' exception still reaches Load.
                If Not objSearch Is Nothing Then objSearch.Dispose()
            End Try
        End If
    End Sub

End Class
