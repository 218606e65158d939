''' <summary>
''' Helpers of the look-up and detail screens (their queries take values as parameters @p0, @p1, ...
''' through modPublic.GetDataset).
''' </summary>
Module modLookup

    ''' <summary>The card number as the grids show it: without the station's prefix PIcStart.</summary>
    Public Function CardNoSql(ByVal column As String) As String
        Return "substring(" & column & "," & (PIcStart.Trim.Length + 1).ToString & ",30)"
    End Function

    ''' <summary>
    ''' The packages (fpackno|fpackname) a stored-value bill may give: of the station, in force today,
    ''' and whose car series, member class, business type, users and repair type lists ("A|B", empty
    ''' for any) hold the given ones. An empty user means the logged-in one; an empty repair type any.
    ''' </summary>
    Public Function PackageList(ByVal cxdl As String, ByVal clsno As String, ByVal ywlx As String, ByVal syry As String, ByVal xllx As String) As List(Of String)
        Dim lst As New List(Of String)
        Dim strSql As String
        If syry.Trim = "" Then syry = gPara.gstrUserName.Trim
        strSql = "select fpackno,fpackname from tb_card_package with(nolock) where fcmpno=@p0 " & vbCrLf
        strSql &= "and (fisvalid<>'T' or convert(char(10),getdate(),120) between convert(char(10),fvalidbegin,120) and convert(char(10),fvalidend,120)) " & vbCrLf
        strSql &= "and (fcllx='' or charindex('|'+@p1+'|','|'+fcllx+'|')>0) and (fclsno='' or charindex('|'+@p2+'|','|'+fclsno+'|')>0) " & vbCrLf
        strSql &= "and (fopername='' or charindex('|'+@p3+'|','|'+fopername+'|')>0) and (foperater='' or charindex('|'+@p4+'|','|'+foperater+'|')>0) " & vbCrLf
        strSql &= "and (@p5='' or fxllx='' or charindex('|'+@p5+'|','|'+fxllx+'|')>0) order by fpackno"
        For Each dr As DataRow In GetDataset(strSql, gPara.gstrSSTCODE.Trim, cxdl.Trim, clsno.Trim, ywlx.Trim, syry.Trim, xllx.Trim).Tables(0).Rows
            lst.Add(dr("fpackno").ToString.Trim & "|" & dr("fpackname").ToString.Trim)
        Next
        Return lst
    End Function

End Module
