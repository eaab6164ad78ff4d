''' <summary>Open a listed bill, save its claim details, go back and release its lock.</summary>
Public Class BillTests
    ''' <summary>
    ''' Postback names of the bill-number buttons in the first and second grid rows; Click posts one
    ''' of them with the value x, as pressing it would, and SecondBill matches row index 1 of Grid.
    ''' </summary>
    Private Const FirstBill As String = "dgEclaim$ctl01$lbBillno"
    Private Const SecondBill As String = "dgEclaim$ctl02$lbBillno"

    Public Sub New()
        ' xUnit builds a new instance for every test, so Reset runs before each one.
        TestData.Reset()
    End Sub

    ''' <summary>
    ''' Rows in Transblocklog; opening a bill should add exactly one, and Back, the hidden button or
    ''' Releaselock should bring the count back to zero.
    ''' </summary>
    Private Shared Function Locks() As Long
        Return CLng(Db.Scalar("Select Count(*) From Transblocklog"))
    End Function

    <Fact>
    Public Sub OpeningABillShowsItsClaimDetailsAndLocksIt()
        Dim page = TestData.ProcessTpa().Click(FirstBill)
        Assert.Empty(page.Messages())
        Assert.Equal("IPC/5001", page.Text("txtInvNo"))
        Assert.Equal("John Smith", page.Text("txtPtName"))
        Assert.Equal("1000.00", page.Text("txtgross"))
        Assert.Equal("900.00", page.Text("txtCredit"))
        Assert.Equal("POL1", page.Value("txtPolicyno"))
        Assert.Equal("MEM1", page.Value("txtCardno"))
        Assert.Equal("Care Tpa", page.Text("lblTPA"))
        Assert.Equal("TPA001", page.Text("lblreceiverid"))
        Assert.Contains(">Drainage<", page.Html)
        Assert.Contains(">Room<", page.Html)
        Assert.Equal(1, Locks())
        ' While the first lock row stands, a fresh Process that clicks the same bill is refused
        ' with this single message.
        Assert.Equal({"Already another user using the invoice.."}, TestData.ProcessTpa().Click(FirstBill).Messages())
    End Sub

    <Fact>
    Public Sub SavedClaimDetailsAreUsedByTheNextProcess()
        ' Clearing member ID and policy number puts the bill's status (grid column 8) at I; saving
        ' new values through btnSave turns it into G.
        Db.Execute("Update Patinsurance Set Inc_Memberid = Null, Ins_Policyno = Null Where Ins_Slno = 'INS1'")
        Dim page = TestData.ProcessTpa()
        Assert.Equal("I", page.Grid()(0)(8))
        page.Click(FirstBill)
        page.Click("btnSave", PageClient.Form("txtPolicyno", "POL9", "txtCardno", "MEM9", "txtClaimno", "CL9", "txtApprno", "AP9"))
        Assert.Equal({"Data saved successfully"}, page.Messages())
        Assert.Equal("CL9", Db.Scalar("Select Dmc_Insclaim From Disbillmast"))
        Assert.Equal("AP9", Db.Scalar("Select Ipc_Inspprovalcode From Ipadmiss"))
        Assert.Equal("G", TestData.ProcessTpa().Grid()(0)(8))
    End Sub

    <Fact>
    Public Sub BackRechecksTheRowAndReleasesTheLock()
        Dim page = TestData.ProcessTpa().Click(SecondBill)
        Assert.Equal(1, Locks())
        ' Added after the bill is open, so only the recheck done on Back can find it and mark the
        ' second row X.
        Db.Execute("Insert Into Excludeicd Values ('SC1', 'J00')")
        page.Click("btnUClose")
        Assert.Equal("X", page.Grid()(1)(8))
        Assert.Equal("1", page.Text("lblexbills"))
        Assert.Equal(0, Locks())
    End Sub

    <Fact>
    Public Sub TheLockIsReleasedByTheHiddenButtonAndThePageMethod()
        Dim page = TestData.ProcessTpa().Click(SecondBill)
        page.PostBack("btndeltransblck")
        Assert.Equal(0, Locks())
        page.Click(SecondBill)
        Assert.Equal(1, Locks())
        Assert.Equal("{""d"":true}", page.PageMethod("Releaselock", "{""sMod"":""OPC"",""SSlno"":""OP0000001""}"))
        Assert.Equal(0, Locks())
    End Sub
End Class
