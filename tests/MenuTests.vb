Imports bmp_converter

Public Class MenuTests
    <Fact>
    Public Sub StartShowsTheMenuAndEachButtonOpensItsToolOwnedByIt()
        Dim opened As New List(Of String)
        ' Runs the program's entry point with no arguments. The outer answer receives the menu
        ' form, and each nested WithDialogs call runs inside the menu's own message loop.
        WithDialogs(Sub() GetType(frmMenu).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}}),
                    Sub(menu)
                        Assert.Equal("Logo Management", menu.Text)
                        Dim m = DirectCast(menu, frmMenu)
                        For Each b In {m.Btntext62image, m.Btntext42image, m.Btnimage, m.btnBmpConvert}
                            WithDialogs(Sub() b.PerformClick(),
                                        Sub(tool)
                                            ' Records the button text, the tool's form name, and
                                            ' whether the menu owns the tool, matching the
                                            ' expected strings below.
                                            opened.Add(b.Text & " > " & tool.Name & If(tool.Owner Is menu, " (owned)", ""))
                                            tool.Close()
                                        End Sub)
                        Next
                        ' The menu is closed only after all four tools have been opened and
                        ' closed.
                        menu.Close()
                    End Sub)
        Assert.Equal({"Merg 6 Text And Image > frmtxtimgMerg (owned)", "Merg 4 Text And Image > frmtxtimgMerg1 (owned)",
                      "Generate Image > frmtxtImage (owned)", "Image To Text File > frmBmpConv (owned)"}, opened)
    End Sub
End Class
