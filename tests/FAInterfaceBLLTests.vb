Imports System.IO
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

' Against the sample data: 18 procedure categories, hospital H1 with 3 of them mapped.
Public Class FAInterfaceBLLTests

    ''' <summary>
    ''' xUnit makes a new instance per fact, so the constructor's reset runs before each one.
    ''' </summary>
    Private ReadOnly _bll As New FAInterfaceBLL

    Public Sub New()
        ' Reloads the sample data so no fact sees another's saves.
        TestDatabase.Reset()
    End Sub

    Private Function Mapping(hoCode As String, pcCode As String) As DataRow
        ' With "ALL" the pending flag is ignored and a Nothing keyword matches every name, so the
        ' row is found whether the category is mapped or not; the (0) index throws if the code is
        ' absent.
        Return _bll.GetIPMapping(hoCode, False, "", "", "ALL", Nothing).Select("PC_CODE = '" & pcCode & "'")(0)
    End Function

    Private Shared Function Map(hoCode As String, pcCode As String, ip As String, ipDisc As String, op As String, opDisc As String) As FAAccountMapDto
        Return New FAAccountMapDto With {.HospitalCode = hoCode, .MainCode = pcCode, .AccountCode1 = ip, .AccountCode2 = ipDisc, .AccountCode3 = op, .AccountCode4 = opDisc}
    End Function

    <Fact>
    Public Sub GetIPMapping_SplitsPendingMarkedAndAllPerHospital()
        ' With all empty the pending flag decides: 18 categories less H1's 3 mapped leaves 15.
        Assert.Equal(15, _bll.GetIPMapping("H1", True, "", "", "", Nothing).Rows.Count)
        Dim marked As DataTable = _bll.GetIPMapping("H1", False, "", "", "", Nothing)
        Assert.Equal({"Appendectomy", "Operation Theatre Charges", "Tonsillectomy"}, marked.AsEnumerable().Select(Function(r) r("PCC_DESC").ToString()))
        Assert.Equal(18, _bll.GetIPMapping("H1", True, "", "", "ALL", Nothing).Rows.Count)
        Assert.Equal(18, _bll.GetIPMapping("H1", False, "", "", "ALL", Nothing).Rows.Count)
        ' Another hospital has nothing marked.
        Assert.Equal(18, _bll.GetIPMapping("H2", True, "", "", "", Nothing).Rows.Count)
        Assert.Empty(_bll.GetIPMapping("H2", False, "", "", "", Nothing).Rows)

        ' Rows are sorted by name, so Rows(1) is Operation Theatre Charges; its unset discount
        ' accounts read as empty strings through COALESCE, not DBNull.
        Dim row As DataRow = marked.Rows(1)
        Assert.Equal({"112", "4006", "Theatre Rent", "", "", "4006", "Theatre Rent", "", ""},
                     {"PC_CODE", "ipcode", "ipdesc", "NACC_CODE_DISCip", "CACC_DESC_DISCip", "opcode", "opdesc", "opdisccode", "opdiscdesc"}.Select(Function(c) row(c).ToString()))
    End Sub

    <Fact>
    Public Sub GetIPMapping_KeywordNarrowsIgnoringCase()
        ' Both sides are lowered before strpos, so "THEATRE" and "EC" match mixed-case names.
        Assert.Equal({"Operation Theatre Charges"}, _bll.GetIPMapping("H1", False, "", "", "", "THEATRE").AsEnumerable().Select(Function(r) r("PCC_DESC").ToString()))
        Assert.Equal({"Cesarean Section"}, _bll.GetIPMapping("H1", True, "", "", "", "EC").AsEnumerable().Select(Function(r) r("PCC_DESC").ToString()))
        Assert.Equal(3, _bll.GetIPMapping("H1", False, "", "", "ALL", "ec").Rows.Count)
        Assert.Equal(18, _bll.GetIPMapping("H1", False, "", "", "ALL", "").Rows.Count)
        ' strpos takes "%" literally, not as a LIKE wildcard, so it matches no name.
        Assert.Empty(_bll.GetIPMapping("H1", False, "", "", "ALL", "%").Rows)
    End Sub

    <Fact>
    Public Sub SaveIPMapping_AddsNewAndReplacesExistingMappings()
        ' Category 101 already has an H1 mapping and is replaced; 105 has none and is added.
        Assert.Equal(True, _bll.SaveIPMapping(New List(Of FAAccountMapDto) From {
            Map("H1", "101", "4005", "", "", ""),
            Map("H1", "105", "4001", "4002", "4003", "")}))

        Dim replaced As DataRow = Mapping("H1", "101")
        ' The upsert sets all four account columns from the item, so an empty code clears whatever
        ' 101 held there.
        Assert.Equal({"4005", "Ward Rent", "", ""}, {replaced("ipcode"), replaced("ipdesc"), replaced("NACC_CODE_DISCip"), replaced("opcode")})
        Dim added As DataRow = Mapping("H1", "105")
        Assert.Equal({"4001", "4002", "4003", "Surgery Income OP", ""}, {added("ipcode"), added("NACC_CODE_DISCip"), added("opcode"), added("opdesc"), added("opdisccode")})
        ' The 3 sample mappings plus the new 105; 101 was replaced, not added.
        Assert.Equal(4, _bll.GetIPMapping("H1", False, "", "", "", Nothing).Rows.Count)
        ' The mapping belongs to its hospital alone.
        Assert.Empty(_bll.GetIPMapping("H2", False, "", "", "", Nothing).Rows)
    End Sub

    <Fact>
    Public Sub SaveIPMapping_DatabaseErrorLogsSavesNothingAndReturnsFalse()
        ' Remembers where the log ended, 0 when there is none yet, so only lines written by this
        ' fact are searched.
        Dim logLength As Long = If(File.Exists(GenFunction.LogFile), New FileInfo(GenFunction.LogFile).Length, 0)

        ' 9999 is no account: the whole list stays unsaved.
        Assert.Equal(False, _bll.SaveIPMapping(New List(Of FAAccountMapDto) From {
            Map("H2", "102", "4001", "", "", ""),
            Map("H2", "103", "9999", "", "", "")}))

        ' The exception on the 9999 row skips Commit, so the transaction is disposed uncommitted
        ' and the valid 4001 row before it is undone too.
        Assert.Empty(_bll.GetIPMapping("H2", False, "", "", "", Nothing).Rows)
        Assert.Contains("SaveIPMapping", File.ReadAllText(GenFunction.LogFile).Substring(CInt(logLength)))
    End Sub

    <Fact>
    Public Sub GetAccountMaster_FiltersNamesIgnoringCase()
        Dim accounts As DataTable = _bll.GetAccountMaster("rent")
        Assert.Equal({"Theatre Rent", "Ward Rent"}, accounts.AsEnumerable().Select(Function(r) r("CACC_DESC").ToString()))
        ' Theatre Rent sorts before Ward Rent, so Rows(1) is Ward Rent.
        Assert.Equal(4005, CInt(accounts.Rows(1)("NACC_CODE")))
        Assert.Empty(_bll.GetAccountMaster("zzz").Rows)
    End Sub

End Class
