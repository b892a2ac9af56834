''' <summary>Test data the jobs start from: a small chart of accounts.</summary>
Public Module Seed
    Public Sub Accounts()
        ' Twelve accounts: 1000 is the only level-1 heading (worktype C) and the rest are level 2
        ' (worktype S); 2000 to 5000 appear only as parent codes, never as rows.
        Sql("Insert Into Acccode (Acccode,Accdes,Accgroup,Acclevel,Accworktype,Accmaincode,Accmaindes) Values " &
            "('1000','สินทรัพย์','1',1,'C','',''),('1101','เงินสด','1',2,'S','1000','สินทรัพย์')," &
            "('1102','เงินฝากธนาคาร','1',2,'S','1000','สินทรัพย์'),('1201','อุปกรณ์','1',2,'S','1000','สินทรัพย์')," &
            "('1202','ค่าเสื่อมราคาสะสมอุปกรณ์','1',2,'S','1000','สินทรัพย์')," &
            "('2101','เจ้าหนี้','2',2,'S','2000','หนี้สิน'),('3101','ทุน','3',2,'S','3000','ส่วนของเจ้าของ')," &
            "('3102','ถอนใช้ส่วนตัว','3',2,'S','3000','ส่วนของเจ้าของ'),('3103','กำไรขาดทุน','3',2,'S','3000','ส่วนของเจ้าของ')," &
            "('4101','รายได้ค่าบริการ','4',2,'S','4000','รายได้'),('5101','เงินเดือน','5',2,'S','5000','ค่าใช้จ่าย')," &
            "('5102','ค่าเช่า','5',2,'S','5000','ค่าใช้จ่าย')")
    End Sub

    ''' <summary>March 2026 in the ledger: capital, a sale, wages, equipment, depreciation, drawings.</summary>
    Public Sub Postings()
        ' n serves as journal ID and as the day, appended to a fixed month prefix, so the date is
        ' well formed only for single-digit n, at most nine entries.
        Dim n As Integer = 0
        ' Each triple is debit account, credit account and amount.
        For Each p As String() In {New String() {"1101", "3101", "10000"}, New String() {"1101", "4101", "5000"}, New String() {"5101", "1101", "2000"},
                                   New String() {"1201", "1101", "3000"}, New String() {"5102", "1202", "500"}, New String() {"3102", "1101", "1000"}}
            n += 1
            Sql("Insert Into GJhead (ID,Days,Totaldabit,Totalcredit) Values (" & n & ",'2026-03-0" & n & "'," & p(2) & "," & p(2) & ")")
            ' Each entry becomes two GL rows: item 1001 debits the first account and 2001 credits
            ' the second; each names the other account in Accpart and takes its group from its
            ' first digit, so 5101 gives group 5.
            Sql("Insert Into GL (ID,Item,Days,Acccode,Accgroup,Acctype,Booksrc,Beginacc,Accpart,Dabit,Credit) Values (" & n & ",1001,'2026-03-0" & n & "','" & p(0) & "','" & p(0).Substring(0, 1) & "','D','GJ','T','" & p(1) & "'," & p(2) & ",0)," &
                "(" & n & ",2001,'2026-03-0" & n & "','" & p(1) & "','" & p(1).Substring(0, 1) & "','C','GJ','T','" & p(0) & "',0," & p(2) & ")")
        Next
    End Sub

    ''' <summary>In an open seek dialog: searches the code and double-clicks the first hit.</summary>
    Public Sub PickInSeek(ByVal f As Frm_seekacccode, ByVal code As String)
        ' RadioButton2 makes the search go by code; the name search in the seek tests uses
        ' RadioButton1.
        f.RadioButton2.Checked = True
        f.TxtSeek.Text = code
        f.BtnSeek.PerformClick()
        ' The first matching row is the one handed back to the caller.
        DoubleClickRow(f.GridControl, 0)
    End Sub
End Module
