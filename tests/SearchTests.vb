''' <summary>F11 商品検索.</summary>
Public Class SearchTests
    ''' <summary>
    ''' Two of these products are in department 10 and one is in department 20. Only the apple juice
    ''' has a maker. The department-20 name also contains ジュース, so the department filter and the
    ''' name filter each leave out a different product.
    ''' </summary>
    Private Sub AddProducts()
        Sql("INSERT INTO BUMON VALUES (1, 10, '食品'), (1, 20, '衣料')")
        Sql("INSERT INTO MAKER VALUES (1, 7, '青森果汁')")
        Sql("INSERT INTO SYOHN (KAISYA, TENPO, JAN, SYOHNNM, BUMON, MAKER) VALUES (1, 1, 4901000000017, 'りんごジュース', 10, 7)")
        Sql("INSERT INTO SYOHN (KAISYA, TENPO, JAN, SYOHNNM, BUMON) VALUES (1, 1, 4901000000024, 'みかん', 10), (1, 1, 4901000000031, 'ジュース柄Tシャツ', 20)")
    End Sub

    <Fact>
    Public Sub F11ListsDepartmentProductsByNameAndEnterReturnsCode()
        NewStart()
        AddProducts()
        Dim all As New List(Of String), narrowed As New List(Of String), code As String = Nothing, name As String = Nothing, search As Form = Nothing
        RunProgram(Sub()
                       With gFrmプリント範囲
                           ' The handler is queued before F11 because the dialog opens only after
                           ' F11, and the host's timer polls the open forms for a match.
                           WhenOpen(Function(f) TypeOf f Is frmSYOHN_get.mFrmSYOHN_Get,
                                    Sub(f)
                                        search = f
                                        Dim frm As frmSYOHN_get.mFrmSYOHN_Get = CType(f, frmSYOHN_get.mFrmSYOHN_Get)
                                        ' Each row becomes code|name|department|maker. The
                                        ' department-20 T-shirt must be absent, and a product with
                                        ' no maker ends in an empty field.
                                        all.AddRange(frm.lvw商品.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))))
                                        frm.txt商品名.Text = "ジュース"
                                        ' Only the first column is read. The list is expected to
                                        ' narrow as soon as the name text changes, leaving just
                                        ' 4901000000017.
                                        narrowed.AddRange(frm.lvw商品.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                                        frm.AcceptButton.PerformClick()
                                    End Sub)
                           Enter(.txt部門From, "10")
                           Press(.CntFP, 11)
                           code = .txt商品From.Text
                           name = .lbl商品NmFrom.Text
                           Press(.CntFP, 1)
                       End With
                   End Sub)
        Assert.Equal({"4901000000017|りんごジュース|食品|青森果汁", "4901000000024|みかん|食品|"}, all)
        Assert.Equal({"4901000000017"}, narrowed)
        Assert.Equal("4901000000017", code)
        Assert.Equal("りんごジュース", name)
        ' The accepted dialog is expected to be disposed, not merely hidden.
        Assert.True(search.IsDisposed)
    End Sub

    <Fact>
    Public Sub EscReturnsNoneAndLeavesProduct()
        NewStart()
        AddProducts()
        Dim code As String = Nothing
        RunProgram(Sub()
                       With gFrmプリント範囲
                           ' Cancelling must leave the product code typed before F11 as it was.
                           WhenOpen(Function(f) TypeOf f Is frmSYOHN_get.mFrmSYOHN_Get, Sub(f) CType(f, Form).CancelButton.PerformClick())
                           Enter(.txt商品From, "4901000000024")
                           Press(.CntFP, 11)
                           code = .txt商品From.Text
                           Press(.CntFP, 1)
                       End With
                   End Sub)
        Assert.Equal("4901000000024", code)
    End Sub
End Class
