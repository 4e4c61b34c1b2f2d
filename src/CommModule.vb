Imports MySql.Data.MySqlClient
Imports System.Configuration
Imports System.Text.RegularExpressions

''' <summary>
''' The session globals the screens read and the data calls they share. The start fills the
''' globals from App.config's appSettings, standing in for the menu and login of the wider ERP.
''' </summary>
Public Module CommModule
    Public dsnCompType As String
    Public dsnCompStr As String
    Public sYearTag As String
    Public sUserId As String
    Public sUserType As String
    Public sBranCode As String
    Public sSalesPers As Integer
    Public sSperCode As String
    Public sCompName As String
    Public sCompaddr As String
    Public sComptelno As String
    Public sCompUrl As String
    Public sCompemailid As String
    Public sCompgstno As String
    Public sCompntnno As String
    Public scompnameprint As String
    Public sDTDefaultFMT As String
    Public sDtQuery As String
    Public sHelpSele As Boolean
    Public sHelpText As String
    Public sHelpCurrValu As String

    Public Sub Main()
        Dim s = ConfigurationManager.AppSettings
        dsnCompType = s("dsnCompType")
        dsnCompStr = s("dsnCompStr")
        sYearTag = s("sYearTag")
        sUserId = s("sUserId")
        sUserType = s("sUserType")
        sBranCode = s("sBranCode")
        sSalesPers = Val(s("sSalesPers"))
        sSperCode = s("sSperCode")
        sCompName = s("sCompName")
        sCompaddr = s("sCompaddr")
        sComptelno = s("sComptelno")
        sCompUrl = s("sCompUrl")
        sCompemailid = s("sCompemailid")
        sCompgstno = s("sCompgstno")
        sCompntnno = s("sCompntnno")
        scompnameprint = s("scompnameprint")
        sDTDefaultFMT = s("sDTDefaultFMT")
        sDtQuery = s("sDtQuery")
        sHelpCurrValu = s("sHelpCurrValu")
        Application.EnableVisualStyles()
        Application.Run(New OESQTUpdt)
    End Sub

    ''' <summary>
    ''' A few given queries are written for SQL Server; isnull(a,b) becomes MariaDB's ifnull(a,b)
    ''' and "top 1" is dropped.
    ''' </summary>
    Private Function NewCommand(ByVal con As MySqlConnection, ByVal sql As String, ByVal args() As Object) As MySqlCommand
        sql = Regex.Replace(Regex.Replace(sql, "\bisnull\s*\(", "ifnull(", RegexOptions.IgnoreCase), "\btop\s+1\s+", "", RegexOptions.IgnoreCase)
        Dim cmd As New MySqlCommand(sql, con)
        For i As Integer = 0 To args.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, args(i))
        Next
        Return cmd
    End Function

    ''' <summary>Runs a query; values of new SQL come in args as @p0, @p1 and so on.</summary>
    Public Function getdata(ByVal sType As String, ByVal sConn As String, ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
        Dim dt As New DataTable
        Using con As New MySqlConnection(sConn), da As New MySqlDataAdapter(NewCommand(con, sql, args))
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>Runs one or more statements; returns the error text, or "" on success.</summary>
    Public Function exec_sql(ByVal sType As String, ByVal sConn As String, ByVal sql As String, ByVal ParamArray args() As Object) As String
        Try
            Using con As New MySqlConnection(sConn)
                con.Open()
                NewCommand(con, sql, args).ExecuteNonQuery()
            End Using
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Public Function check_tranexist(ByVal sType As String, ByVal sConn As String, ByVal sTable As String, ByVal sWhere As String) As Boolean
        Return getdata(sType, sConn, "select 1 from " & sTable & " where " & sWhere).Rows.Count > 0
    End Function

    Public Function calcDiv(ByVal a As Double, ByVal b As Double) As Double
        If b = 0 Then Return 0
        Return a / b
    End Function

    ''' <summary>
    ''' The next free number of the voucher type in the branch: the date's yyMM and a 4-digit
    ''' running number within that month, so text order is number order.
    ''' </summary>
    Public Function ChckGLVno(ByVal vdate As Date, ByVal vochtype As String, ByVal brancode As String) As String
        Dim prefix As String = Format(vdate, "yyMM")
        Dim dt As DataTable = getdata(dsnCompType, dsnCompStr, "select max(vochno) as vochno from glmast" & sYearTag & " where vochtype=@p0 and brancode=@p1 and vochno like @p2", vochtype, Val(brancode), prefix & "____")
        Return prefix & Format(Val(Right(dt.Rows(0)("vochno").ToString, 4)) + 1, "0000")
    End Function

    Public Sub RemoveGLLink(ByVal brancode As String, ByVal vochtype As String, ByVal vochno As String)
        exec_sql(dsnCompType, dsnCompStr, "delete from gllink where brancode=@p0 and vochtype=@p1 and vochno=@p2", Val(brancode), vochtype, vochno)
    End Sub
End Module
