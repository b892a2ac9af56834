Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports Stimulsoft.Report

Public Class Frm_usercode
    ''' <summary>
    ''' Permission flags for this form, filled from the Permission table by CleckPermission. Every
    ''' check in the form compares against "N" only, so the default "Y", a missing permission row or
    ''' any other stored value leaves the action allowed.
    ''' </summary>
    Dim mCanopen As String = "Y"
    Dim mCanadd As String = "Y"
    Dim mCanedit As String = "Y"
    Dim mCandelete As String = "Y"
    Dim mCanprint As String = "Y"
    Dim mCandesign As String = "Y"
    ''' <summary>
    ''' Base window caption, taken in Load after the language file has been applied. SetMode always
    ''' builds the Add or Edit caption from this value rather than from the current Text, so the
    ''' mode marker does not pile up across mode changes.
    ''' </summary>
    Dim mFormtext As String = ""
    ''' <summary>
    ''' Raw picture bytes of the record last shown by ShowUsercode. AddData and EditData write these
    ''' back when the picture box holds an image but no new file was chosen. ClearText does not
    ''' reset this field, only ShowUsercode replaces it.
    ''' </summary>
    Dim mByteToedit() As Byte
    ''' <summary>
    ''' Full path of a picture chosen with BtnAddPicture. A non-blank value makes the next save read
    ''' the file's bytes from disk instead of using mByteToedit. ClearText and BtnRemovePicture
    ''' empty it.
    ''' </summary>
    Dim mPathfile As String = ""
    ''' <summary>
    ''' Default dialog texts. SetLanguage replaces each one when the language file has a matching
    ''' MSG line, and mErrorMsg is put in front of the exception text in every catch block of the
    ''' form.
    ''' </summary>
    Dim mErrorMsg As String = "ไม่สามารถจัดการข้อมูล เนื่องจาก "
    Dim mAddMsg As String = "ต้องการบันทึกข้อมูลนี้หรือไม่ ? "
    Dim mEditMsg As String = "ต้องการแก้ไขข้อมูลนี้หรือไม่ ? "
    Dim mDeleteMsg As String = "ต้องการลบข้อมูลนี้หรือไม่ ? "
    Dim mWarningMsg As String = "ไม่มีการป้อนข้อมูลโปรดตรวจสอบ !"
    Dim mNotFoundMsg As String = "ไม่พบข้อมูล โปรดตรวจสอบ !"
    Dim mDupMsg As String = "ข้อมูลซ้ำ โปรดตรวจสอบ !"

    Private Sub Frm_usercode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The language file is applied first so that a translated caption is already in Text when
        ' mFormtext is taken from it just below.
        CreateLanguageFileNoGrid(Me, TabControl)
        SetLanguage()

        mFormtext = Text

        ' Permissions are read before ClearText, so the toolbar is already restricted when the
        ' empty Add-mode form first appears.
        Call CleckPermission()
        Call ClearText()
    End Sub

    Private Sub SetLanguage()
        ' The language file is named after the form's Name with an ".ns" extension, in the
        ' Language folder under the start-up path. When it is absent the built-in texts and
        ' captions stay as they are.
        Dim FILE_NAME As String = Application.StartupPath & "\Language\" + Name + ".ns"
        If System.IO.File.Exists(FILE_NAME) = False Then
            Exit Sub
        End If

        Dim sLine As String = ""
        Dim arrText() As String

        Using objReader As System.IO.StreamReader = System.IO.File.OpenText(FILE_NAME)
            ' The Prguser combo's items are emptied once the file is known to exist. ClearText
            ' later sets SelectedIndex 0, so the combo must hold at least one item again by then.
            ComboPrguser.Items.Clear()
            sLine = objReader.ReadLine()
            Do While Not sLine Is Nothing

                ' Each line is comma-separated, and its first field is a tag that picks the helper
                ' applying the rest of the line. For example, a line starting with "BTN" goes to
                ' ShowLangText and one starting with "FRM" goes to ShowLangForm. Tags not listed
                ' here are ignored.
                arrText = Split(sLine, ",")
                Dim mTranslevel As String = Trim(arrText(0))

                If mTranslevel = "LAB" Or mTranslevel = "BTN" Or mTranslevel = "CHB" Or mTranslevel = "TOT" Or mTranslevel = "GRB" Or mTranslevel = "TAB" Then
                    Call ShowLangText(Me, TabControl, ToolTip, arrText)
                End If

                If mTranslevel = "RBT" Then
                    Call ShowLangRadio(Me, TabControl, arrText)
                End If

                If mTranslevel = "CMB" Then
                    Call ShowLangCombo(Me, TabControl, arrText)
                End If

                If mTranslevel = "FRM" Then
                    Call ShowLangForm(Me, arrText)
                End If

                If mTranslevel = "TST" Or mTranslevel = "TSP" Then
                    Call ShowLangToolStrip(Me, arrText)
                End If

                ' For MSG lines the second field names the message to replace: ADD, EDT, DEL, WAN,
                ' DUP, NFD or ERR. Such a line must therefore have at least two fields. Its text
                ' comes back from ShowLangMSG.
                If mTranslevel = "MSG" Then
                    If arrText(1) = "ADD" Then
                        mAddMsg = ShowLangMSG(arrText(1), arrText)
                    End If
                    If arrText(1) = "EDT" Then
                        mEditMsg = ShowLangMSG(arrText(1), arrText)
                    End If
                    If arrText(1) = "DEL" Then
                        mDeleteMsg = ShowLangMSG(arrText(1), arrText)
                    End If
                    If arrText(1) = "WAN" Then
                        mWarningMsg = ShowLangMSG(arrText(1), arrText)
                    End If
                    If arrText(1) = "DUP" Then
                        mDupMsg = ShowLangMSG(arrText(1), arrText)
                    End If
                    If arrText(1) = "NFD" Then
                        mNotFoundMsg = ShowLangMSG(arrText(1), arrText)
                    End If
                    If arrText(1) = "ERR" Then
                        mErrorMsg = ShowLangMSG(arrText(1), arrText)
                    End If
                End If

                ' Reading stops at end of file or at the first blank or whitespace-only line, and
                ' lines after a blank line are never applied. VB's Trim turns Nothing into an
                ' empty string, so end of file also leaves the loop through this test.
                sLine = objReader.ReadLine()
                If Trim(sLine).Length = 0 Then Exit Do
            Loop
            objReader.Close()
        End Using
    End Sub

    Private Function ParamMark(ByVal mParamName As String) As String
        If myDatabasetype = 0 Then Return "?"
        Return "@" & mParamName
    End Function

    ''' <summary>
    ''' Looks up the current user's rights for this form in the Permission table, keyed by
    ''' myUserCode and the form's Name. It copies the six flags and disables the matching toolbar
    ''' buttons.
    ''' </summary>
    Private Sub CleckPermission()
        ' Chooses the connection and command classes from myDatabasetype: 0 is OleDb, 1 is
        ' SqlClient and 2 is MySQL. Any other value leaves the shared myConn and myCmd as they
        ' were. The same selection opens every data method in this form.
        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
                myCmd = New OleDbCommand
            Case 1
                myConn = New SqlConnection
                myCmd = New SqlCommand
            Case 2
                myConn = New MySqlConnection
                myCmd = New MySqlCommand
        End Select
        Dim mySQLS As String = ""
        Dim mUserform As String
        mUserform = Me.Name
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            mySQLS = "Select * From Permission Where Usercode=" & ParamMark("Usercode") & " "
            mySQLS = mySQLS & "And Formname=" & ParamMark("Formname")
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLS
                .Connection = myConn
                ' Parameters are added in the same order as the placeholders, Usercode then
                ' Formname, so that the positional OleDb binding lines up.
                .Parameters.AddWithValue("@Usercode", myUserCode)
                .Parameters.AddWithValue("@Formname", mUserform)
                mySqldr = .ExecuteReader
            End With
            ' Only the first matching row is used. When no row exists, all six flags keep their
            ' "Y" defaults and no button is disabled.
            mySqldr.Read()
            If mySqldr.HasRows = True Then
                mCanopen = mySqldr.Item("Canopen").ToString.ToUpper
                mCanadd = mySqldr.Item("Canadd").ToString.ToUpper
                mCanedit = mySqldr.Item("Canedit").ToString.ToUpper
                mCandelete = mySqldr.Item("Candelete").ToString.ToUpper
                mCanprint = mySqldr.Item("Canprint").ToString.ToUpper
                mCandesign = mySqldr.Item("Candesign").ToString.ToUpper

                ' Save stays enabled while either adding or editing is allowed. AddData and
                ' EditData each check their own flag again, so the denied one still does nothing.
                If mCanadd = "N" And mCanedit = "N" Then ToolStripSave.Enabled = False
                If mCandelete = "N" Then ToolStripDel.Enabled = False
                If mCanprint = "N" Then ToolStripPrint.Enabled = False
                If mCandesign = "N" Then ToolStripDesign.Enabled = False
                ' A user without open rights gets the form closed through BeginInvoke. The close
                ' is queued and runs from the message loop after Load has finished, rather than in
                ' the middle of it.
                If mCanopen = "N" Then
                    myConn.Close()
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                End If
            End If
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
            Exit Sub
        End Try
    End Sub

    Private Sub ToolStripClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripClear.Click
        Call ClearText()
    End Sub

    ''' <summary>
    ''' Resets the form to an empty record in Add mode. The old picture is disposed before it is
    ''' dropped so its image resources are freed. mPathfile is emptied so that a later save does not
    ''' reread a file chosen earlier. Combo index 0 is the choice that AddData and EditData write as
    ''' 'Y'.
    ''' </summary>
    Private Sub ClearText()
        Text = SetMode(mFormtext, "Add")

        If Not Picture.Image Is Nothing Then
            Picture.Image.Dispose()
            Picture.Image = Nothing
        End If

        TxtUsercode.Text = ""
        TxtUsertitle.Text = ""
        TxtUsername.Text = ""
        TxtUsernickname.Text = ""
        TxtDepart.Text = ""
        TxtPositions.Text = ""
        TxtUseraddr1.Text = ""
        TxtUseraddr2.Text = ""
        TxtUsertel.Text = ""
        TxtUserfax.Text = ""
        TxtUsermail.Text = ""
        TxtUserwebsite.Text = ""
        ComboPrguser.SelectedIndex = 0
        TxtPasswords.Text = ""
        mPathfile = ""
        TxtUsercode.Focus()
    End Sub

    ''' <summary>
    ''' Enter and Down move focus forward by sending Tab, and Up sends Shift+Tab ("+" means Shift in
    ''' SendKeys). Each of these returns at once, so none of the function-key shortcuts below is
    ''' tested for them.
    ''' </summary>
    Private Sub Frm_usercode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.SendWait("{Tab}")
            Exit Sub
        End If

        If e.KeyCode = Keys.Down Then
            SendKeys.SendWait("{Tab}")
            Exit Sub
        End If

        If e.KeyCode = Keys.Up Then
            SendKeys.SendWait("+{Tab}")
            Exit Sub
        End If

        ' F2 saves, F3 deletes, F4 clears, F5 previews the report, F6 opens the report designer
        ' and F9 closes the form. F12 flips the mode marker in the caption through SwitchMode, and
        ' that marker decides whether F2 adds or edits.
        If e.KeyCode = Keys.F2 Then
            Call SaveData()
        End If
        If e.KeyCode = Keys.F3 Then
            Call DeleteData()
        End If
        If e.KeyCode = Keys.F4 Then
            Call ClearText()
        End If
        If e.KeyCode = Keys.F5 Then
            Call PrintData("P")
        End If
        If e.KeyCode = Keys.F6 Then
            Call PrintData("D")
        End If
        If e.KeyCode = Keys.F9 Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F12 Then
            Text = SwitchMode(Text)
        End If

        ' Ctrl+L opens the language editor for this form unless myVersion is "SS". The form's Name
        ' is handed over in the shared myFormParameterStrA, the same variable the seek window uses
        ' to return a chosen code.
        If e.Control = True And e.KeyCode = Keys.L Then
            If myVersion <> "SS" Then
                myFormParameterStrA = Me.Name
                Dim ShowFrmlanguage As Frm_language = New Frm_language
                ShowFrmlanguage.Location = New Point(129, 101)
                ShowFrmlanguage.ShowDialog()
                ShowFrmlanguage.Dispose()
            End If
        End If
    End Sub

    Private Sub Frm_usercode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' KeyDown has already turned Enter into a Tab, so the Enter character is marked handled to
        ' keep it from reaching the focused control.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub ToolStripExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns a database blob into an Image. Image.FromStream needs its stream to stay open for the
    ''' image's whole life, so the decoded image is copied into a new Bitmap. That copy stays valid
    ''' after the MemoryStream and the temporary image are disposed. The argument must be a Byte
    ''' array, or the CType cast throws.
    ''' </summary>
    Private Shared Function ConvertToImage(ByVal imageObj As Object) As Image
        Dim myByte As Byte() = CType(imageObj, Byte())
        Using ms As New MemoryStream(myByte)
            Using img As Image = Image.FromStream(ms)
                Return New Bitmap(img)
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Leaving the code box with any text looks that code up. An existing code loads the record and
    ''' switches the form to Edit mode. An unknown code only clears the picture and keeps the typed
    ''' fields and the current mode.
    ''' </summary>
    Private Sub TxtUsercode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtUsercode.Leave
        If TxtUsercode.Text.Length > 0 Then
            Call ShowUsercode(TxtUsercode.Text)
        End If
    End Sub

    ''' <summary>
    ''' The seek window is expected to leave the chosen code in myFormParameterStrA. A blank value
    ''' means nothing was picked, and the form is left alone.
    ''' </summary>
    Private Sub BtnSeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSeek.Click
        Dim SeekWindow As Frm_seekusercode = New Frm_seekusercode
        SeekWindow.Location = New Point(129, 101)
        SeekWindow.ShowDialog(Me)
        If Trim(myFormParameterStrA).Length > 0 Then
            Call ShowUsercode(myFormParameterStrA)
        End If
    End Sub

    ''' <summary>
    ''' Loads one Usercode row into the form. The picture is cleared before anything else, even when
    ''' SeekCode is empty or no row matches. A failed lookup therefore keeps the text fields but
    ''' empties the picture box.
    ''' </summary>
    Private Sub ShowUsercode(ByVal SeekCode As String)
        Call ClearPicture()
        Dim myBmpportrait As Object
        Dim mySQLS As String = ""
        If SeekCode.Length = 0 Then Exit Sub
        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
                myCmd = New OleDbCommand
            Case 1
                myConn = New SqlConnection
                myCmd = New SqlCommand
            Case 2
                myConn = New MySqlConnection
                myCmd = New MySqlCommand
        End Select
        mySQLS = ""
        Try
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            mySQLS = "Select * From Usercode Where Usercode=" & ParamMark("Usercode")
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLS
                .Connection = myConn
                .Parameters.AddWithValue("@Usercode", SeekCode)
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            ' A found row switches the caption to Edit mode, so that SaveData then routes F2 and
            ' the Save button to EditData.
            If mySqldr.HasRows = True Then
                Text = SetMode(mFormtext, "Edit")
                TxtUsercode.Text = mySqldr.Item("Usercode")
                TxtUsertitle.Text = mySqldr.Item("Usertitle")
                TxtUsername.Text = mySqldr.Item("Username")
                TxtUsernickname.Text = mySqldr.Item("Usernickname")
                TxtUseraddr1.Text = mySqldr.Item("Useraddr1")
                TxtUseraddr2.Text = mySqldr.Item("Useraddr2")
                TxtUsertel.Text = mySqldr.Item("Usertel")
                TxtUserfax.Text = mySqldr.Item("Userfax")
                TxtUsermail.Text = mySqldr.Item("Usermail")
                TxtUserwebsite.Text = mySqldr.Item("Userwebsite")
                TxtDepart.Text = mySqldr.Item("Depart")
                TxtPasswords.Text = mySqldr.Item("Passwords")
                TxtPositions.Text = mySqldr.Item("Positions")
                ' A NULL picture column shows no image. Otherwise the raw bytes are kept in
                ' mByteToedit for a later save. They are only decoded into the picture box when
                ' the byte at index 1 is greater than zero.
                If IsDBNull(mySqldr.Item("Userpicture")) Then
                    Picture.Image = Nothing
                Else
                    myBmpportrait = New Object
                    myBmpportrait = mySqldr.Item("Userpicture")
                    mByteToedit = mySqldr.Item("Userpicture")
                    If myBmpportrait(1) > 0 Then
                        Picture.Image = ConvertToImage(myBmpportrait)
                    Else
                        Picture.Image = Nothing
                    End If
                End If
                ' The Prguser column maps "Y" to combo index 0 and "N" to index 1. Any other value
                ' leaves the current selection unchanged.
                If mySqldr.Item("Prguser") = "Y" Then
                    ComboPrguser.SelectedIndex = 0
                ElseIf mySqldr.Item("Prguser") = "N" Then
                    ComboPrguser.SelectedIndex = 1
                End If
                mySqldr.Close()
            End If
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            myConn.Close()
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Disposes and removes the displayed picture. This releases the old image, and for a
    ''' file-loaded image the file it holds open, before a new one is shown or the record changes.
    ''' </summary>
    Private Sub ClearPicture()
        If Not Picture.Image Is Nothing Then
            Picture.Image.Dispose()
            Picture.Image = Nothing
        End If
    End Sub

    Private Sub ToolStripSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSave.Click
        Call SaveData()
    End Sub

    ''' <summary>
    ''' Chooses add or edit from the mode marker in the caption. ChkMode gives "A" after ClearText,
    ''' AddData, EditData or DeleteData have set Add mode, and something else after ShowUsercode has
    ''' switched to Edit. Nothing happens when both adding and editing are denied.
    ''' </summary>
    Private Sub SaveData()
        If mCanadd = "N" And mCanedit = "N" Then
            Exit Sub
        End If

        If ChkMode(Text) = "A" Then
            Call AddData()
        Else
            Call EditData()
        End If
    End Sub

    ''' <summary>
    ''' Inserts a new user inside one transaction. It checks that the code is not yet taken, inserts
    ''' the text columns, then writes the picture column with a separate update. Both steps commit
    ''' together or roll back together.
    ''' </summary>
    Private Sub AddData()
        Dim mySQLS As String = ""
        If mCanadd = "N" Then Exit Sub
        If TxtUsercode.Text.Length = 0 Then
            MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show(mAddMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
                myCmd = New OleDbCommand
                ' myDbType holds a value of the provider's parameter-type enumeration. The picture
                ' branches below read the matching member from it: Binary for OleDb, image for
                ' SqlClient and LongBlob for MySQL.
                myDbType = New OleDbType
            Case 1
                myConn = New SqlConnection
                myCmd = New SqlCommand
                myDbType = New SqlDbType
            Case 2
                myConn = New MySqlConnection
                myCmd = New MySqlCommand
                myDbType = New MySqlDbType
        End Select
        mySQLS = ""
        Try
            Cursor.Current = Cursors.WaitCursor
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            ' Every command below is given myTr as its Transaction, so the duplicate check, the
            ' insert and the picture update all run in the same ReadCommitted transaction.
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)

            mySQLS = "Select * From Usercode Where Usercode=" & ParamMark("Usercode") & " "
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLS
                .Connection = myConn
                .Parameters.AddWithValue("@Usercode", TxtUsercode.Text)
                .Transaction = myTr
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            ' A row that already has this code stops the add with the duplicate message. The
            ' Finally block still runs for this early exit.
            If mySqldr.HasRows = True Then
                MessageBox.Show(mDupMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            mySqldr.Close()

            ' Values are positional, so with OleDb the parameters below must be added in exactly
            ' this column order. Prguser is written as a literal 'Y' or 'N' taken from combo index
            ' 0 or 1, so it takes no parameter. Passwords follows it as the last of thirteen
            ' placeholders.
            mySQLS = "Insert Into Usercode (Usercode,Usertitle,Username,Usernickname,Depart,Positions,"
            mySQLS = mySQLS & "Useraddr1,Useraddr2,Usertel,Userfax,Usermail,Userwebsite,Prguser,Passwords)"
            mySQLS = mySQLS & "Values (" & ParamMark("Usercode") & ","
            mySQLS = mySQLS & ParamMark("Usertitle") & ","
            mySQLS = mySQLS & ParamMark("Username") & ","
            mySQLS = mySQLS & ParamMark("Usernickname") & ","
            mySQLS = mySQLS & ParamMark("Depart") & ","
            mySQLS = mySQLS & ParamMark("Positions") & ","
            mySQLS = mySQLS & ParamMark("Useraddr1") & ","
            mySQLS = mySQLS & ParamMark("Useraddr2") & ","
            mySQLS = mySQLS & ParamMark("Usertel") & ","
            mySQLS = mySQLS & ParamMark("Userfax") & ","
            mySQLS = mySQLS & ParamMark("Usermail") & ","
            mySQLS = mySQLS & ParamMark("Userwebsite") & ","
            If ComboPrguser.SelectedIndex = 0 Then
                mySQLS = mySQLS & "'Y',"
            ElseIf ComboPrguser.SelectedIndex = 1 Then
                mySQLS = mySQLS & "'N',"
            End If
            mySQLS = mySQLS & ParamMark("Passwords") & ")"
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLS
                .Connection = myConn
                ' The duplicate check left @Usercode in the collection. It is cleared first so
                ' that the thirteen parameters added next line up with the thirteen placeholders.
                .Parameters.Clear()
                .Parameters.AddWithValue("@Usercode", TxtUsercode.Text)
                .Parameters.AddWithValue("@Usertitle", TxtUsertitle.Text)
                .Parameters.AddWithValue("@Username", TxtUsername.Text)
                .Parameters.AddWithValue("@Usernickname", TxtUsernickname.Text)
                .Parameters.AddWithValue("@Depart", TxtDepart.Text)
                .Parameters.AddWithValue("@Positions", TxtPositions.Text)
                .Parameters.AddWithValue("@Useraddr1", TxtUseraddr1.Text)
                .Parameters.AddWithValue("@Useraddr2", TxtUseraddr2.Text)
                .Parameters.AddWithValue("@Usertel", TxtUsertel.Text)
                .Parameters.AddWithValue("@Userfax", TxtUserfax.Text)
                .Parameters.AddWithValue("@Usermail", TxtUsermail.Text)
                .Parameters.AddWithValue("@Userwebsite", TxtUserwebsite.Text)
                .Parameters.AddWithValue("@Passwords", TxtPasswords.Text)
                .Transaction = myTr
                .ExecuteNonQuery()
                ' The collection is cleared again so that the picture update binds only its own
                ' two parameters.
                .Parameters.Clear()
            End With

            ' The picture source is chosen in this priority order. A newly chosen file (non-blank
            ' mPathfile) is read from disk. Failing that, an empty picture box stores NULL.
            ' Otherwise the bytes kept in mByteToedit from the last ShowUsercode are written. For
            ' example, a chosen 2048-byte JPG gives a binary parameter sized 2048.
            Select Case myDatabasetype
                Case 0
                    If Trim(mPathfile).Length > 0 Then
                        Dim myPicture() As Byte
                        myPicture = File.ReadAllBytes(mPathfile)
                        mySQLS = "Update Usercode Set "
                        mySQLS = mySQLS & "Userpicture=Userpictures "
                        mySQLS = mySQLS & "Where Usercode=Usercodes"
                        With myCmd
                            .CommandType = CommandType.Text
                            .CommandText = mySQLS
                            .Connection = myConn
                            ' In the OleDb branch the parameter names carry no "@", and only their
                            ' order counts: the picture comes first and the code second, matching
                            ' the statement. The code parameter is sized for 30 characters.
                            .Parameters.Add("Userpictures", myDbType.Binary, myPicture.Length).Value = myPicture
                            .Parameters.Add("Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                            .Transaction = myTr
                            .ExecuteNonQuery()
                        End With
                    Else
                        If Picture.Image Is Nothing Then
                            mySQLS = "Update Usercode Set "
                            mySQLS = mySQLS & "Userpicture=Userpictures "
                            mySQLS = mySQLS & "Where Usercode=Usercodes"
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = mySQLS
                                .Connection = myConn
                                .Parameters.Add("Userpictures", myDbType.Binary).Value = DBNull.Value
                                .Parameters.Add("Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                                .Transaction = myTr
                                .ExecuteNonQuery()
                            End With
                        Else
                            mySQLS = "Update Usercode Set "
                            mySQLS = mySQLS & "Userpicture=Userpictures "
                            mySQLS = mySQLS & "Where Usercode=Usercodes"
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = mySQLS
                                .Connection = myConn
                                .Parameters.Add("Userpictures", myDbType.Binary, mByteToedit.Length).Value = mByteToedit
                                .Parameters.Add("Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                                .Transaction = myTr
                                .ExecuteNonQuery()
                            End With
                        End If
                    End If
                ' SqlClient branch. It makes the same three-way choice as above, but binds the
                ' picture as the image type under named "@" parameters.
                Case 1
                    If Trim(mPathfile).Length > 0 Then
                        Dim myPicture() As Byte
                        myPicture = File.ReadAllBytes(mPathfile)
                        mySQLS = "Update Usercode Set "
                        mySQLS = mySQLS & "Userpicture=@Userpictures "
                        mySQLS = mySQLS & "Where Usercode=@Usercodes"
                        With myCmd
                            .CommandType = CommandType.Text
                            .CommandText = mySQLS
                            .Connection = myConn
                            .Parameters.Add("@Userpictures", myDbType.image, myPicture.Length).Value = myPicture
                            .Parameters.Add("@Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                            .Transaction = myTr
                            .ExecuteNonQuery()
                        End With
                    Else
                        If Picture.Image Is Nothing Then
                            mySQLS = "Update Usercode Set "
                            mySQLS = mySQLS & "Userpicture=@Userpictures "
                            mySQLS = mySQLS & "Where Usercode=@Usercodes"
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = mySQLS
                                .Connection = myConn
                                .Parameters.Add("@Userpictures", myDbType.image).Value = DBNull.Value
                                .Parameters.Add("@Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                                .Transaction = myTr
                                .ExecuteNonQuery()
                            End With
                        Else
                            mySQLS = "Update Usercode Set "
                            mySQLS = mySQLS & "Userpicture=@Userpictures "
                            mySQLS = mySQLS & "Where Usercode=@Usercodes"
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = mySQLS
                                .Connection = myConn
                                .Parameters.Add("@Userpictures", myDbType.image, mByteToedit.Length).Value = mByteToedit
                                .Parameters.Add("@Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                                .Transaction = myTr
                                .ExecuteNonQuery()
                            End With
                        End If
                    End If
                ' MySQL branch. It makes the same three-way choice, binding the picture as
                ' LongBlob under named "@" parameters.
                Case 2
                    If Trim(mPathfile).Length > 0 Then
                        Dim myPicture() As Byte
                        myPicture = File.ReadAllBytes(mPathfile)
                        mySQLS = "Update Usercode Set "
                        mySQLS = mySQLS & "Userpicture=@Userpictures "
                        mySQLS = mySQLS & "Where Usercode=@Usercodes"
                        With myCmd
                            .CommandType = CommandType.Text
                            .CommandText = mySQLS
                            .Connection = myConn
                            .Parameters.Add("@Userpictures", myDbType.LongBlob, myPicture.Length).Value = myPicture
                            .Parameters.Add("@Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                            .Transaction = myTr
                            .ExecuteNonQuery()
                        End With
                    Else
                        If Picture.Image Is Nothing Then
                            mySQLS = "Update Usercode Set "
                            mySQLS = mySQLS & "Userpicture=@Userpictures "
                            mySQLS = mySQLS & "Where Usercode=@Usercodes"
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = mySQLS
                                .Connection = myConn
                                .Parameters.Add("@Userpictures", myDbType.LongBlob).Value = DBNull.Value
                                .Parameters.Add("@Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                                .Transaction = myTr
                                .ExecuteNonQuery()
                            End With
                        Else
                            mySQLS = "Update Usercode Set "
                            mySQLS = mySQLS & "Userpicture=@Userpictures "
                            mySQLS = mySQLS & "Where Usercode=@Usercodes"
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = mySQLS
                                .Connection = myConn
                                .Parameters.Add("@Userpictures", myDbType.LongBlob, mByteToedit.Length).Value = mByteToedit
                                .Parameters.Add("@Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                                .Transaction = myTr
                                .ExecuteNonQuery()
                            End With
                        End If
                    End If
            End Select
            ' The transaction is committed before the form reacts. The fields are cleared only
            ' when the shared myClearText setting is "Y"; otherwise the saved data stays on
            ' screen.
            myTr.Commit()
            myConn.Close()

            If myClearText = "Y" Then ClearText()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Try
                myTr.Rollback()
            Catch
            End Try
        Finally
            ' The Finally block always resets the caption to Add mode and closes the connection.
            ' This happens after success, after an error and after the early exit on a duplicate
            ' code.
            Text = SetMode(mFormtext, "Add")
            myConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Updates an existing user inside one transaction. It confirms that the row exists, updates
    ''' every text column, then updates the picture with the same three-way choice as AddData, and
    ''' commits.
    ''' </summary>
    Private Sub EditData()
        Dim mySQLS As String = ""
        If mCanedit = "N" Then Exit Sub

        If TxtUsercode.Text.Length = 0 Then
            MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show(mEditMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
                myCmd = New OleDbCommand
                myDbType = New OleDbType
            Case 1
                myConn = New SqlConnection
                myCmd = New SqlCommand
                myDbType = New SqlDbType
            Case 2
                myConn = New MySqlConnection
                myCmd = New MySqlCommand
                myDbType = New MySqlDbType
        End Select
        mySQLS = ""
        Try
            Cursor.Current = Cursors.WaitCursor
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With
            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)

            mySQLS = "Select * From Usercode Where Usercode=" & ParamMark("Usercode")
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLS
                .Connection = myConn
                .Parameters.AddWithValue("@Usercode", TxtUsercode.Text)
                .Transaction = myTr
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            ' A missing row ends the edit with the not-found message. The Finally block still
            ' resets the caption to Add mode.
            If mySqldr.HasRows = False Then
                MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close()
                myConn.Close()
                Exit Sub
            End If
            mySqldr.Close()

            ' Placeholders run from Usertitle through Userwebsite, then Passwords, then the WHERE
            ' Usercode. Parameters are added in the same order below, so OleDb binding matches.
            ' The code column itself is never changed here. Prguser is again a literal 'Y' or 'N'
            ' from the combo.
            mySQLS = "Update Usercode Set "
            mySQLS = mySQLS & "Usertitle=" & ParamMark("Usertitle") & ","
            mySQLS = mySQLS & "Username=" & ParamMark("Username") & ","
            mySQLS = mySQLS & "Usernickname=" & ParamMark("Usernickname") & ","
            mySQLS = mySQLS & "Depart=" & ParamMark("Depart") & ","
            mySQLS = mySQLS & "Positions=" & ParamMark("Positions") & ","
            mySQLS = mySQLS & "Useraddr1=" & ParamMark("Useraddr1") & ","
            mySQLS = mySQLS & "Useraddr2=" & ParamMark("Useraddr2") & ","
            mySQLS = mySQLS & "Usertel=" & ParamMark("Usertel") & ","
            mySQLS = mySQLS & "Userfax=" & ParamMark("Userfax") & ","
            mySQLS = mySQLS & "Usermail=" & ParamMark("Usermail") & ","
            mySQLS = mySQLS & "Userwebsite=" & ParamMark("Userwebsite") & ","
            If ComboPrguser.SelectedIndex = 0 Then
                mySQLS = mySQLS & "Prguser='Y',"
            ElseIf ComboPrguser.SelectedIndex = 1 Then
                mySQLS = mySQLS & "Prguser='N',"
            End If
            mySQLS = mySQLS & "Passwords=" & ParamMark("Passwords") & " "
            mySQLS = mySQLS & "Where Usercode=" & ParamMark("Usercode")
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLS
                .Connection = myConn
                .Parameters.Clear()
                .Parameters.AddWithValue("@Usertitle", TxtUsertitle.Text)
                .Parameters.AddWithValue("@Username", TxtUsername.Text)
                .Parameters.AddWithValue("@Usernickname", TxtUsernickname.Text)
                .Parameters.AddWithValue("@Depart", TxtDepart.Text)
                .Parameters.AddWithValue("@Positions", TxtPositions.Text)
                .Parameters.AddWithValue("@Useraddr1", TxtUseraddr1.Text)
                .Parameters.AddWithValue("@Useraddr2", TxtUseraddr2.Text)
                .Parameters.AddWithValue("@Usertel", TxtUsertel.Text)
                .Parameters.AddWithValue("@Userfax", TxtUserfax.Text)
                .Parameters.AddWithValue("@Usermail", TxtUsermail.Text)
                .Parameters.AddWithValue("@Userwebsite", TxtUserwebsite.Text)
                .Parameters.AddWithValue("@Passwords", TxtPasswords.Text)
                .Parameters.AddWithValue("@Usercode", TxtUsercode.Text)
                .Transaction = myTr
                .ExecuteNonQuery()
                ' The collection is cleared so that the picture update below binds only its own
                ' two parameters.
                .Parameters.Clear()
            End With

            ' When neither a new file nor removal was chosen, the picture of a shown record is
            ' written back from mByteToedit. Editing only the text fields therefore keeps the
            ' stored photo.
            Select Case myDatabasetype
                Case 0
                    If Trim(mPathfile).Length > 0 Then
                        Dim myPicture() As Byte
                        myPicture = File.ReadAllBytes(mPathfile)
                        mySQLS = "Update Usercode Set "
                        mySQLS = mySQLS & "Userpicture=Userpictures "
                        mySQLS = mySQLS & "Where Usercode=Usercodes"
                        With myCmd
                            .CommandType = CommandType.Text
                            .CommandText = mySQLS
                            .Connection = myConn
                            .Parameters.Add("Userpictures", myDbType.Binary, myPicture.Length).Value = myPicture
                            .Parameters.Add("Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                            .Transaction = myTr
                            .ExecuteNonQuery()
                        End With
                    Else
                        If Picture.Image Is Nothing Then
                            mySQLS = "Update Usercode Set "
                            mySQLS = mySQLS & "Userpicture=Userpictures "
                            mySQLS = mySQLS & "Where Usercode=Usercodes"
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = mySQLS
                                .Connection = myConn
                                .Parameters.Add("Userpictures", myDbType.Binary).Value = DBNull.Value
                                .Parameters.Add("Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                                .Transaction = myTr
                                .ExecuteNonQuery()
                            End With
                        Else
                            mySQLS = "Update Usercode Set "
                            mySQLS = mySQLS & "Userpicture=Userpictures "
                            mySQLS = mySQLS & "Where Usercode=Usercodes"
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = mySQLS
                                .Connection = myConn
                                .Parameters.Add("Userpictures", myDbType.Binary, mByteToedit.Length).Value = mByteToedit
                                .Parameters.Add("Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                                .Transaction = myTr
                                .ExecuteNonQuery()
                            End With
                        End If
                    End If
                Case 1
                    If Trim(mPathfile).Length > 0 Then
                        Dim myPicture() As Byte
                        myPicture = File.ReadAllBytes(mPathfile)
                        mySQLS = "Update Usercode Set "
                        mySQLS = mySQLS & "Userpicture=@Userpictures "
                        mySQLS = mySQLS & "Where Usercode=@Usercodes"
                        With myCmd
                            .CommandType = CommandType.Text
                            .CommandText = mySQLS
                            .Connection = myConn
                            .Parameters.Add("@Userpictures", myDbType.image, myPicture.Length).Value = myPicture
                            .Parameters.Add("@Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                            .Transaction = myTr
                            .ExecuteNonQuery()
                        End With
                    Else
                        If Picture.Image Is Nothing Then
                            mySQLS = "Update Usercode Set "
                            mySQLS = mySQLS & "Userpicture=@Userpictures "
                            mySQLS = mySQLS & "Where Usercode=@Usercodes"
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = mySQLS
                                .Connection = myConn
                                .Parameters.Add("@Userpictures", myDbType.image).Value = DBNull.Value
                                .Parameters.Add("@Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                                .Transaction = myTr
                                .ExecuteNonQuery()
                            End With
                        Else
                            mySQLS = "Update Usercode Set "
                            mySQLS = mySQLS & "Userpicture=@Userpictures "
                            mySQLS = mySQLS & "Where Usercode=@Usercodes"
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = mySQLS
                                .Connection = myConn
                                .Parameters.Add("@Userpictures", myDbType.image, mByteToedit.Length).Value = mByteToedit
                                .Parameters.Add("@Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                                .Transaction = myTr
                                .ExecuteNonQuery()
                            End With
                        End If
                    End If
                Case 2
                    If Trim(mPathfile).Length > 0 Then
                        Dim myPicture() As Byte
                        myPicture = File.ReadAllBytes(mPathfile)
                        mySQLS = "Update Usercode Set "
                        mySQLS = mySQLS & "Userpicture=@Userpictures "
                        mySQLS = mySQLS & "Where Usercode=@Usercodes"
                        With myCmd
                            .CommandType = CommandType.Text
                            .CommandText = mySQLS
                            .Connection = myConn
                            .Parameters.Add("@Userpictures", myDbType.LongBlob, myPicture.Length).Value = myPicture
                            .Parameters.Add("@Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                            .Transaction = myTr
                            .ExecuteNonQuery()
                        End With
                    Else
                        If Picture.Image Is Nothing Then
                            mySQLS = "Update Usercode Set "
                            mySQLS = mySQLS & "Userpicture=@Userpictures "
                            mySQLS = mySQLS & "Where Usercode=@Usercodes"
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = mySQLS
                                .Connection = myConn
                                .Parameters.Add("@Userpictures", myDbType.LongBlob).Value = DBNull.Value
                                .Parameters.Add("@Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                                .Transaction = myTr
                                .ExecuteNonQuery()
                            End With
                        Else
                            mySQLS = "Update Usercode Set "
                            mySQLS = mySQLS & "Userpicture=@Userpictures "
                            mySQLS = mySQLS & "Where Usercode=@Usercodes"
                            With myCmd
                                .CommandType = CommandType.Text
                                .CommandText = mySQLS
                                .Connection = myConn
                                .Parameters.Add("@Userpictures", myDbType.LongBlob, mByteToedit.Length).Value = mByteToedit
                                .Parameters.Add("@Usercodes", myDbType.VarChar, 30).Value = TxtUsercode.Text
                                .Transaction = myTr
                                .ExecuteNonQuery()
                            End With
                        End If
                    End If
            End Select
            myTr.Commit()
            myConn.Close()

            If myClearText = "Y" Then ClearText()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Try
                myTr.Rollback()
            Catch
            End Try
        Finally
            ' The caption goes back to Add mode even after a successful edit. A second F2 without
            ' reloading the record then reaches AddData, which rejects the same code as a
            ' duplicate.
            Text = SetMode(mFormtext, "Add")
            myConn.Close()
        End Try
    End Sub

    Private Sub ToolStripDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDel.Click
        Call DeleteData()
    End Sub

    ''' <summary>
    ''' Deletes the shown user after confirming that the row exists, inside one transaction. The
    ''' picture lives in a column of the same row, so it is removed along with it.
    ''' </summary>
    Private Sub DeleteData()
        Dim mySQLS As String = ""
        If mCandelete = "N" Then Exit Sub
        If TxtUsercode.Text.Length = 0 Then
            MessageBox.Show(mWarningMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show(mDeleteMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
                myCmd = New OleDbCommand
            Case 1
                myConn = New SqlConnection
                myCmd = New SqlCommand
            Case 2
                myConn = New MySqlConnection
                myCmd = New MySqlCommand
        End Select
        mySQLS = ""
        Try
            Cursor.Current = Cursors.WaitCursor
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            myTr = myConn.BeginTransaction(IsolationLevel.ReadCommitted)
            mySQLS = "Select * From Usercode Where Usercode=" & ParamMark("Usercode")
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLS
                .Connection = myConn
                .Parameters.AddWithValue("@Usercode", TxtUsercode.Text)
                .Transaction = myTr
                mySqldr = .ExecuteReader
            End With
            mySqldr.Read()
            If mySqldr.HasRows = False Then
                MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mySqldr.Close()
                myConn.Close()
                Exit Sub
            End If
            mySqldr.Close()

            mySQLS = "Delete From  Usercode "
            mySQLS = mySQLS & "Where Usercode=" & ParamMark("Usercode")
            With myCmd
                .CommandType = CommandType.Text
                .CommandText = mySQLS
                .Connection = myConn
                ' The collection is cleared so that only the single @Usercode parameter from this
                ' step is bound.
                .Parameters.Clear()
                .Parameters.AddWithValue("@Usercode", TxtUsercode.Text)
                .Transaction = myTr
                .ExecuteNonQuery()
            End With

            myTr.Commit()
            myConn.Close()
            ' Unlike add and edit, a successful delete always clears the form, whatever the
            ' myClearText setting is.
            Call ClearText()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Try
                myTr.Rollback()
            Catch
            End Try
        Finally
            Text = SetMode(mFormtext, "Add")
            myConn.Close()
        End Try
    End Sub

    Private Sub ToolStripPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPrint.Click
        Call PrintData("P")
    End Sub

    Private Sub ToolStripDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDesign.Click
        Call PrintData("D")
    End Sub

    ''' <summary>
    ''' "P" previews the report, and any other value (the form passes "D") opens the report
    ''' designer. Each is gated by its own permission flag.
    ''' </summary>
    Private Sub PrintData(ByVal mChkprintdata As String)
        If mChkprintdata = "P" Then
            If mCanprint = "N" Then Exit Sub
        Else
            If mCandesign = "N" Then Exit Sub
        End If

        Select Case myDatabasetype
            Case 0
                myConn = New OleDbConnection
            Case 1
                myConn = New SqlConnection
            Case 2
                myConn = New MySqlConnection
        End Select

        Dim MyDatasets As DataSet
        Dim MyFilename, mySQLS As String
        Dim mReport As New StiReport
        ' The report layout is loaded from Rep_usercode.mrt in the folder held by myReportPath.
        MyFilename = myReportPath & "\Rep_usercode.mrt"

        mySQLS = ""
        Try
            Cursor.Current = Cursors.WaitCursor
            With myConn
                If .State = ConnectionState.Open Then .Close()
                .ConnectionString = myStrConn
                .Open()
            End With

            ' Loads the whole Usercode table in code order into a DataSet table named "Usercode",
            ' which RegData then hands to the report. The adapter for the active provider is built
            ' on the open connection.
            mySQLS = "Select * From Usercode Order By Usercode"
            Select Case myDatabasetype
                Case 0
                    myAdapter = New OleDbDataAdapter
                    myAdapter.SelectCommand = New OleDbCommand(mySQLS, myConn)
                Case 1
                    myAdapter = New SqlDataAdapter
                    myAdapter.SelectCommand = New SqlCommand(mySQLS, myConn)
                Case 2
                    myAdapter = New MySqlDataAdapter
                    myAdapter.SelectCommand = New MySqlCommand(mySQLS, myConn)
            End Select
            MyDatasets = New DataSet
            myAdapter.Fill(MyDatasets, "Usercode")

            ' An empty table blocks the preview with the not-found message. The designer still
            ' opens with no rows, so the layout can be edited.
            If mChkprintdata = "P" Then
                If MyDatasets.Tables("Usercode").Rows.Count = 0 Then
                    Cursor.Current = Cursors.Default
                    MessageBox.Show(mNotFoundMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    myConn.Close()
                    Exit Sub
                End If
            End If

            ' The report is loaded and compiled with VB script, and only after that are the
            ' Companyname and Printname variables filled from the shared company and user names.
            ' The dataset is then registered before the report is shown or designed.
            mReport.ScriptLanguage = StiReportLanguageType.VB
            mReport.Load(MyFilename)
            mReport.Compile()
            mReport("Companyname") = myCompanyName
            mReport("Printname") = myUserName
            mReport.RegData(MyDatasets)
            If mChkprintdata = "P" Then
                mReport.Show()
            Else
                mReport.Design()
            End If
            myConn.Close()
        Catch ex As Exception
            MessageBox.Show(mErrorMsg & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Exit Sub still passes through Finally, which restores the cursor and closes the
            ' connection.
            Exit Sub
        Finally
            Cursor.Current = Cursors.Default
            myConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a picture file, with JPG as the default filter (FilterIndex counts from
    ''' 1). Cancelling leaves both the current picture and mPathfile untouched. The chosen path is
    ''' kept so that the next save reads the bytes again from disk.
    ''' </summary>
    Private Sub BtnAddPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddPicture.Click
        OpenFileDialog.Filter = "Jpg files (*.jpg)|*.jpg|Bitmap files(*.bmp)|*.bmp|Gif files(*.gif)|*.gif|All files (*.*)|*.*"
        OpenFileDialog.FilterIndex = 1
        If OpenFileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        mPathfile = OpenFileDialog.FileName
        If mPathfile.Length > 0 Then
            Call ClearPicture()
            ' Image.FromFile keeps the file open for as long as the image lives. ClearPicture
            ' therefore runs first to release the previous image.
            Picture.Image = Image.FromFile(mPathfile)
        End If
    End Sub

    ''' <summary>
    ''' With both the image and the path gone, the next save takes the branch that writes NULL into
    ''' the picture column.
    ''' </summary>
    Private Sub BtnRemovePicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRemovePicture.Click
        Call ClearPicture()
        mPathfile = ""
    End Sub
End Class
