<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What each test starts from: the test database emptied and given the test's own rows, the
''' session globals set as the start sets them, and the screen opened as the menu opens it.
''' </summary>
Friend Module Screen
    Private ReadOnly Tables() As String = {"glbranch", "glaccts", "glmast", "gltran", "gllink", "ictran", "icloca", "icunits", "icitembrands", "icitems", "icitemrate", "usrights"}

    Friend Function Open(ByVal ParamArray rows() As String) As OESQTUpdt
        dsnCompType = "MYSQL"
        dsnCompStr = "Server=127.0.0.1;Database=erp_test;Uid=erp;Pwd=erp;SslMode=None;AllowPublicKeyRetrieval=true"
        sYearTag = ""
        sBranCode = "1"
        sHelpCurrValu = "SQT"
        sDTDefaultFMT = "dd-MMM-yyyy"
        sDtQuery = "yyyy-MM-dd"
        For Each t As String In Tables
            Run("delete from " & t)
        Next
        Run("insert into usrights values ('" & sUserId & "','OESQTUpdt',1,1,1,1)")
        For Each r As String In rows
            Run(r)
        Next
        Dim f As New OESQTUpdt
        f.Show()
        Return f
    End Function

    Friend Sub Run(ByVal sql As String)
        Dim err As String = exec_sql(dsnCompType, dsnCompStr, sql)
        If err <> "" Then Throw New Exception(err & ": " & sql)
    End Sub

    Friend Function Rows(ByVal sql As String) As DataTable
        Return getdata(dsnCompType, dsnCompStr, sql)
    End Function

    ''' <summary>Handles the next modal window (a message box or a lookup) once it is open.</summary>
    Friend Sub Answer(ByVal handle As Action(Of Form))
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal)
                               If f Is Nothing Then Exit Sub
                               t.Dispose()
                               handle(f)
                           End Sub
        t.Start()
    End Sub
End Module
