<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Each test starts as an ordinary user who is no salesperson.</summary>
Public MustInherit Class ScreenTest
    Protected Sub New()
        sUserId = "tester"
        sUserType = "U"
        sSalesPers = 0
        sSperCode = ""
    End Sub
End Class

''' <summary>
''' What each test starts from: the test database emptied and given the test's own rows, the
''' session globals set as the start sets them, and the screen opened as the menu opens it. Modal
''' windows (message boxes and lookups) are answered from a timer, in the order the test gave.
''' </summary>
Friend Module Screen
    Private ReadOnly Tables() As String = {"glbranch", "glaccts", "glmast", "gltran", "gllink", "ictran", "icloca", "icunits", "icitembrands", "icitems", "icitemrate", "usrights"}

    ''' <summary>A branch with customers, salespersons, stores, items, a price list and stock.</summary>
    Friend ReadOnly Catalog() As String = {
        "insert into glbranch values (1,'Main Branch'),(2,'City Branch')",
        "insert into glaccts values (1,'C001','Acme Builders','12 Mall Road','111',null,1,0),(1,'C002','Blue Tiles','7 Canal Bank','222',null,2,0)," &
        "(1,'S001','Imran','Office','333',null,null,1),(1,'S002','Sara','Office','444',null,null,1),(2,'S003','Omar','City','555',null,null,1)",
        "insert into icloca values (1,1,'Main Store',0,0),(1,2,'Yard Store',0,0),(1,3,'Old Store',1,0),(2,4,'City Store',0,0)",
        "insert into icunits values ('SQM','SQM'),('PCS','PCS'),('SET','SET'),('BOX','BOX')",
        "insert into icitems (itemcode,itemdesc,pkngunit,packsize,wtpunit,saleprice,iscancel,inactive) values " &
        "(101,'Floor Tile','SQM',8,1.44,1250,0,0),(102,'Wall Tile','BOX',10,1.8,950,0,0),(201,'Basin Mixer','PCS',1,1,4500,0,0),(202,'Bath Set','SET',5,5,18000,0,0)",
        "insert into icitemrate values (101,1,'2000-01-01',1150,1150),(101,1,'2099-01-01',900,900)",
        "insert into ictran (brancode,vochtype,vochno,tranno,locacode,itemcode,qty,stcktran,drcrsign,iscancel) values " &
        "(1,'GRN','1',1,1,101,500,1,1,0),(1,'GRN','1',2,2,101,120,1,1,0),(1,'GRN','2',1,1,101,20,1,-1,0)"}

    Private mAnswers As Queue(Of Action(Of Form))
    Friend Messages As List(Of String)

    Friend Function Open(ByVal ParamArray rows() As String) As OESQTUpdt
        dsnCompType = "MYSQL"
        dsnCompStr = "Server=127.0.0.1;Database=erp_test;Uid=erp;Pwd=erp;SslMode=None;AllowPublicKeyRetrieval=true"
        sYearTag = ""
        sBranCode = "1"
        sHelpCurrValu = "SQT"
        sDTDefaultFMT = "dd-MMM-yyyy"
        sDtQuery = "yyyy-MM-dd"
        For Each table As String In Tables
            Run("delete from " & table)
        Next
        Run("insert into usrights values ('" & sUserId & "','OESQTUpdt',1,1,1,1)")
        For Each r As String In Catalog.Concat(rows)
            Run(r)
        Next
        mAnswers = New Queue(Of Action(Of Form))
        Messages = New List(Of String)
        Dim handled As Form = Nothing
        Dim t As New Timer With {.Interval = 50}
        ' A modal window with no answer left is closed, so a stray message box fails the test
        ' instead of hanging it.
        AddHandler t.Tick, Sub()
                               Dim m As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x IsNot handled)
                               If m Is Nothing Then Exit Sub
                               handled = m
                               Dim text = m.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                               Messages.Add(If(text Is Nothing, m.Text, text.GetValue(m)))
                               If mAnswers.Count > 0 Then mAnswers.Dequeue()(m) Else m.Close()
                           End Sub
        t.Start()
        Dim f As New OESQTUpdt
        AddHandler f.FormClosed, Sub() t.Dispose()
        f.Show()
        Return f
    End Function

    ''' <summary>The answers to the modal windows that open next, one each, in order.</summary>
    Friend Sub Answer(ByVal ParamArray handlers() As Action(Of Form))
        For Each h In handlers
            mAnswers.Enqueue(h)
        Next
    End Sub

    Friend Function Reply(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(m) m.DialogResult = result
    End Function

    ''' <summary>Picks the lookup's row whose column holds value, as Enter does.</summary>
    Friend Function PickRow(ByVal column As String, ByVal value As String) As Action(Of Form)
        Return Sub(m)
                   Dim h As HelpForm = m
                   h.grid.CurrentCell = h.grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(column).Value.ToString = value).Cells(column)
                   h.Pick()
               End Sub
    End Function

    ''' <summary>Types text into a cell of the lines grid and leaves it, so CellEndEdit runs.</summary>
    Friend Sub Edit(ByVal f As OESQTUpdt, ByVal row As Integer, ByVal column As String, ByVal text As String)
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(row).Cells(column)
        f.DataGridView1.BeginEdit(True)
        f.DataGridView1.EditingControl.Text = text
        f.DataGridView1.EndEdit()
    End Sub

    ''' <summary>Raises a control's event as the user's click or key would, through its On method.</summary>
    Friend Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    ''' <summary>Add-Row, then the store, item and quantity typed into the new line.</summary>
    Friend Sub AddLine(ByVal f As OESQTUpdt, ByVal store As String, ByVal item As String, ByVal qty As String)
        f.BAdd1.PerformClick()
        Dim row As Integer = f.DataGridView1.Rows.Count - 1
        Edit(f, row, "locacode", store)
        Edit(f, row, "itemcode", item)
        Edit(f, row, "qty", qty)
    End Sub

    ''' <summary>A saved quotation of branch 1 with one line of 10 floor tiles at 100.</summary>
    Friend Function Quote(ByVal vochno As String, Optional ByVal extra As String = "") As String
        Return "insert into glmast (brancode,vochtype,vochno,vochdate,corrcode,prtyname,spercode,cartamnt,invdiscp,invdisca,iscancel) " &
            "values (1,'SQT','" & vochno & "','2026-12-01','C001','Acme Builders','S001',50,0,0,0); " &
            "insert into ictran (brancode,vochtype,vochno,tranno,vochdate,locacode,itemcode,itemdesc,pkngunit,qty,rate,amount,discpct,discamnt,netamnt,iscancel) " &
            "values (1,'SQT','" & vochno & "',1,'2026-12-01',1,101,'Floor Tile','SQM',10,100,1000,0,0,1000,0)" & extra
    End Function

    Friend Sub Run(ByVal sql As String)
        Dim err As String = exec_sql(dsnCompType, dsnCompStr, sql)
        If err <> "" Then Throw New Exception(err & ": " & sql)
    End Sub

    Friend Function Rows(ByVal sql As String) As DataTable
        Return getdata(dsnCompType, dsnCompStr, sql)
    End Function
End Module
