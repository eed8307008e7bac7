' Stand-ins for the company's master and contract-price classes (clsTENPO, clsTANTO, clsKMF,
' clsSYOHN, clsTANKA, clsSNAME, clsSSNAME): they read and write the schema's tables through mcnnMate.
Imports Oracle.DataAccess.Client
Imports clsCommDB

Namespace clsTENPO
    Public Class mclsTENPO
        Inherits mclsMaster
        Public mintKAISYA As Integer
        Public mintCD As Integer
        Public mstrTENPO_Name As String

        Public Function fncTENPO_Check() As Boolean
            Dim drw As DataRow = FirstRow("SELECT name FROM tenpo WHERE kaisya = @p0 AND cd = @p1", mintKAISYA, mintCD)
            If drw Is Nothing Then Return False
            mstrTENPO_Name = CStr(drw("name"))
            Return True
        End Function
    End Class
End Namespace

Namespace clsTANTO
    Public Class mclsTANTO
        Inherits mclsMaster
        Public mintKAISYA As Integer
        Public mlngCD As Long
        Public mstrTANTO_Name As String
        Public mintPassWord As Integer
        Public mintLevel As Integer

        Public Function fncTANTO_Check() As Boolean
            Dim drw As DataRow = FirstRow("SELECT name, password, level FROM tanto WHERE kaisya = @p0 AND cd = @p1", mintKAISYA, mlngCD)
            If drw Is Nothing Then Return False
            mstrTANTO_Name = CStr(drw("name"))
            mintPassWord = CInt(drw("password"))
            mintLevel = CInt(drw("level"))
            Return True
        End Function
    End Class
End Namespace

Namespace clsKMF
    Public Class mclsKMF
        Inherits mclsMaster
        Public mintKaisya As Integer
        Public mlngCd As Long
        Public mstrKmf_Name As String

        Public Function fncKmf_Check() As Boolean
            Dim drw As DataRow = FirstRow("SELECT name FROM kmf WHERE kaisya = @p0 AND cd = @p1", mintKaisya, mlngCd)
            If drw Is Nothing Then Return False
            mstrKmf_Name = CStr(drw("name"))
            Return True
        End Function
    End Class
End Namespace

Namespace clsSYOHN
    Public Structure 商品
        Dim mintKAISYA As Integer
        Dim mintTENPO As Integer
        Dim mlngCD As Long
        Dim mstrNM As String
        Dim mdecUKIN As Decimal
        Dim mdecUKINS As Decimal
    End Structure

    Public Class mclsSYOHN
        Inherits mclsMaster
        Public mintKaisya As Integer
        Public mintTenpo As Integer
        Public mlngCd As Long
        Public mudtSYOHN(0) As 商品

        Private Const SQL As String = "SELECT nm, ukin, ukins FROM syohn WHERE kaisya = @p0 AND tenpo = @p1 AND cd = @p2"

        Public Function fncSyohn_Check() As Boolean
            Return FirstRow(SQL, mintKaisya, mintTenpo, mlngCd) IsNot Nothing
        End Function

        Public Sub sub商品_Clear_All()
            mudtSYOHN = New 商品(0) {}
        End Sub

        ''' <summary>Fills mudtSYOHN(0) from the product its keys name.</summary>
        Public Function fnc商品_get() As Boolean
            With mudtSYOHN(0)
                Dim drw As DataRow = FirstRow(SQL, .mintKAISYA, .mintTENPO, .mlngCD)
                If drw Is Nothing Then Return False
                .mstrNM = CStr(drw("nm"))
                .mdecUKIN = CDec(drw("ukin"))
                .mdecUKINS = CDec(drw("ukins"))
            End With
            Return True
        End Function
    End Class
End Namespace

Namespace clsTANKA
    Public Class mclsTANKA
        Inherits mclsMaster
        Public mintKAISYA As Integer
        Public mtrnOracle As OracleTransaction
        Public mblnTenpo As Boolean
        Public mintTenpoS As Integer
        Public mintTenpoE As Integer
        Public mblnKyaku As Boolean
        Public mlngKyakuS As Long
        Public mlngKyakuE As Long
        Public gintMax As Integer

        Public hintKAISYA(), hintTenpo(), hintSDate(), hintSTDate1(), hintEDDate1(), hintSTDate2(), hintEDDate2() As Integer
        Public hintSETDATE(), hintHENDATE(), hintKOSDATE(), hintKOSTIME(), hintTNMTNO() As Integer
        Public hlngKyaku(), hlngJan() As Long
        Public hdecBTanka1(), hdecCTanka1(), hdecBTanka2(), hdecCTanka2() As Decimal
        Public hstrPGMID() As String

        ''' <summary>Fills dt with the saved prices of one store and customer, names and 売価 from the products.</summary>
        Public Function FncTANKA_To_DataTable_Get_H0535MT(ByVal dt As DataTable, ByVal intTenpo As Integer, ByVal lngKyaku As Long) As Boolean
            Try
                dt.Merge(mcnnMate.Table("SELECT t.jan AS ""JAN"", COALESCE(s.nm, '') AS ""NM"", t.stdate1 AS ""STDATE1"", t.eddate1 AS ""EDDATE1"", " &
                    "COALESCE(s.ukin, 0) AS ""UKIN"", COALESCE(s.ukins, 0) AS ""UKINS"", t.btanka1 AS ""BTANKA1"", t.ctanka1 AS ""CTANKA1"" " &
                    "FROM tanka t LEFT JOIN syohn s ON s.kaisya = t.kaisya AND s.tenpo = t.tenpo AND s.cd = t.jan " &
                    "WHERE t.kaisya = @p0 AND t.tenpo = @p1 AND t.kyaku = @p2 ORDER BY t.jan", mintKAISYA, intTenpo, lngKyaku))
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Deletes the prices in the store and customer ranges inside mtrnOracle; False on failure, and the caller, who began mtrnOracle, ends it.</summary>
        Public Function FncTANKA_Delete() As Boolean
            Return InTransaction(Sub() mcnnMate.Command("DELETE FROM tanka WHERE kaisya = @p0 AND (NOT @p1 OR tenpo BETWEEN @p2 AND @p3) AND (NOT @p4 OR kyaku BETWEEN @p5 AND @p6)",
                mintKAISYA, mblnTenpo, mintTenpoS, mintTenpoE, mblnKyaku, mlngKyakuS, mlngKyakuE).ExecuteNonQuery())
        End Function

        ''' <summary>Inserts the first gintMax rows of the arrays inside mtrnOracle; False on failure, and the caller, who began mtrnOracle, ends it.</summary>
        Public Function FncTANKA_Insert配列() As Boolean
            Return InTransaction(
                Sub()
                    For i As Integer = 0 To gintMax - 1
                        mcnnMate.Command("INSERT INTO tanka VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18)",
                            hintKAISYA(i), hintTenpo(i), hlngKyaku(i), hlngJan(i), hintSDate(i), hintSTDate1(i), hintEDDate1(i), hdecBTanka1(i), hdecCTanka1(i),
                            hintSTDate2(i), hintEDDate2(i), hdecBTanka2(i), hdecCTanka2(i), hintSETDATE(i), hintHENDATE(i), hintKOSDATE(i), hintKOSTIME(i),
                            hintTNMTNO(i), hstrPGMID(i)).ExecuteNonQuery()
                    Next
                End Sub)
        End Function

        Private Function InTransaction(ByVal work As Action) As Boolean
            Try
                work()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Sub SubTANKA配列_Clear()
            gintMax = 0
            SubKMF配列_ReDim(-1)
        End Sub

        ''' <summary>Sizes every array to hold rows 0 to intMax.</summary>
        Public Sub SubKMF配列_ReDim(ByVal intMax As Integer)
            ReDim hintKAISYA(intMax), hintTenpo(intMax), hintSDate(intMax), hintSTDate1(intMax), hintEDDate1(intMax), hintSTDate2(intMax), hintEDDate2(intMax)
            ReDim hintSETDATE(intMax), hintHENDATE(intMax), hintKOSDATE(intMax), hintKOSTIME(intMax), hintTNMTNO(intMax)
            ReDim hlngKyaku(intMax), hlngJan(intMax), hdecBTanka1(intMax), hdecCTanka1(intMax), hdecBTanka2(intMax), hdecCTanka2(intMax), hstrPGMID(intMax)
        End Sub
    End Class
End Namespace

Namespace clsSNAME
    Public Class mclsSNAME
        Inherits mclsMaster
    End Class
End Namespace

Namespace clsSSNAME
    Public Class mclsSSNAME
        Inherits mclsMaster
    End Class
End Namespace
