<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Checks the page's first load and its master shop check lists, with the shop display setting at
''' "1" unless a test changes it.
''' </summary>
Public Class PageTests
    <Fact>
    Public Sub OpenPageShowsTextsDateListsAndTheRolesShops()
        Dim html As String = New Site().Html
        For Each text As String In {"Sale by Product Report (For Marketing)", "Generate Report", "Export To Excel", ">March</option>",
                                    ">Bangkok<", ">Chiang Mai<", ">Phuket<", ">Siam Square<", ">Silom<", ">Nimman<", ">Old City<", ">Patong<"}
            Assert.Contains(text, html)
        Next
        ' Staff role 1 may not access Sukhumvit or Kata.
        Assert.DoesNotContain("Sukhumvit", html)
        Assert.DoesNotContain("Kata", html)
        ' With the setting at "1" the shops appear in check lists, so the single shop combo is
        ' absent.
        Assert.DoesNotContain("cboShopInfo", html)
    End Sub

    <Fact>
    Public Sub TickingMasterShopsNarrowsTheShopList()
        Dim page As New Site()
        ' Naming the second master shop box in __EVENTTARGET posts back as ticking it would, which
        ' narrows the shops to those of master shop 2.
        Dim html As String = page.Post("ReportDate=optDaily", "__EVENTTARGET=chklMasterShop$1", "chklMasterShop$1=2")
        Assert.Contains(">Nimman<", html)
        Assert.Contains(">Old City<", html)
        Assert.DoesNotContain(">Siam Square<", html)
        html = page.Post("ReportDate=optDaily", "__EVENTTARGET=chklMasterShop$0", "chklMasterShop$0=1", "chklMasterShop$1=2")
        Assert.Contains(">Siam Square<", html)
        Assert.Contains(">Nimman<", html)
        Assert.DoesNotContain(">Patong<", html)
    End Sub

    <Fact>
    Public Sub WithoutMasterShopsTheShopsFillTheComboWithTheFirstShopSelected()
        ' The setting is stored in the shared database, so Finally restores "1" for the other
        ' tests, which run one at a time.
        Site.DisplayShopByMasterShop("0")
        Try
            Dim html As String = New Site().Html
            Assert.Matches("<option value=""0"">----- All Shops -----</option>\s*<option selected=""selected"" value=""11"">Siam Square</option>", html)
            Assert.DoesNotContain("chklMasterShop", html)
        Finally
            Site.DisplayShopByMasterShop("1")
        End Try
    End Sub
End Class
